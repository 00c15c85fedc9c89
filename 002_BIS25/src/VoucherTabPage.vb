' Shows vouchers in a DevExpress grid and wires the toolbar, filter box, column-header menu and
' row context menu to shared helpers from MainForm and BISGlobalFunction. Load checks module
' permissions, loads rows through RefreshData and then restores a saved layout or applies default
' formatting. Typing in the filter box goes through Filter to either a reload or a local
' QuickFilter, and both end in SetInfo updating the shared status bar. Header menu items carry
' their column in Tag, which each handler reads back. A right-click stores the focused voucher in
' acchis for the history menu items.
Imports IxroRel.Dbobject.DbExtend
Imports IxroRel.LinqOOP
Imports IxroRel
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid

Imports System.Data.SqlClient
Imports BIS.DataLog
Imports BIS.DataHistory
Imports ZENTAVIO.AlriVio.Query

Imports DevExpress.XtraReports
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils.Menu
Imports IxroRel.Linq
Imports IxroRel.AdoNetOOP
''' <summary>
''' Fulfils TabPageInterface so the main form can drive this page like the other tab pages; several
''' interface members are left empty here.
''' </summary>
Public Class VoucherTabPage : Implements TabPageInterface

    ''' <summary>
    ''' Exits when the grid has no window handle yet, so calls made before the control exists do
    ''' nothing. The status bar shows Loading and Ready only outside initialization.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If Not GridControl1.IsHandleCreated Then Exit Sub
        If Not IsInitializing Then
            SetStatusLoading()
        End If
        GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.VoucherView, "", False)
        ' Re-applies the current filter text to the new data source, which also refreshes the row
        ' count through SetInfo.
        Me.QuickFilter()
        If Not IsInitializing Then
            SetStatusReady()

        End If
    End Sub

    ''' <summary>
    ''' Disposes the page as soon as it closes, so it cannot be reopened after that.
    ''' </summary>
    Private Sub VoucherTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The count and info labels live on MainForm and are shared by all pages, so each focus or
    ''' activation rewrites them for this grid.
    ''' </summary>
    Private Sub VoucherTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' The setting chooses between reloading from the database, where RefreshData still calls
    ''' QuickFilter, and filtering only the rows already loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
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

    ''' <summary>
    ''' DataRowCount counts the data rows left after filtering, so the label follows the quick
    ''' filter.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' Works together with the TextChanged handler below and never overlaps it: when
    ''' PressEnterToSearch is set, only Enter (character 13) runs Filter; otherwise each keystroke
    ''' runs it through TextChanged.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs Filter on every text change only when PressEnterToSearch is off, so typing "abc"
    ''' filters three times.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Order matters here. Permissions set button visibility first. RefreshData loads the columns
    ''' before AddColumn and the layout step touch them. A saved layout file takes precedence over
    ''' the default hiding and formatting.
    ''' </summary>
    Private Sub AreaTabPage_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' CanDelete returns an authorization level, so the button is hidden only for None.
        ' CanInsert and CanUpdate give booleans that set visibility directly.
        If SQL.CanDelete(thisModule, query.ObjectTypes.Module) = query.AuthorizeType.None Then
            DeleteToolStripButton.Visible = False

        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, query.ObjectTypes.Module)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, query.ObjectTypes.Module)

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        SetFormIcon(Me)
        SetButtonBackColor()
        RefreshData()
        AddColumn(GridView1)


        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)

        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)


        ' Applied last, after the layout and the list and toolbar settings.
        SetDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub


    ''' <summary>
    ''' Checks module access, then delete rights, then whether the grid has rows, before any prompt
    ''' is shown. IsFromKeyPress decides where the rows come from. The Delete key uses the selected
    ''' rows, or the focused row when none are selected. The toolbar button uses only the selected
    ''' rows.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, query.ObjectTypes.Module) Then
            MessageBox.ShowNoAccess()
            Return
        End If

        If SQL.CanDelete(thisModule, query.ObjectTypes.Module) = query.AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Return
        End If

        If GridView1.DataRowCount = 0 Then Return
        ' The confirmation is shown only when a row is selected or focused. Answering No leaves
        ' before any rows are collected.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow() IsNot Nothing Then
            If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then
                Return
            End If
        End If

        Dim IsSuccess As Boolean = False
        Dim index As Integer
        Dim Idx As Integer

        Dim tempList As New List(Of Object)
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each Idx In GridView1.GetSelectedRows()
                    ' Group rows are skipped because they hold no voucher.
                    If GridView1.IsGroupRow(Idx) Then
                        Continue For
                    End If

                    tempList.Add(GridView1.GetRow(Idx))
                Next
            Else
                If GridView1.GetFocusedRow() IsNot Nothing Then tempList.Add(GridView1.GetFocusedRow())
            End If
        Else
            For Each index In GridView1.GetSelectedRows()
                If GridView1.IsGroupRow(index) Then
                    Continue For
                End If

                tempList.Add(GridView1.GetRow(index))
            Next

        End If

        ' Grid items can arrive as DataRowView, DataRow or Voucher objects. Each is turned into a
        ' Voucher before the delete call, which receives all of them at once.
        Dim tempObject As New List(Of ZENTAVIO.Voucher)
        For Each Item In tempList
            SetStatusLoading()
            Dim so As ZENTAVIO.Voucher = Nothing
            If TypeOf Item Is DataRowView Then
                so = DataRowToObject(Of ZENTAVIO.Voucher)(DirectCast(Item, DataRowView).Row)
            ElseIf TypeOf Item Is DataRow Then
                so = DataRowToObject(Of ZENTAVIO.Voucher)(DirectCast(Item, DataRow))
            Else
                so = Item
            End If
            tempObject.Add(so)
        Next

        ' The delete call runs only when at least one voucher was collected. Ready is restored
        ' either way, and the grid reloads only after a successful delete, so a failed delete
        ' leaves the rows shown as they were.
        If tempObject IsNot Nothing AndAlso tempObject.Count > 0 Then
            If SQL.DeleteVoucherWithSP(tempObject, Nothing, True) Then
                IsSuccess = True
            End If
        End If
        SetStatusReady()
        If IsSuccess Then RefreshData()
    End Sub


    Private Sub DeleteToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Opens the edit form for each selected non-group row in turn and unselects it afterwards, so
    ''' the selection is empty once every form has been opened.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        Dim index As Integer
        For Each index In GridView1.GetSelectedRows()
            If GridView1.IsGroupRow(index) Then
                Continue For
            End If
            EditVoucherForm(GridView1.GetRow(index))
            GridView1.UnselectRow(index)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewVoucher()
    End Sub

    Private Sub NewToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' Passes whether multi-select is on so the shared save routine can choose between selected
        ' rows and the whole view.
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


    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Both handlers run on every cell click, and each checks the mouse button and click count
    ''' itself, so a single left click does nothing here.
    ''' </summary>
    Private Sub GridView1_RowCellClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        ' Reacts on key release and tells DeleteObject the request came from the keyboard, which
        ' enables the focused-row fallback.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    ''' <summary>
    ''' The column comes from the Tag set by CreateDXMenuItem. A blank or whitespace-only result is
    ''' ignored, so cancelling the rename dialog keeps the old caption. The caption is also set on
    ''' the grid's column found by FieldName.
    ''' </summary>
    Public Sub RenameHeader(sender As System.Object, e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim SelectedItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)

            Dim SelectedColumn As GridColumn = CType(SelectedItem.Tag, GridColumn)
            Dim hasil As String = BISGlobalFunction.RenameColumnResult(SelectedColumn)
            If hasil.Trim <> "" Then
                SelectedColumn.Caption = hasil
                GridView1.Columns(SelectedColumn.FieldName).Caption = hasil
            End If

        End If
    End Sub

    ''' <summary>
    ''' Builds the Format item, which calls FormatColumn with the column stored in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim miRenameColumn As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        miRenameColumn.Tag = Column
        Return miRenameColumn
    End Function

    ''' <summary>
    ''' Acts only on column-header menus, and adds items each time the menu opens, each tagged with
    ''' the clicked column. Remove appears only for unbound-expression columns. Format appears only
    ''' for DateTime, Integer, Decimal or Byte columns. A column fixed left or right gets only
    ''' Unfreeze; any other column gets both freeze options.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If (e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column) Then
            Dim dxMenu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If dxMenu.Column IsNot Nothing Then


                dxMenu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, dxMenu.Column))
                Dim miChangeColumnType As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                miChangeColumnType.Tag = dxMenu.Column
                dxMenu.Items.Add(miChangeColumnType)

                dxMenu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, dxMenu.Column))

                If IsFieldUnboundExpression(dxMenu.Column) Then
                    dxMenu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, dxMenu.Column))
                End If

                If dxMenu.Column.ColumnType Is GetType(DateTime) Or dxMenu.Column.ColumnType Is GetType(Integer) Or dxMenu.Column.ColumnType Is GetType(Decimal) Or dxMenu.Column.ColumnType Is GetType(Byte) Then
                    dxMenu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, dxMenu.Column))
                End If

                If (dxMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left) Or (dxMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right) Then
                    dxMenu.Items.Add(CreateDXMenuItem(unFreezeCaption, dxMenu.Column))
                Else
                    dxMenu.Items.Add(CreateDXMenuItem(freezeLeftCaption, dxMenu.Column))
                    dxMenu.Items.Add(CreateDXMenuItem(freezeRightCaption, dxMenu.Column))
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the data after the column type changes so the grid shows values under the new type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the tagged column from the grid when the Tag holds a column; a Tag of Nothing leaves
    ''' the grid unchanged.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim SelectedItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim SelectedColumn As GridColumn = CType(SelectedItem.Tag, GridColumn)
            If SelectedColumn IsNot Nothing Then
                GridView1.Columns.Remove(SelectedColumn)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The item built here calls RemoveField rather than RemoveUnboundColumn.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim dxItem As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        dxItem.Tag = Column
        Return dxItem
    End Function

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim dxItem As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        dxItem.Tag = Column
        Return dxItem
    End Function

    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = CType(dxMenuItem.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    ''' <summary>
    ''' The format string comes from the shared dialog, and the format type follows the column's
    ''' type. A Decimal column becomes Numeric with that string, and types outside the four offered
    ''' by the popup get FormatType.None.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxMenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = CType(dxMenuItem.Tag, GridColumn)
            Dim hasil As String = BISGlobalFunction.FormatColumnResult(Column)

            Dim formatType1 As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType Is GetType(DateTime) Then
                formatType1 = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                formatType1 = DevExpress.Utils.FormatType.Numeric

            End If
            Column.DisplayFormat.FormatType = formatType1
            Column.DisplayFormat.FormatString = hasil
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = hasil
        End If

    End Sub

    ''' <summary>
    ''' Picks the click handler by caption. Any caption other than the three freeze captions,
    ''' including the rename caption, is wired to RenameHeader, so a new caption added here defaults
    ''' to renaming.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim dxItem As DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                dxItem = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                dxItem = New DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                dxItem = New DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                dxItem = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        dxItem.Tag = Column
        Return dxItem
    End Function

    ''' <summary>
    ''' Reads the column from the menu item's Tag and fixes it to the left edge through the shared
    ''' helper.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim SelectedItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim SelectedColumn As GridColumn = CType(SelectedItem.Tag, GridColumn)

            SetFreezeLeft(GridView1, SelectedColumn)

        End If
    End Sub

    ''' <summary>
    ''' Reads the column from Tag and releases it from its fixed position through BISGlobalFunction.
    ''' </summary>
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim SelectedItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim SelectedColumn As GridColumn = CType(SelectedItem.Tag, GridColumn)

            BISGlobalFunction.UnFreeze(GridView1, SelectedColumn)
        End If
    End Sub

    ''' <summary>
    ''' Reads the column from Tag and fixes it to the right edge through the shared helper.
    ''' </summary>
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim SelectedItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim SelectedColumn As GridColumn = CType(SelectedItem.Tag, GridColumn)

            SetFreezeRight(GridView1, SelectedColumn)

        End If
    End Sub

    ''' <summary>
    ''' Writes to the same path that Load checks, so the saved layout replaces the default hiding
    ''' and formatting on the next load.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)

    End Sub

    ''' <summary>
    ''' Selects or clears all rows to match the checkbox state.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    Public Sub Print() Implements TabPageInterface.Print
        ' Passes the multi-select flag so the shared print routine can choose between selected
        ' rows and the whole view.
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect())
    End Sub

    ''' <summary>
    ''' Adds no columns for this page, although Load still calls it before the layout is restored.
    ''' </summary>
    Public Sub AddColumn(Grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    ''' <summary>
    ''' Hides no columns, so with no saved layout every data-source column stays visible.
    ''' </summary>
    Public Sub DefaultHideColumn(grid As Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    ''' <summary>
    ''' Joins LayoutFolder and the fixed file name as they are, with no separator added between
    ''' them.
    ''' </summary>
    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "VoucherTabPage.xml"
        End Get
    End Property

    ''' <summary>
    ''' Sets display formats instead of captions: Amount gets the currency format and both date
    ''' columns get the date format. Each column is checked for Nothing because the data source may
    ''' not contain it. Runs only when no layout file exists.
    ''' </summary>
    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(DbColumns.Amount) IsNot Nothing Then
            grid.Columns(DbColumns.Amount).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.Amount).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.CurrencyFormat
        End If

        If grid.Columns(DbColumns.StartDate) IsNot Nothing Then
            grid.Columns(DbColumns.StartDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.StartDate).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.DateFormat
        End If
        If grid.Columns(DbColumns.ExpiredDate) IsNot Nothing Then
            grid.Columns(DbColumns.ExpiredDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.ExpiredDate).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.DateFormat
        End If


    End Sub

    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Requires the left button and a click count of 2, and passes the focused row object as it
        ' stands to the edit form.
        If e.Button = System.Windows.Forms.MouseButtons.Left AndAlso e.Clicks = 2 Then
            Dim selectedObject As Object = GridView1.GetFocusedRow
            EditVoucherForm(selectedObject)
        End If
    End Sub

    ''' <summary>
    ''' Holds the voucher from the last right-click so both history menu items act on it. Nothing
    ''' clears it, so it keeps that value until the next right-click.
    ''' </summary>
    Dim acchis As ZENTAVIO.Voucher

    ''' <summary>
    ''' Converts the focused row the same three ways as DeleteObject, though through
    ''' SQL.ConvertToObject. The context menu opens only when the result is not Nothing, so
    ''' right-clicking with no focused row shows no menu.
    ''' </summary>
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = System.Windows.Forms.MouseButtons.Right Then


            Dim selectedObject As Object = GridView1.GetFocusedRow
            If TypeOf selectedObject Is DataRow Then
                Dim dr As DataRow = DirectCast(selectedObject, DataRow)
                acchis = SQL.ConvertToObject(Of ZENTAVIO.Voucher)(dr)
            ElseIf TypeOf selectedObject Is DataRowView Then
                Dim dr As DataRowView = DirectCast(selectedObject, DataRowView)
                acchis = SQL.ConvertToObject(Of ZENTAVIO.Voucher)(dr.Row)
            Else
                acchis = DirectCast(selectedObject, ZENTAVIO.Voucher)
            End If
            If acchis IsNot Nothing Then
                Me.ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If


    End Sub

    Public Sub RowStyle(sender As Object, e As Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    ReadOnly Property thisModule As query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return query.ModuleItemTypes.Voucher
        End Get
    End Property


    ''' <summary>
    ''' Passes the key to SelectCellBySpace, which receives this grid.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)

    End Sub

    ''' <summary>
    ''' Runs on key down, separately from the Delete handling on key up.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)


    End Sub

    ''' <summary>
    ''' Acts only when a right-click has stored a voucher, and opens the data history for that
    ''' voucher.
    ''' </summary>
    Private Sub ProspectiveCustomerHistoryToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ProspectiveCustomerHistoryToolStripMenuItem.Click
        If acchis IsNot Nothing Then
            DataHistoryVoucher(acchis)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same stored voucher to show its change log.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If acchis IsNot Nothing Then
            DataLogHistory(acchis)
        End If
    End Sub


    
End Class
