''' <summary>
''' Represents an in-process Phantom plugin entry point.
''' </summary>
Partial Public Interface IPhantomPlugin

    ''' <summary>
    ''' Activates the plugin.
    ''' </summary>
    Function OnActivateAsync(host As IPluginHost) As Task

    ''' <summary>
    ''' Deactivates the plugin.
    ''' </summary>
    Function OnDeactivateAsync() As Task

    ''' <summary>
    ''' Returns the declarative contributions exposed by the plugin.
    ''' </summary>
    Function GetContributions() As PluginContributions

End Interface
