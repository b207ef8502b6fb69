''' <summary>
''' Plugin-facing logger contract.
''' </summary>
Public Interface IPluginLogger

    ''' <summary>
    ''' Writes an informational log entry.
    ''' </summary>
    Sub LogInformation(message As String)

    ''' <summary>
    ''' Writes a warning log entry.
    ''' </summary>
    Sub LogWarning(message As String)

    ''' <summary>
    ''' Writes an error log entry.
    ''' </summary>
    Sub LogError(message As String, Optional exception As Exception = Nothing)

End Interface
