' Extends DataGridView with row numbers in the row headers, a TextBoxButtonClicked event that the
' text-box button cells raise through RaiseTextBoxButtonClicked, and key handling for this
' library's cell types. OnKeyDown records whether Delete went down with whole rows selected in
' RowHeaderSelect mode, and OnKeyUp reads that flag to decide whether it must remove the current
' row itself. ProcessDialogKey handles three cases differently: the grid itself focused, an
' editing control open, or neither; in the last case it resets the current cell to its
' DefaultNewRowValue for most keys.
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports System.ComponentModel

Namespace Control
Public Class VDataGridView
    Inherits DataGridView
    Public Delegate Sub TextBoxButtonClickEventHandler(ByVal sender As Object, ByVal e As VDataGridViewButtonClickedEventArgs)
    ''' <summary>
    ''' Raised by a text-box button cell's PerformClick, with that cell's column and row indexes.
    ''' </summary>
    Public Event TextBoxButtonClicked As TextBoxButtonClickEventHandler


    Protected Overloads Sub OnTextBoxButtonClicked(ByVal e As VDataGridViewButtonClickedEventArgs)
        RaiseEvent TextBoxButtonClicked(Me, e)
    End Sub
    ''' <summary>
    ''' Events can only be raised inside their declaring class, so this Friend method lets cells in
    ''' the same assembly raise TextBoxButtonClicked for this grid.
    ''' </summary>
    Friend Sub RaiseTextBoxButtonClicked(ByVal e As VDataGridViewButtonClickedEventArgs)
        RaiseEvent TextBoxButtonClicked(Me, e)
    End Sub

    ''' <summary>
    ''' Under Mono, DataGridViewTextBoxCell.InitializeEditingControl puts its own text box in place of
    ''' the cell's editing control, so the text-box based cells of this library leave that call out there.
    ''' </summary>
    Friend Shared ReadOnly OnMono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing

    Private _RowNumber As Boolean = True
    Private _RowNumberStartFromZero As Boolean = False
    ''' <summary>
    ''' Set by OnKeyDown when Delete goes down in RowHeaderSelect mode with rows selected; while it
    ''' is true, OnKeyUp leaves the current row alone.
    ''' </summary>
    Private _DeleteRowsSelected As Boolean = False

    <Browsable(True)> _
<DefaultValue(True)> _
<Description("Show the row header number")> _
    Public Property ShowRowNumber As Boolean
        Get
            Return _RowNumber
        End Get
        Set(value As Boolean)
            _RowNumber = value
        End Set
    End Property

    <Browsable(True)> _
<DefaultValue(False)> _
<Description("Set Row Number started from")> _
    Public Property StartFromZero As Boolean
        Get
            Return _RowNumberStartFromZero
        End Get
        Set(value As Boolean)
            _RowNumberStartFromZero = value
        End Set
    End Property

    Public Sub New()
        ' Leaves room in the row headers for the numbers written by OnCellFormatting.
        Me.RowHeadersWidth = 45
    End Sub
    ''' <summary>
    ''' Each formatted cell rewrites its row's header from the row's current index, so the numbers
    ''' follow the row order. The column header row, index -1, is skipped. Example: index 2 shows
    ''' "3", or "2" with StartFromZero.
    ''' </summary>
    Protected Overrides Sub OnCellFormatting(ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs)
        MyBase.OnCellFormatting(e)
        If _RowNumber = True AndAlso e.RowIndex >= 0 Then
            If _RowNumberStartFromZero Then
                Me.Rows(e.RowIndex).HeaderCell.Value = e.RowIndex.ToString()
            Else
                Me.Rows(e.RowIndex).HeaderCell.Value = (e.RowIndex + 1).ToString()
            End If
            Me.Rows(e.RowIndex).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
    End Sub
    Public Overrides Function BeginEdit(selectAll As Boolean) As Boolean
        Return MyBase.BeginEdit(selectAll)
    End Function
    Protected Overloads Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' With the grid itself focused, returning False skips the base dialog-key handling, so
        ' keys such as Enter and Tab go on to the grid's ordinary key events.
        If Me.Focused Then
            Return False
        ElseIf Me.EditingControl IsNot Nothing Then
            If TypeOf Me.EditingControl Is VDataGridViewTextBoxButtonEditingControl Then
                Dim _Editing As VDataGridViewTextBoxButtonEditingControl = CType(Me.EditingControl, VDataGridViewTextBoxButtonEditingControl)
                ' Enter is not treated as a dialog key while the editor's button has focus, so the
                ' grid does not act on it.
                If _Editing.Button.Focused Then
                    If keyData = Keys.Enter Then
                        Return False
                    Else
                        Return MyBase.ProcessDialogKey(keyData)
                    End If
                Else
                    Return MyBase.ProcessDialogKey(keyData)
                End If
            ElseIf TypeOf Me.EditingControl Is VDataGridViewMultiTypeTextBoxEditingControl Then
                Dim _Editing As VDataGridViewMultiTypeTextBoxEditingControl = CType(Me.EditingControl, VDataGridViewMultiTypeTextBoxEditingControl)
                Return MyBase.ProcessDialogKey(keyData)
            Else
                Return MyBase.ProcessDialogKey(keyData)
            End If
        Else
            ' No editor is open and the grid is not focused. Shift alone or CapsLock resets the
            ' current cell to its DefaultNewRowValue before the base handling runs.
            If keyData = (Keys.ShiftKey Or Keys.Shift) Or keyData = (Keys.CapsLock) Then
                Me.CurrentCell.Value = Me.CurrentCell.DefaultNewRowValue
            ElseIf TypeOf (Me.CurrentCell) Is VDataGridViewNumericUpDownCell Then
                If keyData >= Keys.NumPad0 And keyData <= Keys.NumPad9 Then
                ElseIf keyData >= Keys.D0 And keyData <= Keys.D9 Then
                Else
                    Me.CurrentCell.Value = Me.CurrentCell.DefaultNewRowValue
                End If
            ElseIf TypeOf (Me.CurrentCell) Is VDataGridViewTextBoxButtonCell Then
                Me.CurrentCell.Value = Me.CurrentCell.DefaultNewRowValue
            Else
                Me.CurrentCell.Value = Me.CurrentCell.DefaultNewRowValue
            End If
            Return MyBase.ProcessDialogKey(keyData)
        End If
    End Function
    Protected Overrides Sub OnKeyUp(e As KeyEventArgs)
        MyBase.OnKeyUp(e)
        ' Delete removes the current row only when deleting is allowed, the mode is CellSelect or
        ' RowHeaderSelect, and OnKeyDown did not see whole rows selected through their headers.
        If (e.KeyCode = Keys.Delete) Then  '<<<<<<< JIKA DELETE DI TEKAN
            If Me.AllowUserToDeleteRows = True Then

                If (Me.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect Or Me.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.RowHeaderSelect) AndAlso Me.CurrentRow IsNot Nothing AndAlso Not _DeleteRowsSelected Then
                    Dim args = New DataGridViewRowCancelEventArgs(Me.CurrentRow)
                    ' UserDeletingRow is raised first so handlers can cancel. The new-row
                    ' placeholder is never removed, and UserDeletedRow gets the removed row.
                    Me.OnUserDeletingRow(args)
                    If (Not args.Cancel) Then
                        If Me.CurrentRow.IsNewRow = False Then
                            Dim deletedRow As DataGridViewRow = Me.CurrentRow
                            Me.Rows.Remove(deletedRow)
                            Me.OnUserDeletedRow(New DataGridViewRowEventArgs(deletedRow))
                        End If
                    End If
                End If
            End If
        ElseIf e.KeyCode = Keys.Back Then
            ' Backspace on an editable cell clears its value and opens the editor without
            ' selecting its text.
            If (Me.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect Or Me.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.RowHeaderSelect) AndAlso Me.CurrentCell IsNot Nothing AndAlso Not Me.CurrentCell.ReadOnly Then
                Me.CurrentCell.Value = Nothing
                Me.BeginEdit(False)
            End If
        End If

    End Sub
    Protected Overrides Sub OnRowPrePaint(ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs)
        MyBase.OnRowPrePaint(e)


    End Sub
    Protected Overrides Sub OnRowPostPaint(ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs)
        MyBase.OnRowPostPaint(e)

    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        ' Computed before the base handler runs, so it reflects the selection as it was when
        ' Delete went down.
        _DeleteRowsSelected = (e.KeyCode = Keys.Delete AndAlso Me.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.RowHeaderSelect AndAlso Me.SelectedRows.Count > 0)
        MyBase.OnKeyDown(e)

    End Sub
    Protected Overrides Sub OnCellBeginEdit(ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs)
        MyBase.OnCellBeginEdit(e)

    End Sub
End Class

End Namespace
