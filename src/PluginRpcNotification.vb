Imports System.Text.Json.Nodes

''' <summary>
''' Transport-neutral one-way plugin RPC notification.
''' </summary>
Public Class PluginRpcNotification

    ''' <summary>
    ''' Gets or sets the JSON-RPC version string.
    ''' </summary>
    Public Property JsonRpc As String = "2.0"

    ''' <summary>
    ''' Gets or sets the notification method.
    ''' </summary>
    Public Property Method As String = String.Empty

    ''' <summary>
    ''' Gets or sets the serialized parameter payload.
    ''' </summary>
    Public Property Params As JsonNode

End Class
