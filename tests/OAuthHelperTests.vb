''' <summary>
''' Checks the PKCE helpers and the loopback wait for an authorization code by acting as the browser
''' redirect would. Each callback test takes a free loopback port and starts
''' WaitForAuthorizationCodeAsync without awaiting it. It then sends a GET to the URI that
''' BuildLoopbackCallbackUri returns, with a query appended, and only then awaits the wait. The code
''' and state come from that query, and the wait either returns the code or faults.
''' </summary>
Public Class OAuthHelperTests
    <Fact>
    Public Sub VerifierIs43Base64UrlCharactersAndNewEachCall()
        Dim verifier = OAuthHelper.CreateCodeVerifier()
        ' The verifier is exactly 43 base64url characters with no padding, and two consecutive
        ' calls must give different values.
        Assert.Matches("^[A-Za-z0-9_-]{43}$", verifier)
        Assert.NotEqual(verifier, OAuthHelper.CreateCodeVerifier())
    End Sub

    <Fact>
    Public Sub ChallengeIsBase64UrlSha256OfVerifier()
        ' Computed outside the code: base64url(SHA-256("my-own-verifier-0123456789")) without padding.
        Assert.Equal("QZJn45_LuNuu4j-MAtcUu8pQ9ASuKzeCHCCMlm3VaHA", OAuthHelper.CreateCodeChallenge("my-own-verifier-0123456789"))
        ' A whitespace-only verifier is refused with ArgumentException instead of being hashed.
        Assert.Throws(Of ArgumentException)(Function() OAuthHelper.CreateCodeChallenge(" "))
    End Sub

    <Fact>
    Public Async Function CallbackWithRightStateReturnsCode() As Task
        Dim port = FreePort()
        ' The wait is started but not awaited, so its listener is already up when CallBackAsync
        ' sends the redirect.
        Dim wait = OAuthHelper.WaitForAuthorizationCodeAsync(port, "state-1", CancellationToken.None)
        Dim reply = Await CallBackAsync(port, "?code=abc123&state=state-1")
        ' The redirecting request itself gets 200 OK, and the wait then completes with the code
        ' value from the query.
        Assert.Equal(HttpStatusCode.OK, reply.StatusCode)
        Assert.Equal("abc123", Await wait)
    End Function

    <Theory>
    <InlineData("?code=abc123&state=other")>
    <InlineData("?state=state-1")>
    Public Async Function CallbackWithWrongStateOrNoCodeThrows(query As String) As Task
        Dim port = FreePort()
        Dim wait = OAuthHelper.WaitForAuthorizationCodeAsync(port, "state-1", CancellationToken.None)
        Await CallBackAsync(port, query)
        ' A state other than "state-1", or a query with no code, faults the wait with
        ' InvalidOperationException.
        Await Assert.ThrowsAsync(Of InvalidOperationException)(Function() wait)
    End Function

    <Fact>
    Public Async Function BadArgumentsAreRefused() As Task
        ' Ports are checked against 1 to 65535, so 0 and 65536 are the values just outside that
        ' range.
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() OAuthHelper.BuildLoopbackCallbackUri(0))
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() OAuthHelper.BuildLoopbackCallbackUri(65536))
        ' A whitespace-only expected state is refused before any listening starts.
        Await Assert.ThrowsAsync(Of ArgumentException)(Function() OAuthHelper.WaitForAuthorizationCodeAsync(FreePort(), " ", CancellationToken.None))
    End Function

    <Fact>
    Public Async Function CancellingEndsTheWait() As Task
        Using cancellation As New CancellationTokenSource()
            Dim wait = OAuthHelper.WaitForAuthorizationCodeAsync(FreePort(), "state-1", cancellation.Token)
            cancellation.Cancel()
            ' The 10-second delay only bounds the test: cancelling must end the wait before it,
            ' either faulted or cancelled.
            Dim finished = Await Task.WhenAny(wait, Task.Delay(TimeSpan.FromSeconds(10)))
            Assert.Same(wait, finished)
            Assert.True(wait.IsFaulted OrElse wait.IsCanceled)
        End Using
    End Function

    Private Shared Function FreePort() As Integer
        ' Port 0 lets the operating system choose an unused port, and the probe is stopped so the
        ' code under test can bind it.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Return port
    End Function

    Private Shared Async Function CallBackAsync(port As Integer, query As String) As Task(Of HttpResponseMessage)
        Using client As New HttpClient()
            ' The query is added to AbsoluteUri, giving for example the callback URI followed by
            ' "?code=abc123&state=state-1".
            Return Await client.GetAsync(OAuthHelper.BuildLoopbackCallbackUri(port).AbsoluteUri & query)
        End Using
    End Function
End Class
