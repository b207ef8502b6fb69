''' <summary>
''' Plugin-scoped settings storage.
''' </summary>
Public Interface IPluginSettingsStore

    ''' <summary>
    ''' Reads a JSON-serialized value by key.
    ''' </summary>
    Function GetJsonAsync(key As String) As Task(Of String)

    ''' <summary>
    ''' Writes a JSON-serialized value by key.
    ''' </summary>
    Function SetJsonAsync(key As String, json As String) As Task

    ''' <summary>
    ''' Removes a stored value by key.
    ''' </summary>
    Function RemoveAsync(key As String) As Task

End Interface
