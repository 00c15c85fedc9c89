' Shows customers in a DevExpress grid on a tab hosted by the main form. It filters them from a
' search box and routes toolbar buttons, grid keys and a right-click menu to create, edit, delete,
' print, import, history and SMS actions. RefreshData is the hub: it builds a where clause from
' the login role's customer filter method, rebinds the grid and then reapplies the quick filter,
' which updates the status-bar count through SetInfo. Grid rows may arrive as DataRowView, DataRow
' or Customer, so the delete and SMS paths convert each row before use. The right-click handler
' stores the clicked customer in the shared AccHis field, and the history, sales, point and SMS
' menu handlers act on that field. Column header menus are rebuilt on each popup, and each
' DXMenuItem carries its target column in Tag so its click handler can read it back.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Linq.LinQDataset

''' <summary>
''' Each member marked Implements fulfils a TabPageInterface member, so its name and signature must
''' stay matched to that interface.
''' </summary>
Public Class CustomerTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Reloads customers with the role-based restriction, then reapplies the search text so the
    ''' visible rows and the count match the search box.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Calls made before the grid control has a window handle return without loading anything.
        If GridControl1.IsHandleCreated = False Then
            Return
        End If
        ' Status-bar messages are suppressed while IsInitializing is true, here and at the end of
        ' the method.
        If IsInitializing = False Then
            SetStatusLoading()
        End If
        ' An empty clause means no restriction; only the two filter methods below add a where
        ' clause, so any other method loads every row the query returns.
        Dim strwhere As String = ""
        ' FilterByDetails restricts the rows by SQL.CustomerIn. FilterByCategory qualifies
        ' SQL.CustomerTypeIn with the customer type table, giving " where " & DbTable.CustomerType
        ' & "." & SQL.CustomerTypeIn.
        If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
            strwhere = " where " & SQL.CustomerIn
        ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
            strwhere = " where " & DbTable.CustomerType & "." & SQL.CustomerTypeIn
        End If
        ' Rebinding replaces the previous data source, so the quick filter must run again
        ' afterwards or the search text would stop applying.
        GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.CustomerInherit, strwhere, False)
        ' QuickFilter also calls SetInfo, so the count label is refreshed as part of every reload.
        QuickFilter()
        If IsInitializing = False Then
            SetStatusReady()
        End If
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Disposes the page as soon as it starts closing.
    ''' </summary>
    Private Sub MembersTabPage_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Focus and activation both refresh the status bar, so it shows this tab's row count when the
    ''' user returns to the tab.
    ''' </summary>
    Private Sub MembersTabPage_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' Either reloads from the database or only refilters the rows already loaded, as
    ''' RefreshWhenQuickFilter decides; both paths end in QuickFilter, because RefreshData calls it
    ''' too.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' The count set afterwards uses DataRowCount, so it reflects the rows left after this
        ' filter.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch on, only the Enter key filters. The TextChanged handler below
        ' covers the other setting, so with it off every text change filters, and for any setting
        ' exactly one of the two handlers acts.
        If MySettings.PressEnterToSearch AndAlso e.KeyChar = ChrW(Keys.Enter) Then
            Filter()
        End If
    End Sub

    Private Sub FilterMultiTypeTextBox_TextChanged(sender As Object, e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    ''' <summary>
    ''' The order matters. Permissions set button visibility first, and RefreshData binds data so
    ''' the columns exist. A saved layout is then restored if there is one, and RenameColumn runs
    ''' last so it only fills in formats the layout left at None.
    ''' </summary>
    Private Sub SupplierTabPage_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ColumnVisibilityToolStripButton.Image = GetSysImage(SysFileName.ColumnVisibility)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SendSMSToolStripButton.Image = GetSysImage(SysFileName.SendSMS)
        ' CanDelete is compared with 0: a zero result hides Delete, and any other value keeps the
        ' button's designer visibility.
        If SQL.CanDelete(thisModule, ObjectTypes.Module) = 0 Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Module)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Module)
        ' This sales menu item depends on insert rights for the Penjualan module, not on rights
        ' for the customer module.
        BuatFakturJualToolStripMenuItem.Visible = SQL.CanInsert(ModuleItemTypes.Penjualan, ObjectTypes.Module)
        SetFormIcon(Me)
        SetButtonBackColor()
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file takes the place of the default column hiding, and DefaultHideColumn
        ' runs only when no file exists.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(Me.GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)
    End Sub
    ''' <summary>
    ''' Checks permissions and asks for confirmation, converts each chosen row to a Customer and
    ''' sends the whole batch to DeleteCustomerWithSP in one call. The grid reloads only when that
    ''' call returns True.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Access is refused both when the user lacks the module entirely and when delete rights
        ' are zero.
        If Not SQL.HasModule(thisModule, ObjectTypes.Module) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        ElseIf SQL.CanDelete(thisModule, ObjectTypes.Module) = 0 Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        ' An empty grid exits silently, before any prompt.
        If GridView1.DataRowCount = 0 Then
            Exit Sub
        End If
        ' The prompt shows when there is a selection or a focused row, and No cancels. With
        ' neither, no prompt shows and the collection below stays empty, so nothing is deleted.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow() IsNot Nothing Then
            If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Dim deleted As Boolean = False
        Dim selectedRowHandle As Integer
        Dim selectedRowHandles() As Integer
        Dim selectedData As New List(Of Object)
        ' From the Delete key, the focused row is used when nothing is selected. From the toolbar
        ' button, only selected rows count. Group rows are skipped in both paths because they are
        ' not records.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                selectedRowHandles = GridView1.GetSelectedRows
                For Each selectedRowHandle In selectedRowHandles
                    If GridView1.IsGroupRow(selectedRowHandle) Then

                    Else
                        selectedData.Add(GridView1.GetRow(selectedRowHandle))
                    End If
                Next
            Else
                If GridView1.GetFocusedRow() IsNot Nothing Then selectedData.Add(GridView1.GetFocusedRow())
            End If
        Else
            selectedRowHandles = GridView1.GetSelectedRows
            For Each selectedRowHandle In selectedRowHandles
                If Not GridView1.IsGroupRow(selectedRowHandle) Then
                    selectedData.Add(GridView1.GetRow(selectedRowHandle))
                Else
                End If
            Next
        End If
        Dim listOfObject As New List(Of Customer)
        For Each objData In selectedData
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            Dim obj As Customer = Nothing
            ' A grid row can be a DataRowView from a bound table, a bare DataRow or already a
            ' Customer. The final DirectCast throws InvalidCastException for any other type.
            If TypeOf objData Is DataRowView Then
                obj = DataRowToObject(Of Customer)(DirectCast(objData, DataRowView).Row)
            ElseIf TypeOf objData Is DataRow Then
                obj = DataRowToObject(Of Customer)(DirectCast(objData, DataRow))
            Else
                obj = DirectCast(objData, Customer)
            End If
            listOfObject.Add(obj)
        Next
        ' Nothing is sent for an empty list. The extra arguments False, Nothing and True are
        ' passed through unchanged.
        If listOfObject IsNot Nothing AndAlso listOfObject.Count > 0 AndAlso SQL.DeleteCustomerWithSP(listOfObject, False, Nothing, True) Then
            deleted = True
        End If
        ' The status is reset whether or not the delete succeeded.
        SetStatusReady()
        If deleted Then
            RefreshData()
        End If
    End Sub
    Private Sub DeleteToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub
    Private Sub RefreshToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Opens the edit form for each selected non-group row in turn and unselects the row after its
    ''' form is opened. GetSelectedRows returns an array, so unselecting inside the loop does not
    ''' disturb the iteration.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each selectedRowHandle As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(selectedRowHandle) Then
                Continue For
            End If
            EditCustomerForm(GridView1.GetRow(selectedRowHandle))
            GridView1.UnselectRow(selectedRowHandle)
        Next
    End Sub
    Private Sub EditToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewCustomer()
    End Sub
    Private Sub NewToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub
    ''' <summary>
    ''' Customer captured by the last right-click in RowcellRightClick. It is overwritten on every
    ''' right-click and becomes Nothing when no row was focused, so the handlers below return early
    ''' in that case.
    ''' </summary>
    Dim AccHis As Customer = Nothing
    Private Sub ToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles HistoryToolStripMenuItem.Click
        If AccHis Is Nothing Then
            Exit Sub
        End If
        DataCustomerHistory(AccHis)
    End Sub

    Private Sub HistoryPointToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryPointToolStripMenuItem.Click
        If AccHis Is Nothing Then
            Exit Sub
        End If
        DataCustomerHistoryPoint(AccHis)
    End Sub
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    Private Sub SaveToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    ''' <summary>
    ''' The import dialog is opened for customers. The list reloads through RefreshCustomer only
    ''' when the dialog returns OK, and the form is disposed either way.
    ''' </summary>
    Private Sub OpenToolStripButton_Click(sender As Object, e As EventArgs) Handles OpenToolStripButton.Click
        Dim frm As New ImportForm
        frm.Status = ImportForm.StatusForm.Customer
        If frm.ShowDialog = DialogResult.OK Then
            RefreshCustomer()
        End If
        frm.Dispose()
    End Sub

    Private Sub BuatFakturJualToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BuatFakturJualToolStripMenuItem.Click
        If AccHis Is Nothing Then
            Exit Sub
        End If
        ' Suspended customers cannot start a new sale; the handler returns without any message.
        If AccHis.IsSuspended Then
            Exit Sub
        End If
        CreateNewSales(AccHis)
    End Sub
    Private Sub HistoryJualToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryJualToolStripMenuItem.Click
        If AccHis Is Nothing Then
            Exit Sub
        End If
        If AccHis.IsSuspended Then
            Exit Sub
        End If
        DataCustomerHistoryJual(AccHis)
    End Sub
    Private Sub PenyesuaianPointToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PenyesuaianPointToolStripMenuItem.Click
        ' Opens PointForm in Add mode for the last right-clicked customer, with IsSystem set
        ' False.
        Dim frm As New PointForm
        frm.Status = PointForm.StatusForm.Add
        frm.Customer = AccHis
        frm.IsSystem = False
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub HistoryUndianToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUndianToolStripMenuItem.Click
        If AccHis Is Nothing Then
            Exit Sub
        End If
        DataHistoryLotteryCustomer(AccHis)
    End Sub

    Private Sub LogPercakapanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LogPercakapanToolStripMenuItem.Click
        If AccHis Is Nothing Then
            Exit Sub
        End If
        DataHistoryCustomerLog(AccHis)
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub HistoryServiceWorkOrderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryServiceWorkOrderToolStripMenuItem.Click
        If AccHis Is Nothing Then
            Exit Sub
        End If
        DataCustomerServiceWorkOrderHistory(AccHis)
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
    ''' One RowCellClick event feeds both helpers, and each checks the mouse button itself: a left
    ''' double click edits, and a right click opens the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As System.Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub
    ''' <summary>
    ''' Passing True lets the focused row be deleted when nothing is selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub
    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub
    ''' <summary>
    ''' The three freeze captions get their own handlers, and every other caption falls through to
    ''' RenameHeader. The column goes into Tag so the chosen handler knows which header was clicked.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim menu As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case freezeRightCaption
                menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case unFreezeCaption
                menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                menu = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf Me.RenameHeader))
        End Select

        menu.Tag = Column
        Return menu
    End Function
    ''' <summary>
    ''' Reads the target column back from the menu item's Tag; a sender that is not a DXMenuItem is
    ''' ignored. The unFreeze and freezeRight handlers below follow the same pattern.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            BISGlobalFunction.SetFreezeLeft(GridView1, column)
        End If
    End Sub
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            BISGlobalFunction.UnFreeze(GridView1, column)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            BISGlobalFunction.SetFreezeRight(GridView1, column)
        End If
    End Sub
    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub
    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub
    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim menu As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf Me.FormatColumn))
        menu.Tag = Column
        Return menu
    End Function
    ''' <summary>
    ''' Runs on every popup, so items are added fresh each time. Rename, change type and add column
    ''' are always added for a header, and remove only for unbound expression columns. The format
    ''' item depends on the column type, and the freeze items on the current fixed state.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As System.Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim hi As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If Not hi.Column Is Nothing Then
                hi.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, hi.Column))
                Dim subGroupingMenu As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                subGroupingMenu.Tag = hi.Column
                hi.Items.Add(subGroupingMenu)
                hi.Items.Add(CreateDXMenuItemAddColumn(DxItmeAddColumnName, hi.Column))
                If BISGlobalFunction.IsFieldUnboundExpression(hi.Column) Then
                    hi.Items.Add(CreateDXMenuItemRemoveField(DxItemRemoveUnboundColumnName, hi.Column))
                End If
                ' Only Date, Integer, Decimal and Byte columns get a format item; a Double or
                ' String column, for example, gets none.
                If hi.Column.ColumnType = GetType(Date) Or hi.Column.ColumnType = GetType(Integer) Or hi.Column.ColumnType = GetType(Decimal) Or hi.Column.ColumnType = GetType(Byte) Then
                    hi.Items.Add(CreateDXMenuItemFormat(dxitemMenuFormatName, hi.Column))
                End If
                ' A column fixed Left or Right gets only Unfreeze, while a column with
                ' FixedStyle.None gets both Freeze Left and Freeze Right.
                If hi.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or hi.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    hi.Items.Add(CreateDXMenuItem(unFreezeCaption, hi.Column))
                Else
                    hi.Items.Add(CreateDXMenuItem(freezeLeftCaption, hi.Column))
                    hi.Items.Add(CreateDXMenuItem(freezeRightCaption, hi.Column))
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Data is reloaded after the type change so the grid is rebound under the new column settings.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub
    ''' <summary>
    ''' Removes the column stored in the menu item's Tag from GridView1; a Tag of Nothing does
    ''' nothing.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            If column IsNot Nothing Then
                GridView1.Columns.Remove(column)
            End If
        End If
    End Sub
    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim menu As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        menu.Tag = Column
        Return menu
    End Function
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim menu As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf Me.AddUnboundColumn))
        menu.Tag = Column
        Return menu
    End Function
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub
    ''' <summary>
    ''' The format string comes from FormatColumnResult. The FormatType follows the column's data
    ''' type: Date gives DateTime; Integer, Decimal or Byte give Numeric; anything else gives None.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            Dim result As String
            result = BISGlobalFunction.FormatColumnResult(column)

            Dim formatType As DevExpress.Utils.FormatType = Nothing
            If column.ColumnType = GetType(Date) Then
                formatType = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType = GetType(Integer) Or column.ColumnType = GetType(Decimal) Or column.ColumnType = GetType(Byte) Then
                formatType = DevExpress.Utils.FormatType.Numeric
            Else
                formatType = DevExpress.Utils.FormatType.None
            End If
            column.DisplayFormat.FormatType = formatType
            column.DisplayFormat.FormatString = result
            ' The same string is written again through GridView1's lookup by FieldName.
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = result
        End If
    End Sub
    ''' <summary>
    ''' CustomerTabPage.xml is appended directly to LayoutFolder, so LayoutFolder must end in a path
    ''' separator for the file to land inside that folder.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "CustomerTabPage.xml"
        End Get
    End Property
    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    ''' <summary>
    ''' Gives default display formats to four columns if the grid has them: BirthDate and
    ''' ExpiredDate as DateTime with MySettings.DateFormat, and Balance and DP as Numeric with
    ''' MySettings.CurrencyFormat. A column whose FormatType is already not None, for example from a
    ''' restored layout, keeps its format.
    ''' </summary>
    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If Not grid.Columns(DbColumns.BirthDate) Is Nothing Then
            If grid.Columns(DbColumns.BirthDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.BirthDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.BirthDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
        If Not grid.Columns(DbColumns.Balance) Is Nothing Then
            If grid.Columns(DbColumns.Balance).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.Balance).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.Balance).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If Not grid.Columns(DbColumns.ExpiredDate) Is Nothing Then
            If grid.Columns(DbColumns.ExpiredDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.ExpiredDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.ExpiredDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
        If Not grid.Columns(DbColumns.DP) Is Nothing Then
            If grid.Columns(DbColumns.DP).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.DP).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.DP).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets the clicked column's caption to the text from RenameColumnResult. Blank or
    ''' whitespace-only input such as "   " trims to "" and leaves the caption unchanged.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            Dim result As String = RenameColumnResult(column)
            If result.Trim <> "" Then
                column.Caption = result
                GridView1.Columns(column.FieldName).Caption = result
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called on every cell click; only a left click with Clicks equal to 2 opens the edit form for
    ''' the focused row.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim obj As Object = GridView1.GetFocusedRow()
                EditCustomerForm(obj)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Converts the focused row to a Customer, stores it in AccHis and shows ContextMenuStrip1 at
    ''' the click point. When no row is focused, AccHis becomes Nothing and no menu appears.
    ''' </summary>
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim objectType As Object = GridView1.GetFocusedRow()
            If TypeOf objectType Is DataRow Then
                Dim rowSelected As DataRow = objectType
                AccHis = SQL.ConvertToObject(Of Customer)(rowSelected)
            ElseIf TypeOf objectType Is DataRowView Then
                Dim rowSelected As DataRowView = objectType
                AccHis = SQL.ConvertToObject(Of Customer)(rowSelected.Row)
            Else
                AccHis = objectType
            End If
            If AccHis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub
    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub
    ''' <summary>
    ''' Writes the grid layout to LayoutName, the same file Load restores from.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(Me.GridView1, LayoutName)
    End Sub
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub
    ''' <summary>
    ''' Module identity used by the permission checks in Load and DeleteObject.
    ''' </summary>
    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.Customer
        End Get
    End Property
    ''' <summary>
    ''' Passes every KeyDown on the grid to SelectCellBySpace.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis Is Nothing Then
            Exit Sub
        End If
        DataLogHistory(AccHis)
    End Sub

    ''' <summary>
    ''' Collects the selected non-group rows and keeps only customers with at least one non-blank
    ''' HP, HP2 or HP3. It then clears the grid selection and opens SMSForm with that list. A
    ''' customer with HP Nothing, HP2 "  " and HP3 set is kept; others are dropped silently, so the
    ''' list can be empty.
    ''' </summary>
    Private Sub SendSMSToolStripButton_Click(sender As Object, e As EventArgs) Handles SendSMSToolStripButton.Click
        If GridView1.SelectedRowsCount = 0 Then
            Exit Sub
        End If
        SetStatusLoading()
        Dim selectedData As New List(Of Object)
        For Each selectedRowHandle As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(selectedRowHandle) Then
                Continue For
            End If
            selectedData.Add(GridView1.GetRow(selectedRowHandle))
        Next
        Dim listDataCustomer As New List(Of Object)
        For Each objData In selectedData
            Dim objCustomer As Customer = Nothing
            If TypeOf objData Is DataRowView Then
                objCustomer = DataRowToObject(Of Customer)(DirectCast(objData, DataRowView).Row)
            ElseIf TypeOf objData Is DataRow Then
                objCustomer = DataRowToObject(Of Customer)(DirectCast(objData, DataRow))
            Else
                objCustomer = DirectCast(objData, Customer)
            End If
            If (objCustomer.HP IsNot Nothing AndAlso objCustomer.HP.Trim <> "") OrElse (objCustomer.HP2 IsNot Nothing AndAlso objCustomer.HP2.Trim <> "") OrElse (objCustomer.HP3 IsNot Nothing AndAlso objCustomer.HP3.Trim <> "") Then
                listDataCustomer.Add(objCustomer)
            Else
            End If
        Next
        ' The selection is cleared before the dialog opens, so it is gone whatever the dialog
        ' result.
        GridView1.ClearSelection()
        Dim frmSMS As New SMSForm
        SetStatusReady()
        frmSMS.ObjKontak = listDataCustomer
        frmSMS.IsParameter = True
        frmSMS.Tipe = SMSForm.EnumTipe.Customer
        frmSMS.TabSource = EnumSource.Customer
        ' The dialog result is not acted on, and the form is disposed however it closes.
        If frmSMS.ShowDialog = DialogResult.OK Then

        End If
        frmSMS.Dispose()
    End Sub

    ''' <summary>
    ''' Unlike the toolbar path, a customer whose three values are all blank gets ShowHasNoHP
    ''' instead of the form.
    ''' </summary>
    Private Sub SendSMSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SendSMSToolStripMenuItem.Click
        If AccHis Is Nothing Then
            Exit Sub
        End If
        If (AccHis.HP IsNot Nothing AndAlso AccHis.HP.Trim <> "") OrElse (AccHis.HP2 IsNot Nothing AndAlso AccHis.HP2.Trim <> "") OrElse (AccHis.HP3 IsNot Nothing AndAlso AccHis.HP3.Trim <> "") Then
            Dim frmSMS As New SMSForm
            Dim listKontak As New List(Of Object)
            listKontak.Add(AccHis)
            frmSMS.ObjKontak = listKontak
            frmSMS.IsParameter = True
            frmSMS.Tipe = SMSForm.EnumTipe.Customer
            frmSMS.TabSource = EnumSource.Customer
            If frmSMS.ShowDialog = DialogResult.OK Then

            End If
            frmSMS.Dispose()
        Else
            MessageBox.ShowHasNoHP()
        End If
    End Sub

    Private Sub HistoryPembayaranToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryPembayaranToolStripMenuItem.Click
        If AccHis Is Nothing Then
            Exit Sub
        End If
        ' Suspended customers return silently here too, as in the sales paths.
        If AccHis.IsSuspended Then
            Exit Sub
        End If
        DataCustomerHistoryPembayaran(AccHis)
    End Sub

End Class
