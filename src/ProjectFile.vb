''' <summary>
''' A file in the project folder, named by its path relative to that folder.
''' </summary>
Public Class ProjectFile
    Public Property RelativePath As String = String.Empty
End Class
