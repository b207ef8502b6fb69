''' <summary>
''' Checks that one declared capability string maps to its PluginCapability flag with case ignored,
''' that a network.domain declaration with a host maps to Network, and that unknown strings or
''' Nothing map to None.
''' </summary>
Public Class PluginCapabilityParserTests
    <Theory>
    <InlineData("Files.WRITE", PluginCapability.FilesWrite)>
    <InlineData("network.domain:api.example.org", PluginCapability.Network)>
    <InlineData("events.subscribe.task.completed", PluginCapability.None)>
    <InlineData("files.delete", PluginCapability.None)>
    <InlineData(Nothing, PluginCapability.None)>
    Public Sub ParseMapsOneDeclaration(capability As String, expected As PluginCapability)
        Assert.Equal(expected, PluginCapabilityParser.Parse(capability))
    End Sub

    <Fact>
    Public Sub ParseManyCombinesFlags()
        Dim declared = {"project.read", "ui.toast", "bogus", "project.read"}
        ' Flags are Or-ed, so the repeated "project.read" counts once, "bogus" adds nothing, and
        ' Nothing gives None.
        Assert.Equal(PluginCapability.ProjectRead Or PluginCapability.UiToast, PluginCapabilityParser.ParseMany(declared))
        Assert.Equal(PluginCapability.None, PluginCapabilityParser.ParseMany(Nothing))
    End Sub
End Class
