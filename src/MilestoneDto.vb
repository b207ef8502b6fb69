''' <summary>
''' DTO for a project milestone exposed to plugins.
''' </summary>
Public Class MilestoneDto
    Public Property Id As Guid
    Public Property Title As String = String.Empty
    ''' <summary>
    ''' DateValue is a plain DateTime; this type does not fix its Kind.
    ''' </summary>
    Public Property DateValue As DateTime
    Public Property IsComplete As Boolean
End Class
