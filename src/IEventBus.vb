''' <summary>
''' Minimal event bus contract exposed to plugins.
''' </summary>
Public Interface IEventBus
    ''' <summary>
    ''' Subscribes to an event topic.
    ''' </summary>
    Function Subscribe(topic As String, handler As Func(Of PluginEvent, Task)) As IDisposable

    ''' <summary>
    ''' Publishes an event to interested subscribers.
    ''' </summary>
    Function PublishAsync(pluginEvent As PluginEvent) As Task

End Interface
