Imports System.IO
Imports System.Text.Json

''' <summary>
''' Offers a minimal length-prefixed JSON message framing helper for local pipes and socket streams.
''' </summary>
Public NotInheritable Class PluginRpcFraming

    ''' <summary>
    ''' The private constructor keeps the class from being instantiated, so callers use only its
    ''' Shared members.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Serializes a typed message to bytes.
    ''' </summary>
    Public Shared Function Serialize(Of T)(message As T) As Byte()
        ' Serialize and Deserialize use the same camelCase, non-indented options, so property
        ' names written by one end match what the other end reads.
        Return JsonSerializer.SerializeToUtf8Bytes(message, JsonOptions)
    End Function

    ''' <summary>
    ''' Deserializes bytes into a typed message.
    ''' </summary>
    Public Shared Function Deserialize(Of T)(messageBytes As Byte()) As T
        Return JsonSerializer.Deserialize(Of T)(messageBytes, JsonOptions)
    End Function

    ''' <summary>
    ''' Writes a typed message to a stream using an int32 little-endian length prefix.
    ''' </summary>
    Public Shared Async Function WriteAsync(Of T)(stream As Stream, message As T, cancellationToken As Threading.CancellationToken) As Task
        ' The length prefix counts the UTF-8 JSON bytes, not characters, and is made with
        ' BitConverter so that ReadAsync can decode it with BitConverter.ToInt32.
        Dim messageBytes = Serialize(message)
        Dim lengthBytes = BitConverter.GetBytes(messageBytes.Length)
        Await stream.WriteAsync(lengthBytes, cancellationToken).ConfigureAwait(False)
        Await stream.WriteAsync(messageBytes, cancellationToken).ConfigureAwait(False)
        ' Flushing after both writes pushes the whole frame to the peer instead of leaving part of
        ' it buffered.
        Await stream.FlushAsync(cancellationToken).ConfigureAwait(False)
    End Function

    ''' <summary>
    ''' Reads a typed message from a stream using an int32 little-endian length prefix.
    ''' </summary>
    Public Shared Async Function ReadAsync(Of T)(stream As Stream, cancellationToken As Threading.CancellationToken) As Task(Of T)
        Dim lengthBytes(3) As Byte
        ' A single read may return fewer than four bytes, so ReadExactlyAsync loops until the
        ' whole prefix is filled.
        Await ReadExactlyAsync(stream, lengthBytes, cancellationToken).ConfigureAwait(False)

        Dim length = BitConverter.ToInt32(lengthBytes, 0)
        ' Rejecting a negative length here keeps it from reaching ReadPayloadAsync, where it would
        ' size the chunk buffer.
        If length < 0 Then
            Throw New InvalidDataException("RPC frame length cannot be negative.")
        End If

        Dim messageBytes = Await ReadPayloadAsync(stream, length, cancellationToken).ConfigureAwait(False)
        Return Deserialize(Of T)(messageBytes)
    End Function

    Private Shared Async Function ReadPayloadAsync(stream As Stream, length As Integer, cancellationToken As Threading.CancellationToken) As Task(Of Byte())
        ' The chunk buffer is capped at 81920 bytes, so a 200000-byte frame takes at least three
        ' reads: 81920, 81920 and 36160. A zero length gives an empty array and skips the loop.
        Dim chunk(Math.Min(length, 81920) - 1) As Byte
        Using payload As New MemoryStream()
            Dim remaining = length
            Do While remaining > 0
                ' Each read asks for no more than the remaining count, so no bytes belonging to
                ' the next frame are consumed.
                Dim bytesRead = Await stream.ReadAsync(chunk.AsMemory(0, Math.Min(remaining, chunk.Length)), cancellationToken).ConfigureAwait(False)
                ' A zero-byte read means the stream ended partway through the frame.
                If bytesRead = 0 Then
                    Throw New EndOfStreamException("Unexpected end of RPC stream.")
                End If

                payload.Write(chunk, 0, bytesRead)
                remaining -= bytesRead
            Loop

            Return payload.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' A new options object is built on each access.
    ''' </summary>
    Private Shared ReadOnly Property JsonOptions As JsonSerializerOptions
        Get
            Return New JsonSerializerOptions() With {
                .PropertyNamingPolicy = JsonNamingPolicy.CamelCase,
                .WriteIndented = False
            }
        End Get
    End Property

    Private Shared Async Function ReadExactlyAsync(stream As Stream, buffer As Byte(), cancellationToken As Threading.CancellationToken) As Task
        Dim totalRead = 0
        Do While totalRead < buffer.Length
            ' Each read fills the unread tail of the buffer, and a zero result before the buffer
            ' is full raises EndOfStreamException.
            Dim bytesRead = Await stream.ReadAsync(buffer.AsMemory(totalRead, buffer.Length - totalRead), cancellationToken).ConfigureAwait(False)
            If bytesRead = 0 Then
                Throw New EndOfStreamException("Unexpected end of RPC stream.")
            End If

            totalRead += bytesRead
        Loop
    End Function

End Class
