Imports System.Text.Json.Nodes

''' <summary>
''' Transport-neutral RPC response shape.
''' </summary>
Public Class PluginRpcResponse

    ''' <summary>
    ''' Gets or sets the JSON-RPC version string.
    ''' </summary>
    Public Property JsonRpc As String = "2.0"

    ''' <summary>
    ''' Gets or sets the correlation id.
    ''' </summary>
    Public Property Id As String = String.Empty

    ''' <summary>
    ''' Gets or sets the serialized result payload.
    ''' </summary>
    Public Property Result As JsonNode

    ''' <summary>
    ''' Gets or sets the error payload.
    ''' </summary>
    Public Property [Error] As PluginRpcError

End Class
