''' <summary>
''' Data transfer object for a project asset exposed to plugins.
''' </summary>
Public Class AssetDto
    Public Property Id As Guid
    ''' <summary>
    ''' Every string property starts as String.Empty, so a new AssetDto holds no Nothing strings
    ''' until one is assigned.
    ''' </summary>
    Public Property Name As String = String.Empty
    Public Property AssetType As String = String.Empty
    Public Property Status As String = String.Empty
    Public Property Path As String = String.Empty
    Public Property ExternalUri As String = String.Empty
End Class
