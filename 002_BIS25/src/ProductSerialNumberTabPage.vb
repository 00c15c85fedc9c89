' Shows product serial numbers in a DevExpress grid as a tab page behind TabPageInterface, with
' editing, deleting, filtering, printing, saving and column-layout tools. On load, permission
' checks set which buttons show, RefreshData binds fresh rows from the database and reapplies the
' quick filter, and a saved layout is restored or default formats are applied. A right-click turns
' the focused row into a ProductSerialNumber held in ProductHis, and every history menu handler
' reads that field, so those handlers do nothing until a right-click has filled it. The column
' header menu builds items that carry their target column in Tag, and each item handler reads the
' column back from there.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.ViewModel
Imports ZENTAVIO.AlriVio.SQLFramework
Imports IxroRel.Linq
Imports IxroRel.Control
Imports DevExpress.XtraGrid.Views.Grid

''' <summary>
''' Interface members with nothing to do on this page still need bodies so the class satisfies
''' TabPageInterface, which is why several of them are empty.
''' </summary>
Public Class ProductSerialNumberTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' GetSelectedRows returns an array copy, so unselecting rows inside the loop does not disturb
    ''' the iteration. Group rows are skipped because they have no data object to edit, and each row
    ''' is unselected after its form so it is no longer selected once handled.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each rowHandle As Integer In Me.GridView1.GetSelectedRows()
            If Me.GridView1.IsGroupRow(rowHandle) Then Continue For
            EditSerialNumberForm(Me.GridView1.GetRow(rowHandle))
            Me.GridView1.UnselectRow(rowHandle)
        Next
    End Sub

    ''' <summary>
    ''' A missing module right or a CanDelete result of 0 shows the no-access message and stops.
    ''' Otherwise the selected rows are gathered, turned into ProductSerialNumber objects and sent
    ''' in one stored-procedure call, and the grid reloads only if that call reports success.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        Dim moduleType As ModuleItemTypes = thisModule
        If Not GlobalModule.SQL.HasModule(moduleType, ObjectTypes.Data) Then
            MessageBox.ShowNoAccess()
        ElseIf GlobalModule.SQL.CanDelete(moduleType, ObjectTypes.Data) = 0 Then
            MessageBox.ShowNoAccess()
        Else
            ' An empty grid exits before any prompt is shown.
            If Me.GridView1.DataRowCount = 0 Then Exit Sub

            ' The confirmation shows when anything is selected or focused, and answering No stops
            ' before any row is gathered.
            If Me.GridView1.SelectedRowsCount > 0 Or Me.GridView1.GetFocusedRow() IsNot Nothing Then
                If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then Exit Sub
            End If

            Dim isDeleted As Boolean = False
            Dim rows As New List(Of Object)
            ' From the Delete key the focused row is used when nothing is selected; the toolbar
            ' path takes selected rows only, so there a focused but unselected row gives an empty
            ' list and nothing is deleted.
            If IsFromKeyPress Then
                If Me.GridView1.GetSelectedRows().Length > 0 Then
                    For Each rowHandle As Integer In Me.GridView1.GetSelectedRows()
                        If Me.GridView1.IsGroupRow(rowHandle) Then Continue For
                        rows.Add(Me.GridView1.GetRow(rowHandle))
                    Next
                ElseIf Me.GridView1.GetFocusedRow() IsNot Nothing Then
                    rows.Add(Me.GridView1.GetFocusedRow())
                End If
            Else
                For Each rowHandle As Integer In Me.GridView1.GetSelectedRows()
                    If Me.GridView1.IsGroupRow(rowHandle) Then Continue For
                    rows.Add(Me.GridView1.GetRow(rowHandle))
                Next
            End If

            ' Grid rows may arrive as DataRowView, DataRow or an already typed object, so each
            ' form is mapped to a ProductSerialNumber before deletion; a DataRowView is unwrapped
            ' to its underlying Row first.
            Dim serialNumbers As New List(Of ProductSerialNumber)
            For Each row As Object In rows
                ' The loading status is suppressed while the page initializes.
                If Not IsInitializing Then GlobalModule.SetStatusLoading()
                Dim serialNumber As ProductSerialNumber = Nothing
                If TypeOf row Is DataRowView Then
                    serialNumber = LinQDataset.DataRowToObject(Of ProductSerialNumber)(CType(row, DataRowView).Row)
                ElseIf TypeOf row Is DataRow Then
                    serialNumber = LinQDataset.DataRowToObject(Of ProductSerialNumber)(CType(row, DataRow))
                Else
                    serialNumber = row
                End If
                serialNumbers.Add(serialNumber)
            Next

            If serialNumbers IsNot Nothing AndAlso serialNumbers.Count > 0 Then
                Dim result As XElement = Nothing
                ' All serial numbers go in a single call, and its XElement result is not read
                ' here; isDeleted becomes True only when the call returns True.
                If GlobalModule.SQL.DeleteProductSerialNumberWithSP(serialNumbers, result, True) Then isDeleted = True
            End If

            ' The status returns to ready whatever the delete outcome, and the reload below runs
            ' only after a successful delete.
            GlobalModule.SetStatusReady()
            If isDeleted Then RefreshData()
        End If
    End Sub

    ''' <summary>
    ''' Nothing happens before the grid control has a window handle, so calls made before it is
    ''' shown are skipped. Each call replaces the whole data source, then QuickFilter reapplies the
    ''' filter text and updates the row count.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If Me.GridControl1.IsHandleCreated Then
            If Not IsInitializing Then GlobalModule.SetStatusLoading()
            Me.GridControl1.DataSource = GlobalModule.SQL.SelectInherit(EnumSelectInheritType.ProductSerialNumberInherit, "", False)
            QuickFilter()
            If Not IsInitializing Then GlobalModule.SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' With RefreshWhenQuickFilter on, filtering reloads from the database; RefreshData already
    ''' ends with QuickFilter, so the filter text is applied in both branches.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    ''' <summary>
    ''' SetInfo runs after the filter so the count label matches the rows left after filtering.
    ''' </summary>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(Me.GridView1, Me.FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    ''' <summary>
    ''' The status labels belong to the main form and are shared by all tab pages, so this page
    ''' rewrites them, for example to "Count: 42" when 42 data rows are shown.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        My.Forms.MainForm.InfoToolStripStatusLabel.Text = ""
        My.Forms.MainForm.CountToolStripStatusLabel.Text = "Count: " & Me.GridView1.DataRowCount
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        Me.VToolStrip1.BackColor = My.Forms.MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' The page disposes itself when its form closes.
    ''' </summary>
    Private Sub MembersTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' GotFocus and Activated both rewrite the shared status bar so it shows this page's count
    ''' rather than the one from the page shown before.
    ''' </summary>
    Private Sub MembersTabPage_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' The order matters: RefreshData binds data before layout work so the columns exist when a
    ''' saved layout is restored or formats are applied.
    ''' </summary>
    Private Sub MembersTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        If GlobalModule.SQL.CanDelete(thisModule, ObjectTypes.Data) = 0 Then
            Me.DeleteToolStripButton.Visible = False
        End If
        ' The insert permission set here is overridden below, so the New button is always hidden.
        Me.NewToolStripButton.Visible = GlobalModule.SQL.CanInsert(thisModule, ObjectTypes.Data)
        Me.EditToolStripButton.Visible = GlobalModule.SQL.CanUpdate(thisModule, ObjectTypes.Data)

        SetFormIcon(Me)
        Me.SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()

        'disable new button
        Me.NewToolStripButton.Visible = False

        RefreshData()
        AddColumn(Me.GridView1)
        ' When a layout file exists it is restored and the default hiding and formats are skipped;
        ' the formats from RenameColumn are applied only when no file exists.
        If My.Computer.FileSystem.FileExists(Me.LayoutName) Then
            RestoreLayout(Me.GridView1, LayoutName)
        Else
            DefaultHideColumn(Me.GridView1)
            RenameColumn(Me.GridView1)
        End If

        ' Group rows get no selection checkbox, which matches the way edit and delete skip group
        ' rows.
        Me.GridView1.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.False
        MainForm.ApplyListViewSetting(Me.GridView1)
        MainForm.ApplyToolStripSetting(Me.FilterMultiTypeTextBox)

        BISGlobalFunction.setDefaultGridview(Me.GridView1)
    End Sub

    ''' <summary>
    ''' ProductHis is set only by a right-click on a row, so this guard makes the menu do nothing
    ''' when no row was captured.
    ''' </summary>
    Private Sub GudangToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GudangToolStripMenuItem.Click
        If ProductHis Is Nothing Then Exit Sub
        DataProductSNByWarehouse(ProductHis)
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewToolStripButton.Click
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' The checkbox state is passed on, so checking it selects all rows and unchecking clears the
    ''' selection.
    ''' </summary>
    Private Sub ToolStripCheckBox1_CheckChanged(sender As Object, e As EventArgs) Handles ToolStripCheckBox1.CheckChanged
        SelectAll()
    End Sub

    ''' <summary>
    ''' In press-Enter mode only a carriage return runs the filter; the TextChanged handler below
    ''' covers the other mode, so each setting triggers filtering from one place only.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ControlChars.Cr Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Without press-Enter mode every keystroke filters, and that can mean a database reload per
    ''' keystroke when RefreshWhenQuickFilter is on.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGLobalFunction.Save(Me.GridView1, Me.GridView1.IsMultiSelect)
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub
    ''' <summary>
    ''' Holds the serial number from the last right-click. It is still Nothing until a right-click
    ''' hits a row, and it keeps its value after the menu closes and after a reload, until the next
    ''' right-click replaces it.
    ''' </summary>
    Dim ProductHis As ProductSerialNumber = Nothing
    Private Sub HistoryToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Like the other history handlers, this one passes the right-clicked serial number to its
    ''' matching report routine and stops when none was captured.
    ''' </summary>
    Private Sub HistoryJualToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryJualToolStripMenuItem.Click
        If ProductHis Is Nothing Then Exit Sub
        DataProductSNHistoryJual(ProductHis)
    End Sub

    Private Sub HistoryBeliToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryBeliToolStripMenuItem.Click
        If ProductHis Is Nothing Then Exit Sub
        DataProductSNHistoryBeli(ProductHis)
    End Sub

    Private Sub HistoryReturJualToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryReturJualToolStripMenuItem.Click
        If ProductHis Is Nothing Then Exit Sub
        DataProductSNHistoryReturJual(ProductHis)
    End Sub

    Private Sub HistoryReturBeliToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryReturBeliToolStripMenuItem.Click
        If ProductHis Is Nothing Then Exit Sub
        DataProductSNHistoryReturBeli(ProductHis)
    End Sub

    Private Sub HistoryMutasiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryMutasiToolStripMenuItem.Click
        If ProductHis Is Nothing Then Exit Sub
        DataProductSNHistoryWarehouseTransfer(ProductHis)
    End Sub

    Private Sub HistoryPenyesuaianToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryPenyesuaianToolStripMenuItem.Click
        If ProductHis Is Nothing Then Exit Sub
        DataProductSNHistoryAdjustment(ProductHis)
    End Sub

    Private Sub HistoryToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles HistoryToolStripMenuItem.Click
        If ProductHis Is Nothing Then Exit Sub
        DataProductSNHistory(ProductHis)
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub
    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    ''' <summary>
    ''' The grid event is forwarded to the interface method that builds the column header menu.
    ''' </summary>
    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Both handlers run on every cell click, and each checks the mouse button itself, so at most
    ''' one of them acts on a given click.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' KeyUp passes True so a focused row can be deleted even when no row is selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' The caption picks the handler, and any caption other than the three freeze captions,
    ''' including the rename caption, gets RenameHeader. The column goes into Tag because the shared
    ''' handlers get only the menu item as sender.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim item As DevExpress.Utils.Menu.DXMenuItem


        Select Case Caption
            Case freezeLeftCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case freezeRightCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case unFreezeCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select

        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' The sender type check makes a call from anything other than a menu item do nothing; the
    ''' column comes back from the Tag that CreateDXMenuItem set.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            SetFreezeLeft(Me.GridView1, column)
        End If
    End Sub

    ''' <summary>
    ''' Unfreezing goes through the shared helper with the column taken from the menu item's Tag.
    ''' </summary>
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            BISGlobalFunction.UnFreeze(Me.GridView1, column)
        End If
    End Sub

    ''' <summary>
    ''' Freezing to the right works like freezeLeft, reading the target column from the menu item's
    ''' Tag.
    ''' </summary>
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            SetFreezeRight(Me.GridView1, column)
        End If
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew

    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    ''' <summary>
    ''' Every item made here runs FormatColumn, with the column carried in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item As DevExpress.Utils.Menu.DXMenuItem
        item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        item.Tag = Column
        Return item
    End Function


    ''' <summary>
    ''' Only column header menus that have a column get items. Rename, change type and add column
    ''' are always added, remove only for unbound expression fields, and format only for date and
    ''' number columns. A column fixed Left or Right gets only Unfreeze, and an unfixed one gets
    ''' both freeze options.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If menu.Column IsNot Nothing Then

                menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, menu.Column))
                Dim item As DevExpress.Utils.Menu.DXMenuItem
                item = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                item.Tag = menu.Column
                menu.Items.Add(item)


                menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, menu.Column))

                If IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, menu.Column))
                End If

                ' The type list matches the types FormatColumn maps to a format type, so a column
                ' of another type never reaches it from this menu.
                If menu.Column.ColumnType = GetType(Date) Or menu.Column.ColumnType = GetType(Integer) Or menu.Column.ColumnType = GetType(Decimal) Or menu.Column.ColumnType = GetType(Byte) Then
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

    ''' <summary>
    ''' Data is reloaded after the type change so the grid shows values in the new column type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(Me.GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' A menu item without a column in Tag is ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim dxGridColumn As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            If dxGridColumn IsNot Nothing Then
                Me.GridView1.Columns.Remove(dxGridColumn)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Items made here run RemoveField with the column in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As DevExpress.Utils.Menu.DXMenuItem
        item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' Items made here run AddUnboundColumn with the column in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As DevExpress.Utils.Menu.DXMenuItem
        item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        item.Tag = Column
        Return item
    End Function
    ''' <summary>
    ''' The clicked column is passed on as the base for the new unbound column.
    ''' </summary>
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim dxGridColumn As DevExpress.XtraGrid.Columns.GridColumn = item.Tag

            BISGlobalFunction.AddUnboundColumn(dxGridColumn)
        End If
    End Sub
    ''' <summary>
    ''' The format string comes from FormatColumnResult, and the column type chooses the format
    ''' type: Date gives DateTime, while Integer, Decimal and Byte give Numeric. Any other type
    ''' stays None, so a Decimal column gets Numeric plus the returned string.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim objColumn As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            Dim sColumn As String = FormatColumnResult(objColumn)

            Dim formatType As DevExpress.Utils.FormatType
            formatType = DevExpress.Utils.FormatType.None

            If objColumn.ColumnType = GetType(Date) Then
                formatType = DevExpress.Utils.FormatType.DateTime
            ElseIf objColumn.ColumnType = GetType(Integer) Or objColumn.ColumnType = GetType(Decimal) Or objColumn.ColumnType = GetType(Byte) Then
                formatType = DevExpress.Utils.FormatType.Numeric
            End If

            objColumn.DisplayFormat.FormatType = formatType
            objColumn.DisplayFormat.FormatString = sColumn
            ' The string is set again on the grid's own column found by FieldName.
            Me.GridView1.Columns.Item(objColumn.FieldName).DisplayFormat.FormatString = sColumn
        End If
    End Sub


    ''' <summary>
    ''' Load's restore and SaveLayout share this path. The folder is joined without adding a
    ''' separator, so LayoutFolder must already end with one.
    ''' </summary>
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return GlobalModule.LayoutFolder & "ProductSerialNumberTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(Me.GridView1, Me.GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Sets display formats, not captions. Each column is checked first because it may be missing
    ''' from the bound data, and then its formatting is skipped. Prices and all quantity columns use
    ''' CurrencyFormat, and ExpiredDate uses DateFormat.
    ''' </summary>
    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
        If Not grid.Columns(DbColumns.LastPurchasePrice) Is Nothing Then
            grid.Columns(DbColumns.LastPurchasePrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.LastPurchasePrice).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If

        If Not grid.Columns(DbColumns.LastSalesPrice) Is Nothing Then
            grid.Columns(DbColumns.LastSalesPrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.LastSalesPrice).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If

        If Not grid.Columns(DbColumns.ExpiredDate) Is Nothing Then
            grid.Columns(DbColumns.ExpiredDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.ExpiredDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If

        If Not grid.Columns(DbColumns.QtyInHand) Is Nothing Then
            grid.Columns(DbColumns.QtyInHand).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.QtyInHand).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If

        If Not grid.Columns(DbColumns.Qty) Is Nothing Then
            grid.Columns(DbColumns.Qty).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.Qty).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If

        If Not grid.Columns(DbColumns.QtyRI) Is Nothing Then
            grid.Columns(DbColumns.QtyRI).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.QtyRI).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If

        If Not grid.Columns(DbColumns.QtyDO) Is Nothing Then
            grid.Columns(DbColumns.QtyDO).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.QtyDO).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not grid.Columns(DbColumns.QtyTrf) Is Nothing Then
            grid.Columns(DbColumns.QtyTrf).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.QtyTrf).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If

        If Not grid.Columns(DbColumns.QtyShipped) Is Nothing Then
            grid.Columns(DbColumns.QtyShipped).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.QtyShipped).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If

        If Not grid.Columns(DbColumns.QtyReceived) Is Nothing Then
            grid.Columns(DbColumns.QtyReceived).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.QtyReceived).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If


        If Not grid.Columns(DbColumns.QtyPO) Is Nothing Then
            grid.Columns(DbColumns.QtyPO).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.QtyPO).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If


        If Not grid.Columns(DbColumns.QtySO) Is Nothing Then
            grid.Columns(DbColumns.QtySO).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.QtySO).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If

    End Sub

    ''' <summary>
    ''' A blank or whitespace-only answer leaves the caption unchanged.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim objColumn As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            Dim sColumn As String = RenameColumnResult(objColumn)
            If sColumn.Trim <> "" Then
                objColumn.Caption = sColumn
                Me.GridView1.Columns(objColumn.FieldName).Caption = sColumn
            End If

        End If
    End Sub
    ''' <summary>
    ''' A double-click is a left-button RowCellClick with Clicks equal to 2, and it edits the
    ''' focused row rather than looking up the clicked row handle.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick

        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim rowData As Object = Me.GridView1.GetFocusedRow()
                EditSerialNumberForm(rowData)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The focused row is turned into a ProductSerialNumber the same way as in delete and stored in
    ''' ProductHis for the history menu. The menu opens at the click point relative to GridControl1,
    ''' and only when a row was captured.
    ''' </summary>
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim data As Object = Me.GridView1.GetFocusedRow()

            If TypeOf data Is DataRow Then
                Dim dataRows As DataRow = data
                ProductHis = SQL.ConvertToObject(Of ProductSerialNumber)(dataRows)
            ElseIf TypeOf data Is DataRowView Then
                Dim dataRowV As DataRowView = data
                ProductHis = SQL.ConvertToObject(Of ProductSerialNumber)(dataRowV.Row)
            Else
                ProductHis = data
            End If

            If ProductHis IsNot Nothing Then
                Me.ContextMenuStrip1.Show(Me.GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    ''' <summary>
    ''' Writes to LayoutName, so the next Load restores this layout instead of applying the
    ''' defaults.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(Me.GridView1, Me.LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(Me.ToolStripCheckBox1.Checked, Me.GridView1)
    End Sub

    ''' <summary>
    ''' This module value drives the permission checks in Load and DeleteObject.
    ''' </summary>
    Public ReadOnly Property thisModule() As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.ProductSerialNumber
        End Get
    End Property

    ''' <summary>
    ''' Lets the space key toggle row selection through the shared helper; it is called from KeyDown
    ''' below.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(Me.GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Needs a serial number captured by a right-click, like the other history handlers.
    ''' </summary>
    Private Sub HistoryPerubahanSNToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryPerubahanSNToolStripMenuItem.Click
        If ProductHis Is Nothing Then Exit Sub
        DataChangeSNHistory(ProductHis)
    End Sub

    ''' <summary>
    ''' Passes the captured serial number to the log history routine and stops when none was
    ''' captured.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If ProductHis Is Nothing Then Exit Sub
        DataLogHistory(ProductHis)
    End Sub
End Class
