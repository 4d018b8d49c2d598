''' <summary>
''' Checks that ByteConvert maps the packed structures to the byte layout used on the socket. The
''' first test fills a LoggerRequest, converts it and reads fields back with BitConverter at fixed
''' offsets. The second builds 72 raw bytes, reads them into a LoggerDataSet and converts that back
''' to the same bytes.
''' </summary>
Public Class ByteConvertTests

    <Fact>
    Public Sub LoggerRequestBytesCarryTypeLengthAndSeconds()
        Dim request As New structs.LoggerRequest
        request.StructType = 480
        request.StructLength = 20
        request.StartSecs = 3600
        ' 4000000000 is above Int32.MaxValue, so reading offset 12 as UInt32 shows the unsigned
        ' field keeps its full range.
        request.StopSecs = 4000000000UI
        Dim bytes As Byte() = ByteConvert.ToBytes(request, GetType(structs.LoggerRequest))

        Assert.Equal(20, bytes.Length)
        Assert.Equal(480S, BitConverter.ToInt16(bytes, 4))
        Assert.Equal(20S, BitConverter.ToInt16(bytes, 6))
        Assert.Equal(3600UI, BitConverter.ToUInt32(bytes, 8))
        Assert.Equal(4000000000UI, BitConverter.ToUInt32(bytes, 12))
    End Sub

    <Fact>
    Public Sub LoggerDataSetReadsBackFromItsSeventyTwoBytes()
        ' After the header, the data set holds sixteen 32-bit values: MaxCount to Alarms,
        ' six counter values and three error counters.
        Dim bytes(71) As Byte
        BitConverter.GetBytes(482S).CopyTo(bytes, 4)
        For i As Integer = 0 To 15
            ' The value at offset 8 + 4i is 1000 + i. So TimeSecs, the third value, is 1002 at
            ' offset 16, and CounterValue begins at i = 7, offset 36.
            BitConverter.GetBytes(CUInt(1000 + i)).CopyTo(bytes, 8 + 4 * i)
        Next
        Dim dataset As structs.LoggerDataSet = ByteConvert.ToStruct(bytes, GetType(structs.LoggerDataSet))

        Assert.Equal(482US, dataset.StructType)
        Assert.Equal(1000UI, dataset.MaxCount)
        Assert.Equal(1002UI, dataset.TimeSecs)
        Assert.Equal(1006UI, dataset.Alarms)
        Assert.Equal({1007UI, 1008UI, 1009UI, 1010UI, 1011UI, 1012UI}, dataset.CounterValue)
        Assert.Equal({1013UI, 1014UI, 1015UI}, dataset.CounterError)
        Assert.Equal(bytes, ByteConvert.ToBytes(dataset, GetType(structs.LoggerDataSet)))
    End Sub

End Class
