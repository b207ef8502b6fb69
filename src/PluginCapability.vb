''' <summary>
''' Canonical plugin capability list used for activation decisions.
''' </summary>
<Flags>
Public Enum PluginCapability
    None = 0
    ProjectRead = 1
    ProjectWrite = 2
    TasksWrite = 4
    AssetsWrite = 8
    FilesRead = 16
    FilesWrite = 32
    Network = 64
    Secrets = 128
    Settings = 256
    UiToast = 512
    UiNavigate = 1024
    UiDialog = 2048
    BacklogWrite = 4096
End Enum
