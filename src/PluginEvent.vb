''' <summary>
''' Carries a topic, a UTC creation time and a string payload.
''' </summary>
Public Class PluginEvent
Public Property Topic As String = String.Empty
Public Property TimestampUtc As Date = DateTime.UtcNow
Public Property Payload As Dictionary(Of String, String) = New Dictionary(Of String, String)
End Class
