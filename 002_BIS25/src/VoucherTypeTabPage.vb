' Shows every voucher type in a DevExpress grid and offers new, edit, delete, save, print and
' layout actions, plus a column header menu to rename, format, freeze and add or remove unbound
' columns. On load, the page sets toolbar buttons from the user's rights for thisModule, fills the
' grid through RefreshData, and then either restores the saved layout file or applies default
' column handling. Delete turns the chosen grid rows into VoucherType objects, whether they arrive
' as DataRowView, DataRow or plain objects, and sends them to SQL in one call. A right click
' stores the focused row's voucher type in Acchis, which the history menu item reads later. The
' header menu items carry their target GridColumn in Tag, and the handlers shown here cast the
' sender back to read it.
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Linq

Public Class VoucherTypeTabPage
    Implements TabPageInterface

    Private CategoryHis As VoucherType = Nothing
    ''' <summary>
    ''' Voucher type behind the most recent right-clicked row. RowcellRightClick sets it and
    ''' HistoryUbahToolStripMenuItem_Click reads it, so it keeps its old value until the next right
    ''' click.
    ''' </summary>
    Private Acchis As VoucherType

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Data loads only once the grid has a window handle; before that the call does nothing.
        ' The status bar is only touched outside initialization.
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then SetStatusLoading()
            ' Binds a freshly selected table each time, then reapplies the text filter so a
            ' refresh does not drop the user's filter.
            GridControl1.DataSource = SQL.SelectTable(Of VoucherType)(Nothing)
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    Private Sub CategoryTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Releases the page's controls as soon as it closes.
        Me.Dispose()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub CategoryTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Focus and activation both refresh the status bar, so it shows this page's count whenever
        ' the user returns to it.
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' Either reloads from the database or filters the rows already loaded. RefreshData ends
        ' with QuickFilter, so both branches apply the filter exactly once.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        ' DataRowCount counts only the data rows left after filtering, so 10 loaded rows with 3
        ' matching the filter show "Count: 3".
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' Works together with the TextChanged handler below: with PressEnterToSearch on, only
        ' Enter (character 13) runs the filter; with it off, every text change does. Only one of
        ' the two handlers acts at a time.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If
    End Sub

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

    Private Sub CategoryTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The delete button is hidden only when CanDelete returns AuthorizeType.None, while insert
        ' and update rights set visibility directly.
        If SQL.CanDelete(thisModule, ObjectTypes.Form) = AuthorizeType.None Then DeleteToolStripButton.Visible = False

        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Form)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Form)

        SetFormIcon(Me)

        SetButtonBackColor()

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        ' The grid is bound before any column work or layout restore runs, so those steps act on
        ' the bound grid.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file takes precedence. Default hiding and renaming apply only when no
        ' file exists at LayoutName.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)
    End Sub


    Private Sub RefreshToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' The user needs both the module and delete rights; either missing shows the no-access
        ' message and stops.
        If Not SQL.HasModule(thisModule, ObjectTypes.Form) Then MessageBox.ShowNoAccess() : Exit Sub
        If SQL.CanDelete(thisModule, ObjectTypes.Form) = AuthorizeType.None Then MessageBox.ShowNoAccess() : Exit Sub

        If GridView1.DataRowCount = 0 Then
            Exit Sub
        End If

        ' The confirmation appears only when something is selected or focused; answering No stops
        ' before any row is collected.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Dim Result As Boolean = False
        Dim tempIds As New List(Of Object)
        ' The keyboard path falls back to the focused row when nothing is selected. The toolbar
        ' path collects only selected rows.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then

                For Each rowhandle As Integer In GridView1.GetSelectedRows

                    ' Group rows hold no record, so they are skipped.
                    If GridView1.IsGroupRow(rowhandle) Then

                    Else

                        tempIds.Add(GridView1.GetRow(rowhandle))

                    End If
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then tempIds.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each rowhandle As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(rowhandle) Then

                Else
                    tempIds.Add(GridView1.GetRow(rowhandle))

                End If
            Next
        End If
        Dim Vtype As New List(Of VoucherType)
        ' Grid rows may arrive as DataRowView, DataRow or a VoucherType itself, and each form is
        ' converted to a VoucherType before deleting.
        For Each obj In tempIds
            SetStatusLoading()
            Dim row As VoucherType = Nothing
            If TypeOf obj Is DataRowView Then
                row = DataRowToObject(Of VoucherType)(CType(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                row = DataRowToObject(Of VoucherType)(CType(obj, DataRow))
            Else
                row = CType(obj, VoucherType)
            End If
            Vtype.Add(row)
        Next

        ' Vtype is created above, so only emptiness matters here. All collected types go to one
        ' stored-procedure call, and the grid reloads only when that call reports success.
        If Not (Vtype Is Nothing OrElse Vtype.Count <= 0) Then
            If SQL.DeleteVoucherTypeWithSP(Vtype, Nothing, True) Then Result = True
        End If

        SetStatusReady()
        If Result Then RefreshData()
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' GetSelectedRows returns an array taken before the loop, so unselecting each row after
        ' opening its edit form does not skip the next one.
        For Each rowhandle As Integer In GridView1.GetSelectedRows

            If GridView1.IsGroupRow(rowhandle) Then

            Else

                EditVoucherTypeForm(GridView1.GetRow(rowhandle))

                GridView1.UnselectRow(rowhandle)

            End If

        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewVoucherType()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both handlers get every cell click; each one checks the mouse button itself, so only one
        ' of them acts.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            ' Delete key deletion uses the keyboard path, which can fall back to the focused row.
            DeleteObject(True)
        End If
    End Sub


    Public Sub RenameHeader(sender As System.Object, e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As GridColumn = item.Tag
            Dim ResultCaption As String = RenameColumnResult(col)
            ' An empty or all-space caption from the rename prompt leaves the column unchanged.
            ' Otherwise the caption is set on the tagged column and on the grid column found by
            ' its field name.
            If Not ResultCaption.Trim = "" Then
                col.Caption = ResultCaption
                GridView1.Columns(col.FieldName).Caption = ResultCaption
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' The item runs FormatColumn when clicked and carries its column in Tag.
        Dim res As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        res.Tag = Column
        Return res
    End Function
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only column header menus for a real column are extended; other grid menus keep their
        ' default items.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim Menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If Not Menu.Column Is Nothing Then
                Menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, Menu.Column))
                Dim item As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                item.Tag = Menu.Column
                Menu.Items.Add(item)
                Menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, Menu.Column))
                ' The remove entry appears only for columns that IsFieldUnboundExpression accepts.
                If IsFieldUnboundExpression(Menu.Column) Then
                    Menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, Menu.Column))
                End If
                ' Formatting is offered only for Date, Integer, Decimal and Byte columns, which
                ' are the types FormatColumn maps to a format type.
                If Menu.Column.ColumnType = GetType(Date) Or Menu.Column.ColumnType = GetType(Integer) Or Menu.Column.ColumnType = GetType(Decimal) Or Menu.Column.ColumnType = GetType(Byte) Then
                    Menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, Menu.Column))
                End If
                ' A column fixed left or right gets only an unfreeze entry; any other column gets
                ' both freeze entries.
                If Menu.Column.Fixed = FixedStyle.Left Or Menu.Column.Fixed = FixedStyle.Right Then
                    Menu.Items.Add(CreateDXMenuItem(unFreezeCaption, Menu.Column))
                Else
                    Menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, Menu.Column))
                    Menu.Items.Add(CreateDXMenuItem(freezeRightCaption, Menu.Column))
                End If
            End If
        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ' After the column type changes, the data is reloaded so the grid reflects the new type.
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub
    Private Sub RemoveUnboundColumn(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As GridColumn = item.Tag
            ' A menu item without a column in Tag does nothing.
            If Not col Is Nothing Then
                GridView1.Columns.Remove(col)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        ' The item built here runs RemoveField, not RemoveUnboundColumn.
        Dim res As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        res.Tag = Column
        Return res
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim res As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        res.Tag = Column
        Return res
    End Function

    Public Sub AddUnboundColumn(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As GridColumn = item.Tag
            BISGlobalFunction.AddUnboundColumn(col)
        End If
    End Sub

    Public Sub FormatColumn(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As GridColumn = item.Tag
            ' The format string comes from the prompt and is applied as returned.
            Dim ResultCaption As String = FormatColumnResult(col)

            Dim FT As FormatType = FormatType.None
            ' Date maps to DateTime, and Integer, Decimal and Byte map to Numeric. Any other type
            ' would get FormatType.None, but the header menu offers formatting only for those four
            ' types.
            If col.ColumnType = GetType(Date) Then
                FT = FormatType.DateTime
            ElseIf col.ColumnType = GetType(Integer) Or col.ColumnType = GetType(Decimal) Or col.ColumnType = GetType(Byte) Then
                FT = FormatType.Numeric
            End If

            col.DisplayFormat.FormatType = FT
            col.DisplayFormat.FormatString = ResultCaption
            ' The string is written to both the tagged column and the grid column with the same
            ' field name, as in RenameHeader.
            GridView1.Columns(col.FieldName).DisplayFormat.FormatString = ResultCaption
        End If
    End Sub

    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim res As DevExpress.Utils.Menu.DXMenuItem = Nothing

        ' The handler is chosen by the caption text. The three freeze captions get their own
        ' handlers, and any other caption, such as DxItemMenuRenameName, gets RenameHeader.
        Select Case Caption
            Case freezeLeftCaption
                res = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case freezeRightCaption
                res = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case unFreezeCaption
                res = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                res = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        res.Tag = Column
        Return res
    End Function

    Private Sub freezeLeft(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As GridColumn = item.Tag
            ' Freezing is done by the shared helper for this grid and the column carried in Tag.
            BISGlobalFunction.SetFreezeLeft(GridView1, col)
        End If
    End Sub

    Private Sub unFreeze(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As GridColumn = item.Tag
            BISGlobalFunction.UnFreeze(GridView1, col)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim col As GridColumn = item.Tag
            BISGlobalFunction.SetFreezeRight(GridView1, col)
        End If
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' Writes to the same path that Load checks, so the saved layout is restored the next time
        ' the page opens.
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        ' Selects or clears all rows in the grid to match the checkbox state.
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub


    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' LayoutFolder is joined directly to the file name, so it has to end with a path
            ' separator.
            Return LayoutFolder & "VoucherTypeTabPage.xml"
        End Get
    End Property

    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn

    End Sub

    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Only a left double click opens the editor. The focused row is passed as it comes,
        ' without conversion to a VoucherType.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim row As Object = GridView1.GetFocusedRow
                EditVoucherTypeForm(row)
            End If
        End If
    End Sub

    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        ' The right-clicked row becomes a VoucherType by the same three-way check as in
        ' DeleteObject, here through SQL.ConvertToObject.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim row As Object = GridView1.GetFocusedRow
            If TypeOf row Is DataRow Then
                Dim irow As DataRow = row
                Acchis = SQL.ConvertToObject(Of VoucherType)(irow)
            ElseIf TypeOf row Is DataRowView Then
                Dim irow As DataRow = CType(row, DataRowView).Row
                Acchis = SQL.ConvertToObject(Of VoucherType)(irow)
            Else
                Acchis = row
            End If
            ' The context menu appears only when a voucher type was found, so the history item
            ' always has a target after a right click.
            If Not Acchis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub


    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' This module key is the one Load and DeleteObject use for every permission check.
            Return ModuleItemTypes.DaftarTipeVoucher
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        ' Each key press in the grid goes to SelectCellBySpace for checkbox selection.
        GridviewCheckBoxSelectorColumnName(e)
    End Sub


    Private Sub HistoryUbahToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Without a prior right click there is no voucher type, and the menu item does nothing.
        If Acchis Is Nothing Then Exit Sub
        DataLogHistory(Acchis)
    End Sub
End Class
