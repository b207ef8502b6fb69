''' <summary>
''' Stable UI shell APIs exposed to plugins.
''' </summary>
Public Interface IUiBridge

    ''' <summary>
    ''' Shows a toast message.
    ''' </summary>
    Function ShowToastAsync(message As String) As Task

    ''' <summary>
    ''' Navigates to an approved host route.
    ''' </summary>
    Function NavigateAsync(route As String) As Task

    ''' <summary>
    ''' Shows a plugin-defined dialog surface.
    ''' </summary>
    Function ShowDialogAsync(dialogId As String, context As PluginExecutionContext) As Task(Of Boolean)

End Interface
