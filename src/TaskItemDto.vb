''' <summary>
''' DTO for a project task (backlog item) exposed to plugins.
''' </summary>
Public Class TaskItemDto
    Public Property Id As Guid
    Public Property Title As String = String.Empty
    Public Property Status As String = String.Empty
    Public Property Priority As String = String.Empty
    Public Property Assignee As String = String.Empty
    Public Property DueDate As DateTime?
    Public Property IsComplete As Boolean
End Class
