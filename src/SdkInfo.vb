''' <summary>
''' Contains baseline SDK metadata shared across host and plugin libraries.
''' </summary>
Public NotInheritable Class SdkInfo

    ''' <summary>
    ''' Current SDK version.
    ''' </summary>
    Public Const SdkVersion As String = "1.0.0"

    ''' <summary>
    ''' Current plugin package schema version.
    ''' </summary>
    Public Const SchemaVersion As String = "1.0"

    Private Sub New()
    End Sub

End Class
