''' <summary>
''' How much of the tasks a PluginDataSnapshot carries.
''' </summary>
Public Enum TaskProjection
    ''' <summary>No tasks.</summary>
    None
    ''' <summary>Ids and titles only.</summary>
    Summary
    ''' <summary>Every field.</summary>
    Full
End Enum
