''' <summary>
''' Records which capabilities a plugin was granted, by whom, and when in UTC.
''' </summary>
Public Class PluginPermissionGrant
Public Property PluginId As String = String.Empty
Public Property GrantedCapabilities As List(Of String) = New List(Of String)
Public Property GrantedUtc As Date = DateTime.UtcNow
Public Property GrantedBy As String = String.Empty
End Class
