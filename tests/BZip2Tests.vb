Public Class BZip2Tests
    <Fact>
    Public Sub CompressedDataDecompressesToTheSameBytes()
        Dim data() As Byte = Text.Encoding.UTF8.GetBytes(ExportTests.Orders().GetXml())
        Dim packed As New MemoryStream
        WelleLix.BZip2.BZip2.Compress(New MemoryStream(data), packed, 9)
        Dim bz() As Byte = packed.ToArray()
        Assert.Equal("BZh", Text.Encoding.ASCII.GetString(bz, 0, 3))
        Dim unpacked As New MemoryStream
        WelleLix.BZip2.BZip2.Decompress(New MemoryStream(bz), unpacked)
        Assert.Equal(data, unpacked.ToArray())
    End Sub
End Class
