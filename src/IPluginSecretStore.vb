''' <summary>
''' Plugin-scoped secret storage.
''' </summary>
Public Interface IPluginSecretStore

    ''' <summary>
    ''' Reads a secret by key.
    ''' </summary>
    Function GetSecretAsync(key As String) As Task(Of String)

    ''' <summary>
    ''' Writes a secret by key.
    ''' </summary>
    Function SetSecretAsync(key As String, value As String) As Task

    ''' <summary>
    ''' Removes a secret by key.
    ''' </summary>
    Function RemoveSecretAsync(key As String) As Task

End Interface
