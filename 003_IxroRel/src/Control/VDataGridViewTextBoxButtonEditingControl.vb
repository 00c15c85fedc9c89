Namespace Control
''' <summary>
''' The text box with a button that edits a VDataGridViewTextBoxButtonCell. A click on the button raises the grid's TextBoxButtonClicked for the cell being edited.
''' </summary>
Public Class VDataGridViewTextBoxButtonEditingControl
    Inherits TextBoxButtonUserControl
    Implements IDataGridViewEditingControl

    Private _grid As DataGridView
    Private _rowIndex As Integer
    Private _valueChanged As Boolean

    Public Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return _grid
        End Get
        Set(value As DataGridView)
            _grid = value
        End Set
    End Property

    Public Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            Return GetEditingControlFormattedValue(DataGridViewDataErrorContexts.Formatting)
        End Get
        Set(value As Object)
            Me.Text = CStr(value)
        End Set
    End Property

    Public Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return _rowIndex
        End Get
        Set(value As Integer)
            _rowIndex = value
        End Set
    End Property

    Public Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return _valueChanged
        End Get
        Set(value As Boolean)
            _valueChanged = value
        End Set
    End Property

    Public ReadOnly Property EditingPanelCursor As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return MyBase.Cursor
        End Get
    End Property

    Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            Return False
        End Get
    End Property

    Public Sub ApplyCellStyleToEditingControl(dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        Font = dataGridViewCellStyle.Font
        ForeColor = dataGridViewCellStyle.ForeColor
        BackColor = dataGridViewCellStyle.BackColor
    End Sub

    ''' <summary>
    ''' The arrow keys, Home, End, Delete and Backspace move and edit inside the text.
    ''' </summary>
    Public Function EditingControlWantsInputKey(keyData As Keys, dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
        Select Case keyData And Keys.KeyCode
            Case Keys.Left, Keys.Right, Keys.Home, Keys.End, Keys.Delete, Keys.Back
                Return True
            Case Else
                Return Not dataGridViewWantsInputKey
        End Select
    End Function

    Public Function GetEditingControlFormattedValue(context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
        Return Text
    End Function

    Public Sub PrepareEditingControlForEdit(selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
    End Sub

    ''' <summary>
    ''' Marks the grid's current cell dirty, so the grid commits the new value when editing ends.
    ''' </summary>
    Protected Sub NotifyValueChanged()
        _valueChanged = True
        If _grid IsNot Nothing Then _grid.NotifyCurrentCellDirty(True)
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        NotifyValueChanged()
    End Sub

    ''' <summary>
    ''' TextBoxButtonUserControl turns a button click, or Enter on the button, into Click.
    ''' </summary>
    Protected Overrides Sub OnClick(e As EventArgs)
        MyBase.OnClick(e)
        Dim grid = TryCast(_grid, VDataGridView)
        If grid IsNot Nothing AndAlso grid.CurrentCell IsNot Nothing Then
            grid.RaiseTextBoxButtonClicked(New VDataGridViewButtonClickedEventArgs(grid.CurrentCell.ColumnIndex, _rowIndex))
        End If
    End Sub
End Class
End Namespace
