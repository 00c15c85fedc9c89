' Shows incoming item transfers in a grid and serves as a tab page of the main form through
' TabPageInterface. RefreshData builds a filter string from the optional date range, loads the
' rows through SQL.SelectInherit, and then reapplies the quick-filter text from the toolbar box.
' Toolbar buttons, key presses and grid events all route to the interface methods, so each action
' has one code path. Column header menu items carry their target column in Tag, and each handler
' reads it back from there. A right-click stores the focused row in a field, and the history menu
' item later reads that field.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel
Imports IxroRel.Linq.LinQDataset
Public Class ItemTransferInTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Holds the row last converted by RowcellRightClick. HistoryUbahToolStripMenuItem_Click reads
    ''' it, and it keeps that value until the next right-click replaces it.
    ''' </summary>
    Private Acchis As ZENTAVIO.ItemTransferIn

    Sub EditSelected() Implements TabPageInterface.EditSelected
        ' Handles each selected row in turn. Group rows are skipped because they have no transfer
        ' record behind them. Each handled row is unselected after its editor call, so a later
        ' call does not open it again.
        Dim rowhandles() As Integer = GridView1.GetSelectedRows

        For Each rowhandle As Integer In rowhandles
            If GridView1.IsGroupRow(rowhandle) Then
                Continue For
            End If
            Dim row = GridView1.GetRow(rowhandle)
            EditItemTransferInForm(row)
            GridView1.UnselectRow(rowhandle)
        Next
    End Sub

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Skips loading while the grid has no window handle, so reloads triggered by control
        ' events before the grid exists do nothing.
        If GridControl1.IsHandleCreated = False Then
            Exit Sub
        End If

        ' The date clause covers both ends of the range, inclusive, and is compared as yyyy-MM-dd
        ' text, so the time of day on either picker is ignored. When the box is unchecked no date
        ' clause is added, and the filter is only the ORDER BY part appended below.
        Dim strFilter = ""
        If DateCheckBox.Checked Then
            strFilter = PutAndOrWhere(strFilter, DbTable.ItemTransferIn + "." + DbColumns.ItemTransferDate + " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & _
                DbTable.ItemTransferIn + "." + DbColumns.ItemTransferDate + " <= '" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
        End If
        ' The newest transfers come first. The ORDER BY is appended after any WHERE text, so it
        ' must stay the last part of the string.
        strFilter += " ORDER BY " + DbColumns.ItemTransferDate + " desc"
        GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.ItemTransferInInherit, strFilter, False)
        ' A reload replaces the data source, so the text filter is applied again to keep the grid
        ' in line with the filter box.
        QuickFilter()
    End Sub
    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub ItemTransferInTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the page disposes it outright.
        Dispose()
    End Sub

    Private Sub ItemTransferInTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Both focus and activation refresh the status bar, so it shows this page's count whenever
        ' the page comes to the front.
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Sub Filter() Implements TabPageInterface.Filter
        ' Depending on the setting, the data is either reloaded from the database (RefreshData
        ' then calls QuickFilter itself) or only the rows already loaded are filtered in the grid.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' The status count is updated after filtering, so it reflects the rows that are still
        ' visible.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows currently in the view after filtering, not group rows.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Sub Save() Implements TabPageInterface.Save
        'instead of doing validation here, we should validate in saving in generated code
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub ItemTransferInTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The delete button is hidden only on an explicit Deny. The new and edit buttons take the
        ' result of their permission checks directly as their visibility.
        If SQL.CanDelete(thisModule, ObjectTypes.ItemTransferIn) = AuthorizeType.Deny Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.ItemTransferIn)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.ItemTransferIn)

        SetButtonBackColor()
        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        ' Data is loaded before the layout is restored. RenameColumn runs after the restore, so it
        ' only fills in the date format when the restored layout left none.
        RefreshData()
        AddColumn(GridView1)
        ' The first run has no saved layout file, so the default hidden-column setup is applied
        ' instead. After SaveLayout has written the file, that file is restored instead.
        If My.Computer.FileSystem.FileExists(LayoutName) = True Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        RenameColumn(GridView1)

        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)
    End Sub

    Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewItemTransferIn()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, _
                 ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        ' False marks this as a toolbar delete, which takes rows only from the selection. The
        ' Delete key passes True instead.
        DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Private Sub ToolStripCheckBox1_CheckChanged(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles ToolStripCheckBox1.CheckChanged
        SelectAll()
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' Exactly one of this handler and the TextChanged handler fires Filter. With the setting
        ' on, filtering waits for Enter; with it off, every text change filters.
        If MySettings.PressEnterToSearch = True Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub

    Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' The module must be present and delete must not be denied. Either failure shows the
        ' no-access message and stops before any prompt.
        If Not SQL.HasModule(thisModule, ObjectTypes.ItemTransferIn) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        ElseIf SQL.CanDelete(thisModule, ObjectTypes.ItemTransferIn) = _
            AuthorizeType.Deny Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        'jika data kosong maka tidak boleh didelete
        If GridView1.DataRowCount = 0 Then
            Exit Sub
        End If

        ' The user is asked for confirmation only when something is selected or focused. Answering
        ' No ends the delete with nothing changed.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Dim Success As Boolean = False 'penambahan agar jika save gagal tidak dianggap save berhasil
        Dim rowhandles As New List(Of Object)
        'jika delete dari keydown maka selected row jika single select tidak bisa diambil dengan GetSelectedRows
        If IsFromKeyPress = True Then
            ' In the keyboard path, a focused row is used when nothing is selected. This covers a
            ' single row the user has only focused.
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each rowhandle As Integer In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(rowhandle) Then
                        Continue For
                    End If
                    rowhandles.Add(GridView1.GetRow(rowhandle))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then rowhandles.Add(GridView1.GetFocusedRow)
            End If
        Else
            'GetSelectedRows lebih unggul karena bisa mengatasi umasalah multiselect dengan checkbox
            For Each rowhandle As Integer In GridView1.GetSelectedRows
                ' In the toolbar path, group rows are skipped here too, so only data rows reach
                ' the conversion below.
                If Not GridView1.IsGroupRow(rowhandle) Then
                    rowhandles.Add(GridView1.GetRow(rowhandle))
                End If
            Next
        End If

        Dim ItemTransferIns As New List(Of ItemTransferIn)
        For Each temp_row As Object In rowhandles
            Dim row As ItemTransferIn = Nothing
            ' Grid rows can arrive as DataRowView, DataRow or an ItemTransferIn object, depending
            ' on the data source. The first two are converted, and anything else is cast directly.
            If TypeOf temp_row Is DataRowView Then
                row = DataRowToObject(Of ItemTransferIn)(DirectCast(temp_row, DataRowView).Row)
            ElseIf TypeOf temp_row Is DataRow Then
                row = DataRowToObject(Of ItemTransferIn)(DirectCast(temp_row, DataRow))
            Else
                row = DirectCast(temp_row, ItemTransferIn)
            End If
            ItemTransferIns.Add(row)
        Next
        If ItemTransferIns IsNot Nothing AndAlso ItemTransferIns.Count > 0 Then
            ' All collected transfers go to the stored procedure in one call. The grid is reloaded
            ' only when that call reports success, so a failed delete leaves the current rows on
            ' screen.
            Success = SQL.DeleteItemTransferInWithSP(ItemTransferIns, Nothing, True)
            If Success = True Then
                GlobalModule.SetStatusReady()
                RefreshData()
            End If
        End If

        ' The status is reset on every path that gets this far, whether the delete succeeded,
        ' failed or had no rows.
        GlobalModule.SetStatusReady()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
    End Sub

    Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim ItemList As DevExpress.Utils.Menu.DXMenuItem = Nothing

        ' Any caption other than the three freeze captions produces a rename item. This is how the
        ' rename menu entry is created in GridViewPopupMenuShowing.
        Select Case Caption
            Case freezeLeftCaption
                ItemList = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                ItemList = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                ItemList = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                ItemList = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        ' The column is kept on the item so that the click handler knows which column to act on.
        ItemList.Tag = Column
        Return ItemList
    End Function

    Private Sub freezeLeft(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Each freeze handler checks that the sender is a menu item and takes the target column
        ' from its Tag before changing GridView1.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim ItemList As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(ItemList.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            BISGlobalFunction.SetFreezeLeft(GridView1, Column)
        End If
    End Sub

    Private Sub unFreeze(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim ItemList As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(ItemList.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            ' Unfreezing is offered only for a column already fixed to the left or right, as set
            ' up in GridViewPopupMenuShowing.
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim ItemList As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(ItemList.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If
    End Sub

    Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' Clicks on this item go to FormatColumn, which reads the column from Tag.
        Dim ItemList As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        ItemList.Tag = Column
        Return ItemList
    End Function

    Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Extra items are added only to column header menus that belong to a specific column.
        ' Other menus are left unchanged.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim Menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If Menu.Column IsNot Nothing Then
                Menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, Menu.Column))

                Dim ItemList As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                ItemList.Tag = Menu.Column
                Menu.Items.Add(ItemList)

                Menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, Menu.Column))
                ' The remove item is offered only for columns that IsFieldUnboundExpression
                ' accepts.
                If IsFieldUnboundExpression(Menu.Column) Then
                    Menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, Menu.Column))
                End If

                ' Formatting is offered only for Date, Integer, Decimal and Byte columns. These
                ' are the types FormatColumn maps to a format type.
                If Menu.Column.ColumnType = GetType(Date) Or Menu.Column.ColumnType = GetType(Integer) Or Menu.Column.ColumnType = GetType(Decimal) Or Menu.Column.ColumnType = GetType(Byte) Then
                    Menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, Menu.Column))
                End If

                ' A fixed column gets only an unfreeze item. An unfixed column gets both the left
                ' and right freeze items, so the menu never offers to freeze a column that is
                ' already frozen.
                If Menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or Menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    Menu.Items.Add(CreateDXMenuItem(unFreezeCaption, Menu.Column))
                Else
                    Menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, Menu.Column))
                    Menu.Items.Add(CreateDXMenuItem(freezeRightCaption, Menu.Column))
                End If
            End If
        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        ' After the column type changes, the data is reloaded so the grid shows the values under
        ' the new type.
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(Item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' The column is removed only when Tag actually holds a column.
            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub
    Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        ' Clicks on this item are routed to RemoveField, with the column carried in Tag.
        Dim ItemList As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        ItemList.Tag = Column
        Return ItemList
    End Function

    Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        ' Clicks on this item are routed to AddUnboundColumn, which receives the header's column
        ' through Tag.
        Dim ItemList As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        ItemList.Tag = Column
        Return ItemList
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    Sub FormatColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(Item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' FormatColumnResult supplies the format string. The format type is chosen from the
            ' column's data type: a Date column gets DateTime, while Integer, Decimal or Byte gets
            ' Numeric. Any other type gets None, but the menu never offers this item for such
            ' columns.
            Dim TempColumn = FormatColumnResult(Column)
            Dim TempType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType = GetType(Date) Then
                TempType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                TempType = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = TempType
            Column.DisplayFormat.FormatString = TempColumn
            ' The string is also set on the column found by field name in GridView1.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = TempColumn
        End If
    End Sub

    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            ' Load reads this path to restore the layout and SaveLayout writes to it, so both
            ' always use the same file under LayoutFolder.
            Return LayoutFolder + "ItemTransferInTabPage.xml"
        End Get
    End Property

    Sub Print() Implements TabPageInterface.Print
        'instead of doing validation here, we should validate in saving in generated code
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(DbColumns.ItemTransferDate) IsNot Nothing Then
            ' A date format is set only when the column has none, so a format restored from the
            ' layout or chosen by the user is kept.
            If grid.Columns(DbColumns.ItemTransferDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.ItemTransferDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.ItemTransferDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
    End Sub

    Sub RenameHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim ItemList As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(ItemList.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim TempColumn = RenameColumnResult(Column)
            ' An empty or whitespace-only result leaves the caption as it was.
            If Not TempColumn.Trim = "" Then
                Column.Caption = TempColumn
                GridView1.Columns(Column.FieldName).Caption = TempColumn
            End If
        End If
    End Sub

    Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' RowCellClick forwards every click here. Only a left-button click counted as the second
        ' click opens the editor for the focused row.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim row = GridView1.GetFocusedRow
                EditItemTransferInForm(row)
            End If
        End If
    End Sub

    Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        ' Only a right-click acts. The focused row is converted into an ItemTransferIn in the same
        ' three ways as in DeleteObject, and the context menu opens at the click location only
        ' when that gives an object.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim row = GridView1.GetFocusedRow
            If TypeOf row Is DataRow Then
                Dim r As DataRow = CType(row, DataRow)
                Acchis = SQL.ConvertToObject(Of ItemTransferIn)(r)
            ElseIf TypeOf row Is DataRowView Then
                Dim r As DataRowView = CType(row, DataRowView)
                Acchis = SQL.ConvertToObject(Of ItemTransferIn)(r.Row)
            Else
                Acchis = CType(row, ItemTransferIn)
            End If
            If Acchis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Sub SelectAll() Implements TabPageInterface.SelectAll
        ' The state of the header check box decides whether the grid rows are all selected or all
        ' cleared.
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    ReadOnly Property thisModule() As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' Identifies this page's module in the permission checks made by Load and
            ' DeleteObject.
            Return ModuleItemTypes.ItemTransferIn
        End Get
    End Property

    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Each handler checks the mouse button itself, so only one of the two reacts to any given
        ' click.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            ' True tells DeleteObject that the delete came from the keyboard, so a focused row
            ' counts even when nothing is selected.
            DeleteObject(True)
        End If
    End Sub

    'Merubah CheckBox Header CheckBoxSelectorColumnName menjadi Spacebar
    Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Passes key events to SelectCellBySpace, which handles the Space key for the check box
        ' selector column.
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub


    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        ' Each picker change reloads the data. RefreshData ignores the picker values while the
        ' date check box is unchecked.
        RefreshData()
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' The pickers are enabled only while the date filter is on, and toggling it reloads the
        ' data with or without the date clause.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Shows history for the row from the last right-click. Before any right-click there is no
        ' stored row, and nothing happens.
        If Acchis IsNot Nothing Then
            DataLogHistory(Acchis)
        End If
    End Sub

End Class
