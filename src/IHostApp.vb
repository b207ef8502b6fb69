''' <summary>
''' Provides basic shell info to plugins.
''' </summary>
Public Interface IHostApp

    ''' <summary>
    ''' Gets the stable host identifier.
    ''' </summary>
    ReadOnly Property HostId As String

    ''' <summary>
    ''' Gets the host display name.
    ''' </summary>
    ReadOnly Property DisplayName As String

    ''' <summary>
    ''' Gets the host app version.
    ''' </summary>
    ReadOnly Property Version As Version

    ''' <summary>
    ''' Gets the SDK version used by the host.
    ''' </summary>
    ReadOnly Property SdkVersion As Version

End Interface
