' Lists supplier payments in a DevExpress grid as one tab page of the main window, fulfilling the
' shared TabPageInterface contract. RefreshData builds a query suffix from the login role's
' supplier filter and an optional date range, loads rows through SQL.SelectInherit, then reapplies
' the quick text filter and updates the status-bar count. Toolbar buttons, keys and grid clicks
' lead to create, edit, delete, print, save, layout and copy-to actions, most of which work on the
' selected non-group rows. Those rows are turned into SupplierPayment objects whether the grid
' yields a DataRow, a DataRowView or an object. AccHis keeps the payment under the last
' right-click so the context-menu history items can act on it. Column header menu items carry
' their column in Tag, which the click handlers read back.
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Data
Imports IxroRel
Imports IxroRel.Linq
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports LinqDB.TABLE
Imports BIS.TABLE
Imports ZENTAVIO.AlriVio.EventCustomGrid

Public Class SupplierPaymentTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Set only by RowcellRightClick and read by the two history menu handlers; it stays Nothing
    ''' until the first right-click, and until then those handlers do nothing.
    ''' </summary>
    Dim AccHis As SupplierPayment = Nothing

    ''' <summary>
    ''' Each selected data row is opened in the edit form in turn and then unselected. Group-row
    ''' handles returned by GetSelectedRows are skipped because they carry no payment.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each GridRow As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(GridRow) Then

            Else
                EditSupplierPaymentForm(GridView1.GetRow(GridRow))
                GridView1.UnselectRow(GridRow)
            End If
        Next
    End Sub

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Returns before the grid has a window handle, so checkbox or date picker events raised
        ' while the page is being built do not query; the Load handler runs the first real
        ' refresh.
        If GridControl1.IsHandleCreated = False Then
            Return
        End If

        ' While IsInitializing is set, the status bar is not switched to loading and back.
        If Not IsInitializing Then
            GlobalModule.SetStatusLoading()
        End If

        ' Cmd is the text after the table in the generated select. Example: with no role filter
        ' and the date box unchecked, it ends up as only " ORDER BY <payment date> desc", so every
        ' row is loaded newest first.
        Dim Cmd As String = ""
        If SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
            Cmd = " where " & GlobalModule.SQL.SupplierIn
        ElseIf SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
            Cmd = " where " & GlobalModule.SQL.SupplierTypeIn
        End If
        If DateCheckBox.Checked Then
            ' The range is inclusive at both ends and is compared as yyyy-MM-dd text, so the time
            ' part of each picker is dropped. It goes through PutAndOrWhere together with whatever
            ' role clause Cmd already holds.
            Cmd = PutAndOrWhere(Cmd, DbTable.SupplierPayment & "." & DbColumns.SupplierPaymentDate & " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & DbTable.SupplierPayment & "." & DbColumns.SupplierPaymentDate & " <= '" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
        End If
        ' ORDER BY is appended last so that it always follows any WHERE conditions.
        Cmd &= " ORDER BY " & DbColumns.SupplierPaymentDate & " desc"

        GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.SupplierPaymentInherit, Cmd, False)
        ' Reapplying the quick filter after rebinding keeps the typed text in effect on the new
        ' rows and refreshes the count.
        QuickFilter()
        If Not IsInitializing Then
            GlobalModule.SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' The RefreshWhenQuickFilter setting decides whether filtering requeries the database or only
    ''' filters the rows already loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' SetInfo runs afterwards so that the count reflects the rows that are left after
        ' filtering.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        ' The status labels are shared with other tabs, so this page clears the info text and
        ' writes its own row count.
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' The order matters. Permissions hide the buttons first. RefreshData binds data so the columns
    ''' exist before a saved layout is restored. RenameColumn then applies formats only where the
    ''' layout left none.
    ''' </summary>
    Private Sub PurchaseReturnTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ColumnVisibilityToolStripButton.Image = GetSysImage(SysFileName.ColumnVisibility)

        ' CanDelete returns an AuthorizeType and only None hides the button. CanInsert and
        ' CanUpdate are used directly as visibility flags.
        If SQL.CanDelete(thisModule, ObjectTypes.Form) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Form)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Form)
        SetButtonBackColor()

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        CopyToToolStripButton.Image = GetSysImage(SysFileName.CopyTo)
        SetFormIcon(Me)


        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file replaces the default column hiding; without one, DefaultHideColumn
        ' runs.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        RenameColumn(GridView1)

        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)


        BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub

    Private Sub purchaseReturnTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The page is disposed on close rather than kept for reuse.
        Me.Dispose()
    End Sub

    Private Sub purchaseReturnTabPage_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Me.GotFocus
        ' GotFocus and Activated both rewrite the shared status labels so they show this tab's
        ' count again when it comes back to the front.
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        SetInfo()

    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewSupplierPayment()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Private Sub ToolStripCheckBox1_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripCheckBox1.CheckChanged
        SelectAll()
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch on, only the Enter key filters. With it off, the TextChanged
        ' handler below filters on every change instead, so exactly one of the two paths is
        ' active.
        If MySettings.PressEnterToSearch = True Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' Both HasModule and CanDelete must pass before anything is deleted. When the call comes from
    ''' the Delete key, the focused row is used if nothing is selected. From the toolbar button,
    ''' only selected rows are deleted. All chosen rows go to DeleteSupplierPaymentWithSP in one
    ''' call, and the grid reloads only if that call returns True.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        Dim tmodule As ModuleItemTypes = Me.thisModule

        If SQL.HasModule(tmodule, ObjectTypes.Form) = False Then
            MessageBox.ShowNoAccess()
        ElseIf SQL.CanDelete(tmodule, ObjectTypes.Form) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
        Else
            ' An empty grid returns at once without a prompt.
            If GridView1.DataRowCount = 0 Then
                Return
            End If
            If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
                ' Answering No at the prompt returns before any row is collected or deleted.
                If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then
                    Return
                End If
            End If
            Dim Deleted As Boolean = False
            Dim listOfTables As New List(Of Object)
            If IsFromKeyPress Then
                If GridView1.GetSelectedRows.Length > 0 Then
                    For Each GridRow As Integer In GridView1.GetSelectedRows
                        If GridView1.IsGroupRow(GridRow) Then

                        Else
                            listOfTables.Add(GridView1.GetRow(GridRow))
                        End If
                    Next
                Else
                    If GridView1.GetFocusedRow IsNot Nothing Then listOfTables.Add(GridView1.GetFocusedRow)
                End If
            Else

                For Each GridRow As Integer In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(GridRow) = False Then
                        listOfTables.Add(GridView1.GetRow(GridRow))
                    End If
                Next
            End If
            Dim ListToDelete As New List(Of SupplierPayment)
            ' Each grid item is converted to a SupplierPayment. DataRowView and DataRow go through
            ' DataRowToObject; any other object is assigned as is, since it is expected to already
            ' be a payment.
            For Each obj As Object In listOfTables
                SetStatusLoading()

                Dim Temp As SupplierPayment = Nothing
                If TypeOf (obj) Is DataRowView Then
                    Temp = CType(obj, DataRowView).Row.DataRowToObject(Of SupplierPayment)
                ElseIf TypeOf (obj) Is DataRow Then
                    Temp = CType(obj, DataRow).DataRowToObject(Of SupplierPayment)
                Else
                    Temp = obj
                End If
                ListToDelete.Add(Temp)

            Next
            If ListToDelete IsNot Nothing AndAlso ListToDelete.Count > 0 Then
                If SQL.DeleteSupplierPaymentWithSP(ListToDelete, Nothing, True) Then
                    Deleted = True
                End If
            End If
            ' The status returns to ready whether or not the delete succeeded.
            SetStatusReady()
            If Deleted = True Then
                RefreshData()
            End If
        End If

    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' Shows the payment history for the row captured by the last right-click.
        If AccHis IsNot Nothing Then
            DataSupplierPaymentHistory(AccHis)
        End If
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' Passes the grid and whether it allows multi-select to the shared save helper.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub ColumnVisibilityToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColumnVisibilityToolStripButton.Click

    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' The pickers are usable only while the date filter is on. Toggling the box requeries
        ' immediately, both to apply the range and to drop it.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    ''' <summary>
    ''' Every change in either picker requeries, so changing both dates runs two queries.
    ''' </summary>
    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged, UntilDateTimePicker.ValueChanged
        RefreshData()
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

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both handlers receive every cell click, and each checks its own mouse button, so at most
        ' one of them acts.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' KeyUp with Delete passes True so that the focused row is used when nothing is selected.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' Maps a caption to its click handler. Any caption other than the three freeze captions,
    ''' including the rename caption, gets RenameHeader. Tag holds the column so the handler knows
    ''' which column it applies to.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim item As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf Me.freezeLeft)
            Case GlobalModule.freezeRightCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf Me.freezeRight)
            Case GlobalModule.unFreezeCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf Me.unFreeze)
            Case Else
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf Me.RenameHeader)
        End Select

        item.Tag = Column
        Return item
    End Function

    Private Sub freezeLeft(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The freeze handlers check that the sender is a menu item before reading the column from
        ' its Tag.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, Column)
        End If
    End Sub

    Private Sub unFreeze(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If
    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(e As CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf Me.FormatColumn)
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' Builds the menu only for column headers that have a column. Rename, change type and add
    ''' column are always added. Remove appears only for unbound expression fields. Format appears
    ''' only for date and numeric types. A fixed column gets unfreeze; any other column gets both
    ''' freeze options.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If menu.Column IsNot Nothing Then
                menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, menu.Column))
                Dim item As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                item.Tag = menu.Column
                menu.Items.Add(item)

                menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, menu.Column))
                If IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, menu.Column))
                End If
                ' These four types match the ones FormatColumn maps to a DateTime or Numeric
                ' format type, so the format item appears only where it can set a non-None type.
                If menu.Column.ColumnType Is GetType(DateTime) Or menu.Column.ColumnType Is GetType(Integer) Or menu.Column.ColumnType Is GetType(Decimal) Or menu.Column.ColumnType Is GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, menu.Column))
                End If
                If menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(freezeRightCaption, menu.Column))
                End If

            End If
        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ' After the helper changes the column type, the data is reloaded so the grid shows the
        ' values under the new type.
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        ' Removes the column held in the menu item's Tag; a missing column does nothing.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField

        ' Items built here call RemoveField when clicked.
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        item.Tag = Column
        Return item
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn

        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        item.Tag = Column
        Return item
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)


            ' The column from the clicked menu item's Tag is passed to the shared helper that adds
            ' the unbound column.
            BISGlobalFunction.AddUnboundColumn(Column)

        End If
    End Sub

    ''' <summary>
    ''' The format string comes from FormatColumnResult. The format type comes from the column's
    ''' data type: DateTime stays DateTime; Integer, Decimal and Byte become Numeric; anything else
    ''' becomes None. For example, a Decimal total column gets Numeric with the returned string.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim Result As String = BISGlobalFunction.FormatColumnResult(Column)
            Dim ColumnFormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType Is GetType(DateTime) Then
                ColumnFormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                ColumnFormatType = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = ColumnFormatType
            Column.DisplayFormat.FormatString = Result

            ' The format string is written again through a FieldName lookup on GridView1.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = Result

        End If
    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The Load restore and SaveLayout both use this path, so a saved layout is found again
            ' on the next load.
            Return LayoutFolder & "SupplierPaymentTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Only sets display formats. The payment date gets the user's date format and the total paid
    ''' gets the currency format, and each is set only when the column exists and has no format type
    ''' yet, so a restored layout's own formats are kept.
    ''' </summary>
    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(DbColumns.SupplierPaymentDate) IsNot Nothing Then
            If grid.Columns(DbColumns.SupplierPaymentDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.SupplierPaymentDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.SupplierPaymentDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If

        End If

        If grid.Columns(DbColumns.TotalPaid) IsNot Nothing Then
            If grid.Columns(DbColumns.TotalPaid).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.TotalPaid).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.TotalPaid).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If

        End If
    End Sub

    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim Result As String = BISGlobalFunction.RenameColumnResult(Column)

            ' A blank or whitespace-only result leaves the caption unchanged.
            If Not (Result.Trim = "") Then
                Column.Caption = Result
                GridView1.Columns(Column.FieldName).Caption = Result
            End If
        End If
    End Sub

    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' A double-click is detected as a left-button cell click with Clicks equal to 2; the
            ' focused row is then opened for editing.
            If e.Clicks = 2 Then
                Dim Temp As Object = GridView1.GetFocusedRow
                BISGlobalFunction.EditSupplierPaymentForm(Temp)
            End If
        End If
    End Sub

    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The focused row is converted to a SupplierPayment through ConvertToObject and stored
            ' in AccHis. If there is no focused row, AccHis becomes Nothing and the context menu
            ' is not shown.
            Dim obj As Object = GridView1.GetFocusedRow
            If TypeOf (obj) Is DataRow Then
                Dim Row As DataRow = obj
                AccHis = SQL.ConvertToObject(Of SupplierPayment)(Row)
            ElseIf TypeOf (obj) Is DataRowView Then
                Dim Row As DataRowView = obj
                AccHis = SQL.ConvertToObject(Of SupplierPayment)(Row.Row)
            Else
                AccHis = obj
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
        ' Selects or clears all rows according to the toolbar checkbox state.
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    Public ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' This module identity is what the permission checks in Load and DeleteObject look up.
            Return ModuleItemTypes.SupplierPayment
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' KeyDown is forwarded to SelectCellBySpace, which receives the key event together with
        ' GridView1.
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Shows the change-log history for the row captured by the last right-click.
        If AccHis IsNot Nothing Then
            DataLogHistory(AccHis)
        End If
    End Sub

    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        ' Does nothing without a selection. Selected data rows are converted the same way as on
        ' right-click and handed to ImportForm2 as a supplier payment import. The selection is
        ' cleared only when the dialog returns OK, and the form is disposed either way.
        If GridView1.SelectedRowsCount = 0 Then
            Return
        End If
        Dim Temp As Object
        Dim listOfTables As New List(Of Object)

        For Each GridRow As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(GridRow) Then

            Else
                Temp = GridView1.GetRow(GridRow)
                If TypeOf (Temp) Is DataRow Then
                    Dim Row As DataRow = Temp
                    listOfTables.Add(SQL.ConvertToObject(Of SupplierPayment)(Row))
                ElseIf TypeOf (Temp) Is DataRowView Then
                    Dim Row As DataRowView = Temp
                    listOfTables.Add(SQL.ConvertToObject(Of SupplierPayment)(Row.Row))
                Else
                    listOfTables.Add(Temp)
                End If
            End If
        Next
        Dim f As New ImportForm2
        f.SelectedObject = listOfTables
        f.ImportType = ImportForm2.Type.SupplierPayment
        If f.ShowDialog = DialogResult.OK Then
            GridView1.ClearSelection()
        End If
        f.Dispose()
    End Sub
End Class
