' Shows material result records in a DevExpress grid and lets the user filter, edit, delete, copy
' and inspect their history. RefreshData builds a WHERE/ORDER BY string from the date controls,
' loads rows through SQL.SelectInherit and then reapplies the text quick filter, so every reload
' ends with the same visible-row count in the status bar. Load sets toolbar visibility from the
' user's rights, loads data first and only then restores or defaults the column layout and
' formats. Column header menu items carry their GridColumn in Tag, and each handler reads it back
' from the sender. A right-click stores the focused record in AccHis, which both history menu
' items later read.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Imports IxroRel
Imports IxroRel.Control
Imports IxroRel.Linq
Public Class MaterialResultTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Record taken from the focused row on the last right-click, as a MaterialResult. Both history
    ''' menu items read it, so it stays set until the next right-click replaces it, possibly with
    ''' Nothing.
    ''' </summary>
    Private AccHis As ZENTAVIO.MaterialResult = Nothing

    'Default function for All windows
    Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Returns before the grid has a window handle, so control events that call this method
        ' early load nothing.
        If GridControl1.IsHandleCreated = False Then Exit Sub

        If Me.IsInitializing = False Then
            SetStatusLoading()
        End If

        ' Starts empty; PutAndOrWhere merges each new condition into the clause built so far.
        Dim whereclause As String = ""

        If Me.DateCheckBox.Checked = True Then
            ' Both bounds are inclusive and only the day part of each picker value is used,
            ' because it is formatted as yyyy-MM-dd and the time of day is dropped.
            whereclause = PutAndOrWhere(whereclause, ZENTAVIO.AlriVio.DbTable.MaterialResult & "." & ZENTAVIO.AlriVio.DbColumns.ResultDate &
                                        " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & ZENTAVIO.AlriVio.DbTable.MaterialResult & "." &
                                        ZENTAVIO.AlriVio.DbColumns.ResultDate & " <= '" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")

        End If

        ' Appended after every filter condition, so it must remain the last addition; results are
        ' always newest first, even when no date filter is set.
        whereclause = whereclause & " ORDER BY " & ZENTAVIO.AlriVio.DbColumns.ResultDate & " desc"

        ' Replaces the whole data source, and QuickFilter then reapplies the current text filter
        ' to the new rows and updates the count.
        GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.MaterialResultView, whereclause, False)
        QuickFilter()

        If Me.IsInitializing = False Then
            SetStatusReady()
        End If
    End Sub
    Sub Save() Implements TabPageInterface.Save
        ' The multi-select flag is passed so the shared save routine knows whether the grid allows
        ' several selected rows.
        BISGlobalFunction.Save(Me.GridView1, GridView1.IsMultiSelect)
    End Sub
    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub ProductionTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Disposes the page as soon as it closes, so it must not be used after FormClosed.
        Me.Dispose()
    End Sub

    Private Sub ProductionTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub
    Private Sub ProductionTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The delete button is hidden only when CanDelete returns None; insert and update rights
        ' map straight to button visibility.
        If SQL.CanDelete(ModuleItemTypes.MaterialResult, ObjectTypes.Menu) = AuthorizeType.None Then DeleteToolStripButton.Visible = False
        NewToolStripButton.Visible = SQL.CanInsert(ModuleItemTypes.MaterialResult, ObjectTypes.Menu)
        EditToolStripButton.Visible = SQL.CanUpdate(ModuleItemTypes.MaterialResult, ObjectTypes.Menu)

        SetButtonBackColor()
        SetFormIcon(Me)

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        CopyToToolStripButton.Image = GetSysImage(SysFileName.CopyTo)
        CopyToToolStripButton.Image = GetSysImage(SysFileName.CopyTo)

        ' Data is loaded before the layout is restored and formats are applied, so the grid
        ' already has its columns when the layout and RenameColumn refer to them.
        RefreshData()
        AddColumn(GridView1)

        ' A saved layout file wins; only without one are the default hidden columns applied.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        ' Runs after the layout restore and only fills formats still set to None, so formats saved
        ' in a layout are kept.
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)
    End Sub
    Sub Filter() Implements TabPageInterface.Filter
        ' The setting decides whether filtering reloads from the database or only filters the rows
        ' already in the grid.
        If ZENTAVIO.AlriVio.MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub
    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows left after filtering, so the count follows the quick
        ' filter.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' Works together with the TextChanged handler below: with PressEnterToSearch on, only
        ' Enter filters; otherwise every text change filters.
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If

    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Module access and delete rights are both checked before any row is read; either failure
        ' shows the no-access message and stops.
        If SQL.HasModule(thisModule, ObjectTypes.Menu) = False Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If SQL.CanDelete(thisModule, ObjectTypes.Menu) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If GridView1.DataRowCount = 0 Then Exit Sub

        ' With no selection, and no focused row or a toolbar delete, no prompt is shown. The lists
        ' below then stay empty and nothing is deleted.
        If GridView1.SelectedRowsCount > 0 Or (IsFromKeyPress AndAlso GridView1.GetFocusedRow IsNot Nothing) Then
            ' Only an explicit No cancels; any other answer continues to the delete.
            If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then Exit Sub
        End If

        Dim isSuccess As Boolean = False
        Dim ListOfObjects As New List(Of Object)
        ' A Delete key press uses the selected rows, or the focused row when nothing is selected;
        ' the toolbar button uses the selected rows only.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                Dim ListOfSelectedRows() As Integer = GridView1.GetSelectedRows
                For Each row In ListOfSelectedRows
                    ' Group rows are skipped because they are grouping headers, not records.
                    If GridView1.IsGroupRow(row) Then
                    Else
                        ListOfObjects.Add(GridView1.GetRow(row))
                    End If
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then ListOfObjects.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each row As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(row) = False Then ListOfObjects.Add(GridView1.GetRow(row))
            Next
        End If

        Dim objMatResult As New List(Of ZENTAVIO.MaterialResult)

        For Each obj In ListOfObjects
            ' Called once per item, so the loading status is set again for each record converted.
            If Me.IsInitializing = False Then SetStatusLoading()
            Dim objMatResultSel As ZENTAVIO.MaterialResult = Nothing
            ' Grid rows may be a DataRowView, a bare DataRow or an object; the first two are
            ' converted to MaterialResult, anything else is used as it is.
            If TypeOf obj Is DataRowView Then
                objMatResultSel = LinQDataset.DataRowToObject(Of ZENTAVIO.MaterialResult)(CType(obj, DataRowView).Row)

            ElseIf TypeOf obj Is DataRow Then
                objMatResultSel = LinQDataset.DataRowToObject(Of ZENTAVIO.MaterialResult)(obj)

            Else
                objMatResultSel = obj

            End If

            objMatResult.Add(objMatResultSel)

        Next
        ' The stored procedure is only called when at least one record was collected, so an empty
        ' selection deletes nothing and isSuccess stays False.
        If objMatResult IsNot Nothing AndAlso objMatResult.Count > 0 Then
            isSuccess = SQL.DeleteMaterialResultWithSP(objMatResult, Nothing, New List(Of ZENTAVIO.RefProcess), Nothing, True)
        End If

        ' The status is reset on every path that reaches here, but the grid is reloaded only after
        ' a successful delete.
        SetStatusReady()
        If isSuccess = True Then RefreshData()
    End Sub
    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Sub EditSelected() Implements TabPageInterface.EditSelected
        ' Each non-group selected row is opened for editing in turn and then unselected, so the
        ' selection shrinks as edits are handled.
        For Each row In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(row) Then
            Else
                EditMaterialResult(GridView1.GetRow(row))
                GridView1.UnselectRow(row)
            End If

        Next

    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewMaterialResult()
    End Sub
    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub HistoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryToolStripMenuItem.Click
        ' Does nothing until a right-click has stored a record in AccHis.
        If Not AccHis Is Nothing Then
            DataMaterialResultHistory(AccHis)
        End If


    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both handlers get every cell click; each checks the mouse button, so at most one of them
        ' acts.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' KeyUp is used for Delete and passes True, so the focused row is deleted when no rows are
        ' selected.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn

    End Sub
    ''' <summary>
    ''' Maps a caption to its handler: the three freeze captions get their own handlers, and any
    ''' other caption, including the rename caption, gets RenameHeader. The column is kept in Tag
    ''' for the handler to read.
    ''' </summary>
    Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = Nothing

        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                dxItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case GlobalModule.freezeRightCaption
                dxItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case GlobalModule.unFreezeCaption
                dxItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreezeColumn))
            Case Else
                dxItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        dxItem.Tag = Column
        Return dxItem
    End Function
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        ' The sender type check lets the handler ignore calls that do not come from a menu item;
        ' the column comes from the item's Tag.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As GridColumn = item.Tag
            SetFreezeLeft(GridView1, col)
        End If
    End Sub

    Private Sub unFreezeColumn(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As GridColumn = item.Tag
            BISGlobalFunction.UnFreeze(GridView1, col)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As GridColumn = item.Tag
            SetFreezeRight(GridView1, col)
        End If
    End Sub
    Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub
    Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub
    Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' The Format item opens FormatColumn for the column stored in its Tag.
        Dim dxItem As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        dxItem.Tag = Column
        Return dxItem
    End Function
    Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing

        ' Only column header menus are extended, and only when a column was clicked. Items are
        ' added in a set order: rename, change type, add column, an optional remove item, an
        ' optional format item, then freeze or unfreeze.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim Menu As GridViewColumnMenu = e.Menu
            If Not Menu.Column Is Nothing Then
                Menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, Menu.Column))

                Dim dxItem As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                dxItem.Tag = Menu.Column
                Menu.Items.Add(dxItem)

                Menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, Menu.Column))
                ' The remove item appears only for columns that IsFieldUnboundExpression reports
                ' as unbound expression columns.
                If IsFieldUnboundExpression(Menu.Column) Then Menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, Menu.Column))

                ' The format item is offered only for date, integer, decimal and byte columns, the
                ' types FormatColumn can map to a format type.
                If Menu.Column.ColumnType Is GetType(Date) Or
                        Menu.Column.ColumnType Is GetType(Integer) Or
                        Menu.Column.ColumnType Is GetType(Decimal) Or
                        Menu.Column.ColumnType Is GetType(Byte) Then

                    Menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, Menu.Column))
                End If

                ' A column already fixed to either side gets only Unfreeze; a free column gets
                ' both Freeze Left and Freeze Right.
                If Menu.Column.Fixed = FixedStyle.Left Or Menu.Column.Fixed = FixedStyle.Right Then
                    Menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, Menu.Column))
                Else
                    Menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, Menu.Column))
                    Menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, Menu.Column))
                End If
            End If
        End If
    End Sub
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ' The data is reloaded after the column type change so the grid shows rows under the
        ' changed column.
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As GridColumn = item.Tag
            ' A Tag that holds no column is ignored instead of being passed to Remove.
            If Not col Is Nothing Then
                GridView1.Columns.Remove(col)
            End If
        End If
    End Sub
    Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim dxItem As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        dxItem.Tag = Column
        Return dxItem
    End Function
    Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn

        Dim dxItem As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        dxItem.Tag = Column
        Return dxItem
    End Function
    Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn

        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As GridColumn = item.Tag
            ' The clicked column is passed on, and the shared function builds the new unbound
            ' column from it.
            BISGlobalFunction.AddUnboundColumn(col)
        End If
    End Sub
    Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As GridColumn = item.Tag
            ' The format string comes from the user's dialog answer. The format type follows the
            ' column type: a Decimal column becomes Numeric, a DateTime column DateTime, and any
            ' other type stays None.
            Dim strformat As String = FormatColumnResult(col)
            Dim FormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If col.ColumnType Is GetType(DateTime) Then
                FormatType = DevExpress.Utils.FormatType.DateTime

            ElseIf col.ColumnType Is GetType(Integer) Or col.ColumnType Is GetType(Decimal) Or col.ColumnType Is GetType(Byte) Then
                FormatType = DevExpress.Utils.FormatType.Numeric

            End If
            ' The type is set before the string so the format string is read under the matching
            ' format type.
            col.DisplayFormat.FormatType = FormatType

            col.DisplayFormat.FormatString = strformat
            GridView1.Columns(col.FieldName).DisplayFormat.FormatString = strformat
        End If
    End Sub
    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The path is built by plain concatenation, so LayoutFolder must already end with a
            ' path separator.
            Return LayoutFolder & "MaterialResultTabPage.xml"
        End Get
    End Property

    Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
        ' Default formats are set only when the column exists and has no format yet: ResultDate
        ' gets the date format and GrandTotal the currency format from settings.
        If Not grid.Columns(ZENTAVIO.AlriVio.DbColumns.ResultDate) Is Nothing Then
            If grid.Columns(ZENTAVIO.AlriVio.DbColumns.ResultDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.ResultDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.ResultDate).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.DateFormat
            End If
        End If
        If Not grid.Columns(ZENTAVIO.AlriVio.DbColumns.GrandTotal) Is Nothing Then
            If grid.Columns(ZENTAVIO.AlriVio.DbColumns.GrandTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.GrandTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.GrandTotal).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.CurrencyFormat
            End If
        End If
    End Sub
    Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As GridColumn = item.Tag
            ' The new caption comes from a dialog that starts from the clicked column.
            Dim strName As String = RenameColumnResult(col)

            ' Blank or whitespace-only input leaves the caption unchanged.
            If Not strName.Trim = "" Then
                col.Caption = strName
                GridView1.Columns(col.FieldName).Caption = strName
            End If
        End If

    End Sub
    Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' A second left click on a cell opens the focused record for editing; a single click does
        ' nothing here.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim obj = GridView1.GetFocusedRow
                BISGlobalFunction.EditMaterialResult(obj)
            End If
        End If

    End Sub
    Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        ' Right-clicks convert the focused row to a MaterialResult the same way DeleteObject does
        ' and keep it in AccHis for the history items.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim obj = GridView1.GetFocusedRow
            If TypeOf obj Is DataRow Then
                Dim row As DataRow = obj
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.MaterialResult)(row)

            ElseIf TypeOf obj Is DataRowView Then
                Dim rowview As DataRowView = obj
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.MaterialResult)(rowview.Row)
            Else
                AccHis = obj
            End If

            ' The context menu opens at the click point, relative to the grid, only when a record
            ' was found.
            If Not AccHis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If

        End If
    End Sub

    Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub
    Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub
    ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ZENTAVIO.AlriVio.Query.ModuleItemTypes.MaterialResult
        End Get
    End Property

    Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Uses KeyDown, while Delete is handled on KeyUp, so the space key can toggle the row's
        ' selector cell.
        SelectCellBySpace(Me.GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        ' Every change of either picker reloads from the database; the pickers can only be changed
        ' while DateCheckBox enables them.
        RefreshData()
    End Sub
    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub
    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' The pickers are enabled only while the date filter is on, and the reload then adds or
        ' drops the date condition.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' The change-log history, like the other history item, needs a record already stored by a
        ' right-click.
        If Not AccHis Is Nothing Then
            BISGlobalFunction.DataLogHistory(AccHis)
        End If
    End Sub

    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        ' Nothing is copied without a selection; group rows are skipped and each record is
        ' converted to MaterialResult as in DeleteObject.
        If GridView1.SelectedRowsCount = 0 Then Exit Sub
        Dim lst As New List(Of Object)
        For Each row In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(row) Then
            Else
                Dim obj = GridView1.GetRow(row)
                If TypeOf obj Is DataRow Then
                    Dim rowObj As DataRow = obj
                    lst.Add(SQL.ConvertToObject(Of ZENTAVIO.MaterialResult)(rowObj))

                ElseIf TypeOf obj Is DataRowView Then
                    Dim rowObjview As DataRowView = obj
                    lst.Add(SQL.ConvertToObject(Of ZENTAVIO.MaterialResult)(rowObjview.Row))
                Else
                    lst.Add(obj)
                End If

            End If

        Next

        Dim imp As New ImportForm2
        imp.SelectedObject = lst
        imp.ImportType = ImportForm2.Type.MaterialResult
        ' The selection is cleared only when the import dialog returns OK; the dialog is disposed
        ' either way.
        If imp.ShowDialog = Windows.Forms.DialogResult.OK Then
            GridView1.ClearSelection()
        End If
        imp.Dispose()
    End Sub

End Class
