Imports System.Text.Json.Nodes

''' <summary>
''' Transport-neutral RPC request shape shared by in-process and out-of-process plugin execution.
''' </summary>
Public Class PluginRpcRequest

    ''' <summary>
    ''' Gets or sets the JSON-RPC version string.
    ''' </summary>
    Public Property JsonRpc As String = "2.0"

    ''' <summary>
    ''' Gets or sets the correlation id.
    ''' </summary>
    Public Property Id As String = String.Empty

    ''' <summary>
    ''' Gets or sets the requested method.
    ''' </summary>
    Public Property Method As String = String.Empty

    ''' <summary>
    ''' Gets or sets the serialized parameter payload.
    ''' </summary>
    Public Property Params As JsonNode

End Class
