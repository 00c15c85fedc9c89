Namespace Control
''' <summary>
''' Tells a VDataGridView's TextBoxButtonClicked handlers which cell's button was clicked.
''' </summary>
Public Class VDataGridViewButtonClickedEventArgs
    Inherits EventArgs

    Public Sub New(ByVal columnIndex As Integer, ByVal rowIndex As Integer)
        Me.ColumnIndex = columnIndex
        Me.RowIndex = rowIndex
    End Sub

    Public ReadOnly Property ColumnIndex As Integer
    Public ReadOnly Property RowIndex As Integer
End Class
End Namespace
