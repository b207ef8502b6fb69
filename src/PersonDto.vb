''' <summary>
''' DTO for a project person exposed to plugins.
''' </summary>
Public Class PersonDto
    Public Property Id As Guid
    Public Property Name As String = String.Empty
End Class
