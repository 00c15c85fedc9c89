' A DataGridView column whose template is a numeric up-down cell. It has no settings of its own,
' so its clone is the plain base copy.
Namespace Control
Public Class VDataGridViewNumericUpDownColumn
    Inherits DataGridViewColumn

    Public Sub New()
        MyBase.New(New VDataGridViewNumericUpDownCell())
    End Sub

    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            ' A template that is not the numeric up-down cell or a subclass throws
            ' InvalidCastException; Nothing is allowed.
            If value IsNot Nothing AndAlso _
              Not GetType(VDataGridViewNumericUpDownCell).IsAssignableFrom(value.[GetType]()) Then
                Throw New InvalidCastException("Must be a NumericUpDown Cell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property


    Public Overrides Function Clone() As Object
        Dim dataGridViewColumn As VDataGridViewNumericUpDownColumn = _
        DirectCast(MyBase.Clone(), VDataGridViewNumericUpDownColumn)
        ' The block is empty, so nothing is added to the base clone.
        If dataGridViewColumn IsNot Nothing Then
        End If
        Return dataGridViewColumn
    End Function
End Class
End Namespace
