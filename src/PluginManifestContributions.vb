''' <summary>
''' Lists a plugin's contributions by category: commands, sidebar panels, settings pages, dashboard
''' widgets, importers, exporters and event subscribers, each an initially empty string list.
''' </summary>
Public Class PluginManifestContributions
Public Property Commands As List(Of String) = New List(Of String)
Public Property SidebarPanels As List(Of String) = New List(Of String)
Public Property SettingsPages As List(Of String) = New List(Of String)
Public Property DashboardWidgets As List(Of String) = New List(Of String)
Public Property Importers As List(Of String) = New List(Of String)
Public Property Exporters As List(Of String) = New List(Of String)
Public Property EventSubscribers As List(Of String) = New List(Of String)
End Class
