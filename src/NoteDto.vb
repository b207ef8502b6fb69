''' <summary>
''' DTO for a project note exposed to plugins.
''' </summary>
Public Class NoteDto
    Public Property Id As Guid
    Public Property Title As String = String.Empty
    Public Property Body As String = String.Empty
    Public Property CreatedUtc As DateTime
    ''' <summary>
    ''' ModifiedUtc is nullable, unlike CreatedUtc, so a note can report no modification time.
    ''' </summary>
    Public Property ModifiedUtc As DateTime?
End Class
