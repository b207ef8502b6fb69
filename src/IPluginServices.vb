''' <summary>
''' Hosted services surface exposed to plugins. Methods are capability
''' gated; calling an API outside its declared capability returns empty results.
''' </summary>
Public Interface IPluginServices
    ''' <summary>
    ''' Declares the asynchronous operations a plugin can call on the host: event subscription, a
    ''' combined note-and-task snapshot query, key-value metadata, per-field task setters, and
    ''' writes to assets, budget categories, expenses, milestones, project files, project details,
    ''' notes and notifications. Every member returns a Task, so each call is awaited, and the
    ''' interface itself sets no order between calls. Task setters identify tasks by String, while
    ''' expenses, milestones and notes are addressed by Guid. Several writes return a DTO or
    ''' ProjectFile, which is how the caller receives the resulting record, for example the category
    ''' created from only a name.
    ''' </summary>
    Function SubscribeEventsAsync(patterns As IEnumerable(Of String)) As Task(Of EventSubscription)
    Function QueryAllAsync(noteProjection As NoteProjection, taskProjection As TaskProjection) As Task(Of PluginDataSnapshot)
    Function GetMetadataAsync(key As String) As Task(Of String)
    Function SetMetadataAsync(key As String, value As String) As Task
    Function SetTaskCompletionAsync(taskId As String, completed As Boolean) As Task
    Function SetTaskDueDateAsync(taskId As String, dueDate As String) As Task
    Function SetTaskPriorityAsync(taskId As String, priority As String) As Task
    Function SetTaskAssigneeAsync(taskId As String, assignee As String) As Task
    Function SetTaskStatusAsync(taskId As String, status As String) As Task
    Function UpsertAssetAsync(asset As AssetDto) As Task
    Function DeleteAssetAsync(assetId As String) As Task
    Function SearchProjectFilesAsync(plugin As String, query As String) As Task(Of IEnumerable(Of ProjectFile))
    ' Budget categories & expenses.
    Function CreateBudgetCategoryAsync(name As String) As Task(Of BudgetCategoryDto)
    Function UpdateBudgetCategoryAsync(category As BudgetCategoryDto) As Task
    Function RecordExpenseAsync(expense As ExpenseDto) As Task(Of ExpenseDto)
    Function UpdateExpenseAsync(expense As ExpenseDto) As Task
    Function DeleteExpenseAsync(id As Guid) As Task
    ' Milestones.
    Function UpsertMilestoneAsync(milestone As MilestoneDto) As Task(Of MilestoneDto)
    Function DeleteMilestoneAsync(id As Guid) As Task
    ' Project-file and project-metadata writes.
    Function CopyProjectFileAsync(relativePath As String, sourcePath As String) As Task(Of ProjectFile)
    Function WriteProjectFileTextAsync(relativePath As String, content As String) As Task(Of ProjectFile)
    Function DeleteProjectFileAsync(relativePath As String) As Task
    Function UpdateProjectDescriptionAsync(description As String) As Task
    Function UpdateProjectTargetDateAsync(targetDate As String) As Task
    Function GetNoteAsync(noteId As Guid) As Task(Of NoteDto)
    Function UpsertNoteAsync(note As NoteDto) As Task(Of NoteDto)
    Function DeleteNoteAsync(noteId As Guid) As Task
    Function SendNotificationAsync(message As String) As Task
    Function SendNotificationWithActionAsync(message As String, actionId As String, actionLabel As String, eventType As String) As Task
End Interface
