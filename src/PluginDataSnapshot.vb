''' <summary>
''' Notes and tasks returned by IPluginServices.QueryAllAsync, as far as its projections ask.
''' </summary>
Public Class PluginDataSnapshot
    Public Property Notes As New List(Of NoteDto)()
    Public Property Tasks As New List(Of TaskItemDto)()
End Class
