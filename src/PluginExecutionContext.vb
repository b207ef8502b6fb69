''' <summary>
''' Host-provided context shared with plugins. Every capability API must be
''' gated here so plugins cannot bypass the host boundary.
''' </summary>
Partial Public Class PluginExecutionContext
    ''' <summary>
    ''' Both capability sets start as None, so a new context has no access until the host
    ''' assigns flags.
    ''' </summary>
    Public Sub New()
        DeclaredCapabilityStrings = New List(Of String)()
        DeclaredCapabilities = PluginCapability.None
        Granted = PluginCapability.None
    End Sub

    Public Property PluginId As String = String.Empty
    Public Property EntryPoint As PluginEntryPoint
    Public Property DeclaredCapabilityStrings As List(Of String)
    Public Property DeclaredCapabilities As PluginCapability
    ' Capabilities approved by the user (or auto-approved) as a subset of DeclaredCapabilities.
    Public Property Granted As PluginCapability
    Public Property Services As IPluginServices
    Public Property SharedDataDirectory As String = String.Empty
    Public Property PrivateDataDirectory As String = String.Empty

    ' Runtime data identifiers captured at command execution.
    Public Property SelectedNoteIds As List(Of Guid)
    Public Property SelectedTaskIds As List(Of Guid)
End Class
