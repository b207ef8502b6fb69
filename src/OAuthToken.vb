''' <summary>
''' An OAuth token held by the host connector store on behalf of a plugin.
''' </summary>
Public Class OAuthToken
    Public Property AccessToken As String = String.Empty
    Public Property RefreshToken As String = String.Empty
    Public Property TokenType As String = String.Empty
    Public Property Scope As String = String.Empty
    ''' <summary>
    ''' ExpiresUtc is nullable; Nothing means no expiry is recorded, which differs from an
    ''' expired token.
    ''' </summary>
    Public Property ExpiresUtc As DateTime?
End Class
