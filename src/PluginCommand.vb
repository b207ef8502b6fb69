''' <summary>
''' A menu/toolbar/dashboard command registered by a plugin.
''' </summary>
Public Class PluginCommand
    Public Property Id As String = String.Empty
    Public Property Title As String = String.Empty
    Public Property Icon As String = String.Empty
    ''' <summary>
    ''' ExecuteAsync has no default and stays Nothing until assigned, so invoking an unset
    ''' command throws.
    ''' </summary>
    Public Property ExecuteAsync As Func(Of PluginExecutionContext, Task)
End Class
