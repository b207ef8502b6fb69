' Adds invocation details to the execution context: host, optional project and selected entity
' IDs, and string arguments.
Partial Public Class PluginExecutionContext
Public Property HostId As String = String.Empty
Public Property ProjectId As Guid?
Public Property SelectedEntityId As Guid?
Public Property SelectedEntityType As String = String.Empty
Public Property Arguments As Dictionary(Of String, String) = New Dictionary(Of String, String)
End Class
