''' <summary>
''' Describes a plugin: identity, version, publisher and display fields, the SDK version range it
''' targets, supported hosts, entry point, requested capabilities, contributions and a signature.
''' SchemaVersion starts from SdkInfo.SchemaVersion. Other strings start empty, and lists and nested
''' objects start as new instances.
''' </summary>
Public Class PluginManifest
Public Property SchemaVersion As String = SdkInfo.SchemaVersion
Public Property Id As String = String.Empty
Public Property Name As String = String.Empty
Public Property Version As String = String.Empty
Public Property Publisher As String = String.Empty
Public Property Description As String = String.Empty
Public Property IconPath As String = String.Empty
Public Property MinSdkVersion As String = String.Empty
Public Property MaxSdkVersion As String = String.Empty
Public Property SupportedHosts As List(Of String) = New List(Of String)
Public Property EntryPoint As PluginEntryPoint = New PluginEntryPoint
Public Property Capabilities As List(Of String) = New List(Of String)
Public Property Contributions As PluginManifestContributions = New PluginManifestContributions
Public Property Signature As String = String.Empty
End Class
