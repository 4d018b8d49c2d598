''' <summary>
''' The structures exchanged with the Web-IO logger. Each starts with the same four 16-bit
''' header fields; StructLength is the structure's own length in bytes. The fields are packed
''' with no padding, in the byte order that BitConverter reads.
''' </summary>
Namespace structs

    ''' <summary>Type 480, 20 bytes: asks for the data sets from StartSecs to StopSecs.</summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure LoggerRequest
        Public Start_1 As UInt16
        Public Start_2 As UInt16
        Public StructType As UInt16
        Public StructLength As UInt16
        Public StartSecs As UInt32
        Public StopSecs As UInt32
        Public StartMSecs As UInt16
        Public StopMSecs As UInt16
    End Structure

    ''' <summary>Type 481, 20 bytes: a round of the logger's memory search, sent back unchanged.</summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure LoggerCheck
        Public Start_1 As UInt16
        Public Start_2 As UInt16
        Public StructType As UInt16
        Public StructLength As UInt16
        Public LoggerState As UInt32
        Public MemorySize As UInt32
        Public MemoryProgress As UInt32
    End Structure

    ''' <summary>Type 482, 8 bytes: asks for the data sets found.</summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure LoggerDataRequest
        Public Start_1 As UInt16
        Public Start_2 As UInt16
        Public StructType As UInt16
        Public StructLength As UInt16
    End Structure

    ''' <summary>Type 482, 72 bytes: one data set, number ProcessCount of MaxCount.</summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure LoggerDataSet
        Public Start_1 As UInt16
        Public Start_2 As UInt16
        Public StructType As UInt16
        Public StructLength As UInt16
        Public MaxCount As UInt32
        Public ProcessCount As UInt32
        Public TimeSecs As UInt32
        Public TimeMSecs As UInt32
        Public InputState As UInt32
        Public OutputState As UInt32
        Public Alarms As UInt32
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=6)>
        Public CounterValue() As UInt32
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=3)>
        Public CounterError() As UInt32
    End Structure

    ''' <summary>Type 483, 12 bytes: the logger refuses socket access.</summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure LoggerNoAccess
        Public Start_1 As UInt16
        Public Start_2 As UInt16
        Public StructType As UInt16
        Public StructLength As UInt16
        Public LoggerState As UInt32
    End Structure

End Namespace
