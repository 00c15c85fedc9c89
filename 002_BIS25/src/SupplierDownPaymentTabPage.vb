' Shows supplier down payment records in a DevExpress grid, loaded through SQL.SelectInherit with
' a WHERE clause built from the login role's supplier filter and an optional date range, then
' narrowed locally by the quick-filter text box. Toolbar buttons, keys and mouse clicks lead to
' the TabPageInterface members for create, edit, delete, copy, print and layout saving. Grid rows
' can arrive as DataRow, DataRowView or SupplierDownPayment, and each path that needs a record
' converts them first. A right click stores the focused record in AccHis, which the context-menu
' history items then read. Column header menus are built on demand, and each menu item carries its
' GridColumn in Tag for its handler to read back.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel.Linq


Public Class SupplierDownPaymentTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Set only by RowcellRightClick and read only by the three context-menu history handlers,
    ''' which do nothing while it is Nothing. It keeps the last right-clicked record until the next
    ''' right click, even across a data reload.
    ''' </summary>
    Dim AccHis As SupplierDownPayment = Nothing

    Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Returns without loading until the grid's handle exists, so calls made earlier, such as
        ' date control change events, do nothing.
        If GridControl1.IsHandleCreated = False Then Exit Sub

        ' The status bar is left alone while IsInitializing is True, both here and at the end.
        If IsInitializing = False Then SetStatusLoading()

        Dim Filter As String = ""
        ' The WHERE clause starts from the login role's supplier restriction; for any other filter
        ' method Filter stays empty and no role condition is applied.
        If SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
            Filter = " where " & SQL.SupplierIn
        ElseIf SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
            Filter = " where " & SQL.SupplierTypeIn
        End If

        If DateCheckBox.Checked = True Then
            ' Both bounds are inclusive and use only the yyyy-MM-dd part of the pickers, so their
            ' time of day plays no part. The range is joined to any role condition through
            ' PutAndOrWhere.
            Filter = GlobalModule.PutAndOrWhere(Filter, DbTable.SupplierDownPayment & "." & DbColumns.DownPaymentDate & " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & DbTable.SupplierDownPayment & "." & DbColumns.DownPaymentDate & " <= '" & _
                                    UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
        End If

        ' ORDER BY is appended last so it comes after every WHERE condition; newest down payments
        ' are listed first.
        Filter = Filter & " ORDER BY " & DbColumns.DownPaymentDate & " desc"
        ' Replacing the DataSource reloads every row, so the quick filter is reapplied next to
        ' keep the text box filter in force and update the count.
        GridControl1.DataSource = (SQL.SelectInherit(EnumSelectInheritType.SupplierDownPaymentInherit, Filter))

        QuickFilter()

        If IsInitializing = False Then SetStatusReady()

    End Sub
    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub SupplierDownPaymentTabPage_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub SupplierDownPaymenTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' Either reloads from the database or filters only the rows already loaded, per
    ''' RefreshWhenQuickFilter. RefreshData calls QuickFilter itself, so both paths end with the
    ''' text filter applied and the count updated.
    ''' </summary>
    Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter = True Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    'Change infostatus and countstatus in mainform
    Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the rows left after the quick filter, not the rows loaded from the
        ' database.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub SupplierDownPaymenTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Delete is hidden only when the right is AuthorizeType.None, while New and Edit
        ' visibility take the CanInsert and CanUpdate results directly.
        If SQL.CanDelete(thisModule, ObjectTypes.SupplierDP) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.SupplierDP)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.SupplierDP)

        SetFormIcon(Me)

        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        CopyToToolStripButton.Image = GetSysImage(SysFileName.CopyTo)

        ' Data is bound before the layout steps below, so the columns those steps touch are in
        ' place by then.
        RefreshData()

        AddColumn(GridView1)
        ' A saved layout file takes precedence; without one DefaultHideColumn runs, which hides
        ' nothing here. RenameColumn runs after either branch.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' This handler and the TextChanged handler below are split by PressEnterToSearch, so only
        ' one of them starts a filter for a given setting.
        If MySettings.PressEnterToSearch = True Then
            If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles FilterMultiTypeTextBox and filters on every text change, but only when Enter is not
    ''' required.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    ''' <summary>
    ''' IsFromKeyPress decides which rows count: the Delete key uses the selected rows or, with none
    ''' selected, the focused row, while the toolbar button uses the selected rows only.
    ''' </summary>
    Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Both permission checks show the same no-access message and stop before anything is asked
        ' or deleted.
        If SQL.HasModule(thisModule, ObjectTypes.SupplierDP) = False Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.SupplierDP) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' An empty grid returns without a prompt or message.
        If GridView1.DataRowCount = 0 Then Exit Sub

        ' The confirmation is asked whenever any row is selected or focused. Answering No ends the
        ' call before anything is collected.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow Is Nothing = False Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If

        Dim IsChanged As Boolean = False

        Dim Selected As New List(Of Object)
        If IsFromKeyPress = True Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each iRow In GridView1.GetSelectedRows
                    ' Group rows carry no record, so they are skipped in both the key and button
                    ' paths.
                    If GridView1.IsGroupRow(iRow) Then Continue For
                    Selected.Add(GridView1.GetRow(iRow))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then Selected.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each iRow In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(iRow) = False Then
                    Selected.Add(GridView1.GetRow(iRow))
                End If
            Next
        End If

        Dim SelectedObject As SupplierDownPayment
        Dim DeletedDownPaymentList As New List(Of SupplierDownPayment)

        ' SetStatusLoading runs for each record. Every record is converted to SupplierDownPayment
        ' so the delete call gets one typed list.
        For Each iObject In Selected
            SetStatusLoading()
            SelectedObject = Nothing
            ' DataRowView is tested before DataRow, and any other object is cast straight to
            ' SupplierDownPayment.
            If TypeOf iObject Is DataRowView Then
                SelectedObject = DataRowToObject(Of SupplierDownPayment)(DirectCast(iObject, DataRowView).Row)
            ElseIf TypeOf iObject Is DataRow Then
                SelectedObject = DataRowToObject(Of SupplierDownPayment)(DirectCast(iObject, DataRow))
            Else
                SelectedObject = DirectCast(iObject, SupplierDownPayment)
            End If
            DeletedDownPaymentList.Add(SelectedObject)
        Next

        If DeletedDownPaymentList IsNot Nothing AndAlso DeletedDownPaymentList.Count > 0 Then
            ' All records go to DeleteSupplierDPWithSP in one call; the grid is reloaded only if
            ' that call returns True.
            If SQL.DeleteSupplierDPWithSP(DeletedDownPaymentList, Nothing, True) = True Then
                IsChanged = True
            End If
        End If

        ' The status returns to ready whether or not anything was deleted.
        SetStatusReady()
        If IsChanged = True Then
            RefreshData()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Opens an edit form for each selected non-group row, then unselects that row so a later call
    ''' does not edit it again. GetSelectedRows returns an array, so unselecting inside the loop
    ''' does not alter the handles being walked.
    ''' </summary>
    Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each iRow In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(iRow) Then Continue For
            EditSupplierDownPaymentForm(GridView1.GetRow(iRow))
            GridView1.UnselectRow(iRow)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewSupplierDownPayment()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' Uses the record stored by the last right click; before any right click this does
        ' nothing.
        If AccHis Is Nothing = False Then DataSupplierDPHistory(AccHis)
    End Sub

    Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub HistoryPenggunanDPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryPenggunanDPToolStripMenuItem.Click
        If AccHis Is Nothing = False Then DataSupplierUseDPHistory(AccHis)
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both handlers run on every click and each returns unless its own button and click count
        ' match, so one click event serves double-click editing and the right-click menu.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' Passes True so the focused row is deleted when nothing is selected.
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub

    Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' The caption chooses the handler: the three freeze captions map to their handlers and every
    ''' other caption, such as the rename caption, maps to RenameHeader. The column in Tag is what
    ''' the handler later acts on.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim MenuItem As DXMenuItem = Nothing
        Select Case Caption
            Case FreezeLeftCaption
                MenuItem = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case FreezeRightCaption
                MenuItem = New DXMenuItem(Caption, AddressOf freezeRight)
            Case UnFreezeCaption
                MenuItem = New DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                MenuItem = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        MenuItem.Tag = Column
        Return MenuItem
    End Function

    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        ' The freeze, unfreeze, remove, add and format handlers all ignore senders that are not a
        ' DXMenuItem and read their target column from its Tag.
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = sender
            Dim column As GridColumn = Item.Tag
            SetFreezeLeft(GridView1, column)
        End If
    End Sub
    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = sender
            Dim column As GridColumn = Item.Tag
            BISGlobalFunction.UnFreeze(GridView1, column)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = sender
            Dim column As GridColumn = Item.Tag
            SetFreezeRight(GridView1, column)
        End If
    End Sub

    Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub


    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim Link As New DXMenuItem(Caption, AddressOf FormatColumn)
        Link.Tag = Column
        Return Link
    End Function

    Sub GridViewPopupMenuShowing(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only column header menus get extra items; row and group menus are left unchanged.
        If e.MenuType = GridMenuType.Column Then
            Dim menu As GridViewColumnMenu = CType(e.Menu, GridViewColumnMenu)
            If menu.Column IsNot Nothing Then
                menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, menu.Column))
                Dim TypeMenuItem As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                TypeMenuItem.Tag = menu.Column
                menu.Items.Add(TypeMenuItem)
                menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))

                ' Only columns that IsFieldUnboundExpression accepts get the remove item, so
                ' columns from the data source cannot be removed from this menu.
                If IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))
                End If

                ' The format item is offered for the same four types that FormatColumn maps to a
                ' format type.
                If menu.Column.ColumnType = GetType(Date) Or menu.Column.ColumnType = GetType(Integer) Or menu.Column.ColumnType = GetType(Decimal) Or menu.Column.ColumnType = GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
                End If

                ' A column frozen on either side offers only Unfreeze; an unfrozen column offers
                ' both freeze sides.
                If menu.Column.Fixed = FixedStyle.Left Or menu.Column.Fixed = FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(UnFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(FreezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(FreezeRightCaption, menu.Column))
                End If
            End If
        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ' The data is reloaded after the type change so the grid shows values for the changed
        ' column.
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    Private Sub RemoveField(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = sender
            Dim col As GridColumn = Item.Tag
            If col Is Nothing = False Then
                ' Removes the column from the view only; it stays removed after a restart only if
                ' the layout is saved afterwards.
                GridView1.Columns.Remove(col)
            End If
        End If
    End Sub

    Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim Link As New DXMenuItem(Caption, AddressOf RemoveField)
        Link.Tag = Column
        Return Link
    End Function

    Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim Link As New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        Link.Tag = Column
        Return Link
    End Function

    Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = sender
            Dim Column As GridColumn = Item.Tag
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = sender
            Dim column As GridColumn = Item.Tag

            ' Date columns get DateTime formatting and Integer, Decimal or Byte columns get
            ' Numeric; any other type gets FormatType.None with the chosen string.
            Dim CustomFormatString As String = FormatColumnResult(column)
            Dim newType As DevExpress.Utils.FormatType = FormatType.None
            If column.ColumnType = GetType(Date) Then
                newType = FormatType.DateTime
            ElseIf column.ColumnType = GetType(Integer) Or column.ColumnType = GetType(Decimal) Or column.ColumnType = GetType(Byte) Then
                newType = FormatType.Numeric
            End If

            column.DisplayFormat.FormatType = newType
            column.DisplayFormat.FormatString = CustomFormatString
            ' The string is set on the Tag column and again on the view's column found by
            ' FieldName, so both objects carry the same format.
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = CustomFormatString

        End If
    End Sub

    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            ' The same file is read by RestoreLayout in Load and written by SaveLayout, so a saved
            ' layout is used on the next load.
            Return LayoutFolder & "SupplierDownPaymentTabPage.xml"
        End Get
    End Property

    Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Despite its name it only sets display formats: the date column gets MySettings.DateFormat
    ''' and the TotalDP and DPLeft columns get MySettings.CurrencyFormat. A missing column is
    ''' skipped, and a format is set only while its type is still None, so a format from a restored
    ''' layout or FormatColumn is kept.
    ''' </summary>
    Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(DbColumns.DownPaymentDate) Is Nothing = False Then
            If grid.Columns(DbColumns.DownPaymentDate).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.DownPaymentDate).DisplayFormat.FormatType = FormatType.DateTime
                grid.Columns(DbColumns.DownPaymentDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
        If grid.Columns(DbColumns.TotalDP) Is Nothing = False Then
            If grid.Columns(DbColumns.TotalDP).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.TotalDP).DisplayFormat.FormatType = FormatType.Numeric
                grid.Columns(DbColumns.TotalDP).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
        If grid.Columns(DbColumns.DPLeft) Is Nothing = False Then
            If grid.Columns(DbColumns.DPLeft).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns(DbColumns.DPLeft).DisplayFormat.FormatType = FormatType.Numeric
                grid.Columns(DbColumns.DPLeft).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
    End Sub

    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = sender
            Dim Column As GridColumn = Item.Tag
            Dim NewCaption As String = RenameColumnResult(Column)
            ' A blank or whitespace-only caption leaves the header unchanged, as does the caption
            ' on the view's column.
            If NewCaption.Trim <> "" Then
                Column.Caption = NewCaption
                GridView1.Columns(Column.FieldName).Caption = NewCaption
            End If
        End If

    End Sub

    Sub RowCellDoubleClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then

                ' The focused row is passed in whatever form the grid holds it, without converting
                ' it to SupplierDownPayment.
                Dim SelectedObject As Object = GridView1.GetFocusedRow
                EditSupplierDownPaymentForm(SelectedObject)

            End If

        End If
    End Sub

    Sub RowcellRightClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim obj As Object = GridView1.GetFocusedRow
            ' Converts the focused row as DeleteObject does, but through SQL.ConvertToObject; any
            ' other object, including Nothing, is assigned directly.
            If TypeOf obj Is DataRow Then
                Dim row As DataRow = obj
                AccHis = SQL.ConvertToObject(Of SupplierDownPayment)(row)
            ElseIf TypeOf obj Is DataRowView Then
                Dim view As DataRowView = obj
                AccHis = SQL.ConvertToObject(Of SupplierDownPayment)(view.Row)
            Else
                AccHis = obj
            End If

            If AccHis Is Nothing = False Then
                ' The menu appears only when a record was found, at the click point in grid
                ' coordinates.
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
        ' Selects or clears all rows to match the checkbox state.
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ReadOnly Property thisModule() As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.SupplierDP
        End Get
    End Property

    Sub GridviewCheckBoxSelectorColumnName(ByVal e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Runs on every grid KeyDown; SelectCellBySpace gets the key event.
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        ' Each date change reloads from the database, even while DateCheckBox is unchecked and the
        ' dates are not used in the query.
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' The pickers are enabled only while the date filter is on, and the reload applies or
        ' drops the date range at once.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis Is Nothing = False Then DataLogHistory(AccHis)
    End Sub

    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        ' Copying needs at least one selected row; the focused row alone is not used.
        If GridView1.SelectedRowsCount = 0 Then Exit Sub

        Dim SelectedObject As New List(Of Object)
        Dim SelectedObj As Object
        For Each iRow In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(iRow) Then Continue For
            SelectedObj = GridView1.GetRow(iRow)
            ' Each selected non-group row is converted to SupplierDownPayment, as in
            ' RowcellRightClick, before being handed to the import form.
            If TypeOf SelectedObj Is DataRow Then
                Dim Row As DataRow = SelectedObj
                SelectedObject.Add(SQL.ConvertToObject(Of SupplierDownPayment)(Row))
            ElseIf TypeOf SelectedObj Is DataRowView Then
                Dim View As DataRowView = SelectedObj
                SelectedObject.Add(SQL.ConvertToObject(Of SupplierDownPayment)(View.Row))
            Else
                SelectedObject.Add(CType(SelectedObj, SupplierDownPayment))
            End If
        Next

        Dim ImportForm As New ImportForm2
        ImportForm.SelectedObject = SelectedObject
        ImportForm.ImportType = ImportForm2.Type.SupplierDownPayment
        ' The selection is cleared only when the dialog returns OK; the form is disposed in every
        ' case.
        If ImportForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            GridView1.ClearSelection()
        End If
        ImportForm.Dispose()
    End Sub
End Class
