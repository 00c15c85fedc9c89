' A dialog for editing the column definitions of one source, chosen through TabSource: each
' column's name, data type, input type, combo values and order. Load fills the lookup lists of the
' two combo columns and then adds one grid row per stored record, keeping that record in the row's
' Tag. MouseDown, MouseMove, DragOver and DragDrop share fromIndex, dragIndex and dragRect so rows
' can be reordered by dragging. Save rebuilds every record from the grid's current row order and
' hands them to SQL.SaveColumnReferences together with a list of order moves.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class SetupColumnForm

    ''' <summary>
    ''' The source being edited. It filters the load, is written into each saved record and move
    ''' entry, and is passed to the save call, so it must be set before the form loads.
    ''' </summary>
    Private _Source As Query.EnumSource

    Public Sub New()
        InitializeComponent()
        ' MouseDown is attached here with AddHandler rather than Handles; it records the row a
        ' drag may start from.
        AddHandler DataGridView1.MouseDown, AddressOf DataGridView1_MouseDown
    End Sub

    Public Property TabSource As Query.EnumSource
        Get
            Return _Source
        End Get
        Set(value As Query.EnumSource)
            _Source = value
        End Set
    End Property

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        ' Setting Cancel before closing tells the caller that nothing was saved.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor

        ' Transparancy is treated as a percentage, so a setting of 85 gives an opacity of 0.85.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub


    Private Sub CategoryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    Private Sub CategoryForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub CategoryForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)

        ' The combo columns get their lists before LoadData, so the numbers it writes into those
        ' cells match a ValueMember entry and show as names.
        DatatypeColumn.DisplayMember = DbColumns.ColumnDataTypeName
        DatatypeColumn.ValueMember = DbColumns.ColumnDataTypeNo
        DatatypeColumn.DataSource = SQL.SelectTable(Of ColumnDataType)(Nothing)

        InputTypeColumn.DisplayMember = DbColumns.InputTypeName
        InputTypeColumn.ValueMember = DbColumns.InputTypeNo
        InputTypeColumn.DataSource = SQL.SelectTable(Of InputType)(Nothing)

        LoadData()


        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub LoadData()
        ' The source number goes into the filter as a byte, and the results are sorted by OrderNo,
        ' so grid position starts out equal to the stored order.
        Dim data = SQL.SelectTable(Of ColumnReference)(DbColumns.SourceNo & " = " & CByte(_Source) & " Order By " & DbColumns.OrderNo, -1, "")
        If data IsNot Nothing AndAlso data.Count > 0 Then
            For Each d In data
                Dim i = DataGridView1.Rows.Add()
                Dim row = DataGridView1.Rows(i)

                row.Cells(ColumnNameColumn.Index).Value = d.ColumnName
                row.Cells(DatatypeColumn.Index).Value = d.ColumnDataType
                row.Cells(OrderNoColumn.Index).Value = d.OrderNo
                ' An InputTypeNo of zero leaves the cell empty, so zero is shown as no input type.
                If d.InputTypeNo <> 0 Then row.Cells(InputTypeColumn.Index).Value = d.InputTypeNo
                row.Cells(ComboValueColumn.Index).Value = d.ComboValues
                ' The Tag marks the row as already stored and keeps its loaded OrderNo, which Save
                ' compares against the row's current position.
                row.Tag = d
            Next
        End If

    End Sub

    ''' <summary>
    ''' Rows are checked in display order. The first row missing a name or a data type shows a
    ''' warning and stops the save before anything is written. On failure the dialog stays open; on
    ''' success, setting DialogResult to OK ends a modal dialog.
    ''' </summary>
    Private Sub Save()
        Dim success As Boolean = False

        Dim saveColRef As New List(Of ColumnReference)()
        Dim updateRefCol As New List(Of UpdateRefColumn)()

        For Each row As DataGridViewRow In DataGridView1.Rows
            ' Skips the empty placeholder row the grid keeps for new entries.
            If row.IsNewRow Then
                Continue For
            End If

            If row.Cells(ColumnNameColumn.Index).Value Is Nothing Then
                MessageBox.ShowColumnNameWarning()
                Exit Sub
            End If

            If row.Cells(DatatypeColumn.Index).Value Is Nothing Then
                MessageBox.ShowDataTypeValueWarning()
                Exit Sub
            End If

            Dim newData As New ColumnReference()
            newData.ColumnDataType = row.Cells(DatatypeColumn.Index).Value
            newData.ColumnName = row.Cells(ColumnNameColumn.Index).Value
            ' The order is taken from the row's position, counting from 1, so the stored order
            ' follows any dragging.
            newData.OrderNo = row.Index + 1
            newData.SourceNo = _Source
            newData.InputTypeNo = row.Cells(InputTypeColumn.Index).Value
            newData.ComboValues = row.Cells(ComboValueColumn.Index).Value

            If row.Tag IsNot Nothing Then
                Dim rowData = DirectCast(row.Tag, ColumnReference)
                ' A stored row whose position changed gets a move entry. For example, a record
                ' loaded with OrderNo 3 that now sits at index 0 gives OldOrder 3 and NewOrder 1.
                ' Rows without a Tag produce no move entry.
                If rowData.OrderNo - 1 <> row.Index Then
                    Dim updateData = New UpdateRefColumn
                    updateData.NewOrder = row.Index + 1
                    updateData.OldOrder = rowData.OrderNo
                    updateData.SourceNo = _Source
                    updateRefCol.Add(updateData)
                End If
            End If

            saveColRef.Add(newData)

        Next

        success = SQL.SaveColumnReferences(saveColRef, updateRefCol, _Source)
        If Not success Then
            MessageBox.ShowSaveFailed()
        Else
            DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
        Save()
    End Sub


    Private Sub DataGridView1_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded
        Dim row As DataGridViewRow = DataGridView1.Rows(e.RowIndex)
        ' Every added row without a Tag gets -1 here. LoadData then overwrites it with the stored
        ' number, so only rows not yet saved keep -1.
        If row.Tag Is Nothing Then row.Cells(OrderNoColumn.Index).Value = -1
    End Sub

    Private Sub DataGridView1_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles DataGridView1.UserDeletingRow
        ' Looks up stored values by source and by the OrderNo held in the row's cell. Any result
        ' cancels the delete. Rows not yet saved hold -1 there. A row moved but not yet saved
        ' still holds its loaded number.
        Dim result = SQL.SelectTable(Of ColumnReferencesValue)(DbColumns.SourceNo, DbColumns.OrderNo, _Source, DataGridView1.Rows(e.Row.Index).Cells(OrderNoColumn.Index).Value, "")
        If result IsNot Nothing Then
            MessageBox.ShowColumnReferenceHasValueWarning()
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' fromIndex is the row under the last mouse press, or -1 if there was none. dragIndex is the
    ''' row under the drop point. dragRect is Rectangle.Empty when no drag is pending.
    ''' </summary>
    Private fromIndex As Integer
    Private dragIndex As Integer
    Private dragRect As Rectangle
    Private Sub DataGridView1_DragDrop(sender As Object, e As DragEventArgs) Handles DataGridView1.DragDrop

        Dim clientPoint As Point = DataGridView1.PointToClient(New Point(e.X, e.Y))
        ' Drop coordinates come in screen space and must be converted to grid coordinates; HitTest
        ' returns -1 when the point is not on a row.
        dragIndex = DataGridView1.HitTest(clientPoint.X, clientPoint.Y).RowIndex

        If e.Effect = DragDropEffects.Move Then
            Dim rowToMove As DataGridViewRow = DirectCast(e.Data.GetData(GetType(DataGridViewRow)), DataGridViewRow)

            If fromIndex <> -1 AndAlso dragIndex <> -1 Then
                Dim rowData = DataGridView1.Rows(fromIndex)
                DataGridView1.Rows.Remove(rowData)

                ' Removing the dragged row shrinks the count by one. For example, with four rows,
                ' dropping row 1 onto row 3 leaves three rows, so 3 >= 3 and the row goes in at
                ' index 2.
                If dragIndex >= DataGridView1.Rows.Count Then
                    DataGridView1.Rows.Insert(dragIndex - 1, rowData)
                    DataGridView1.ClearSelection()
                    DataGridView1.Rows(dragIndex - 1).Selected = True
                Else
                    DataGridView1.Rows.Insert(dragIndex, rowData)
                    DataGridView1.ClearSelection()
                    DataGridView1.Rows(dragIndex).Selected = True
                End If

                DataGridView1.Refresh()
            End If
        End If

    End Sub

    Private Sub DataGridView1_DragOver(sender As Object, e As DragEventArgs) Handles DataGridView1.DragOver
        ' Always offering Move lets the Move check in DragDrop pass.
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub DataGridView1_MouseMove(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseMove
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then

            ' A drag starts only while the left button is held and the pointer has left the box
            ' set in MouseDown. It carries the pressed row as its data.
            If dragRect <> Rectangle.Empty AndAlso Not dragRect.Contains(e.X, e.Y) Then
                DataGridView1.DoDragDrop(DataGridView1.Rows(fromIndex), DragDropEffects.Move)

            End If
        End If
    End Sub


    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        If e.ColumnIndex = ComboValueColumn.Index Then
            Dim row = DataGridView1.Rows(e.RowIndex)

            ' ComboValueForm receives the data type, so combo values cannot be edited until one is
            ' chosen.
            If row.Cells(DatatypeColumn.Index).Value Is Nothing Then
                MessageBox.ShowDataTypeValueWarning()
                Exit Sub
            End If

            Dim f As New ComboValueForm
            ' Existing values are passed in for editing; cancelling the dialog leaves the cell
            ' unchanged.
            If row.Cells(ComboValueColumn.Index).Value IsNot Nothing Then f.EditedObject = row.Cells(ComboValueColumn.Index).Value
            f.DataType = row.Cells(DatatypeColumn.Index).Value
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                row.Cells(ComboValueColumn.Index).Value = f.EditedObject
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
            f.Dispose()

        End If
    End Sub

    Private Sub DataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            'if current cell is combo box
            Dim cb As DataGridViewComboBoxEditingControl = DirectCast(e.Control, DataGridViewComboBoxEditingControl)
            ' DropDown style lets the user type into the combo cell, with suggestions drawn from
            ' the list items.
            DirectCast(cb, DataGridViewComboBoxEditingControl).DropDownStyle = ComboBoxStyle.DropDown
            cb.DropDownStyle = ComboBoxStyle.DropDown
            cb.AutoCompleteMode = AutoCompleteMode.Suggest
            cb.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub

    ''' <summary>
    ''' A left press on a row remembers it and the drag-size box around the pointer, so MouseMove starts
    ''' the row drag once the pointer leaves that box. A press elsewhere cancels any pending drag.
    ''' </summary>
    Private Sub DataGridView1_MouseDown(sender As Object, e As MouseEventArgs)
        fromIndex = DataGridView1.HitTest(e.X, e.Y).RowIndex
        If fromIndex <> -1 Then
            Dim dragSize As Size = SystemInformation.DragSize
            dragRect = New Rectangle(New Point(e.X - dragSize.Width \ 2, e.Y - dragSize.Height \ 2), dragSize)
        Else
            dragRect = Rectangle.Empty
        End If
    End Sub
End Class
