' Text cell edited through a multi-type text box editing control; the column's TextboxType sets
' the kind of input, and its DefaultCellStyle.Format sets the display format.
' InitializeEditingControl configures the editor to reformat its text on losing focus and loads
' the cell value; DetachEditingControl writes the text back as a string, reformatted when it is
' numeric.
Imports System.Windows.Forms
Namespace Control
Public Class VDataGridViewMultiTypeTextBoxCell : Inherits DataGridViewTextBoxCell
    Public Sub New()
        MyBase.New()
       
    End Sub
    Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)
        If Not VDataGridView.OnMono Then MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)


        Dim editControl As VDataGridViewMultiTypeTextBoxEditingControl = CType(DataGridView.EditingControl, VDataGridViewMultiTypeTextBoxEditingControl)
        Dim col As VDataGridViewMultiTypeTextBoxColumn = CType(DataGridView.Columns(ColumnIndex), VDataGridViewMultiTypeTextBoxColumn)
        ' Each edit start sets these four editor settings from fixed values and the column, so a
        ' reused editor carries none over from another column.
        editControl.FormatOnLostFocus = True
        editControl.Reformat = True
        editControl.FormatString = col.DefaultCellStyle.Format
        editControl.TextboxType = col.TextboxType
        ' Nothing and DBNull start the editor with an empty string; other values are assigned as
        ' they are.
        If Me.Value Is Nothing OrElse Convert.IsDBNull(Me.Value) Then

            editControl.Text = DefaultNewRowValue
        Else

            editControl.Text = Me.Value
        End If

    End Sub
    Protected Overrides Sub OnEnter(rowIndex As Integer, throughMouseClick As Boolean)
        MyBase.OnEnter(rowIndex, throughMouseClick)

       
    End Sub
    Protected Overrides Sub OnKeyDown(e As KeyEventArgs, rowIndex As Integer)
        MyBase.OnKeyDown(e, rowIndex)

    End Sub
    Protected Overrides Sub OnKeyUp(e As KeyEventArgs, rowIndex As Integer)
        MyBase.OnKeyUp(e, rowIndex)

    End Sub
    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(VDataGridViewMultiTypeTextBoxEditingControl)
        End Get
    End Property

    ''' <summary>
    ''' Values stay strings, including numbers reformatted in DetachEditingControl.
    ''' </summary>
    Public Overrides ReadOnly Property ValueType() As Type
        Get
            Return GetType(String)
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return ""
        End Get
    End Property

    Public Overrides Sub DetachEditingControl()


        Dim editControl As VDataGridViewMultiTypeTextBoxEditingControl _
                 = CType(DataGridView.EditingControl, VDataGridViewMultiTypeTextBoxEditingControl)

        Dim col As VDataGridViewMultiTypeTextBoxColumn = CType(DataGridView.Columns(ColumnIndex), VDataGridViewMultiTypeTextBoxColumn)

        ' Blank text leaves the value unchanged. Otherwise CDec parses the text under the current
        ' culture and the result is reformatted; for example, "1234.5" with format "N2" under
        ' en-US becomes "1,234.50". Text that is not a number is stored as typed.
        If editControl.Text.Trim <> "" Then
            If IsNumeric(editControl.Text) Then
                Me.Value = CDec(editControl.Text).ToString(col.DefaultCellStyle.Format)
            Else
                Me.Value = editControl.Text
            End If
        End If

        ' The base detach runs only after the new value has been stored.
        MyBase.DetachEditingControl()
    End Sub
   
   
    Public Overrides Function Clone() As Object
        Return MyBase.Clone()
    End Function


End Class
End Namespace
