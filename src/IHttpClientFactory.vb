Imports System.Net.Http

''' <summary>
''' Creates <see cref="HttpClient"/> instances for plugin consumers.
''' </summary>
Public Interface IHttpClientFactory

    ''' <summary>
    ''' Creates a plugin-safe HTTP client.
    ''' </summary>
    Function CreateClient(baseAddress As Uri) As HttpClient

End Interface
