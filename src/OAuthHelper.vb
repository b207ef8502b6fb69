' Implements the client side of an OAuth authorization-code flow with a PKCE verifier and a
' SHA-256 challenge, using a loopback HTTP callback. Callers create a verifier, derive its
' challenge, and pass the callback URI from BuildLoopbackCallbackUri in the authorization request.
' WaitForAuthorizationCodeAsync then listens on that same URI for one browser redirect. It
' validates the state and returns the code. The browser always gets a plain-text reply before the
' method returns or throws.
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Web

Public NotInheritable Class OAuthHelper
Private Sub New()
End Sub

Public Shared Function CreateCodeVerifier() As String
' 32 random bytes encode to 44 Base64 characters with one '=' of padding, so the trimmed verifier
' is 43 characters long.
Return Base64UrlEncode(RandomNumberGenerator.GetBytes(32))
End Function

Public Shared Function CreateCodeChallenge(codeVerifier As String) As String
If String.IsNullOrWhiteSpace(codeVerifier) Then
Throw New ArgumentException("Code verifier is required.", NameOf(codeVerifier))
End If

' The SHA-256 digest is also 32 bytes, so the challenge is 43 characters too; the verifier must be
' kept unchanged, because this hash is recomputed from its ASCII bytes.
Return Base64UrlEncode(SHA256.HashData(Encoding.ASCII.GetBytes(codeVerifier)))
End Function

Public Shared Function BuildLoopbackCallbackUri(port As Integer) As Uri
' IPEndPoint.MaxPort is 65535, so zero, negatives and 65536 or higher are rejected before any URI
' or listener is built.
If port <= 0 OrElse port > IPEndPoint.MaxPort Then
Throw New ArgumentOutOfRangeException(NameOf(port), "Port must be between 1 and 65535.")
End If

Return New Uri($"http://127.0.0.1:{port}/oauth/callback")
End Function

Public Shared Async Function WaitForAuthorizationCodeAsync(port As Integer, expectedState As String, cancellationToken As Threading.CancellationToken) As Task(Of String)
If String.IsNullOrWhiteSpace(expectedState) Then
Throw New ArgumentException("Expected state is required.", NameOf(expectedState))
End If

Dim callbackUri = BuildLoopbackCallbackUri(port)
Using listener As New HttpListener
listener.Prefixes.Add($"{callbackUri.AbsoluteUri}/")
listener.Start()

' Cancelling stops the listener, so the pending GetContext fails with an exception instead of
' waiting forever; the registration is disposed before the listener is.
Using cancellationToken.Register(Sub() listener.Stop())
' Only the first request received is handled; its query alone decides success or failure.
Dim context = Await GetContextAsync(listener).ConfigureAwait(False)
Dim queryParameters = HttpUtility.ParseQueryString(context.Request.Url.Query)
Dim authorizationCode = queryParameters("code")
Dim state = queryParameters("state")
Dim responseMessage = "You may now return to Phantom Planner."

' A missing state parameter is Nothing and never matches; the browser is answered before the throw
' so its page does not hang.
If Not String.Equals(state, expectedState, StringComparison.Ordinal) Then
responseMessage = "OAuth state validation failed. Return to Phantom Planner and try again."
Await WriteResponseAsync(context.Response, responseMessage).ConfigureAwait(False)
Throw New InvalidOperationException("OAuth state validation failed.")
End If

If String.IsNullOrWhiteSpace(authorizationCode) Then
responseMessage = "OAuth response did not include an authorization code."
Await WriteResponseAsync(context.Response, responseMessage).ConfigureAwait(False)
Throw New InvalidOperationException("OAuth authorization code was not returned.")
End If

Await WriteResponseAsync(context.Response, responseMessage).ConfigureAwait(False)
Return authorizationCode
End Using
End Using
End Function

Private Shared Function Base64UrlEncode(bytes As Byte()) As String
' Standard Base64 becomes URL-safe by dropping '=' padding and mapping '+' to '-' and '/' to '_'.
Return Convert.ToBase64String(bytes).TrimEnd("="c).Replace("+"c, "-"c).Replace("/"c, "_"c)
End Function

Private Shared Function GetContextAsync(listener As HttpListener) As Task(Of HttpListenerContext)
' Adapts the Begin/End pair to a Task so it can be awaited.
Return Task.Factory.FromAsync(Of HttpListenerContext)(
AddressOf listener.BeginGetContext,
AddressOf listener.EndGetContext,
Nothing)
End Function

Private Shared Async Function WriteResponseAsync(response As HttpListenerResponse, message As String) As Task
Dim responseBuffer = Encoding.UTF8.GetBytes(message)
response.ContentType = "text/plain; charset=utf-8"
response.ContentLength64 = responseBuffer.Length
Await response.OutputStream.WriteAsync(responseBuffer, 0, responseBuffer.Length).ConfigureAwait(False)
' Close sends the response; each path writes once and then returns or throws.
response.Close()
End Function
End Class
