' Lists sales vouchers in a DevExpress grid, loaded through SQL.SelectInherit with a where clause
' built from the login role's customer restriction and an optional date range, then narrowed in
' the grid by the quick-filter text. Toolbar buttons, grid events and the TabPageInterface members
' hand the work to shared BISGlobalFunction and MainForm helpers for editing, deleting, printing,
' saving and layout. Column header menus are built each time they open, from DXMenuItems whose Tag
' carries the target column, and the click handlers read that column back from the Tag. A
' right-click stores the focused voucher in Acchis so that the context menu's history item can use
' it afterwards. RefreshData does nothing until the grid control's handle exists, so reload
' requests raised before that are dropped.
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraPivotGrid
Imports DevExpress.Utils.Menu
Imports System.Math
Imports IxroRel
Imports IxroRel.Linq
Imports IxroRel.Control

Public Class SalesVoucherTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Voucher taken from the focused row on the latest right-click, and read later by the history
    ''' menu item. It changes only in RowcellRightClick, so the history item always acts on the row
    ''' that opened the context menu.
    ''' </summary>
    Private Acchis As ZENTAVIO.SalesVoucher
    ''' <summary>
    ''' Rebuilds the query from the current role and date settings, rebinds the grid to the result,
    ''' and then reapplies the text filter.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Before the handle exists there is no grid to fill, so value-changed events that fire
        ' early have no effect.
        If GridControl1.IsHandleCreated = False Then Exit Sub

        ' Status-bar updates are skipped while the application is still initializing, both here
        ' and when the load finishes.
        If IsInitializing = False Then
            SetStatusLoading()
        End If

        Dim WhereKondisi As String = ""

        ' The role limits rows either to listed customers or to customer categories, and any other
        ' filter method leaves the clause empty so that every customer is shown.
        If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
            WhereKondisi = " where " & SQL.CustomerIn
        ElseIf SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
            WhereKondisi = " where " & SQL.CustomerTypeIn
        End If

        If Me.DateCheckBox.Checked = True Then
            ' Both picker values are formatted as yyyy-MM-dd with the time dropped, and the range
            ' is joined to whatever role condition already exists. The range includes both end
            ' days.
            WhereKondisi = PutAndOrWhere(WhereKondisi, DbTable.SalesVoucher & "." & DbColumns.SalesDate & " >='" & Me.FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & DbTable.SalesVoucher & "." & DbColumns.SalesDate & " <= '" & Me.UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
        End If

        ' ORDER BY has to come after every condition. With no role filter and no dates, the clause
        ' is only this ordering, which puts the newest sale first.
        WhereKondisi = WhereKondisi & " ORDER BY " & DbColumns.SalesDate & " desc"

        GridControl1.DataSource = SQL.SelectInherit(Query.EnumSelectInheritType.SalesVoucherInherit, WhereKondisi, False)

        ' The newly bound data would otherwise ignore the text typed in the filter box.
        QuickFilter()

        If IsInitializing = False Then
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' The page is disposed as soon as its form closes.
    ''' </summary>
    Private Sub SalesVoucherTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        MyBase.Dispose()
    End Sub

    Private Sub SalesVoucherTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' A setting decides whether filtering reloads from the database, in which case RefreshData
    ''' also runs QuickFilter, or only filters the rows already loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' Applies the filter box text to GridView1 through MainForm's shared filter, then updates
        ' the row count.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    ''' <summary>
    ''' The count is the grid's DataRowCount, so it reflects the rows left after filtering rather
    ''' than the rows fetched.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch on, only the Enter key filters. The TextChanged handler below
        ' covers the opposite setting, so each keystroke triggers at most one filter.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters on every text change only when Enter-to-search is off.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Sets button visibility from permissions, loads the data, then applies a saved or default
    ''' column layout.
    ''' </summary>
    Private Sub SalesVoucherTabPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The delete button is hidden only when CanDelete returns AuthorizeType.False. New and
        ' Edit take their visibility straight from the insert and update checks.
        If SQL.CanDelete(thisModule, Query.ObjectTypes.SalesVoucher) = Query.AuthorizeType.False Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, Query.ObjectTypes.SalesVoucher)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, Query.ObjectTypes.SalesVoucher)
        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        SetButtonBackColor()
        ' Data is bound before the layout step so that the grid's columns exist when a saved
        ' layout is restored or default formats are applied.
        RefreshData()

        AddColumn(GridView1)
        ' A saved layout file takes the place of the default hiding and formatting.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If

        ' The grid is read-only, and changes go through the voucher edit form opened on
        ' double-click or Edit.
        GridView1.OptionsBehavior.Editable = False

        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)

        setDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Deletes vouchers after module and delete permission checks. IsFromKeyPress decides whether
    ''' the focused row counts when nothing is selected.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If SQL.HasModule(thisModule, Query.ObjectTypes.SalesVoucher) = False Then
            ShowNoAccess()
            Exit Sub
        End If

        If SQL.CanDelete(thisModule, Query.ObjectTypes.SalesVoucher) = Query.AuthorizeType.False Then
            ShowNoAccess()
            Exit Sub
        End If

        ' An empty grid ends the call before any prompt.
        If GridView1.DataRowCount = 0 Then Exit Sub

        ' The user is asked only when there is a selection or a focused row, and answering No ends
        ' the call before anything is collected.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow Is Nothing = False Then
            If ShowDeletePrompt() = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Dim AroIDs As Integer
        Dim Deletesuccess As Boolean = False

        Dim DeleteObjects As New List(Of Object)
        ' The Delete key falls back to the focused row when nothing is selected. The toolbar
        ' button uses selected rows only, so with no selection it collects nothing and no delete
        ' call is made.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each AroIDs In GridView1.GetSelectedRows()
                    ' Group rows hold no record and are skipped.
                    If GridView1.IsGroupRow(AroIDs) Then
                        Continue For
                    End If
                    DeleteObjects.Add(GridView1.GetRow(AroIDs))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then DeleteObjects.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each AroIDs In GridView1.GetSelectedRows()
                If GridView1.IsGroupRow(AroIDs) Then
                    Continue For
                End If
                DeleteObjects.Add(GridView1.GetRow(AroIDs))
            Next
        End If

        Dim DeleteVoucherSales As New List(Of ZENTAVIO.SalesVoucher)

        ' Each row is turned into a SalesVoucher, whether the grid holds a DataRowView, a DataRow
        ' or the object itself.
        For Each row In DeleteObjects
            If IsInitializing = False Then
                SetStatusLoading()
            End If

            Dim SalesVoucher As ZENTAVIO.SalesVoucher = Nothing

            If TypeOf row Is DataRowView Then
                SalesVoucher = DataRowToObject(Of ZENTAVIO.SalesVoucher)(DirectCast(row, DataRowView).Row)
            ElseIf TypeOf row Is DataRow Then
                SalesVoucher = DataRowToObject(Of ZENTAVIO.SalesVoucher)(DirectCast(row, DataRow))
            Else
                SalesVoucher = row
            End If
            DeleteVoucherSales.Add(SalesVoucher)
        Next

        ' All collected vouchers are sent to the stored-procedure delete in one call.
        If DeleteVoucherSales IsNot Nothing AndAlso DeleteVoucherSales.Count > 0 Then
            Dim planrow As System.Xml.Linq.XElement = Nothing
            If SQL.DeleteSalesVoucherWithSP(DeleteVoucherSales, planrow, True) = True Then
                Deletesuccess = True
            End If
        End If
        ' Unlike RefreshData, the ready status is set here whether or not the application is
        ' initializing.
        SetStatusReady()
        ' The grid reloads only when the delete call reports success, so after a failure the rows
        ' stay visible.
        If Deletesuccess Then
            RefreshData()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Opens the edit form for each selected non-group row and unselects the row afterwards, so
    ''' calling this again does not reopen the same rows.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        Dim i As Integer
        For Each i In GridView1.GetSelectedRows()
            If GridView1.IsGroupRow(i) Then
                Continue For
            End If
            BISGlobalFunction.EditSalesVoucherForm(GridView1.GetRow(i))
            GridView1.UnselectRow(i)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewSalesVoucher()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Each handler checks its own mouse button and click count, so one click event goes to both.
    ''' </summary>
    Private Sub GridView1_RowCellClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        ' The Delete key passes IsFromKeyPress as True, which lets a focused but unselected row be
        ' deleted.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    ''' <summary>
    ''' Adds nothing, so the grid keeps only the columns that come from binding and any restored
    ''' layout.
    ''' </summary>
    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' The caption picks the click handler, and any caption not matched, including the rename
    ''' caption, gets RenameHeader. The column rides in Tag for the handler to read.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim mni As DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                mni = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                mni = New DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                mni = New DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                mni = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        mni.Tag = Column
        Return mni
    End Function

    ''' <summary>
    ''' Fixes the column from the menu item's Tag to the left edge of GridView1.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim column As GridColumn = DirectCast(item.Tag, GridColumn)
            SetFreezeLeft(GridView1, column)
        End If
    End Sub

    ''' <summary>
    ''' Clears a left or right freeze from the column held in the menu item's Tag.
    ''' </summary>
    Private Sub unFreeze(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim column As GridColumn = DirectCast(item.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, column)
        End If
    End Sub

    ''' <summary>
    ''' Fixes the column from the menu item's Tag to the right edge of GridView1.
    ''' </summary>
    Private Sub freezeRight(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim column As GridColumn = DirectCast(item.Tag, GridColumn)
            SetFreezeRight(GridView1, column)
        End If
    End Sub

    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    ''' <summary>
    ''' Builds the format menu item, with the column in Tag for FormatColumn to read.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat

        Dim mni As New DXMenuItem(Caption, AddressOf FormatColumn)
        mni.Tag = Column
        Return mni
    End Function

    ''' <summary>
    ''' Extends only the column header menu, and only when a column was clicked. Rename, change type
    ''' and add column are always added. Remove is added only for an unbound expression column, and
    ''' format only for Date, Integer, Decimal or Byte columns.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim menu As GridViewColumnMenu
            menu = CType(e.Menu, GridViewColumnMenu)
            If Not menu.Column Is Nothing Then

                menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, menu.Column))


                Dim mni As New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                mni.Tag = menu.Column
                menu.Items.Add(mni)

                menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, menu.Column))
                If IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, menu.Column))
                End If

                If menu.Column.ColumnType = GetType(Date) Or menu.Column.ColumnType = GetType(Integer) Or menu.Column.ColumnType = GetType(Decimal) _
                    Or menu.Column.ColumnType = GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, menu.Column))
                End If

                ' A frozen column is offered only unfreeze, while an unfrozen one is offered both
                ' freeze sides.
                If menu.Column.Fixed = FixedStyle.Left Or menu.Column.Fixed = FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(freezeRightCaption, menu.Column))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the data after the type change so the rows are fetched again.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Takes the column straight out of GridView1, and does nothing when the menu item's Tag holds
    ''' no column.
    ''' </summary>
    Private Sub RemoveUnboundColumn(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim column As GridColumn = DirectCast(item.Tag, GridColumn)
            If column IsNot Nothing Then
                GridView1.Columns.Remove(column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim mni As New DXMenuItem(Caption, AddressOf RemoveField)
        mni.Tag = Column
        Return mni
    End Function

    ''' <summary>
    ''' Builds the add-column menu item, with the clicked column in Tag for AddUnboundColumn to
    ''' read.
    ''' </summary>
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim mni As New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        mni.Tag = Column
        Return mni
    End Function

    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim column As GridColumn = DirectCast(item.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub

    ''' <summary>
    ''' Chooses the format type from the column's data type: Date gets DateTime, Integer, Decimal
    ''' and Byte get Numeric, and anything else gets None. The format string comes from the user's
    ''' dialog result.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim dxMenuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(dxMenuItem.Tag, GridColumn)
            Dim FormatResult As String = BISGlobalFunction.FormatColumnResult(column)
            Dim FormatType As FormatType = FormatType.None

            If column.ColumnType = GetType(Date) Then
                FormatType = FormatType.DateTime
            ElseIf column.ColumnType = GetType(Integer) Or column.ColumnType = GetType(Decimal) Then
                FormatType = FormatType.Numeric
            ElseIf column.ColumnType = GetType(Byte) Then
                FormatType = FormatType.Numeric
            End If

            column.DisplayFormat.FormatType = FormatType
            column.DisplayFormat.FormatString = FormatResult

            ' Writes the same format string again through the grid's column collection, looked up
            ' by field name.
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = FormatResult
        End If
    End Sub

    ''' <summary>
    ''' One layout file per page inside LayoutFolder, shared by Load when restoring and SaveLayout
    ''' when writing.
    ''' </summary>
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "SalesVoucherTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    ''' <summary>
    ''' Sets the display formats of the sales date and grand total columns from the user's date and
    ''' currency settings, skipping any column the grid lacks. No captions change here.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.SalesDate) IsNot Nothing Then
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.SalesDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.SalesDate).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.DateFormat
        End If

        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.GrandTotal) IsNot Nothing Then
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.GrandTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.GrandTotal).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.CurrencyFormat
        End If
    End Sub

    ''' <summary>
    ''' A blank or whitespace-only result from the rename dialog leaves the caption as it was.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim dxMenuItem As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As GridColumn = CType(dxMenuItem.Tag, GridColumn)
            Dim CaptionResult As String = BISGlobalFunction.RenameColumnResult(column)
            If Not CaptionResult.Trim = "" Then
                column.Caption = CaptionResult

                GridView1.Columns(column.FieldName).Caption = CaptionResult
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs only on a left-button double click, and opens the focused row in the edit form.
    ''' </summary>
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If Not e.Button = Windows.Forms.MouseButtons.Left Then Exit Sub
        If Not e.Clicks = 2 Then Exit Sub
        Dim Row As Object = GridView1.GetFocusedRow
        BISGlobalFunction.EditSalesVoucherForm(Row)
    End Sub

    ''' <summary>
    ''' Runs only on a right click. The focused row is converted the same way as for delete, and the
    ''' context menu opens at the click point only when a voucher results.
    ''' </summary>
    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If Not e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub
        Dim row As Object = GridView1.GetFocusedRow
        If TypeOf (row) Is DataRow Then
            Dim r1 As DataRow = DirectCast(row, DataRow)
            Acchis = SQL.ConvertToObject(Of ZENTAVIO.SalesVoucher)(r1)
        ElseIf TypeOf (row) Is DataRowView Then
            Dim r1 As DataRowView = DirectCast(row, DataRowView)
            Acchis = SQL.ConvertToObject(Of ZENTAVIO.SalesVoucher)(r1.Row)
        Else
            Acchis = DirectCast(row, ZENTAVIO.SalesVoucher)
        End If
        If Not Acchis Is Nothing Then
            ContextMenuStrip1.Show(GridControl1, e.Location)
        End If
    End Sub

    Public Sub RowStyle(ByVal sender As Object, ByVal e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    ''' <summary>
    ''' Selects or clears every row to match the select-all checkbox.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Module key used by every permission check on this page.
    ''' </summary>
    Public ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return Query.ModuleItemTypes.SalesVoucher
        End Get
    End Property

    ''' <summary>
    ''' Routes the grid's KeyDown to the shared space-key cell selection.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Each picker change reloads the data even when the date filter is off, though the query then
    ''' ignores the dates.
    ''' </summary>
    Private Sub UntilDateTimePicker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateCheckBox.CheckedChanged
        ' The pickers are enabled only while the date filter is on, and toggling it reloads the
        ' data with or without the range.
        Me.FromDateTimePicker.Enabled = DateCheckBox.Checked
        Me.UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    ''' <summary>
    ''' Shows the change history of the voucher captured by the last right-click, and does nothing
    ''' when none was captured.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Not Acchis Is Nothing Then
            BISGlobalFunction.DataLogHistory(Acchis)
        End If
    End Sub
End Class
