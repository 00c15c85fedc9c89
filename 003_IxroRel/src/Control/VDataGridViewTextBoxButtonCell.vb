' Text cell edited through a composite editing control with a text box and a button.
' InitializeEditingControl fills the editor from the column's max length, input type, button
' caption and auto-complete settings and loads the cell value as text; DetachEditingControl stores
' the text box's text back. PerformClick clicks the editor's button, then raises
' TextBoxButtonClicked on a hosting VDataGridView with this cell's column and row indexes.
Imports System.Windows.Forms
Namespace Control
Public Class VDataGridViewTextBoxButtonCell
    Inherits DataGridViewTextBoxCell
    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)

        If Not VDataGridView.OnMono Then MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)

        Dim editControl As VDataGridViewTextBoxButtonEditingControl = CType(DataGridView.EditingControl, VDataGridViewTextBoxButtonEditingControl)
        ' Makes the editor fill the space the grid gives it.
        editControl.Dock = DockStyle.Fill
        Dim col As VDataGridViewTextboxButtonColumn = CType(DataGridView.Columns(ColumnIndex), VDataGridViewTextboxButtonColumn)
        editControl.TextBox.MaxLength = col.MaxLength

        editControl.TextBox.TextboxType = col.TextboxType
        editControl.Button.Text = col.ButtonText
        editControl.TextBox.AutoCompleteCustomSource = col.AutoCompleteCustomSource
        editControl.TextBox.AutoCompleteMode = col.AutoCompleteMode
        editControl.TextBox.AutoCompleteSource = col.AutoCompleteSource

        ' Nothing starts the editor empty; other values go in as their ToString text.
        If Me.Value Is Nothing Then
            editControl.Text = ""
        Else
            editControl.Text = Me.Value.ToString
        End If
       
    End Sub

    ''' <summary>
    ''' Reads and writes the open editing control, not the cell, so DataGridView.EditingControl must
    ''' be set and be of this editor type.
    ''' </summary>
    Public Property MaxLength As Integer
        Get
            Dim editControl As VDataGridViewTextBoxButtonEditingControl = CType(DataGridView.EditingControl, VDataGridViewTextBoxButtonEditingControl)
            Return editControl.MaxLength
        End Get
        Set(value As Integer)
            Dim editControl As VDataGridViewTextBoxButtonEditingControl = CType(DataGridView.EditingControl, VDataGridViewTextBoxButtonEditingControl)
            editControl.MaxLength = value
        End Set
    End Property

  
    ''' <summary>
    ''' Like MaxLength, this needs the editor to be open. The event is raised after the button's own
    ''' click, and only when the grid is a VDataGridView; other grids get only the button click.
    ''' </summary>
    Public Sub PerformClick()
        'Call to perform Textbox button click

        Dim editControl As VDataGridViewTextBoxButtonEditingControl = CType(DataGridView.EditingControl, VDataGridViewTextBoxButtonEditingControl)
        editControl.Button.PerformClick()
        Dim e As New VDataGridViewButtonClickedEventArgs(ColumnIndex, RowIndex)

        If TypeOf DataGridView Is VDataGridView Then
            ' This local hides the DataGridView property for the rest of the block.
            Dim DataGridView = DirectCast(Me.DataGridView, VDataGridView)
            DataGridView.RaiseTextBoxButtonClicked(e)
        End If
    End Sub
    Protected Overrides Function KeyPressUnsharesRow(e As KeyPressEventArgs, rowIndex As Integer) As Boolean
        Return MyBase.KeyPressUnsharesRow(e, rowIndex)
    End Function

    Dim KeyEvent As KeyEventArgs
    Public Overrides Function KeyEntersEditMode(e As KeyEventArgs) As Boolean
        KeyEvent = e
        Return MyBase.KeyEntersEditMode(e)
    End Function
    Protected Overrides Function KeyDownUnsharesRow(e As KeyEventArgs, rowIndex As Integer) As Boolean
        Return MyBase.KeyDownUnsharesRow(e, rowIndex)
    End Function
   
    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs, rowIndex As Integer)
        MyBase.OnKeyPress(e, rowIndex)


    End Sub
    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(VDataGridViewTextBoxButtonEditingControl)
        End Get
    End Property
   

    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' The cell adds no fields, so a clone is the base clone cast to this type.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim DestinationCell As VDataGridViewTextBoxButtonCell = CType(MyBase.Clone(), VDataGridViewTextBoxButtonCell)

        Return DestinationCell
    End Function
    Public Overrides Sub DetachEditingControl()
        Dim editControl As VDataGridViewTextBoxButtonEditingControl = CType(DataGridView.EditingControl, VDataGridViewTextBoxButtonEditingControl)
        ' The custom auto-complete list is taken off before the base detach, so the reused editor
        ' does not keep the column's list. The value comes from the inner text box's Text.
        editControl.TextBox.AutoCompleteCustomSource = Nothing 
        Me.Value = editControl.TextBox.Text
        MyBase.DetachEditingControl()
    End Sub

End Class
End Namespace
