''' <summary>
''' Host bootstrap exposed to in-process plugins.
''' </summary>
Public Interface IPluginHost

    ''' <summary>
    ''' Gets basic shell info.
    ''' </summary>
    ReadOnly Property App As IHostApp

    ''' <summary>
    ''' Gets the project API bridge.
    ''' </summary>
    ReadOnly Property Project As IProjectBridge

    ''' <summary>
    ''' Gets the UI API bridge.
    ''' </summary>
    ReadOnly Property Ui As IUiBridge

    ''' <summary>
    ''' Gets plugin-scoped settings storage.
    ''' </summary>
    ReadOnly Property Settings As IPluginSettingsStore

    ''' <summary>
    ''' Gets plugin-scoped secret storage.
    ''' </summary>
    ReadOnly Property Secrets As IPluginSecretStore

    ''' <summary>
    ''' Gets the event bus.
    ''' </summary>
    ReadOnly Property Events As IEventBus

    ''' <summary>
    ''' Gets the HTTP client factory.
    ''' </summary>
    ReadOnly Property Http As IHttpClientFactory

    ''' <summary>
    ''' Gets the plugin logger.
    ''' </summary>
    ReadOnly Property Logger As IPluginLogger

End Interface
