''' <summary>
''' Capabilities and command metadata returned by a plugin. The host gates
''' menus, dashboard widgets, importers, and event subscriptions from this
''' object so plugins cannot hook APIs they did not declare.
''' </summary>
Public Class PluginContributions
    ''' <summary>
    ''' Every list is created with the object, so plugins can add to them directly; an
    ''' undeclared surface is an empty list, not Nothing.
    ''' </summary>
    Public Property Commands As New List(Of PluginCommand)()
    Public Property MainMenuItems As New List(Of String)()
    Public Property ToolbarButtons As New List(Of String)()
    Public Property SidebarPanels As New List(Of String)()
    Public Property SettingsPages As New List(Of String)()
    Public Property DashboardWidgets As New List(Of String)()
    Public Property Importers As New List(Of String)()
    Public Property Exporters As New List(Of String)()
    Public Property FileWatchers As New List(Of String)()
    ''' <summary>
    ''' EventSubscribers is listed here apart from events.subscribe. manifest strings, which the
    ''' capability parser maps to None.
    ''' </summary>
    Public Property EventSubscribers As New List(Of String)()
End Class
