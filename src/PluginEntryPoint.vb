''' <summary>
''' Metadata describing where the host should start a plugin.
''' </summary>
Public Class PluginEntryPoint
    ''' <summary>
    ''' Defaults to OutOfProcess, with Assembly and Class left as empty strings.
    ''' </summary>
    Public Property [Type] As PluginEntryPointType = PluginEntryPointType.OutOfProcess
    Public Property [Assembly] As String = String.Empty
    Public Property [Class] As String = String.Empty
End Class
