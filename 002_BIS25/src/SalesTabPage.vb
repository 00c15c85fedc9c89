Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Data
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.Linq
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraEditors.Repository
Imports ZENTAVIO.AlriVio.Query

''' <summary>
''' Members marked Implements make up the TabPageInterface surface of this page, and the Handles
''' subs are wired to this page's own controls. Several interface members are intentionally empty
''' here.
''' </summary>
Public Class SalesTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Holds the Sales built from the row last right-clicked, set in RowcellRightClick and read by
    ''' every context-menu handler. It stays Nothing until a right-click lands on a row, and it
    ''' keeps its value after later left-clicks.
    ''' </summary>
    Private AccHis As Sales = Nothing
    ''' <summary>
    ''' Assigned once in Load from GridControl1.CreateSplitContainer.
    ''' </summary>
    Private SplitContainer As GridSplitContainer = Nothing

    ''' <summary>
    ''' Does nothing until GridControl1 has a window handle, so date-picker, checkbox or radio
    ''' events that fire before then do not query. A full reload ends with QuickFilter, so the text
    ''' filter and the status count are reapplied to the new rows.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            ' The status bar is only switched to loading and back when IsInitializing is false.
            If Not IsInitializing Then
                SetStatusLoading()
            End If

            ' Both dates stay Nothing when DateCheckBox is unchecked, so SelectSales receives no
            ' date bounds at all.
            Dim FromDate As DateTime? = Nothing
            Dim UntilDate As DateTime? = Nothing
            If DateCheckBox.Checked Then
                FromDate = FromDateTimePicker.Value
                UntilDate = UntilDateTimePicker.Value
            End If
            ' OverDue is a comparison fragment passed to SelectSales: "<>0" when NotPaid is
            ' checked, "=0" when Paid is checked, and empty when neither is checked, which is the
            ' All case.
            Dim OverDue As String = ""
            If NotPaidRadioButton.Checked Then
                OverDue = "<>0"
            ElseIf PaidRadioButton.Checked Then
                OverDue = "=0"
            End If
            ' Assigning a new DataSource replaces the previous result set, and QuickFilter must
            ' run afterwards so the typed filter applies to the fresh rows.
            GridControl1.DataSource = SQL.SelectSales(FromDate, UntilDate, OverDue)
            QuickFilter()

            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens every selected data row through EditSalesForm one after another and unselects each row
    ''' once it has been handled. Group rows are skipped because they carry no record.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        Dim SelectedRows() As Integer = GridView1.GetSelectedRows
        For i As Integer = 0 To SelectedRows.Length - 1
            Dim RowHandle As Integer = SelectedRows(i)
            If GridView1.IsGroupRow(RowHandle) Then
                Continue For
            End If
            EditSalesForm(GridView1.GetRow(RowHandle))
            GridView1.UnselectRow(RowHandle)

        Next
    End Sub

    ''' <summary>
    ''' MySettings.RefreshWhenQuickFilter chooses between a database reload (which itself calls
    ''' QuickFilter) and only the in-memory text filter on the rows already loaded.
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
    ''' The status labels belong to MainForm, so this page rewrites them itself. DataRowCount counts
    ''' the data rows left visible after filtering and excludes group rows. For example, 40 loaded
    ''' rows filtered down to 3 show "Count: 3".
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' The order matters. RefreshData runs first so the grid gets its columns from the data source.
    ''' The layout is then restored, or default hidden columns are applied if no file exists.
    ''' RenameColumn runs last and only fills formats still left as None, so formats from a saved
    ''' layout win.
    ''' </summary>
    Private Sub SalesTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CType(ColumnVisibilityToolStripButton, ToolStripButton).Image = GetSysImage(SysFileName.ColumnVisibility)
        ' Delete is hidden only when CanDelete returns Deny, while New and Edit visibility take
        ' the CanInsert and CanUpdate results directly.
        If SQL.CanDelete(thisModule, ObjectTypes.Transaction) = AuthorizeType.Deny Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Transaction)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Transaction)

        SetButtonBackColor()
        CType(CopyToToolStripButton, ToolStripButton).Image = GetSysImage(SysFileName.CopyTo)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetFormIcon(Me)

        CType(SendSMSToolStripButton, ToolStripButton).Image = GetSysImage(SysFileName.SendSMS)

        RefreshData()
        AddColumn(GridView1)

        ' While a layout is being restored, AddNewColumns recreates columns stored in the layout
        ' file but missing from the grid, such as user-added unbound columns.
        ' RemoveOldColumns=False keeps grid columns that the file does not mention.
        GridView1.OptionsLayout.Columns.AddNewColumns = True
        GridView1.OptionsLayout.Columns.RemoveOldColumns = False

        SplitContainer = GridControl1.CreateSplitContainer

        ' LayoutName is the same path that SaveLayout writes, so a saved layout is picked up on
        ' the next load.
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

    Private Sub AdjustmentTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    ''' <summary>
    ''' Refreshes the MainForm count and info labels whenever this page gains focus or is activated,
    ''' so they describe this grid rather than whatever set them last.
    ''' </summary>
    Private Sub AdjustmentTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' Passes Nothing so a blank sale is created. BuatFakturToolStripMenuItem_Click passes the
    ''' right-clicked row instead.
    ''' </summary>
    Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewSales(Nothing)
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Checking the box selects all rows and unchecking it clears the selection, both through
    ''' MainForm.SelectAll.
    ''' </summary>
    Private Sub ToolStripCheckBox1_CheckChanged(sender As Object, e As EventArgs) Handles ToolStripCheckBox1.CheckChanged
        SelectAll()
    End Sub

    ''' <summary>
    ''' KeyPress and TextChanged are split on PressEnterToSearch, so exactly one of them calls
    ''' Filter: Enter only when the setting is on, and every text change when it is off.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Return) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' Both module access and delete permission are checked, and ShowNoAccess is shown if either
    ''' fails. With a keypress, the rows are the selected ones, or the focused row when nothing is
    ''' selected. With the toolbar button, only selected rows count, so pressing the button with
    ''' just a focused row still prompts but deletes nothing. The prompt is shown only when
    ''' something is selected or focused.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        Dim Tipe As ModuleItemTypes = thisModule
        If Not SQL.HasModule(Tipe, ObjectTypes.Transaction) Then
            ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(Tipe, ObjectTypes.Transaction) = AuthorizeType.Deny Then
            ShowNoAccess()
            Exit Sub
        End If
        If Me.GridView1.DataRowCount = 0 Then Exit Sub
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If

        Dim IsSuccess As Boolean = False
        Dim objList As New List(Of Object)

        'Tambah selected rows to list
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i As Integer In GridView1.GetSelectedRows
                    'Selecting Group Row will cause Exception
                    If GridView1.IsGroupRow(i) Then Continue For
                    objList.Add(GridView1.GetRow(i))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then objList.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each RowHandle As Integer In CType(GridView1, GridView).GetSelectedRows
                If Not GridView1.IsGroupRow(RowHandle) Then
                    objList.Add(GridView1.GetRow(RowHandle))
                End If
            Next
        End If

        ' GetRow may return a DataRow, a DataRowView or an already typed object, so each case is
        ' turned into a Sales object before deletion.
        Dim AccList As New List(Of Sales)
        For Each obj In objList
            SetStatusLoading()
            Dim Acc As Sales = Nothing
            If TypeOf obj Is DataRowView Then
                Acc = LinQDataset.DataRowToObject(Of Sales)(CType(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                Acc = LinQDataset.DataRowToObject(Of Sales)(CType(obj, DataRow))
            Else
                Acc = obj
            End If
            AccList.Add(Acc)
        Next

        If AccList?.Count > 0 Then
            ' All rows go to DeleteSalesWithSP in a single call. The status returns to ready
            ' either way, and the grid reloads only when that call returns True.
            If SQL.DeleteSalesWithSP(AccList, Nothing, New List(Of RefProcess), Nothing, True) Then
                IsSuccess = True
            End If
        End If
        SetStatusReady()
        If IsSuccess Then RefreshData()
    End Sub


    ''' <summary>
    ''' Opens the sales history for the row stored by the last right-click, and does nothing if no
    ''' row has been stored.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        If Not AccHis Is Nothing Then
            DataSalesHistory(AccHis)
        End If
    End Sub

    ''' <summary>
    ''' Passes whether multi-select is on, so BISGlobalFunction.Save can tell that the selection
    ''' matters.
    ''' </summary>
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(Me.GridView1, Me.GridView1.IsMultiSelect)
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    ''' <summary>
    ''' When a stored row has neither a RecurringDate nor a RecurringSalesNo, ShowInvalidRecurring
    ''' is shown and nothing is created. For example, a row with RecurringDate set passes the check.
    ''' With no stored row, this behaves like CreateNew, because CreateNewSales receives Nothing.
    ''' </summary>
    Private Sub BuatFakturToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BuatFakturToolStripMenuItem.Click
        If Not AccHis Is Nothing Then
            If Not AccHis.RecurringDate.HasValue AndAlso AccHis.RecurringSalesNo Is Nothing Then
                ShowInvalidRecurring()
                Exit Sub
            End If
        End If
        CreateNewSales(AccHis)
    End Sub

    Private Sub ReturToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReturToolStripMenuItem.Click
        If Not AccHis Is Nothing Then
            DataSalesReturnHistory(AccHis)
        End If
    End Sub

    Private Sub PelunasanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PelunasanToolStripMenuItem.Click
        If Not AccHis Is Nothing Then
            DataCustomerPaymentHistory(AccHis)
        End If
    End Sub

    Private Sub ColumnVisibilityToolStripButton_Click(sender As Object, e As EventArgs) Handles ColumnVisibilityToolStripButton.Click

    End Sub

    ''' <summary>
    ''' One printer choice is used for every selected row. Rows that are neither DataRow nor
    ''' DataRowView are skipped. Each row gets its own SalesForm in Edit status, which is shown so
    ''' its Load runs, hidden, printed with the chosen settings and then disposed. The selection is
    ''' cleared only after all rows are printed.
    ''' </summary>
    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Dim frm As SalesForm
        Dim WhatType As OtherModuleItemTypes = OtherModuleItemTypes.FormNonCabang
        Dim ps As Drawing.Printing.PrinterSettings = Nothing
        ' If the dialog is cancelled, nothing is printed.
        If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ps = PrintDialog1.PrinterSettings
        Else
            Exit Sub
        End If

        For Each RowHandle As Integer In CType(GridView1, GridView).GetSelectedRows
            If GridView1.IsGroupRow(RowHandle) Then Continue For
            Dim obj As Object = GridView1.GetRow(RowHandle)
            Dim Item As Sales = Nothing
            If TypeOf obj Is DataRow Then
                Dim dRow As DataRow = obj
                Item = LinQDataset.DataRowToObject(Of Sales)(dRow)
            ElseIf TypeOf obj Is DataRowView Then
                Dim dRowView As DataRowView = obj
                Item = LinQDataset.DataRowToObject(Of Sales)(dRowView.Row)
            Else
                Continue For
            End If

            frm = New SalesForm
            frm.Status = SalesForm.StatusForm.Edit
            frm.EditedObject = Item
            frm.Show()
            frm.Visible = False
            frm.Print(True, SalesForm.InvoiceType.Sales, ps, Nothing, Nothing)
            frm.Dispose()
        Next
        GridView1.ClearSelection()
    End Sub

    ''' <summary>
    ''' Each date change reloads at once. The pickers are disabled while DateCheckBox is unchecked,
    ''' so users can only change them when the dates are in use.
    ''' </summary>
    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    ''' <summary>
    ''' Enables both pickers together with the checkbox, and reloads because the date bounds have
    ''' just turned on or off.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    ''' <summary>
    ''' One handler serves all three radio buttons. CheckedChanged fires on both the button losing
    ''' the check and the one gaining it, so the Checked test limits each switch to a single reload.
    ''' </summary>
    Private Sub NotPaidRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles PaidRadioButton.CheckedChanged, NotPaidRadioButton.CheckedChanged, AllRadioButton.CheckedChanged
        Dim rb As RadioButton = sender
        If rb.Checked Then RefreshData()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        CustomDrawCell(sender, e)
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Both handlers receive every click and check the mouse button themselves, so a left
    ''' double-click edits and a right-click opens the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' The Delete key goes through the keypress path of DeleteObject, which falls back to the
    ''' focused row when nothing is selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' The caption decides the click handler. The three freeze captions map to their own handlers,
    ''' and any other caption, including the rename caption, maps to RenameHeader. The column is
    ''' kept in Tag so the handler can read it back from the sender.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim res As DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                res = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                res = New DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                res = New DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                res = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        res.Tag = Column
        Return res
    End Function
    ''' <summary>
    ''' The freeze and unfreeze handlers ignore senders that are not DXMenuItem and act on the
    ''' column stored in the item's Tag.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = sender
            Dim grv As GridColumn = item.Tag
            SetFreezeLeft(GridView1, grv)
        End If
    End Sub
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = sender
            Dim grv As GridColumn = item.Tag
            BISGlobalFunction.UnFreeze(GridView1, grv)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = sender
            Dim grv As GridColumn = item.Tag
            SetFreezeRight(GridView1, grv)
        End If
    End Sub
    ''' <summary>
    ''' CustomDrawCell, CustomSummaryCalculate and DefaultHideColumn are empty here, so drawing,
    ''' summaries and hidden-column defaults stay at the grid's own behaviour.
    ''' </summary>
    Public Sub CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub
    Public Sub CustomSummaryCalculate(e As CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim res As New DXMenuItem(Caption, AddressOf FormatColumn)
        res.Tag = Column
        Return res
    End Function

    ''' <summary>
    ''' Extends only column-header menus that belong to a column. A remove item appears only for
    ''' unbound-expression columns, and a format item only for DateTime, Int32, Decimal or Byte
    ''' columns. Fixed columns get an unfreeze item, and others get freeze left and freeze right.
    ''' For example, a Decimal column fixed left gets rename, change type, add column, format and
    ''' unfreeze.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim Menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If Menu.Column Is Nothing Then
                Return
            End If

            Menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, Menu.Column))
            Dim itm As DXMenuItem = New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
            itm.Tag = Menu.Column
            Menu.Items.Add(itm)

            Menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, Menu.Column))
            If IsFieldUnboundExpression(Menu.Column) Then
                Menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, Menu.Column))
            End If

            If Menu.Column.ColumnType Is GetType(System.DateTime) _
                Or Menu.Column.ColumnType Is GetType(System.Int32) _
                Or Menu.Column.ColumnType Is GetType(System.Decimal) _
                Or Menu.Column.ColumnType Is GetType(System.Byte) Then
                Menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, Menu.Column))
            End If

            If Menu.Column.Fixed = FixedStyle.Left Or Menu.Column.Fixed = FixedStyle.Right Then
                Menu.Items.Add(CreateDXMenuItem(unFreezeCaption, Menu.Column))
            Else
                Menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, Menu.Column))
                Menu.Items.Add(CreateDXMenuItem(freezeRightCaption, Menu.Column))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the data after the column type changes, so the values are re-read under the new
    ''' type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim res As New DXMenuItem(Caption, AddressOf RemoveField)
        res.Tag = Column
        Return res
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim res As New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        res.Tag = Column
        Return res
    End Function

    ''' <summary>
    ''' The format kind follows the column type: DateTime for dates, Numeric for Int32, Decimal and
    ''' Byte, and None otherwise. The string returned by FormatColumnResult is written to the menu's
    ''' column and to the grid column with the same FieldName.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = sender
            Dim Column As GridColumn = item.Tag

            Dim refValue As String = FormatColumnResult(Column)

            Dim FormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType Is GetType(System.DateTime) Then
                FormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(System.Int32) Or Column.ColumnType Is GetType(System.Decimal) Or Column.ColumnType Is GetType(System.Byte) Then
                FormatType = DevExpress.Utils.FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = FormatType
            Column.DisplayFormat.FormatString = refValue
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = refValue
        End If
    End Sub

    ''' <summary>
    ''' LayoutFolder is joined directly with the file name without a separator, so it must already
    ''' end with one.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "SalesTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        Dim IsMulti As Boolean = CType(GridView1, GridView).IsMultiSelect
        BISGlobalFunction.Print(GridView1, IsMulti)
    End Sub

    ''' <summary>
    ''' Sets default display formats rather than captions. SalesDate and DueDate use DateFormat,
    ''' ValidateOn, CreatedOn and UpdateOn use LongDateFormat, and DP, GrandTotal and MustPay use
    ''' CurrencyFormat. Each is applied only if the column exists and its FormatType is still None.
    ''' </summary>
    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
        If Not grid.Columns(DbColumns.SalesDate) Is Nothing Then
            If grid.Columns(DbColumns.SalesDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.SalesDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If

        If Not grid.Columns(DbColumns.DP) Is Nothing Then
            If grid.Columns(DbColumns.DP).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.DP).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.DP).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        If Not grid.Columns(DbColumns.GrandTotal) Is Nothing Then
            If grid.Columns(DbColumns.GrandTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.GrandTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.GrandTotal).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        If Not grid.Columns(DbColumns.MustPay) Is Nothing Then
            If grid.Columns(DbColumns.MustPay).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.MustPay).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.MustPay).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        If Not grid.Columns(DbColumns.DueDate) Is Nothing Then
            If grid.Columns(DbColumns.DueDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.DueDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.DueDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If

        If Not grid.Columns(DbColumns.ValidateOn) Is Nothing Then
            If grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatString = MySettings.LongDateFormat
            End If
        End If

        If Not grid.Columns(DbColumns.CreatedOn) Is Nothing Then
            If grid.Columns(DbColumns.CreatedOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.CreatedOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.CreatedOn).DisplayFormat.FormatString = MySettings.LongDateFormat
            End If
        End If

        If Not grid.Columns(DbColumns.UpdateOn) Is Nothing Then
            If grid.Columns(DbColumns.UpdateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.UpdateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.UpdateOn).DisplayFormat.FormatString = MySettings.LongDateFormat
            End If
        End If
    End Sub

    ''' <summary>
    ''' A blank or whitespace-only answer from RenameColumnResult leaves the caption unchanged.
    ''' Otherwise the new caption goes on both the menu's column and the grid column with the same
    ''' FieldName.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = sender
            Dim Column As GridColumn = item.Tag

            Dim refValue As String = RenameColumnResult(Column)
            If refValue.Trim = "" Then
                Return
            End If

            Column.Caption = refValue
            GridView1.Columns(Column.FieldName).Caption = refValue
        End If
    End Sub

    ''' <summary>
    ''' Passes the column whose header menu was opened to BISGlobalFunction.AddUnboundColumn.
    ''' </summary>
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = sender
            Dim Column As GridColumn = item.Tag
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    ''' <summary>
    ''' Removes the tagged column from GridView1 and ignores items whose Tag is Nothing.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = sender
            Dim Column As GridColumn = item.Tag
            If Not Column Is Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Acts only on a left double-click and edits the focused row.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim Inquiry As Object = GridView1.GetFocusedRow
                EditSalesForm(Inquiry)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns the focused row into a Sales object, either by converting a DataRow or DataRowView or
    ''' by using the row object as it is, and stores it in AccHis. ContextMenuStrip1 opens at the
    ''' click point relative to GridControl1, and only when AccHis is not Nothing.
    ''' </summary>
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim AccHis1 As Object = GridView1.GetFocusedRow
            If TypeOf AccHis1 Is DataRow Then
                Dim dRow As DataRow = AccHis1
                AccHis = SQL.ConvertToObject(Of Sales)(dRow)
            ElseIf TypeOf AccHis1 Is DataRowView Then
                Dim dRowView As DataRowView = AccHis1
                AccHis = SQL.ConvertToObject(Of Sales)(dRowView.Row)
            Else
                AccHis = AccHis1
            End If
            If Not AccHis Is Nothing Then ContextMenuStrip1.Show(GridControl1, e.Location)
        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    ''' <summary>
    ''' Writes to the same LayoutName file that Load restores from.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' This value is used for all permission checks on this page (HasModule, CanDelete, CanInsert,
    ''' CanUpdate).
    ''' </summary>
    Public ReadOnly Property thisModule As Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return Query.ModuleItemTypes.Sales
        End Get
    End Property

    ''' <summary>
    ''' Needs at least one selected row. The selected data rows are converted to Sales and handed to
    ''' ImportForm2 in CopySales mode, and the selection is cleared only when that dialog returns
    ''' OK.
    ''' </summary>
    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        If GridView1.SelectedRowsCount = 0 Then Exit Sub
        Dim accList As New List(Of Sales)

        For Each RowHandle As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(RowHandle) Then Continue For
            Dim obj As Object = GridView1.GetRow(RowHandle)


            If TypeOf obj Is DataRow Then
                Dim dRow As DataRow = obj
                accList.Add(SQL.ConvertToObject(Of Sales)(dRow))
            ElseIf TypeOf obj Is DataRowView Then
                Dim dRowView As DataRowView = obj
                accList.Add(SQL.ConvertToObject(Of Sales)(dRowView.Row))
            Else
                accList.Add(obj)
            End If

        Next

        Dim frm As New ImportForm2
        frm.SelectedSales = accList
        frm.ImportType = ImportForm2.Type.CopySales

        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            GridView1.ClearSelection()
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Lets SelectCellBySpace handle key presses on the grid, so selection can be toggled from the
    ''' keyboard.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Shows the change log for the row stored by the last right-click.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis Is Nothing Then Exit Sub
        DataLogHistory(AccHis)
    End Sub

    ''' <summary>
    ''' Converts the selected data rows to Sales in the same way as delete. The selection is cleared
    ''' and the status set back to ready before the modal SMS dialog opens, so the status bar does
    ''' not stay in the loading state while the dialog is up.
    ''' </summary>
    Private Sub SendSMSToolStripButton_Click(sender As Object, e As EventArgs) Handles SendSMSToolStripButton.Click
        If GridView1.SelectedRowsCount = 0 Then Exit Sub
        SetStatusLoading()

        Dim OList As New List(Of Object)
        For Each RowHandle As Integer In GridView1.GetSelectedRows
            If Not GridView1.IsGroupRow(RowHandle) Then
                OList.Add(GridView1.GetRow(RowHandle))
            End If
        Next

        Dim listKontak As New List(Of Object)
        For Each obj In OList
            Dim s As Sales = Nothing
            If TypeOf obj Is DataRowView Then
                s = LinQDataset.DataRowToObject(Of Sales)(CType(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                s = LinQDataset.DataRowToObject(Of Sales)(CType(obj, DataRow))
            Else
                s = obj
            End If
            listKontak.Add(s)
        Next

        GridView1.ClearSelection()

        Dim sms As New SMSForm
        SetStatusReady()
        With sms
            .ObjKontak = listKontak
            .IsParameter = True
            .Tipe = SMSForm.EnumTipe.Sales
            .TabSource = Query.EnumSource.Sales
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
            End If
            .Dispose()
        End With

    End Sub

    ''' <summary>
    ''' Sends to only the right-clicked row, wrapped in a one-item list because the SMS form takes a
    ''' list of contacts.
    ''' </summary>
    Private Sub SendSMSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SendSMSToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            Dim frm As New SMSForm
            Dim listKontak As New List(Of Object)
            listKontak.Add(AccHis)
            With frm
                .ObjKontak = listKontak
                .IsParameter = True
                .Tipe = SMSForm.EnumTipe.Sales
                .TabSource = Query.EnumSource.Sales
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                End If
                .Dispose()
            End With
        End If
    End Sub
End Class
