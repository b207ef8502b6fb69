''' <summary>
''' Checks PluginRpcFraming's wire form, where each message is a 4-byte little-endian length
''' followed by that many bytes of UTF-8 camelCase JSON. ReadAsync must read back what WriteAsync
''' wrote. The tests also cover a 200,000-character body and frames whose length is invalid or whose
''' bytes run out.
''' </summary>
Public Class PluginRpcFramingTests
    <Fact>
    Public Async Function RequestRoundTripsAsLengthPrefixedCamelCaseJson() As Task
        Dim request As New PluginRpcRequest With {.Id = "7", .Method = "command.execute", .Params = New JsonObject From {{"commandId", "sample.hello"}}}
        Using stream As New MemoryStream()
            Await PluginRpcFraming.WriteAsync(stream, request, CancellationToken.None)
            Dim bytes = stream.ToArray()
            ' The prefix is built low byte first, so bytes 10,0,0,0 would mean a 10-byte body; the
            ' length must equal the total minus the 4 prefix bytes.
            Assert.Equal(bytes.Length - 4, bytes(0) Or bytes(1) << 8 Or bytes(2) << 16 Or bytes(3) << 24)
            ' Property names are camelCase, and jsonRpc is "2.0" even though the request never set
            ' it.
            Assert.Equal("{""jsonRpc"":""2.0"",""id"":""7"",""method"":""command.execute"",""params"":{""commandId"":""sample.hello""}}",
                         Encoding.UTF8.GetString(bytes, 4, bytes.Length - 4))

            ' The stream is rewound because writing left its position at the end of the frame.
            stream.Position = 0
            Dim read = Await PluginRpcFraming.ReadAsync(Of PluginRpcRequest)(stream, CancellationToken.None)
            Assert.Equal("7", read.Id)
            Assert.Equal("command.execute", read.Method)
            Assert.Equal("sample.hello", read.Params("commandId").GetValue(Of String)())
        End Using
    End Function

    <Fact>
    Public Async Function FrameLongerThan80KiBReadsBackWhole() As Task
        ' 200,000 ASCII characters encode to 200,000 bytes, well over 80 KiB (81,920 bytes), and
        ' the whole body must come back.
        Dim body = New String("x"c, 200000)
        Using stream As New MemoryStream()
            Await PluginRpcFraming.WriteAsync(stream, New PluginRpcNotification With {.Method = body}, CancellationToken.None)
            stream.Position = 0
            Assert.Equal(body, (Await PluginRpcFraming.ReadAsync(Of PluginRpcNotification)(stream, CancellationToken.None)).Method)
        End Using
    End Function

    <Fact>
    Public Async Function BadFramesThrow() As Task
        ' FF FF FF FF is -1 as a signed little-endian Int32, and this length is refused with
        ' InvalidDataException.
        Await Assert.ThrowsAsync(Of InvalidDataException)(Function() ReadAsync(New Byte() {&HFF, &HFF, &HFF, &HFF}))
        ' Two bytes cannot complete the 4-byte prefix, so the read ends with EndOfStreamException.
        Await Assert.ThrowsAsync(Of EndOfStreamException)(Function() ReadAsync(New Byte() {10, 0}))
        ' The prefix promises 10 bytes but only the 2 bytes of "{}" follow, so the cut-off body
        ' also ends with EndOfStreamException.
        Await Assert.ThrowsAsync(Of EndOfStreamException)(Function() ReadAsync(New Byte() {10, 0, 0, 0, &H7B, &H7D}))
    End Function

    Private Shared Function ReadAsync(bytes As Byte()) As Task(Of PluginRpcRequest)
        ' Reads the given bytes from the start of a fresh MemoryStream as a single
        ' PluginRpcRequest frame.
        Return PluginRpcFraming.ReadAsync(Of PluginRpcRequest)(New MemoryStream(bytes), CancellationToken.None)
    End Function
End Class
