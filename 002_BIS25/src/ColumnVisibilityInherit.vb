''' <summary>
''' A column visibility row with the tick the user gives it in the column list.
''' </summary>
Public Class ColumnVisibilityInherit
    Inherits ZENTAVIO.ColumnVisibility
    Public Property IsChecked As Boolean
End Class
