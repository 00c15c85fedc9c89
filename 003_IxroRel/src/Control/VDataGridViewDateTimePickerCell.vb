' Date cell that keeps its value as text and is edited through a date-time picker editing control.
' InitializeEditingControl copies the column's Format and DateTimePickerFormat onto the picker and
' loads the cell value. DetachEditingControl parses the picker's text with CDate under the current
' culture and stores it back as a string in the column's Format.
Imports System.Windows.Forms
Namespace Control
Public Class VDataGridViewDateTimePickerCell
    Inherits DataGridViewTextBoxCell
    Public Sub New()
        ' DefaultNewRowValue also uses this format for the current time on new rows.
        Me.Style.Format = "dd-MMMM-yyyy"
    End Sub
    Public Overrides Sub InitializeEditingControl _
      (rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)

        If Not VDataGridView.OnMono Then MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)

        Dim dtpControl As VDataGridViewDateTimePickerEditingControl = CType(DataGridView.EditingControl, VDataGridViewDateTimePickerEditingControl)
        Dim col As VDataGridViewDateTimePickerColumn = CType(DataGridView.Columns(ColumnIndex), VDataGridViewDateTimePickerColumn)
        dtpControl.CustomFormat = col.Format
        dtpControl.Format = col.DateTimePickerFormat
        ' Nothing and DBNull start the picker at DefaultNewRowValue, the current time as text.
        If Me.Value Is Nothing OrElse TypeOf Me.Value Is DBNull Then
            dtpControl.Value = DefaultNewRowValue

        Else
            dtpControl.Value = Me.Value
        End If
    End Sub

    Public Overrides Sub DetachEditingControl()
        Dim dtpControl As VDataGridViewDateTimePickerEditingControl _
            = CType(DataGridView.EditingControl, VDataGridViewDateTimePickerEditingControl)

        Dim col As VDataGridViewDateTimePickerColumn = CType(DataGridView.Columns(ColumnIndex), VDataGridViewDateTimePickerColumn)

        ' Blank picker text leaves the cell value unchanged.
        If dtpControl.Text.Trim <> "" Then
            Me.Value = CDate(dtpControl.Text).ToString(col.Format)
        End If

        MyBase.DetachEditingControl()
    End Sub
  
    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(VDataGridViewDateTimePickerEditingControl)
        End Get
    End Property

    Public Overrides ReadOnly Property ValueType() As Type
        Get
            Return GetType(Date)
        End Get
    End Property

    ''' <summary>
    ''' Computed on each read, so it follows the clock and any later change to the cell style's
    ''' Format.
    ''' </summary>
    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return DateTime.Now.ToString(Me.Style.Format)
        End Get
    End Property
End Class
End Namespace
