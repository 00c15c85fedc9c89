' Shows item transfer out records in a DevExpress grid that sits inside the main form as a tab
' page, and lets the user create, edit, delete, print, filter and save them. RefreshData builds a
' WHERE/ORDER BY string, which may carry a date range, and loads rows through SQL.SelectInherit.
' It then reapplies the quick-filter text and updates the status-bar count through SetInfo. The
' column-header popup menu is built in GridViewPopupMenuShowing, and every menu item carries its
' target GridColumn in Tag so that the shared handlers know which column to act on. The Acchis
' field keeps the last right-clicked row for the context-menu history action.
Imports IxroRel.Linq
Imports IxroRel.Report
Imports System.Xml.Linq
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.Utils.Menu

''' <summary>
''' Tab page that implements TabPageInterface; the main form drives it through that interface, and
''' the handlers below route toolbar, grid and filter events into those interface members.
''' </summary>
Public Class ItemTransferOutTabPage
    Implements TabPageInterface


    ''' <summary>
    ''' Reloads the grid from the database, then reapplies the text filter; it exits at once while
    ''' the grid has no window handle, so earlier calls (for example from picker events) run no
    ''' query.
    ''' </summary>
    Sub RefreshData() Implements TabPageInterface.RefreshData
        If Not GridControl1.IsHandleCreated Then Exit Sub
        ' Status-bar changes are skipped during initialization, so only user-triggered reloads
        ' show loading and ready states.
        If IsInitializing = False Then
            SetStatusLoading()
        End If
        Dim whereString As String = ""


        If DateCheckBox.Checked Then
            ' Adds an inclusive date range on the transfer date, with both picker values cut to
            ' yyyy-MM-dd text; PutAndOrWhere decides how the condition joins the existing string.
            whereString = PutAndOrWhere(whereString, ZENTAVIO.AlriVio.DbTable.ItemTransferOut & "." & ZENTAVIO.AlriVio.DbColumns.ItemTransferDate & " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & ZENTAVIO.AlriVio.DbTable.ItemTransferOut & "." & ZENTAVIO.AlriVio.DbColumns.ItemTransferDate & " <= '" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
        End If

        ' The ORDER BY is appended even when no condition was added, so the string passed on may
        ' hold only the ordering, with the newest transfer dates first.
        whereString &= " ORDER BY " & ZENTAVIO.AlriVio.DbColumns.ItemTransferDate & " desc"

        GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.ItemTransferOutInherit, whereString, False)
        ' Reapplying the quick filter after rebinding keeps the typed filter text in force on the
        ' new rows and refreshes the row count.
        QuickFilter()
        If IsInitializing = False Then
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Passes the view and its multi-select flag, so the shared save routine can work with either a
    ''' selection or the whole view.
    ''' </summary>
    Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Disposes the page when it closes, so its grid and controls are released together with the
    ''' form.
    ''' </summary>
    Private Sub ItemTransferOutTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Focus and activation both rewrite the shared status labels, so the count shown always
    ''' belongs to the page the user is on.
    ''' </summary>
    Private Sub ItemTransferOutTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' A setting picks between a full database reload, which itself ends by applying the quick
    ''' filter, and filtering only the rows already loaded.
    ''' </summary>
    Sub Filter() Implements TabPageInterface.Filter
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

    ''' <summary>
    ''' DataRowCount counts the data rows the view currently holds after filtering, without group
    ''' rows, so the count follows the quick filter.
    ''' </summary>
    Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' Setup order matters: permissions first, then data, then layout. RenameColumn looks up a
    ''' column by field name, so it runs after the data is bound and any saved layout is restored.
    ''' </summary>
    Private Sub ItemTransferOutTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' CanDelete returns an authorization level compared against None, while CanInsert and
        ' CanUpdate are used directly as visibility flags.
        If SQL.CanDelete(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) = ZENTAVIO.AlriVio.Query.AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If

        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Form)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Form)

        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetFormIcon(Me)
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file replaces the default column hiding; with no file, DefaultHideColumn
        ' runs, and here it hides nothing.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            Me.DefaultHideColumn(GridView1)
        End If
        Me.RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)

        ' Applied last, after layout and list settings, so its grid defaults are the final ones
        ' set during load.
        Call BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub

    Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewItemTransferOut()
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Private Sub ToolStripCheckBox1_CheckChanged(sender As Object, e As EventArgs) Handles ToolStripCheckBox1.CheckChanged
        SelectAll()
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch on, only the Enter key filters; the TextChanged handler below covers
    ''' the opposite setting, so exactly one of the two paths fires.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles the filter box (despite its name) and filters on every keystroke when
    ''' Enter-to-search is off.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the chosen rows through a stored procedure after access checks and a confirmation.
    ''' The keyboard path falls back to the focused row, while the button path takes selected rows
    ''' only. The grid is reloaded only when the delete call reports success.
    ''' </summary>
    Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If SQL.CanDelete(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) = ZENTAVIO.AlriVio.Query.AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' An empty grid returns before any prompt.
        If GridView1.DataRowCount = 0 Then Exit Sub
        ' The prompt appears only if something is selected or focused; otherwise the list below
        ' stays empty and nothing is deleted.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Dim PerformDelete As Boolean = False
        Dim selListItems As New List(Of Object)

        If IsFromKeyPress Then
            'delete using keypress
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i As Integer In GridView1.GetSelectedRows
                    ' GetSelectedRows can return group-row handles, which have no data object, so
                    ' they are skipped.
                    If GridView1.IsGroupRow(i) Then
                        Continue For
                    Else
                        selListItems.Add(GridView1.GetRow(i))
                    End If
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then selListItems.Add(GridView1.GetFocusedRow)
            End If
        Else
            'delete using delete button
            For Each i As Integer In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(i) Then
                    selListItems.Add(GridView1.GetRow(i))
                End If
            Next
        End If

        ' Grid rows may be DataRowView, DataRow or already typed objects, so each one is converted
        ' by its runtime type before the delete call.
        Dim objList = New List(Of ZENTAVIO.ItemTransferOut)
        For Each obj In selListItems
            If Not IsInitializing Then SetStatusLoading()
            Dim objSelected As ZENTAVIO.ItemTransferOut = Nothing
            If TypeOf obj Is DataRowView Then
                objSelected = LinQDataset.DataRowToObject(Of ZENTAVIO.ItemTransferOut)(CType(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                objSelected = LinQDataset.DataRowToObject(Of ZENTAVIO.ItemTransferOut)(CType(obj, DataRow))
            Else
                objSelected = CType(obj, ZENTAVIO.ItemTransferOut)
            End If
            objList.Add(objSelected)
        Next

        If objList IsNot Nothing AndAlso objList.Count > 0 Then
            If SQL.DeleteItemTransferOutWithSP(objList, Nothing, True) Then
                PerformDelete = True
            End If
        End If

        ' Unlike RefreshData, the ready status is set whether or not the page is initializing.
        SetStatusReady()
        ' Reloads only when the stored procedure call returned True, so a failed or skipped delete
        ' leaves the grid as it was.
        If PerformDelete Then
            RefreshData()
        End If
    End Sub

    ''' <summary>
    ''' Opens one edit form per selected data row and unselects it; a focused row that is not
    ''' selected is not edited.
    ''' </summary>
    Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then
                Continue For
            Else
                BISGlobalFunction.EditItemTransferOutForm(GridView1.GetRow(i))
                ' GetSelectedRows returns an array, so unselecting rows inside the loop does not
                ' change the handles being walked.
                GridView1.UnselectRow(i)
            End If
        Next
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Every cell click goes to both handlers, and each one checks the mouse button and click count
    ''' itself.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' Delete on key-up uses the keyboard path, which also deletes the focused row when nothing is
    ''' selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    ''' <summary>
    ''' Load calls this before restoring the layout; it adds no columns on this page.
    ''' </summary>
    Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' Chooses the click handler by caption: the three freeze captions map to their handlers, and
    ''' any other caption, the rename caption included, maps to RenameHeader. Tag holds the column
    ''' the handler will act on.
    ''' </summary>
    Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim ReturnDXMenuItem As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                ReturnDXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                ReturnDXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                ReturnDXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                ReturnDXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        ReturnDXMenuItem.Tag = Column
        Return ReturnDXMenuItem
    End Function

    ''' <summary>
    ''' The freeze and unfreeze handlers ignore senders that are not menu items and read the target
    ''' column from the item's Tag.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim selectedDXMenuItem As DXMenuItem
        Dim itemcolumn As DevExpress.XtraGrid.Columns.GridColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            selectedDXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            itemcolumn = CType(selectedDXMenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, itemcolumn)
        End If
    End Sub

    Private Sub unFreeze(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim selectedDXMenuItem As DXMenuItem
        Dim itemcolumn As DevExpress.XtraGrid.Columns.GridColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            selectedDXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            itemcolumn = CType(selectedDXMenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, itemcolumn)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim selectedDXMenuItem As DXMenuItem
        Dim itemcolumn As DevExpress.XtraGrid.Columns.GridColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            selectedDXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            itemcolumn = CType(selectedDXMenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, itemcolumn)
        End If
    End Sub

    Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    ''' <summary>
    ''' Left empty, so with no saved layout every column stays visible.
    ''' </summary>
    Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim ReturnDXMenuItem As DevExpress.Utils.Menu.DXMenuItem

        ReturnDXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)

        ReturnDXMenuItem.Tag = Column
        Return ReturnDXMenuItem
    End Function


    ''' <summary>
    ''' Builds the column-header menu. Rename, change type and add column are always present. Remove
    ''' appears only for unbound-expression columns, Format only for DateTime, Integer, Decimal or
    ''' Byte columns, and the freeze items follow the column's current fixed state.
    ''' </summary>
    Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If Not menu.Column Is Nothing Then
                menu.Items.Add(Me.CreateDXMenuItem(DxItemMenuRenameName, menu.Column))

                Dim MenuChangeType As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                MenuChangeType.Tag = menu.Column
                menu.Items.Add(MenuChangeType)

                menu.Items.Add(Me.CreateDXMenuItemAddColumn(DXItmeAddColumnName, menu.Column))
                If BISGlobalFunction.IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(Me.CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, menu.Column))
                End If

                ' For example, a Decimal column gets the Format item, while a String column does
                ' not.
                If menu.Column.ColumnType Is GetType(System.DateTime) Or menu.Column.ColumnType Is GetType(Integer) Or menu.Column.ColumnType Is GetType(Decimal) Or menu.Column.ColumnType Is GetType(Byte) Then
                    menu.Items.Add(Me.CreateDXMenuItemFormat(DxitemMenuFormatName, menu.Column))
                End If

                ' A column already fixed on either side offers only unfreeze; an unfixed column
                ' offers both freeze directions.
                If menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    menu.Items.Add(Me.CreateDXMenuItem(unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(Me.CreateDXMenuItem(freezeLeftCaption, menu.Column))
                    menu.Items.Add(Me.CreateDXMenuItem(freezeRightCaption, menu.Column))
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Data is reloaded after the type change so the grid shows values under the new column type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the Tag column from the view; a null Tag is ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim SelectedDxMenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim fieldName As DevExpress.XtraGrid.Columns.GridColumn = CType(SelectedDxMenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            If Not fieldName Is Nothing Then
                GridView1.Columns.Remove(fieldName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Items built here call RemoveField, with the column in Tag.
    ''' </summary>
    Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim ReturnDXMenuItem As DevExpress.Utils.Menu.DXMenuItem

        ReturnDXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)

        ReturnDXMenuItem.Tag = Column
        Return ReturnDXMenuItem
    End Function

    Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim ReturnDXMenuItem As DevExpress.Utils.Menu.DXMenuItem
        ReturnDXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        ReturnDXMenuItem.Tag = Column
        Return ReturnDXMenuItem
    End Function

    ''' <summary>
    ''' Passes the Tag column to the shared routine, which adds the unbound column.
    ''' </summary>
    Sub AddUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim selectedDXMenuItem As DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim itemcolumn As DevExpress.XtraGrid.Columns.GridColumn = CType(selectedDXMenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(itemcolumn)
        End If
    End Sub

    ''' <summary>
    ''' Asks for a format string, then sets the format type from the column type: DateTime gives
    ''' DateTime, and Integer, Decimal or Byte give Numeric. Any other type stays None, though the
    ''' menu offers Format only for these four types.
    ''' </summary>
    Sub FormatColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim selectedDXMenuItem As DXMenuItem
            Dim currentColumn As DevExpress.XtraGrid.Columns.GridColumn
            selectedDXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            currentColumn = CType(selectedDXMenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim formatResult As String = BISGlobalFunction.FormatColumnResult(currentColumn)
            Dim formatFormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If currentColumn.ColumnType Is GetType(DateTime) Then
                formatFormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf currentColumn.ColumnType Is GetType(Integer) Or currentColumn.ColumnType Is GetType(Decimal) Or currentColumn.ColumnType Is GetType(Byte) Then
                formatFormatType = DevExpress.Utils.FormatType.Numeric
            End If
            currentColumn.DisplayFormat.FormatType = formatFormatType
            currentColumn.DisplayFormat.FormatString = formatResult
            ' Writes the same string again on the column found through the view by field name.
            GridView1.Columns(currentColumn.FieldName).DisplayFormat.FormatString = formatResult

        End If
    End Sub

    ''' <summary>
    ''' LayoutFolder is joined to the file name with no separator added, so it must already end in
    ''' one.
    ''' </summary>
    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "ItemTransferOutTabPage.xml"
        End Get
    End Property

    Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Renames nothing; it only gives the transfer date column the configured date format, and only
    ''' when no format type is set, so a format from a saved layout or from FormatColumn is kept.
    ''' </summary>
    Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If Not grid.Columns(ZENTAVIO.AlriVio.DbColumns.ItemTransferDate) Is Nothing Then
            If grid.Columns(ZENTAVIO.AlriVio.DbColumns.ItemTransferDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.ItemTransferDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.ItemTransferDate).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.DateFormat
            End If

        End If

    End Sub

    ''' <summary>
    ''' Sets the caption returned for the Tag column; a blank or whitespace-only result leaves the
    ''' caption unchanged.
    ''' </summary>
    Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim selectedDXMenuItem As DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim fieldName As DevExpress.XtraGrid.Columns.GridColumn = CType(selectedDXMenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim captionText As String = BISGlobalFunction.RenameColumnResult(fieldName)
            If Not captionText.Trim = "" Then
                fieldName.Caption = captionText
                GridView1.Columns(fieldName.FieldName).Caption = captionText
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reached from every cell click, but it opens the edit form only on a left-button double
    ''' click, and then for the focused row.
    ''' </summary>
    Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim row As Object = GridView1.GetFocusedRow
                BISGlobalFunction.EditItemTransferOutForm(row)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Last right-clicked row as a typed object; it is set in RowcellRightClick and read when the
    ''' history menu item is clicked.
    ''' </summary>
    Dim Acchis As ZENTAVIO.ItemTransferOut

    ''' <summary>
    ''' Converts the focused row to a typed object, like the delete path, and shows the context menu
    ''' at the click point only when that object is not null.
    ''' </summary>
    Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            Dim t As Object = GridView1.GetFocusedRow
            If TypeOf t Is DataRow Then
                Dim d As DataRow = CType(t, DataRow)
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.ItemTransferOut)(d)
            ElseIf TypeOf t Is DataRowView Then
                Dim d As DataRow = CType(t, DataRowView).Row
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.ItemTransferOut)(d)
            Else
                Acchis = CType(t, ZENTAVIO.ItemTransferOut)
            End If
            If Not Acchis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    ''' <summary>
    ''' Selects or clears all rows according to the toolbar checkbox state.
    ''' </summary>
    Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ZENTAVIO.AlriVio.Query.ModuleItemTypes.ItemTransferOut
        End Get
    End Property

    Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    ''' <summary>
    ''' Key-down goes to the space-key cell selection helper, while Delete is handled separately on
    ''' key-up.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
    ''' <summary>
    ''' Both pickers reload on every value change; they are disabled while the date checkbox is off,
    ''' so the user cannot change them then.
    ''' </summary>
    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    ''' <summary>
    ''' Enabling follows the checkbox, and the reload adds or drops the date condition in
    ''' RefreshData.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    ''' <summary>
    ''' Shows the change history of the row last right-clicked, which is the row the context menu
    ''' was opened for.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Not Acchis Is Nothing Then
            BISGlobalFunction.DataLogHistory(Acchis)
        End If
    End Sub
End Class
