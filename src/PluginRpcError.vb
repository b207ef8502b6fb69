' Holds an RPC error: integer code, message and optional JSON data.
Imports System.Text.Json.Nodes

Public Class PluginRpcError
Public Property Code As Integer
Public Property Message As String = String.Empty
Public Property Data As JsonNode
End Class
