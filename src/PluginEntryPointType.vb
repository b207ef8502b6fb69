''' <summary>
''' Determines how a plugin is executed by the host.
''' </summary>
Public Enum PluginEntryPointType
    InProcess
    OutOfProcess
End Enum
