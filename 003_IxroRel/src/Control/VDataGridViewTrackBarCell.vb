' Integer cell edited through a track bar editing control. InitializeEditingControl moves the
' editor to the cell value, or to DefaultNewRowValue, 0, when the value is Nothing or DBNull.
Imports System.Windows.Forms
Namespace Control
Public Class VDataGridViewTrackBarCell
    Inherits DataGridViewTextBoxCell
    Public Sub New()
        MyBase.New()

    End Sub
    Public Overrides Sub InitializeEditingControl _
       (rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)

        If Not VDataGridView.OnMono Then MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)

        Dim editControl As VDataGridViewTrackBarEditingControl = CType(DataGridView.EditingControl, VDataGridViewTrackBarEditingControl)
        If Me.Value Is Nothing OrElse IsDBNull(Me.Value) Then
            editControl.Value = DefaultNewRowValue

        Else
            ' Any other value is passed to the editor without conversion.
            editControl.Value = Me.Value
        End If

    End Sub

  
    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(VDataGridViewTrackBarEditingControl)
        End Get
    End Property

    Public Overrides ReadOnly Property ValueType() As Type
        Get
            Return GetType(Integer)
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return 0

        End Get
    End Property
End Class
End Namespace
