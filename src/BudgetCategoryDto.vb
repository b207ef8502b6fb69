''' <summary>
''' DTO for a project budget category exposed to plugins.
''' </summary>
Public Class BudgetCategoryDto
    Public Property Id As Guid
    Public Property Name As String = String.Empty
    Public Property PlannedAmount As Decimal
    ''' <summary>
    ''' Planned and actual amounts are Decimal, so money sums avoid binary floating-point
    ''' rounding.
    ''' </summary>
    Public Property ActualAmount As Decimal
End Class
