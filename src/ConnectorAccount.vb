''' <summary>
''' An external-service connection a plugin manages. Credentials and OAuth
''' tokens are handled by the host's connector store, not by the plugin.
''' </summary>
Public Class ConnectorAccount
    Public Property PluginId As String = String.Empty
    Public Property Provider As String = String.Empty
    Public Property AccountId As String = String.Empty
    Public Property DisplayName As String = String.Empty
    ''' <summary>
    ''' IsConnected reports connection state only; this type carries no credentials or tokens.
    ''' </summary>
    Public Property IsConnected As Boolean
End Class
