' A plain stand-in for the Web-IO logger device, which can't be had here. It is not the device:
' it serves the program's exchange on the loopback address from a text file of data sets.
'
'   mono LoggerStandIn.exe PORT LOGFILE [--no-access] [--split]
'
' LOGFILE holds one data set a line, fields separated by ';': the UTC time as
' dd.MM.yyyy HH:mm:ss, milliseconds, input state, output state, alarms, six counter values and
' three error counters, all decimal. With --no-access, socket access is locked and every
' LoggerRequest is answered with a LoggerNoAccess. With --split, each structure goes out in two
' writes, 4 bytes and the rest, 50 ms apart, as a network may deliver it.
Module LoggerStandIn

    ''' <summary>How many data sets one LoggerCheck round searches.</summary>
    Private Const SearchStep As Integer = 2

    Private ReadOnly Epoch As New DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)

    Private split As Boolean

    Sub Main(ByVal args As String())
        Dim memory As List(Of structs.LoggerDataSet) = ReadMemory(args(1))
        Dim noAccess As Boolean = args.Contains("--no-access")
        split = args.Contains("--split")
        Dim listener As New TcpListener(IPAddress.Loopback, Integer.Parse(args(0)))
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & args(0) & ", " & memory.Count & " data sets in memory")
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Try
                    Serve(client.GetStream(), memory, noAccess)
                Catch ex As IOException
                End Try
            End Using
            Console.WriteLine("connection closed")
        Loop
    End Sub

    Private Function ReadMemory(ByVal path As String) As List(Of structs.LoggerDataSet)
        Dim memory As New List(Of structs.LoggerDataSet)
        For Each line As String In File.ReadAllLines(path)
            If line.Trim() = "" Then Continue For
            Dim fields As String() = line.Split(";"c)
            Dim time As DateTime = DateTime.ParseExact(fields(0), "dd.MM.yyyy HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.AssumeUniversal Or DateTimeStyles.AdjustToUniversal)
            Dim n(13) As UInt32
            For i As Integer = 1 To 13
                n(i) = UInt32.Parse(fields(i), CultureInfo.InvariantCulture)
            Next
            Dim dataset As New structs.LoggerDataSet
            dataset.StructType = 482
            dataset.StructLength = 72
            dataset.TimeSecs = CUInt((time - Epoch).TotalSeconds)
            dataset.TimeMSecs = n(1)
            dataset.InputState = n(2)
            dataset.OutputState = n(3)
            dataset.Alarms = n(4)
            dataset.CounterValue = {n(5), n(6), n(7), n(8), n(9), n(10)}
            dataset.CounterError = {n(11), n(12), n(13)}
            memory.Add(dataset)
        Next
        Return memory
    End Function

    ''' <summary>Answers the structures of one connection until the program closes it.</summary>
    Private Sub Serve(ByVal stream As NetworkStream, ByVal memory As List(Of structs.LoggerDataSet), ByVal noAccess As Boolean)
        Dim request As structs.LoggerRequest
        Dim found As New List(Of structs.LoggerDataSet)
        Dim searched As Integer = 0
        Do
            Dim header As Byte() = ReadBytes(stream, 8)
            If header Is Nothing Then Return
            Dim length As Integer = BitConverter.ToUInt16(header, 6)
            Dim bytes(Math.Max(length, 8) - 1) As Byte
            header.CopyTo(bytes, 0)
            If length > 8 Then
                Dim rest As Byte() = ReadBytes(stream, length - 8)
                If rest Is Nothing Then Return
                rest.CopyTo(bytes, 8)
            End If

            Select Case BitConverter.ToUInt16(header, 4)
                Case 480
                    request = ByteConvert.ToStruct(bytes, GetType(structs.LoggerRequest))
                    Console.WriteLine("LoggerRequest " & request.StartSecs & " to " & request.StopSecs)
                    If noAccess Then
                        Dim refusal As New structs.LoggerNoAccess
                        refusal.StructType = 483
                        refusal.StructLength = 12
                        refusal.LoggerState = 0 ' no search has started
                        Send(stream, refusal, GetType(structs.LoggerNoAccess))
                    Else
                        found.Clear()
                        searched = 0
                        SendCheck(stream, 1, memory.Count, searched)
                    End If
                Case 481
                    Console.WriteLine("LoggerCheck")
                    Dim stopAt As Integer = Math.Min(searched + SearchStep, memory.Count)
                    For i As Integer = searched To stopAt - 1
                        If memory(i).TimeSecs >= request.StartSecs AndAlso memory(i).TimeSecs <= request.StopSecs Then found.Add(memory(i))
                    Next
                    searched = stopAt
                    SendCheck(stream, If(searched = memory.Count, 4UI, 3UI), memory.Count, searched)
                Case 482
                    Console.WriteLine("LoggerDataRequest, " & found.Count & " data sets found")
                    Dim sorted As List(Of structs.LoggerDataSet) = found.OrderBy(Function(d) d.TimeSecs).ToList()
                    For i As Integer = 0 To sorted.Count - 1
                        Dim dataset As structs.LoggerDataSet = sorted(i)
                        dataset.MaxCount = CUInt(sorted.Count)
                        dataset.ProcessCount = CUInt(i + 1)
                        Send(stream, dataset, GetType(structs.LoggerDataSet))
                    Next
            End Select
        Loop
    End Sub

    Private Sub SendCheck(ByVal stream As NetworkStream, ByVal state As UInt32, ByVal size As Integer, ByVal progress As Integer)
        Dim check As New structs.LoggerCheck
        check.StructType = 481
        check.StructLength = 20
        check.LoggerState = state
        check.MemorySize = CUInt(size)
        check.MemoryProgress = CUInt(progress)
        Send(stream, check, GetType(structs.LoggerCheck))
    End Sub

    Private Sub Send(ByVal stream As NetworkStream, ByVal value As Object, ByVal type As Type)
        Dim bytes As Byte() = ByteConvert.ToBytes(value, type)
        If split Then
            stream.Write(bytes, 0, 4)
            Threading.Thread.Sleep(50)
            stream.Write(bytes, 4, bytes.Length - 4)
        Else
            stream.Write(bytes, 0, bytes.Length)
        End If
    End Sub

    ''' <summary>Exactly count bytes off the stream, or Nothing when the program has closed it.</summary>
    Private Function ReadBytes(ByVal stream As NetworkStream, ByVal count As Integer) As Byte()
        Dim bytes(count - 1) As Byte
        Dim done As Integer = 0
        While done < count
            Dim n As Integer = stream.Read(bytes, done, count - done)
            If n = 0 Then Return Nothing
            done += n
        End While
        Return bytes
    End Function

End Module
