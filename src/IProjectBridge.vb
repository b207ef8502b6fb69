''' <summary>
''' Stable project-facing APIs exposed to plugins.
''' </summary>
Public Interface IProjectBridge

    ''' <summary>
    ''' Returns task backlog items.
    ''' </summary>
    Function GetTaskItemsAsync() As Task(Of IReadOnlyList(Of TaskItemDto))

    ''' <summary>
    ''' Adds or replaces a task item.
    ''' </summary>
    Function SaveTaskItemAsync(taskItem As TaskItemDto) As Task

    ''' <summary>
    ''' Returns people entities.
    ''' </summary>
    Function GetPeopleAsync() As Task(Of IReadOnlyList(Of PersonDto))

    ''' <summary>
    ''' Returns asset entities.
    ''' </summary>
    Function GetAssetsAsync() As Task(Of IReadOnlyList(Of AssetDto))

    ''' <summary>
    ''' Adds or replaces an asset entity.
    ''' </summary>
    Function SaveAssetAsync(asset As AssetDto) As Task

End Interface
