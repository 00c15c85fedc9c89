' Lists delivery orders in a DevExpress grid and runs the list actions: refresh, filter, delete,
' edit, copy, print, history and per-column menu commands. RefreshData builds the SQL filter text
' from the login role's customer restriction and an optional delivery-date range. It loads rows
' through SQL.SelectInherit, then reapplies the text quick filter and updates the status-bar
' count. Row-based actions read grid rows as DataRowView, DataRow or plain objects and turn them
' into ZENTAVIO.DeliveryOrder values before passing them on. AccHis keeps the order under the last
' right-click for the context-menu items, and column-menu items carry their GridColumn in Tag for
' their click handlers.
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid
Imports ZENTAVIO.AlriVio
Imports IxroRel

Public Class DeliveryOrderTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Reloads the grid from the database. Load, the date controls, a successful delete, a
    ''' column-type change and Filter (when MySettings.RefreshWhenQuickFilter is on) all call it, so
    ''' the whole query is rebuilt each time.
    ''' </summary>
    Sub RefreshData() Implements TabPageInterface.RefreshData
        ' The date controls' change events can fire before the grid has a window handle; until it
        ' has one, those calls do nothing.
        If Not GridControl1.IsHandleCreated Then Return
        ' The status bar is only switched to loading and back when IsInitializing is false.
        If Not IsInitializing Then SetStatusLoading()

        ' An empty filter means no WHERE clause. Any role filter method other than the two below
        ' loads every delivery order.
        Dim filter = ""
        If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
            filter = " WHERE " & SQL.CustomerIn
        ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
            filter = " WHERE " & SQL.CustomerTypeIn
        End If

        ' PutAndOrWhere receives the current filter, so the date range is joined to any customer
        ' clause. Both bounds are inclusive and are sent as yyyy-MM-dd text.
        If DateCheckBox.Checked Then
            filter = PutAndOrWhere(filter, _
                            DbTable.DeliveryOrder & "." & DbColumns.DeliveryDate & " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & _
                            DbTable.DeliveryOrder & "." & DbColumns.DeliveryDate & " <= '" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
        End If

        ' ORDER BY is appended after every condition because the filter is one plain string.
        ' Newest delivery dates come first.
        filter = filter & " ORDER BY " & DbColumns.DeliveryDate & " desc"

        ' Replacing DataSource rebinds the grid. Columns come from the returned data, which is why
        ' Load calls this before restoring a layout.
        GridControl1.DataSource = (SQL.SelectInherit(EnumSelectInheritType.DeliveryOrderInherit, filter, False))

        ' Reapplying the quick filter keeps the text in the filter box in effect on the fresh rows
        ' and refreshes the count label.
        QuickFilter()

        If Not IsInitializing Then SetStatusReady()
    End Sub

    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub DeliveryOrderTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    ''' <summary>
    ''' DataRowCount counts the data rows left after the grid's filter, so the label shows the
    ''' filtered count, not the loaded total.
    ''' </summary>
    Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub DeliveryOrderTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Private Sub DeliveryOrderTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Delete is hidden only when the answer is exactly AuthorizeType.No. Insert and update
        ' visibility take the permission result directly.
        If SQL.CanDelete(Me.thisModule) = ZENTAVIO.AlriVio.Query.AuthorizeType.No Then
            DeleteToolStripButton.Visible = False
        End If
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        CopyToToolStripButton.Image = GetSysImage(SysFileName.CopyTo)

        NewToolStripButton.Visible = SQL.CanInsert(Me.thisModule)
        EditToolStripButton.Visible = SQL.CanUpdate(Me.thisModule)

        SetButtonBackColor()
        SetFormIcon(Me)

        ' Data is loaded before the layout is restored so the bound columns already exist for the
        ' saved layout to apply to.
        RefreshData()

        AddColumn(Me.GridView1)

        ' Keeps columns that come from the data but are absent from the saved file. Columns that
        ' are only in the saved file, such as user-added unbound columns, are not dropped.
        GridView1.OptionsLayout.Columns.AddNewColumns = True
        GridView1.OptionsLayout.Columns.RemoveOldColumns = False

        ' A saved layout file wins. Without one, DefaultHideColumn runs, and here it hides
        ' nothing.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(Me.GridView1, LayoutName)
        Else
            DefaultHideColumn(Me.GridView1)
        End If

        MainForm.ApplyListViewSetting(Me.GridView1)
        MainForm.ApplyToolStripSetting(Me.FilterMultiTypeTextBox)

        ' Runs after the layout so a format saved in the layout is not overwritten. RenameColumn
        ' only fills in a format where none is set.
        RenameColumn(Me.GridView1)

        BISGlobalFunction.setDefaultGridview(Me.GridView1)
    End Sub

    ''' <summary>
    ''' Deletes the chosen delivery orders through one stored-procedure call, then reloads.
    ''' IsFromKeyPress is True from the Delete key and False from the toolbar button; the two paths
    ''' pick rows differently.
    ''' </summary>
    Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        Dim ObjectType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = thisModule

        ' Access to the module and delete permission are checked separately, and each failure
        ' shows the same no-access message.
        If Not SQL.HasModule(ObjectType) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If SQL.CanDelete(ObjectType) = ZENTAVIO.AlriVio.Query.AuthorizeType.No Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' An empty grid leaves without a prompt.
        If GridView1.DataRowCount = 0 Then Exit Sub

        ' The prompt appears only if rows are selected or one is focused. If neither is true, no
        ' prompt shows and the row list below stays empty, so nothing is deleted.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If

        Dim canDelete As Boolean = False
        Dim RowHandle As Integer
        Dim RowHandle2 As Integer
        Dim Rows As New List(Of Object)

        ' The Delete key falls back to the focused row when nothing is selected. The toolbar
        ' button uses the selected rows only. Both skip group rows, which carry no data object.
        If IsFromKeyPress Then
            Dim selectedRows() As Integer
            If GridView1.GetSelectedRows.Length > 0 Then
                selectedRows = GridView1.GetSelectedRows()

                For Each RowHandle In selectedRows
                    If GridView1.IsGroupRow(RowHandle) Then
                    Else
                        Rows.Add(GridView1.GetRow(RowHandle))
                    End If
                Next
            ElseIf GridView1.GetFocusedRow IsNot Nothing Then
                Rows.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each RowHandle2 In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(RowHandle2) Then
                    Rows.Add(GridView1.GetRow(RowHandle2))
                End If
            Next
        End If


        Dim objects As New List(Of ZENTAVIO.DeliveryOrder)
        For Each Row In Rows

            If Not IsInitializing Then SetStatusLoading()
            Dim newObj As ZENTAVIO.DeliveryOrder = Nothing

            ' Rows can arrive as DataRowView, as DataRow or as objects already of the order type.
            ' The first two are converted from their DataRow, and anything else is assigned as is.
            If TypeOf Row Is DataRowView Then
                newObj = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.DeliveryOrder)(DirectCast(Row, DataRowView).Row)
            ElseIf TypeOf Row Is DataRow Then
                newObj = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.DeliveryOrder)(Row)
            Else
                newObj = Row
            End If

            objects.Add(newObj)

        Next

        If Not objects Is Nothing Then
            If objects.Count > 0 Then
                ' The whole list goes to DeleteDOWithSP in one call. The grid is reloaded only
                ' when that call returns True.
                If SQL.DeleteDOWithSP(objects, Nothing, True) Then
                    canDelete = True
                End If
            End If
        End If

        ' The status is set back to ready whether or not the delete went through.
        SetStatusReady()
        If canDelete Then
            RefreshData()
        End If
    End Sub

    ''' <summary>
    ''' The setting decides whether a filter change runs a new database query or only narrows the
    ''' rows already loaded.
    ''' </summary>
    Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' Only Enter triggers filtering when PressEnterToSearch is on. When it is off, the
        ' TextChanged handler below filters on every edit, so exactly one of the two acts.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub ToolStripCheckBox1_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripCheckBox1.CheckChanged
        SelectAll()
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Opens an edit form for each selected non-group row and then unselects that row, so a later
    ''' call does not reopen it.
    ''' </summary>
    Sub EditSelected() Implements TabPageInterface.EditSelected
        Dim RowHandle As Integer
        For Each RowHandle In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(RowHandle) Then
            Else
                BISGlobalFunction.EditDeliveryOrderForm(GridView1.GetRow(RowHandle))

                GridView1.UnselectRow(RowHandle)

            End If
        Next
    End Sub
    Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewDeliveryOrder()
    End Sub

#Region "Button Click"
    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub
#End Region

    ''' <summary>
    ''' Holds the delivery order from the last right-click, set in RowcellRightClick. Both history
    ''' menu items read it, and it keeps its value after the menu closes.
    ''' </summary>
    Dim AccHis As ZENTAVIO.DeliveryOrder = Nothing

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        If AccHis IsNot Nothing Then
            BISGlobalFunction.DataDOHistory(AccHis)
        End If

    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

#Region "Layout"
    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

#End Region

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)

    End Sub

    ''' <summary>
    ''' Both handlers run on every cell click. Each checks the mouse button, so a left double-click
    ''' edits and a right click opens the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' The Delete key uses the keyboard path of DeleteObject, which can fall back to the focused
    ''' row.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If

    End Sub

    Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' Picks the click handler from the caption. The freeze and unfreeze captions get their own
    ''' handlers, and any other caption, including the rename caption, gets RenameHeader. Tag stores
    ''' the column so the handler knows which header was used.
    ''' </summary>
    Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim menu As DevExpress.Utils.Menu.DXMenuItem = Nothing


        Select Case Caption
            Case freezeLeftCaption
                menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case freezeRightCaption
                menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case unFreezeCaption
                menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        menu.Tag = Column

        Return menu
    End Function

    ''' <summary>
    ''' The freeze handlers read back the column that CreateDXMenuItem put in Tag and leave the
    ''' actual change to BISGlobalFunction.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menuitem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim gridcolumn As GridColumn = DirectCast(menuitem.Tag, GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, gridcolumn)


        End If
    End Sub

    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menuitem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim gridcolumn As GridColumn = DirectCast(menuitem.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, gridcolumn)
        End If
    End Sub
    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menuitem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim gridcolumn As GridColumn = DirectCast(menuitem.Tag, GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, gridcolumn)

        End If
    End Sub
    Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub
    Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub
    Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim menu As DevExpress.Utils.Menu.DXMenuItem = Nothing
        menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        menu.Tag = Column
        Return menu
    End Function
    ''' <summary>
    ''' Adds items only to column-header menus, in this order: rename, change type and add column.
    ''' Remove appears only for unbound-expression columns, and format only for Date, Integer,
    ''' Decimal and Byte columns. Last comes unfreeze for a column fixed left or right, or else both
    ''' freeze options.
    ''' </summary>
    Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim columnMenu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = TryCast(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            '' Add your custom Menu Item
            If columnMenu.Column IsNot Nothing Then
                columnMenu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, columnMenu.Column))
                Dim MenuItemChangeColType As New DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                MenuItemChangeColType.Tag = columnMenu.Column
                columnMenu.Items.Add(MenuItemChangeColType)
                columnMenu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, columnMenu.Column))

                If BISGlobalFunction.IsFieldUnboundExpression(columnMenu.Column) = True Then
                    columnMenu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, columnMenu.Column))
                End If

                If columnMenu.Column.ColumnType Is GetType(Date) Or columnMenu.Column.ColumnType Is GetType(Integer) Or columnMenu.Column.ColumnType Is GetType(Decimal) Or columnMenu.Column.ColumnType Is GetType(Byte) Then
                    columnMenu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, columnMenu.Column))
                End If

                If columnMenu.Column.Fixed = FixedStyle.Left Or columnMenu.Column.Fixed = FixedStyle.Right Then
                    columnMenu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, columnMenu.Column))
                Else
                    columnMenu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, columnMenu.Column))
                    columnMenu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, columnMenu.Column))
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' The data is reloaded after the type change so the grid is rebound with the changed column.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub
    ''' <summary>
    ''' Removes the column in the item's Tag from the view. A Tag that is not a column leaves the
    ''' grid unchanged.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menuitem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim gridcolumn As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(menuitem.Tag, GridColumn)
            If gridcolumn IsNot Nothing Then
                GridView1.Columns.Remove(gridcolumn)
            End If
        End If
    End Sub

    Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim menu As DevExpress.Utils.Menu.DXMenuItem = Nothing
        ' This item is wired to RemoveField. RemoveUnboundColumn above is not the handler used
        ' here.
        menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        menu.Tag = Column
        Return menu
    End Function

    Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim menu As DevExpress.Utils.Menu.DXMenuItem = Nothing
        menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        menu.Tag = Column
        Return menu
    End Function

    ''' <summary>
    ''' Adds an unbound column, passing BISGlobalFunction the column whose header was clicked.
    ''' </summary>
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menuitem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim gridcolumn As GridColumn = DirectCast(menuitem.Tag, GridColumn)

            BISGlobalFunction.AddUnboundColumn(gridcolumn)

        End If
    End Sub

    ''' <summary>
    ''' Applies the format string the user enters. FormatType follows the column type: Date gives
    ''' DateTime; Integer, Decimal and Byte give Numeric; anything else gives None. These are the
    ''' types for which the menu offers the item.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menuitem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim gridcolumn As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(menuitem.Tag, GridColumn)
            Dim strmyFormatString As String = BISGlobalFunction.FormatColumnResult(gridcolumn)
            Dim CustFormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None

            If gridcolumn.ColumnType Is GetType(Date) Then
                CustFormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf gridcolumn.ColumnType Is GetType(Integer) Or gridcolumn.ColumnType Is GetType(Decimal) Or gridcolumn.ColumnType Is GetType(Byte) Then
                CustFormatType = DevExpress.Utils.FormatType.Numeric
            End If

            gridcolumn.DisplayFormat.FormatType = CustFormatType
            gridcolumn.DisplayFormat.FormatString = strmyFormatString
            ' Sets the format string again on the column found by FieldName in GridView1's
            ' collection, as well as on the column from Tag.
            GridView1.Columns.Item(gridcolumn.FieldName).DisplayFormat.FormatString = strmyFormatString
        End If
    End Sub
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            ' LayoutFolder is joined without a separator, so it must already end with one. Save
            ' and restore both use this path.
            Return LayoutFolder & "DeliveryOrderTabPage.xml"
        End Get
    End Property
    Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    ''' <summary>
    ''' Gives the delivery-date column a DateTime format with MySettings.LongDateFormat, but only
    ''' while its FormatType is still None. A format from the layout or the format menu is kept.
    ''' </summary>
    Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(DbColumns.DeliveryDate) IsNot Nothing Then
            If grid.Columns(DbColumns.DeliveryDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.DeliveryDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.DeliveryDate).DisplayFormat.FormatString = MySettings.LongDateFormat
            End If
        End If

    End Sub


    ''' <summary>
    ''' A blank or whitespace-only result leaves the caption unchanged. Otherwise the caption is set
    ''' on the Tag column and on the one found by FieldName.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menuitem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim gridcolumn As GridColumn = DirectCast(menuitem.Tag, GridColumn)
            Dim strformat As String = BISGlobalFunction.RenameColumnResult(gridcolumn)
            If strformat.Trim <> "" Then
                gridcolumn.Caption = strformat
                GridView1.Columns.Item(gridcolumn.FieldName).Caption = strformat
            End If

        End If
    End Sub

    ''' <summary>
    ''' A left click with Clicks equal to 2 opens the focused row, which the click has just focused.
    ''' </summary>
    Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim row As Object = GridView1.GetFocusedRow
                BISGlobalFunction.EditDeliveryOrderForm(row)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns the focused row into a delivery order the same way DeleteObject does and stores it in
    ''' AccHis. The menu is shown at the click point only when that gives a non-Nothing value.
    ''' </summary>
    Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then

            Dim row As Object = GridView1.GetFocusedRow

            If TypeOf row Is DataRow Then
                Dim dr As DataRow = DirectCast(row, DataRow)
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.DeliveryOrder)(dr)
            ElseIf TypeOf row Is DataRowView Then
                Dim drv As DataRowView = DirectCast(row, DataRowView)
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.DeliveryOrder)(drv.Row)
            Else
                AccHis = row
            End If

            If AccHis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If

        End If
    End Sub

    Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    ''' <summary>
    ''' Writes to the same path that Load checks, so the saved layout is used the next time the page
    ''' opens.
    ''' </summary>
    Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' The module identity used by every permission check on this page.
    ''' </summary>
    ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ZENTAVIO.AlriVio.Query.ModuleItemTypes.DeliveryOrder
        End Get
    End Property
    Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)


    End Sub


    ''' <summary>
    ''' Each picker change runs a new query. The dates only count while DateCheckBox is checked.
    ''' </summary>
    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    ''' <summary>
    ''' Enables the pickers together with the check box and reloads, so unchecking removes the date
    ''' range right away.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(AccHis)
        End If
    End Sub

    ''' <summary>
    ''' Passes the selected non-group rows, turned into delivery orders, to ImportForm2 in
    ''' CopyDeliveryOrder mode. The selection is cleared only when the dialog returns OK, and the
    ''' form is disposed either way.
    ''' </summary>
    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        If GridView1.SelectedRowsCount = 0 Then Exit Sub
        Dim objects As New List(Of Object)

        For Each RowHandle In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(RowHandle) Then
            Else
                Dim row As Object = GridView1.GetRow(RowHandle)
                If TypeOf row Is DataRow Then
                    Dim dr As DataRow = DirectCast(row, DataRow)
                    objects.Add(SQL.ConvertToObject(Of ZENTAVIO.DeliveryOrder)(dr))
                ElseIf TypeOf row Is DataRowView Then
                    Dim drv As DataRowView = DirectCast(row, DataRowView)
                    objects.Add(SQL.ConvertToObject(Of ZENTAVIO.DeliveryOrder)(drv.Row))
                Else
                    objects.Add(row)
                End If

            End If
        Next

        Dim myForm As New ImportForm2
        myForm.SelectedObject = objects
        myForm.ImportType = ImportForm2.Type.CopyDeliveryOrder
        If myForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            GridView1.ClearSelection()
        End If
        myForm.Dispose()
    End Sub
End Class
