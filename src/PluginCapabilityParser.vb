''' <summary>
''' Parses capability declarations from plugin manifests. The host should
''' pass declared capability strings through this parser before exposing APIs.
''' </summary>
Public NotInheritable Class PluginCapabilityParser
    ''' <summary>
    ''' Maps manifest capability strings to PluginCapability values: Parse handles one string and
    ''' ParseMany combines a list with Or. Exact names are matched case-insensitively against this
    ''' fixed table. Strings starting with network.domain: fall back to Network. Blank strings,
    ''' events.subscribe. entries and unknown names all yield None, so unrecognised declarations are
    ''' dropped silently rather than raising an error.
    ''' </summary>
    Private Shared ReadOnly CapabilityMap As System.Collections.Generic.IReadOnlyDictionary(Of String, PluginCapability) =
        New System.Collections.Generic.Dictionary(Of String, PluginCapability)(StringComparer.OrdinalIgnoreCase) From {
            {"project.read", PluginCapability.ProjectRead},
            {"project.write", PluginCapability.ProjectWrite},
            {"tasks.write", PluginCapability.TasksWrite},
            {"assets.write", PluginCapability.AssetsWrite},
            {"backlog.write", PluginCapability.BacklogWrite},
            {"files.read", PluginCapability.FilesRead},
            {"files.write", PluginCapability.FilesWrite},
            {"network", PluginCapability.Network},
            {"secrets", PluginCapability.Secrets},
            {"settings", PluginCapability.Settings},
            {"ui.toast", PluginCapability.UiToast},
            {"ui.navigate", PluginCapability.UiNavigate},
            {"ui.dialog", PluginCapability.UiDialog}
        }

    ''' <summary>
    ''' The private constructor prevents instances, so the type is used only through its Shared
    ''' members.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Shared Function Parse(capability As String) As PluginCapability
        If String.IsNullOrWhiteSpace(capability) Then
            Return PluginCapability.None
        End If

        Dim value As PluginCapability = PluginCapability.None
        ' The table uses OrdinalIgnoreCase, so both "Files.Read" and "files.read" map to
        ' FilesRead.
        If CapabilityMap.TryGetValue(capability, value) Then
            Return value
        End If

        ' A domain-scoped entry grants plain Network, and the text after the colon is not carried
        ' into the returned value.
        If capability.StartsWith("network.domain:", StringComparison.OrdinalIgnoreCase) Then
            Return PluginCapability.Network
        End If

        If capability.StartsWith("events.subscribe.", StringComparison.OrdinalIgnoreCase) Then
            ' Event subscriptions are handled separately and do not grant a capability.
            Return PluginCapability.None
        End If
        Return PluginCapability.None
    End Function

    Public Shared Function ParseMany(capabilities As IEnumerable(Of String)) As PluginCapability
        ' A null list yields None instead of throwing, and an empty list reaches None through the
        ' loop.
        If capabilities Is Nothing Then
            Return PluginCapability.None
        End If

        Dim result As PluginCapability = PluginCapability.None
        For Each item As String In capabilities
            ' Because each parsed value is combined with Or, repeating an entry such as
            ' project.read twice gives the same result as listing it once.
            result = result Or Parse(item)
        Next
        Return result
    End Function
End Class
