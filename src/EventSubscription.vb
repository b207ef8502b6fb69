''' <summary>
''' An event subscription made by IPluginServices.SubscribeEventsAsync.
''' </summary>
Public Class EventSubscription
    Public Property Id As String = String.Empty
    Public Property Patterns As New List(Of String)()
End Class
