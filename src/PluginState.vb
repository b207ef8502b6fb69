''' <summary>
''' Lifecycle state tracked by the host runtime for each plugin.
''' </summary>
Public Enum PluginState
    Discovered
    Validated
    Activated
    Failed
    Disabled
    Updating
End Enum
