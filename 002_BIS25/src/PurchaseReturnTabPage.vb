' Shows purchase returns in a DevExpress grid and lets the user create, edit, delete, print, copy,
' format and lay out those rows. RefreshData builds a where clause from the login role's supplier
' filter and an optional date range, binds the query result to GridControl1, then reapplies the
' text quick filter, which updates the status-bar count through SetInfo. Row actions follow one
' pattern: each selected non-group row may be a DataRowView, a DataRow or a ready object, and is
' turned into a purchase return before being passed to shared routines. Column header menu items
' carry their target column in Tag, which the click handlers cast back. On load, buttons follow
' permissions, data is loaded, and a saved layout is restored before default column formats are
' filled in.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.MySettings
Imports ZENTAVIO.AlriVio.DbTable
Imports ZENTAVIO.AlriVio.DbColumns
Imports IxroRel
Imports IxroRel.Linq
Imports IxroRel.GlobalFunction
Imports IxroRel.SysFile
Imports IxroRel.GlobalModule
Imports IxroRel.Views.Route
Imports IxroRel.BaseFormForm
''' <summary>
''' Members marked Implements are reachable through TabPageInterface, so code that holds only the
''' interface can refresh, filter, save, print or delete on this page.
''' </summary>
Public Class PurchaseReturnTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Opens one edit form per selected data row; group rows are skipped because they hold no
    ''' record, and each row is unselected once its form has been opened.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' The selected handles are copied into an array first, so unselecting rows inside the loop
        ' does not change the set being walked.
        Dim selecteds() As Integer = GridView1.GetSelectedRows
        For Each i As Integer In selecteds
            If GridView1.IsGroupRow(i) Then Continue For
            EditPurchaseReturnForm(GridView1.GetRow(i))
            GridView1.UnselectRow(i)
        Next
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' The shared save routine is told whether the grid allows multi-select along with the view
        ' itself.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Calls made before the grid control has a window handle, such as picker events during
        ' initialization, do nothing.
        If Not GridControl1.IsHandleCreated Then Exit Sub
        ' The status bar is switched to loading, and back to ready at the end, only when the page
        ' is not initializing.
        If Not Me.IsInitializing Then SetStatusLoading()
        Dim where As String = ""
        ' The role's filter method chooses the opening clause, by individual suppliers or by
        ' supplier type; any other method leaves where empty, so no supplier condition is applied.
        Select Case SQL.LoginRole.FilterSupplierMethodNo
            Case EnumFilterMethods.FilterByDetails 'By Supplier
                where = " where " + SQL.SupplierIn
            Case EnumFilterMethods.FilterByCategory 'By Supplier Type
                where = " where " + SQL.SupplierTypeIn
        End Select

        ' The range is inclusive at both ends and compares dates formatted as yyyy-MM-dd;
        ' PutAndOrWhere merges it with whatever the supplier filter produced.
        If DateCheckBox.Checked Then
            where = PutAndOrWhere(where, DbTable.PurchaseReturn & "." & DbColumns.PurchaseReturnDate & " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & DbTable.PurchaseReturn & "." & DbColumns.PurchaseReturnDate & " <= '" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
        End If


        ' ORDER BY is appended after every condition so the newest returns come first; with no
        ' conditions the string is only this ordering clause.
        where = where & " ORDER BY " & DbColumns.PurchaseReturnDate & " desc"
        ' Rebinding replaces the previous rows, so QuickFilter runs again afterwards to apply the
        ' text filter and count to the new data.
        GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.PurchaseReturnInherit, where, False)
        QuickFilter()
        If Not Me.IsInitializing Then SetStatusReady()
    End Sub
    Public Sub Filter() Implements TabPageInterface.Filter
        ' With refresh-on-filter on, a full reload is done, and RefreshData itself ends with
        ' QuickFilter, so the text filter is applied on either branch.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
            Exit Sub
        Else
            QuickFilter()
        End If
    End Sub
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows that pass the current filter, not group rows, so the
        ' shown count follows the quick filter.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor

    End Sub
    ''' <summary>
    ''' Order matters: RefreshData loads rows so the columns exist, then a saved layout is restored
    ''' if its file exists, otherwise default hiding runs, and RenameColumn comes after the layout
    ''' so it only fills formats the layout left as None.
    ''' </summary>
    Private Sub PurchaseReturnTabPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ColumnVisibilityToolStripButton.Image = GetSysImage(SysFileName.ColumnVisibility)
        ' Delete is hidden only on an explicit NotAuthorized result, while New and Edit visibility
        ' take the CanInsert and CanUpdate results directly.
        If SQL.CanDelete(thisModule, ObjectTypes.Report) = AuthorizeType.NotAuthorized Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Report)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Report)
        SetButtonBackColor()
        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        CopyToToolStripButton.Image = GetSysImage(SysFileName.CopyTo)
        RefreshData()
        AddColumn(GridView1)
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If

        Call MainForm.ApplyListViewSetting(GridView1)
        Call MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        RenameColumn(GridView1)
        setDefaultGridview(GridView1)
    End Sub

    Private Sub purchaseReturnTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing on close releases the page and its controls straight away.
        Me.Dispose()
    End Sub

    Private Sub purchaseReturnTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Focus and activation both refresh the status bar, so it shows this page's count when the
        ' user comes back to it.
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewPurchaseReturn()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        Me.EditSelected()
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        Me.DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        Me.RefreshData()
    End Sub

    Private Sub ToolStripCheckBox1_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripCheckBox1.CheckChanged
        ' The checkbox state decides whether all rows are selected or cleared.
        Me.SelectAll()
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With enter-to-search on, filtering waits for the Enter key; otherwise the TextChanged
        ' handler below filters on every change, so only one of the two acts for a given setting.
        If PressEnterToSearch AndAlso e.KeyChar = ChrW(13) Then Me.Filter()
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not PressEnterToSearch Then Me.Filter()
    End Sub

    ''' <summary>
    ''' IsFromKeyPress chooses the rows: from the Delete key, the selected rows, or the focused row
    ''' when none are selected; from the toolbar button, only the selected rows.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' The module must be available and delete must not be NotAuthorized; either failure shows
        ' the no-access message and stops.
        If Not SQL.HasModule(thisModule, ObjectTypes.Report) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.Report) = AuthorizeType.NotAuthorized Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If GridView1.DataRowCount = 0 Then Exit Sub
        ' The confirmation appears when any row is selected or one is focused, and answering No
        ' stops the delete.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If

        Dim Success As Boolean = False
        Dim objs As New List(Of Object)
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i As Integer In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(i) Then Continue For
                    objs.Add(GridView1.GetRow(i))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then objs.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each i As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(i) Then Continue For
                objs.Add(GridView1.GetRow(i))
            Next

        End If
        Dim lsCustomers As New List(Of ZENTAVIO.PurchaseReturn)
        ' Each row becomes a purchase return: a view row through its underlying DataRow, a raw
        ' DataRow directly, anything else by a cast.
        For Each row In objs
            ' The loading status is set inside the loop, once per row; with no rows it is never
            ' set, yet SetStatusReady still runs below.
            If Not IsInitializing Then SetStatusLoading()
            Dim cust As ZENTAVIO.PurchaseReturn = Nothing
            If TypeOf row Is DataRowView Then
                cust = LinQDataset.DataRowToObject(Of ZENTAVIO.PurchaseReturn)(CType(row, DataRowView).Row)
            ElseIf TypeOf row Is DataRow Then
                cust = LinQDataset.DataRowToObject(Of ZENTAVIO.PurchaseReturn)(CType(row, DataRow))
            Else
                cust = CType(row, ZENTAVIO.PurchaseReturn)
            End If
            lsCustomers.Add(cust)
        Next
        ' The delete runs only when at least one object was collected, and all of them go to the
        ' stored-procedure routine in a single call with an empty RefProcess list.
        If lsCustomers IsNot Nothing AndAlso lsCustomers.Count > 0 Then
            If SQL.DeletePurchaseReturnWithSP(lsCustomers, Nothing, New List(Of ZENTAVIO.RefProcess), Nothing, True) Then
                Success = True
            End If
        End If

        SetStatusReady()

        ' Reloading only after success leaves the grid unchanged when the delete fails.
        If Success Then RefreshData()
    End Sub
    ''' <summary>
    ''' Purchase return under the last right-click, read by both history menu items; it stays set
    ''' until the next right-click replaces it.
    ''' </summary>
    Private AccHis As ZENTAVIO.PurchaseReturn
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        If AccHis IsNot Nothing Then DataPurchaseReturnHistory(AccHis)
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub ColumnVisibilityToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColumnVisibilityToolStripButton.Click
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' One handler serves both gestures: a left double click opens the editor and a right click
    ''' opens the context menu, each checking the button itself.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick

        RowCellDoubleClick(e)

        RowcellRightClick(e)
    End Sub
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp

        If e.KeyCode = Keys.Delete Then
            ' True makes the delete fall back to the focused row when no rows are selected.
            DeleteObject(True)
        End If

    End Sub
#Region "GridviewFunctions"
    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
    End Sub
    ''' <summary>
    ''' The caption picks the click handler: the three freeze captions map to freeze and unfreeze,
    ''' and any other caption, the rename caption included, goes to RenameHeader; the column rides
    ''' along in Tag.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim dxMenuItem As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                dxMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                dxMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                dxMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                dxMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)

        End Select
        dxMenuItem.Tag = Column
        Return dxMenuItem
    End Function

    Private Sub freezeLeft(sender As Object, e As EventArgs)
        ' The freeze, unfreeze, rename, format and add-column handlers read the target column back
        ' from the clicked item's Tag and ignore senders of any other type.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(dxMenu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            SetFreezeLeft(GridView1, Column)
        End If
    End Sub
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(dxMenu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If

    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(dxMenu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            SetFreezeRight(GridView1, Column)
        End If
    End Sub
    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim dxMenuItemFormat As DevExpress.Utils.Menu.DXMenuItem
        dxMenuItemFormat = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        dxMenuItemFormat.Tag = Column
        Return dxMenuItemFormat
    End Function

    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        Dim dxPopupMenu As DevExpress.XtraGrid.Menu.GridViewColumnMenu
        ' Only column header menus are extended, and only when a column is under the pointer.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            dxPopupMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If Not dxPopupMenu.Column Is Nothing Then
                dxPopupMenu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, dxPopupMenu.Column))
                ' Built inline rather than through CreateDXMenuItem, so it sets its own Tag for
                ' ChangeColumnTypeHeader.
                Dim dxMenuChangeColumnType As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                dxMenuChangeColumnType.Tag = dxPopupMenu.Column
                dxPopupMenu.Items.Add(dxMenuChangeColumnType)
                dxPopupMenu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, dxPopupMenu.Column))
                ' Remove is offered only for columns driven by an unbound expression.
                If IsFieldUnboundExpression(dxPopupMenu.Column) Then dxPopupMenu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, dxPopupMenu.Column))
                ' Format is offered for Date, Integer, Decimal and Byte columns, the same types
                ' FormatColumn maps to a format type.
                If dxPopupMenu.Column.ColumnType Is GetType(Date) Or dxPopupMenu.Column.ColumnType Is GetType(Integer) Or dxPopupMenu.Column.ColumnType Is GetType(Decimal) Or dxPopupMenu.Column.ColumnType Is GetType(Byte) Then
                    dxPopupMenu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, dxPopupMenu.Column))
                End If

                ' A column fixed left or right gets Unfreeze; an unfixed one gets both freeze
                ' directions.
                If dxPopupMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or dxPopupMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    dxPopupMenu.Items.Add(CreateDXMenuItem(unFreezeCaption, dxPopupMenu.Column))
                Else
                    dxPopupMenu.Items.Add(CreateDXMenuItem(freezeLeftCaption, dxPopupMenu.Column))
                    dxPopupMenu.Items.Add(CreateDXMenuItem(freezeRightCaption, dxPopupMenu.Column))
                End If

            End If
        End If
    End Sub
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        ' The data is reloaded after the column type changes so the grid shows rows bound under
        ' the new type.
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(dxMenu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' A Tag holding Nothing is ignored rather than removed.
            If Not Column Is Nothing Then GridView1.Columns.Remove(Column)
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim CreateDXMenuItemRemove As DevExpress.Utils.Menu.DXMenuItem
        ' The remove item is wired to RemoveField, not to RemoveUnboundColumn.
        CreateDXMenuItemRemove = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        CreateDXMenuItemRemove.Tag = Column
        Return CreateDXMenuItemRemove
    End Function
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim CreateDXMenuItemRemove As DevExpress.Utils.Menu.DXMenuItem
        ' The item calls AddUnboundColumn whatever the local variable is named.
        CreateDXMenuItemRemove = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        CreateDXMenuItemRemove.Tag = Column
        Return CreateDXMenuItemRemove
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(dxMenu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(dxMenu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim res As String = BISGlobalFunction.FormatColumnResult(Column)
            Dim formatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            ' The format type follows the column's data type: Date gives DateTime, Integer,
            ' Decimal or Byte give Numeric, and any other type sets None; the string comes from
            ' FormatColumnResult, so a Decimal column gets Numeric with the string the user chose.
            If Column.ColumnType Is GetType(Date) Then
                formatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                formatType = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = formatType
            Column.DisplayFormat.FormatString = res
            ' The same string is also set on the view's column looked up by field name, which is
            ' the same column when the Tag came from GridView1.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = res
        End If
    End Sub

    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            ' Load restores from and SaveLayout writes to this one path, so a saved layout is
            ' reused the next time the page opens.
            Return LayoutFolder & "PurchaseReturnTabPage.xml"
        End Get

    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Gives three columns default display formats only while their format type is still None, so
    ''' formats from a restored layout or the Format menu are kept; missing columns are skipped.
    ''' </summary>
    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(DbColumns.PurchaseReturnDate) IsNot Nothing Then
            If grid.Columns(DbColumns.PurchaseReturnDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.PurchaseReturnDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.PurchaseReturnDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If

        If grid.Columns(DbColumns.TotalReturn) IsNot Nothing Then
            If grid.Columns(DbColumns.TotalReturn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.TotalReturn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.TotalReturn).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        If grid.Columns(DbColumns.ValidateOn) IsNot Nothing Then
            If grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatString = MySettings.LongDateFormat
            End If
        End If

    End Sub
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(dxMenu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim res As String = RenameColumnResult(Column)
            ' A blank or whitespace-only answer leaves the caption unchanged.
            If res.Trim <> "" Then
                Column.Caption = res
                GridView1.Columns(Column.FieldName).Caption = res
            End If
        End If
    End Sub

    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick

        ' Only a left-button double click counts, and the editor receives the focused row rather
        ' than the clicked cell's row handle.
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso e.Clicks = 2 Then
            Dim data As Object = GridView1.GetFocusedRow
            BISGlobalFunction.EditPurchaseReturnForm(data)
        End If
    End Sub
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim objects As Object = GridView1.GetFocusedRow
            ' The focused row is converted the same three ways as in DeleteObject, here through
            ' ConvertToObject.
            If TypeOf objects Is DataRow Then
                Dim r As DataRow = CType(objects, DataRow)
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.PurchaseReturn)(r)
            ElseIf TypeOf objects Is DataRowView Then
                Dim r As DataRowView = CType(objects, DataRowView)
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.PurchaseReturn)(r.Row)
            Else
                AccHis = CType(objects, ZENTAVIO.PurchaseReturn)
            End If


            ' The menu opens at the click point, in grid control coordinates, only when a record
            ' resulted from the conversion.
            If AccHis IsNot Nothing Then

                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub
    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' The layout is written to LayoutName, the same file Load restores from.
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

#End Region

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    Public ReadOnly Property thisModule() As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' The permission checks in Load and DeleteObject use this module value.
            Return ZENTAVIO.AlriVio.Query.ModuleItemTypes.PurchaseReturn
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        ' Each key press in the grid is passed on so the space key can toggle the selected cell.
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        ' Each picker change reloads; while DateCheckBox is unchecked RefreshData ignores the
        ' dates, so the query text is the same as before.
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' The pickers are usable only while the date filter is on, and the reload adds or drops
        ' the range clause.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Does nothing until a right-click has set AccHis.
        If AccHis IsNot Nothing Then DataLogHistory(AccHis)
    End Sub
    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        ' Nothing happens without a selection; group rows among the selection are skipped in the
        ' loop.
        If GridView1.SelectedRowsCount = 0 Then Exit Sub
        Dim objs As New List(Of Object)

        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then Continue For
            Dim row = GridView1.GetRow(i)
            If TypeOf row Is DataRow Then
                Dim r As DataRow = CType(row, DataRow)
                objs.Add(SQL.ConvertToObject(Of ZENTAVIO.PurchaseReturn)(r))
            ElseIf TypeOf row Is DataRowView Then
                Dim r As DataRowView = CType(row, DataRowView)
                objs.Add(SQL.ConvertToObject(Of ZENTAVIO.PurchaseReturn)(r.Row))
            Else
                objs.Add(CType(row, ZENTAVIO.PurchaseReturn))
            End If
        Next

        ' The dialog receives the converted objects as a purchase-return import; the selection is
        ' cleared only on OK, and the form is disposed either way because ShowDialog does not
        ' dispose it.
        Dim ImportForm As New ImportForm2
        ImportForm.SelectedObject = objs
        ImportForm.ImportType = ImportForm2.Type.PurchaseReturn
        If ImportForm.ShowDialog = DialogResult.OK Then GridView1.ClearSelection()
        ImportForm.Dispose()
    End Sub
End Class
