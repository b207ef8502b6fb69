''' <summary>
''' DTO for a project expense exposed to plugins.
''' </summary>
Public Class ExpenseDto
    Public Property Id As Guid
    ''' <summary>
    ''' BudgetCategoryId links the expense to a BudgetCategoryDto.Id and is Guid.Empty when
    ''' unset.
    ''' </summary>
    Public Property BudgetCategoryId As Guid
    Public Property Description As String = String.Empty
    Public Property Amount As Decimal
    Public Property ExpenseDate As DateTime
End Class
