' Lists TransactionPointType records in a DevExpress grid and lets the user filter, create, edit,
' delete, print, save and reformat them. Load fills the grid and then applies a saved layout or
' the defaults; RefreshData reloads the whole table from SQL and reapplies the text filter, and
' every edit, delete or column-type change ends in that reload. Column-header menu items carry
' their GridColumn in Tag, and each handler reads the column back from the sender's Tag. Acchis is
' filled by a right-click and later read by the history menu item.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Linq

Public Class TransactionPointTypeTabPage : Implements TabPageInterface
    ''' <summary>
    ''' Record converted from the focused row on the last right-click; only RowcellRightClick sets
    ''' it and only the history menu item reads it, so it keeps pointing at that record after later
    ''' left-clicks.
    ''' </summary>
    Private Acchis As TransactionPointType

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        ' Applied during Load so the toolbar follows MainForm.ThemeColor.
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub SalesTeamTabPage_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Releases the page's controls and grid when its form closes instead of keeping them
        ' alive.
        Me.Dispose()
    End Sub

    Private Sub SalesTeamTabPage_GotFocus(sender As Object, e As EventArgs) Handles MyBase.GotFocus
        ' Unlike Activated below, regaining focus also reloads from the database, so the list
        ' picks up changes made in other tabs or edit forms.
        SetInfo()
        RefreshData()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ' Activation only refreshes the status bar count; it does not query the server.
        SetInfo()
    End Sub

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        'Refresh Data
        If GridControl1.IsHandleCreated Then


            ' The loading and ready status calls are skipped while IsInitializing is true; the
            ' reload itself still runs. The whole reload is a no-op until GridControl1 has a
            ' window handle.
            If Not IsInitializing Then SetStatusLoading()

            'Pastikan Proses  Refresh Data tidak exception saat tabClose
            GridControl1.DataSource = SQL.SelectTable(Of TransactionPointType)(Nothing)

            ' Run after every reload so the new rows are filtered by the textbox text and the
            ' status count is recomputed through SetInfo.
            QuickFilter()

            If Not IsInitializing Then SetStatusReady()

        End If
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' With RefreshWhenQuickFilter on, the server is queried again, and RefreshData filters
        ' locally afterwards anyway; with it off, only the rows already loaded are filtered.
        If MySettings.RefreshWhenQuickFilter Then
            'If can filter on server side, refresh data from server instead
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' SetInfo must follow so the count reflects the rows left after filtering.
        BIS25.MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts data rows after filtering, so 40 loaded rows with 12 matching the
        ' textbox shows "Count: 12".
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' Paired with the TextChanged handler below: with PressEnterToSearch on, only Enter
        ' filters; with it off, every text change filters. Only one of the two paths is active at
        ' a time.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        ' Selection follows the checkbox state through MainForm.SelectAll.
        SelectAll()
    End Sub


    Private Sub SalesTeamTabPage_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'Set Properti Tabpage
        'Strip Button Icon
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        ' RefreshData runs before any layout work so the grid has its columns when a layout is
        ' restored or defaults are applied.
        SetFormIcon(Me)
        SetButtonBackColor()

        'Refresh Data
        RefreshData()
        AddColumn(GridView1)

        'Buat layout Baru
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            ' A saved layout file takes precedence; the default hide and rename steps run only
            ' without one, and both are empty in this class, so a first-time grid keeps its
            ' generated columns.
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If

        ' Applied after the layout so these list and toolbar settings are not overwritten by the
        ' restored file.
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)
    End Sub


    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Rights are checked against this local constant rather than the thisModule property; a
        ' missing module and a delete right of NA both end with the same no-access message.
        Const thisModule = ModuleItemTypes.TransactionPointType
        If Not SQL.HasModule(thisModule) Then
            MessageBox.ShowNoAccess()
            Return
        End If

        If SQL.CanDelete(thisModule) = AuthorizeType.NA Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If


        Dim DeletedItems As List(Of TransactionPointType)
        'Jika Tidak ada data di GridView maka sub tersebut di anggap selesai.

        If GridView1.DataRowCount = 0 Then
            Exit Sub
        End If

        'Jika ada data yang terpilih / Focussed

        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Dim ItemRowHandles As Integer()
        Dim ItemRowHandle As Integer
        Dim IsDataDeleted As Boolean = False


        Dim Objects As New List(Of Object)

        ' From the Delete key the focused row is the fallback when nothing is selected; from the
        ' toolbar button only selected rows count, so a merely focused row is not deleted. Group
        ' rows are skipped in both paths.
        If IsFromKeyPress Then

            If GridView1.GetSelectedRows.Length > 0 Then
                ItemRowHandles = GridView1.GetSelectedRows
                For Each ItemRowHandle In ItemRowHandles
                    If GridView1.IsGroupRow(ItemRowHandle) Then
                        Continue For
                    End If
                    Objects.Add(GridView1.GetRow(ItemRowHandle))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then Objects.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each ItemRowHandle In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(ItemRowHandle) Then
                    Continue For
                End If
                Objects.Add(GridView1.GetRow(ItemRowHandle))
            Next
        End If


        DeletedItems = New List(Of TransactionPointType)

        For Each row As Object In Objects

            SetStatusLoading()

            Dim AccPaymentSelected As TransactionPointType = Nothing

            ' Grid rows may be DataRowView, DataRow or the entity itself; the first two are
            ' converted with DataRowToObject, anything else is cast directly.
            If TypeOf row Is DataRowView Then
                AccPaymentSelected = DataRowToObject(Of TransactionPointType)(DirectCast(row, DataRowView).Row)
            ElseIf TypeOf row Is DataRow Then
                AccPaymentSelected = DataRowToObject(Of TransactionPointType)(DirectCast(row, DataRow))
            Else
                AccPaymentSelected = DirectCast(row, TransactionPointType)
            End If


            DeletedItems.Add(AccPaymentSelected)

        Next
        ' DeletedItems was created just above, so the Count test is what prevents calling the
        ' stored procedure with an empty list. All records go in one call, and only its True
        ' result triggers the reload.
        If DeletedItems IsNot Nothing AndAlso DeletedItems.Count > 0 Then
            If SQL.DeleteTransactionPointTypeWithSP(DeletedItems, Nothing, True) Then IsDataDeleted = True
        End If

        ' Status returns to ready whether or not the delete succeeded; the loading status was set
        ' once per collected row inside the loop.
        SetStatusReady()

        'Jika Ada Data yang terhapus, maka refresh data.
        If IsDataDeleted Then
            RefreshData()
        End If

    End Sub

    Private Sub DeleteToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' Each selected data row opens its own edit form with the raw grid row object and is then
        ' unselected, so the selection holds no data rows after the loop. Group rows are skipped.
        Dim RowHandles As Integer() = GridView1.GetSelectedRows
        Dim RowHandle As Integer

        For Each RowHandle In RowHandles
            If GridView1.IsGroupRow(RowHandle) Then
                Continue For
            End If

            EditTransactionPointTypeForm(GridView1.GetRow(RowHandle))

            GridView1.UnselectRow(RowHandle)

        Next

    End Sub

    Private Sub EditToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewTransactionPointType()
    End Sub

    Private Sub NewToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' Selected rows are passed when the view is in multi-select mode.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub SaveToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' RowCellClick fires for every click, and each helper filters for itself: a left
        ' double-click opens the editor and a right click opens the context menu, so one handler
        ' feeds both.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        'DeleteKey terpanggil saat shortcut menu klik kanan, 
        'hanya panggil sub DeleteObject jika pressKey dari Grid
        If e.KeyCode = Keys.Delete Then
            ' Passing True lets DeleteObject fall back to the focused row when nothing is
            ' selected.
            DeleteObject(True)
        End If
    End Sub

    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        ' The column comes from the Tag that CreateDXMenuItem stored on the menu item.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(MenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim ColumnRename As String = RenameColumnResult(column)

            ' A blank or whitespace-only result leaves the caption unchanged; otherwise it is set
            ' on the tagged column and on the GridView1 column with the same FieldName.
            If ColumnRename.Trim <> "" Then
                column.Caption = ColumnRename
                GridView1.Columns(column.FieldName).Caption = ColumnRename
            End If


        End If
    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat

        ' Same pattern as every menu builder here: the handler is bound and the column stored in
        ' Tag for that handler to read back.
        Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        MenuItem.Tag = Column
        Return MenuItem

    End Function

    Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only header menus for an actual column are extended; other menu types and empty header
        ' areas keep the default items.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim item As DevExpress.XtraGrid.Menu.GridViewColumnMenu = DirectCast(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)

            If item.Column IsNot Nothing Then
                ' Routed through CreateDXMenuItem, so it gets the RenameHeader handler unless
                ' DxItemMenuRenameName equals one of the freeze captions.
                item.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, item.Column))

                Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                MenuItem.Tag = item.Column
                item.Items.Add(MenuItem)

                MenuItem = New DevExpress.Utils.Menu.DXMenuItem("Add Unbound Column", AddressOf AddUnboundColumn)
                MenuItem.Tag = item.Column
                item.Items.Add(MenuItem)

                ' The remove item appears only for unbound-expression columns.
                If IsFieldUnboundExpression(item.Column) Then
                    item.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, item.Column))
                End If
                ' Formatting is offered only for Date, Integer, Decimal and Byte columns, the same
                ' types FormatColumn maps to a format type; a String column gets no format item.
                If item.Column.ColumnType Is GetType(Date) Or item.Column.ColumnType Is GetType(Integer) Or item.Column.ColumnType Is GetType(Decimal) Or item.Column.ColumnType Is GetType(Byte) Then
                    item.Items.Add(CreateDXMenuItemFormat(DxItemMenuFormatName, item.Column))
                End If

                ' A column fixed Left or Right gets only the unfreeze item; an unfixed column gets
                ' both freeze items, so freeze and unfreeze never appear together.
                If item.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or item.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    item.Items.Add(CreateDXMenuItem(unFreezeCaption, item.Column))
                Else
                    item.Items.Add(CreateDXMenuItem(freezeLeftCaption, item.Column))
                    item.Items.Add(CreateDXMenuItem(freezeRightCaption, item.Column))
                End If
            End If
        End If

    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ' The grid is reloaded after the type change so the rows are shown against the changed
        ' column.
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(MenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            ' Removes the tagged column from GridView1; a menu item with no column in Tag does
            ' nothing.
            If column IsNot Nothing Then
                GridView1.Columns.Remove(column)
            End If

        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField

        ' Items built here call RemoveField, not RemoveUnboundColumn.
        Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        MenuItem.Tag = Column
        Return MenuItem

    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn

        ' Builds the same kind of item that GridViewPopupMenuShowing creates inline for "Add
        ' Unbound Column".
        Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        MenuItem.Tag = Column
        Return MenuItem

    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn

        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(MenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            ' Sender types other than DXMenuItem are ignored.
            BISGlobalFunction.AddUnboundColumn(column)
        End If

    End Sub

    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(MenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            Dim FormatResult As String = FormatColumnResult(column)

            Dim FormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None

            ' The format type follows the column type: Date becomes DateTime, Integer, Decimal and
            ' Byte become Numeric, and any other type stays None. A Decimal column therefore gets
            ' a Numeric format with the entered string.
            If column.ColumnType Is GetType(Date) Then
                FormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType Is GetType(Integer) Or column.ColumnType Is GetType(Decimal) Or column.ColumnType Is GetType(Byte) Then
                FormatType = DevExpress.Utils.FormatType.Numeric
            End If

            column.DisplayFormat.FormatType = FormatType
            ' Unlike RenameHeader there is no blank check, so an empty result replaces the format
            ' string with an empty one.
            column.DisplayFormat.FormatString = FormatResult

            ' Only the format string is repeated on the FieldName lookup; the format type is set
            ' on the tagged column alone.
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = FormatResult

        End If
    End Sub

    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = Nothing
        ' The caption alone picks the handler: the three freeze captions map to their handlers and
        ' any other caption becomes a rename item.
        Select Case Caption
            Case freezeLeftCaption
                MenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                MenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                MenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreezeColumn)
            Case Else
                MenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        MenuItem.Tag = Column
        Return MenuItem
    End Function
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(MenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' Each freeze handler ignores senders that are not DXMenuItem and passes the tagged
            ' column together with GridView1.
            SetFreezeLeft(GridView1, column)
        End If
    End Sub
    Private Sub unFreezeColumn(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(MenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, column)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)

        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(MenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            SetFreezeRight(GridView1, column)
        End If

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' Writes to LayoutName, the same file Load restores when it exists.
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' These empty members satisfy the interface; Load still calls AddColumn, DefaultHideColumn and
    ''' RenameColumn, which leave the grid unchanged.
    ''' </summary>
    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' LayoutFolder is joined by plain concatenation, so it must end with a path separator
            ' for the file to land inside that folder.
            Return LayoutFolder & "TransactionPointTypeTabPage.xml"
        End Get
    End Property
    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn

    End Sub

    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick

        If e.Button = Windows.Forms.MouseButtons.Left Then

            ' Acts only on a left double-click and edits the focused row rather than reading the
            ' clicked cell.
            If e.Clicks = 2 Then

                Dim row As Object = GridView1.GetFocusedRow
                EditTransactionPointTypeForm(row)
            End If

        End If

    End Sub

    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim row As Object = GridView1.GetFocusedRow
            ' Uses SQL.ConvertToObject here, while DeleteObject converts with DataRowToObject; an
            ' entity row is cast directly.
            If TypeOf row Is DataRow Then
                Dim dr As DataRow = CType(row, DataRow)
                Acchis = SQL.ConvertToObject(Of TransactionPointType)(dr)
            ElseIf TypeOf row Is DataRowView Then
                Dim dr As DataRowView = CType(row, DataRowView)
                Acchis = SQL.ConvertToObject(Of TransactionPointType)(dr.Row)
            Else
                Acchis = DirectCast(row, TransactionPointType)
            End If
            ' With no focused row the cast yields Nothing, so no context menu opens and Acchis is
            ' left as Nothing.
            If Acchis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If

    End Sub


    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' Returns Nothing, the default value of ModuleItemTypes; DeleteObject relies on its
            ' local constant instead of this property.
            Return Nothing
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Every key pressed in the grid is passed on, and SelectCellBySpace decides from the key
        ' event whether the row selection changes.
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        ' KeyDown handles selection by key, while KeyUp handles Delete, so the two keyboard paths
        ' stay separate.
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' History opens only for a record captured by an earlier right-click; before any
        ' right-click this does nothing.
        If Acchis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(Acchis)
        End If
    End Sub
End Class
