' Shows prospective customer records in a DevExpress grid tab and connects toolbar, keyboard and
' context-menu actions to them. RefreshData loads rows through SQL.SelectInherit, restricting a
' salesman login to rows with its own SalesmanNo, then reapplies the text quick filter and updates
' the status-bar count through SetInfo. Row actions (delete, edit, SMS) collect the selected
' non-group rows and turn each DataRowView, DataRow or typed object into a ProspectiveCustomer
' before passing it on. A right-click stores the focused record in AccHis, and the context-menu
' items for salesman history, change history and single-record SMS read it later. Column header
' menus are rebuilt on every popup, and each DXMenuItem carries its GridColumn in Tag so the
' shared handlers know which column to act on.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports System.ComponentModel
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports IxroRel.Linq

''' <summary>
''' Implements TabPageInterface so the page's refresh, filter, delete, edit, print and layout
''' operations can be reached through that interface; every one of them works on the single view
''' GridView1.
''' </summary>
Public Class ProspectiveCustomerTabPage
    Implements TabPageInterface

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Nothing is loaded until the grid has a window handle, so earlier calls return without
        ' touching the data source or the status bar.
        If GridControl1.IsHandleCreated Then
            ' Loading and ready status messages are suppressed while IsInitializing is set.
            If Not (IsInitializing) Then SetStatusLoading()
            Dim filter As String = ""
            ' Salesman logins see only rows whose SalesmanNo equals their UserRefNo; other user
            ' sources, or a salesman with no UserRefNo, get an empty filter and therefore every
            ' row.
            If SQL.LoginUser.UserSourceNo = EnumUserSourceNo.Salesman Then
                If SQL.LoginUser.UserRefNo IsNot Nothing Then
                    ' Single quotes are doubled so that a value such as O'Neil becomes O''Neil
                    ' inside the quoted SQL literal and does not end it early.
                    filter &= " Where " & DbTable.ProspectiveCustomer & "." & DbColumns.SalesmanNo & "='" & SQL.LoginUser.UserRefNo.Replace("'", "''") & "'"
                End If
            End If
            ' The returned set replaces the grid's data source wholesale, so the quick filter text
            ' has to be applied again afterwards.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.ProspectiveCustomerInherit, filter, False)

            ' Reapplies the filter box text to the fresh rows, and through SetInfo updates the
            ' count shown for them.
            QuickFilter()
            If Not (IsInitializing) Then SetStatusReady()
        End If
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        ' Called during Load so the toolbar follows the main form's current theme colour.
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub MembersTabPage_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' GotFocus and Activated both rewrite the shared status labels, so the count shown belongs to
    ''' this page whenever the user returns to it.
    ''' </summary>
    Private Sub MembersTabPage_GotFocus(sender As Object, e As System.EventArgs) Handles MyBase.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' MySettings.RefreshWhenQuickFilter chooses between reloading from the database, which itself
    ''' ends in QuickFilter, and only re-filtering the rows already loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' The filtering itself is done by MainForm.QuickFilter on GridView1; SetInfo then shows
        ' the new count.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        ' DataRowCount counts the data rows left after filtering and leaves out group rows, so the
        ' label reflects what the filter matched.
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch on, filtering waits for a carriage return; the TextChanged
        ' handler below covers the opposite setting, so only one of the two paths ever filters.
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch AndAlso e.KeyChar = ControlChars.Cr Then
            Filter()
        End If
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles FilterMultiTypeTextBox.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Private Sub FilterMultiTypeTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        ' Without PressEnterToSearch every keystroke filters at once, which reloads from the
        ' database each time if RefreshWhenQuickFilter is also on.
        If Not (MySettings.PressEnterToSearch) Then
            Filter()
        End If
    End Sub
    Private Sub SelectAllCheckbox_CheckChanged(sender As System.Object, e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        ' SelectAll reads the checkbox state, so checking selects and unchecking clears.
        SelectAll()
    End Sub

    Private Sub SupplierTabPage_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ColumnVisibilityToolStripButton.Image = GetSysImage(SysFileName.ColumnVisibility)
        SendSMSToolStripButton.Image = GetSysImage(SysFileName.SendSMS)
        ' Delete is hidden only when CanDelete returns AuthorizeType.None, while New and Edit take
        ' their visibility straight from the Boolean rights checks.
        If SQL.CanDelete(thisModule, ObjectTypes.Form) = AuthorizeType.None Then DeleteToolStripButton.Visible = False

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Form)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Form)

        SetFormIcon(Me)
        SetButtonBackColor()

        ' Data is loaded before the layout is restored or columns are formatted, because the
        ' grid's columns come from the data source and those steps look them up by field name.
        RefreshData()

        AddColumn(GridView1)

        ' A saved layout file takes precedence; default hidden columns and date formats are
        ' applied only when none exists, so saved user choices are not overwritten.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If

        ' Runs after the layout step on both branches, so these list and toolbar settings are
        ' applied last.
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)

        setDefaultGridview(GridView1)
    End Sub

    ''' <summary>
    ''' Needs module access and a delete right other than None, otherwise shows the no-access
    ''' message. The collected rows go to DeleteProspectiveCustomerWithSP in a single call, and the
    ''' grid is reloaded only when that call reports success.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ObjectTypes.Form) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If SQL.CanDelete(thisModule, ObjectTypes.Form) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' An empty grid exits silently, before any prompt is shown.
        If GridView1.DataRowCount = 0 Then Exit Sub
        ' Confirmation is asked when there is a selection or a focused row, and answering No stops
        ' before any row is collected.
        If (GridView1).SelectedRowsCount > 0 Or GridView1.GetFocusedRow Is Nothing = False Then
            If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then Exit Sub
        End If

        Dim IsDeleted As Boolean = False
        Dim a As Integer
        Dim lists As New List(Of Object)
        ' From a key press with rows 2 and 5 selected, both are taken; with none selected and row
        ' 3 focused, only row 3 is taken. From the button with nothing selected the list stays
        ' empty and no delete call is made.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each a In GridView1.GetSelectedRows
                    If Not GridView1.IsGroupRow(a) Then
                        lists.Add(GridView1.GetRow(a))
                    End If
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then lists.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each a In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(a) Then
                    lists.Add(GridView1.GetRow(a))
                End If
            Next
        End If

        Dim list As New List(Of ProspectiveCustomer)

        For Each obj In lists
            If Not IsInitializing Then SetStatusLoading()

            Dim mObject As ProspectiveCustomer = Nothing
            ' The grid may hold DataRowView, DataRow or ProspectiveCustomer objects depending on
            ' the data source, so each one is converted to the typed record the delete call
            ' expects.
            If TypeOf obj Is DataRowView Then
                mObject = LinQDataset.DataRowToObject(Of ProspectiveCustomer)(CType(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                mObject = LinQDataset.DataRowToObject(Of ProspectiveCustomer)(CType(obj, DataRow))
            Else
                mObject = CType(obj, ProspectiveCustomer)
            End If

            list.Add(mObject)
        Next

        ' No database call is made when no rows were collected.
        If Not (list Is Nothing OrElse list.Count <= 0) Then
            If SQL.DeleteProspectiveCustomerWithSP(list, Nothing, True) Then IsDeleted = True
        End If
        SetStatusReady()

        ' Reloading only on success leaves the grid as it was when the delete fails.
        If IsDeleted Then RefreshData()
    End Sub
    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' GetSelectedRows returns an array taken before the loop, so unselecting each row after
        ' its edit form closes does not disturb the iteration. Group rows are skipped.
        For Each a As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(a) Then Continue For
            EditProspectiveCustomerForm(GridView1.GetRow(a))
            GridView1.UnselectRow(a)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew

        CreateNewProspectiveCustomer()
    End Sub
    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub
    Public Sub Save() Implements TabPageInterface.Save
        ' Save and Print both hand the grid to BISGlobalFunction, together with whether the view
        ' allows multi-select.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub
    Private Sub SalesmanHistoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesmanHistoryToolStripMenuItem.Click
        ' AccHis is set only by a right-click, so this menu item does nothing until a record has
        ' been right-clicked.
        If AccHis IsNot Nothing Then DataSalesmanProspectiveCustomer(AccHis)
    End Sub
    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub
    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub
    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' One RowCellClick event feeds both handlers. Each checks the button itself, so a left
        ' double-click opens the editor and a right click opens the context menu.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' The caption picks the handler: the three freeze captions map to freezeLeft, freezeRight and
    ''' unFreeze, and any other caption, such as the rename caption, falls through to RenameHeader.
    ''' The column travels in Tag.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim menuItem As DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                menuItem = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                menuItem = New DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                menuItem = New DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                menuItem = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        menuItem.Tag = Column

        Return menuItem
    End Function
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        ' The freeze handlers ignore senders that are not DXMenuItem and read the target column
        ' from the item's Tag.
        If TypeOf sender Is DXMenuItem Then
            Dim menuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(menuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            SetFreezeLeft(GridView1, Column)
        End If
    End Sub
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim menuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(menuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim menuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(menuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            SetFreezeRight(GridView1, Column)
        End If
    End Sub
    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub
    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' Every format item is wired to FormatColumn and carries its column in Tag, the same way
        ' the other menu items do.
        Dim menuItem As DXMenuItem = New DXMenuItem(Caption, AddressOf FormatColumn)
        menuItem.Tag = Column
        Return menuItem
    End Function
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Items are added only to column header menus that have a column. Example: a Decimal
        ' column fixed on the left gets rename, change type, add column, format and unfreeze, but
        ' not the two freeze options.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim MenuColumn As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If MenuColumn.Column IsNot Nothing Then
                MenuColumn.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, MenuColumn.Column))

                Dim menuItem As New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                menuItem.Tag = MenuColumn.Column
                MenuColumn.Items.Add(menuItem)

                MenuColumn.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, MenuColumn.Column))
                ' A remove item is offered only for columns that IsFieldUnboundExpression reports
                ' as unbound expressions.
                If IsFieldUnboundExpression(MenuColumn.Column) Then
                    MenuColumn.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, MenuColumn.Column))
                End If
                ' Formatting is offered only for DateTime, Integer, Decimal and Byte columns,
                ' which are the types FormatColumn maps to a format type.
                If MenuColumn.Column.ColumnType = GetType(DateTime) Or MenuColumn.Column.ColumnType = GetType(Integer) Or
                        MenuColumn.Column.ColumnType = GetType(Decimal) Or MenuColumn.Column.ColumnType = GetType(Byte) Then
                    MenuColumn.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, MenuColumn.Column))
                End If
                ' A column fixed on either side gets only unfreeze; an unfixed column gets both
                ' freeze options instead.
                If MenuColumn.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or MenuColumn.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    MenuColumn.Items.Add(CreateDXMenuItem(unFreezeCaption, MenuColumn.Column))
                Else
                    MenuColumn.Items.Add(CreateDXMenuItem(freezeLeftCaption, MenuColumn.Column))
                    MenuColumn.Items.Add(CreateDXMenuItem(freezeRightCaption, MenuColumn.Column))
                End If
            End If
        End If
    End Sub
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        ' After the type change the data is reloaded through RefreshData.
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim menuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(menuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' The column comes from the menu item's Tag and is removed from GridView1 only when
            ' present.
            If column IsNot Nothing Then
                GridView1.Columns.Remove(column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim tmp As New DXMenuItem(Caption, AddressOf RemoveField)
        tmp.Tag = Column
        Return tmp
    End Function
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim tmp As New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        tmp.Tag = Column
        Return tmp
    End Function
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim menuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(menuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' Hands the column from the menu item's Tag to the shared AddUnboundColumn helper.
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub

    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim menuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(menuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' The format string comes from FormatColumnResult. DateTime columns get a DateTime
            ' format type, Integer, Decimal and Byte get Numeric, and any other type keeps None.
            Dim strResult As String = FormatColumnResult(column)
            Dim FormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If column.ColumnType = GetType(DateTime) Then
                FormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType = GetType(Integer) Or column.ColumnType = GetType(Decimal) Or column.ColumnType = GetType(Byte) Then
                FormatType = DevExpress.Utils.FormatType.Numeric
            End If
            column.DisplayFormat.FormatType = FormatType
            column.DisplayFormat.FormatString = strResult
            ' Also sets the format string through the GridView1 column found by the same field
            ' name.
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = strResult
        End If
    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The folder and file name are joined with no separator added, so LayoutFolder must
            ' already end with one.
            Return LayoutFolder & "ProspectiveCustomerTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        ' Only sets date display formats: BirthDate uses DateFormat and LastVisit uses
        ' LongDateFormat, and either one is skipped when the data has no such column.
        If Not (grid.Columns(DbColumns.BirthDate) Is Nothing) Then
            grid.Columns(DbColumns.BirthDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.BirthDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If
        If Not (grid.Columns(DbColumns.LastVisit) Is Nothing) Then
            grid.Columns(DbColumns.LastVisit).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.LastVisit).DisplayFormat.FormatString = MySettings.LongDateFormat
        End If
    End Sub
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim menuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(menuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim strResult As String = RenameColumnResult(Column)
            ' A blank or whitespace-only result leaves the caption unchanged.
            If strResult.Trim <> "" Then
                Column.Caption = strResult
                GridView1.Columns(Column.FieldName).Caption = strResult
            End If
        End If
    End Sub


    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' Only a left-button click with a count of 2 opens the editor, and it opens it for the
            ' focused row.
            If e.Clicks = 2 Then
                Dim currentRowHandler As Object = GridView1.GetFocusedRow()
                EditProspectiveCustomerForm(currentRowHandler)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Record from the last right-clicked row, shared by the context-menu handlers. It keeps its
    ''' value until the next right-click replaces it.
    ''' </summary>
    Private AccHis As ProspectiveCustomer = Nothing
    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim SelectedObject As Object = GridView1.GetFocusedRow()
            ' The focused row is converted by SQL.ConvertToObject according to its type; the menu
            ' is shown at the click point within GridControl1 only when a record results.
            If TypeOf SelectedObject Is DataRow Then
                AccHis = SQL.ConvertToObject(Of ProspectiveCustomer)(CType(SelectedObject, DataRow))
            ElseIf TypeOf SelectedObject Is DataRowView Then
                AccHis = SQL.ConvertToObject(Of ProspectiveCustomer)(CType(SelectedObject, DataRowView).Row)
            Else
                AccHis = CType(SelectedObject, ProspectiveCustomer)
            End If
            If AccHis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' Ties every permission check on this page to ModuleItemTypes.ProspectiveCustomer.
            Return ModuleItemTypes.ProspectiveCustomer
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' KeyDown is forwarded to SelectCellBySpace for the grid.
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Shows history for the record stored in AccHis, and does nothing before any right-click.
        If AccHis IsNot Nothing Then DataLogHistory(AccHis)
    End Sub

    Private Sub SendSMSToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SendSMSToolStripButton.Click

        ' Needs at least one selected row; otherwise nothing happens and no loading status is
        ' shown.
        If GridView1.SelectedRowsCount = 0 Then Exit Sub

        SetStatusLoading()

        Dim lists As New List(Of Object)
        For Each a As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(a) Then Continue For
            lists.Add(GridView1.GetRow(a))
        Next
        Dim model As New List(Of Object)
        For Each obj In lists
            Dim mObject As ProspectiveCustomer = Nothing
            If TypeOf obj Is DataRowView Then
                mObject = LinQDataset.DataRowToObject(Of ProspectiveCustomer)(CType(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                mObject = LinQDataset.DataRowToObject(Of ProspectiveCustomer)(CType(obj, DataRow))
            Else
                mObject = CType(obj, ProspectiveCustomer)
            End If
            ' AndAlso binds tighter than OrElse, so a record is kept when any of HP, HP2 or HP3 is
            ' non-blank after trimming. Example: HP of two spaces and HP2 of "x" is kept, while
            ' three blanks drop the record.
            If mObject.HP IsNot Nothing AndAlso Not mObject.HP.Trim = "" OrElse
                mObject.HP2 IsNot Nothing AndAlso Not mObject.HP2.Trim = "" OrElse
                mObject.HP3 IsNot Nothing AndAlso Not mObject.HP3.Trim = "" _
                Then
                model.Add(mObject)
            End If


        Next

        Dim frm As SMSForm
        frm = New SMSForm
        ' Status returns to ready before the modal dialog opens, so the loading indicator is not
        ' left on while the dialog is shown.
        SetStatusReady()
        frm.ObjKontak = model
        frm.IsParameter = True
        frm.Tipe = SMSForm.EnumTipe.ProspectiveCustomer
        frm.TabSource = EnumSource.ProspectiveCustomer


        ' The dialog result is not used; the form is disposed afterwards because a form shown with
        ' ShowDialog is not disposed when it closes.
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
        End If
        frm.Dispose()
    End Sub

    Private Sub SendSMSToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SendSMSToolStripMenuItem.Click
        ' Single-record version for the right-clicked AccHis: it opens the SMS form only when one
        ' of the three fields is non-blank, and otherwise shows the no-HP message.
        If AccHis IsNot Nothing Then


            If (AccHis.HP IsNot Nothing AndAlso Not AccHis.HP.Trim = "") OrElse
               (AccHis.HP2 IsNot Nothing AndAlso Not AccHis.HP2.Trim = "") OrElse
               (AccHis.HP3 IsNot Nothing AndAlso Not AccHis.HP3.Trim = "") Then

                Dim frm As SMSForm
                frm = New SMSForm
                Dim model = New List(Of Object)
                model.Add(AccHis)

                frm.ObjKontak = model
                frm.IsParameter = True
                frm.Tipe = SMSForm.EnumTipe.ProspectiveCustomer
                frm.TabSource = EnumSource.ProspectiveCustomer
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                End If
                frm.Dispose()
            Else
                MessageBox.ShowHasNoHP()
            End If

        End If
    End Sub

End Class
