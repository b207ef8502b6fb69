''' <summary>
''' In-process plugin entry point. Out-of-process plugins typically expose
''' these methods through a package executable and JSON protocol.
''' </summary>
Partial Public Interface IPhantomPlugin
    Function InitializeAsync(context As PluginExecutionContext) As Task
    ''' <summary>
    ''' Contributions is synchronous, unlike the other members, so it hands back the declared
    ''' object directly.
    ''' </summary>
    Function Contributions() As PluginContributions
    Function ExecuteCommandAsync(commandId As String, context As PluginExecutionContext) As Task
    Function ShutdownAsync() As Task
End Interface
