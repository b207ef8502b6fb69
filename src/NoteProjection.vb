''' <summary>
''' How much of the notes a PluginDataSnapshot carries.
''' </summary>
Public Enum NoteProjection
    ''' <summary>No notes.</summary>
    None
    ''' <summary>Ids and titles only.</summary>
    Summary
    ''' <summary>Every field.</summary>
    Full
End Enum
