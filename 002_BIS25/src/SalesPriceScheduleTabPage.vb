' Shows sales price schedules in a grid on a tab page and implements the shared tab-page interface
' for it: loading, filtering, deleting, printing, saving, layout and column menus. Data comes from
' SQL.SelectInherit, with an optional date-range Where clause built from the toolbar pickers.
' After each load the quick-filter text is reapplied and the row count on the main form's status
' bar is updated. The Load handler loads data before restoring or defaulting the column layout,
' because the grid's columns come from that data. Column context-menu items carry their GridColumn
' in Tag, and every menu handler reads the column back from there.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.Linq

Public Class SalesPriceScheduleTabPage
    Implements TabPageInterface

    Public Sub RefreshData() Implements TabPageInterface.RefreshData

        ' Does nothing until the grid has a window handle, so calls that arrive before then (for
        ' example from picker or checkbox events) are dropped rather than queued.
        If GridControl1.IsHandleCreated Then
            ' Status changes are skipped while IsInitializing is set, so startup does not flash
            ' the loading indicator.
            If Not IsInitializing Then SetStatusLoading()
            Dim Filter = ""
            ' A row matches if its FromDate or its ToDate falls inside the picker range, inclusive
            ' at both ends. With a range of day 10 to day 20, a row from day 5 to day 15 matches
            ' through ToDate, but a row from day 5 to day 25 matches neither clause and is left
            ' out, even though it spans the range.
            If DateCheckBox.Checked Then
                Filter = " Where ( " & DbColumns.FromDate & ">='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' AND " & DbColumns.FromDate & "<='" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "' ) OR (" & DbColumns.ToDate & ">='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' AND " & DbColumns.ToDate & "<='" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "')"
            End If
            ' An empty Filter loads every row. The grid's data source is replaced on each call, so
            ' earlier selections and focus are not carried over.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.SalesPriceScheduleInherit, Filter, False)
            GridControl1.RefreshDataSource()
            ' Reapplies the toolbar search text to the newly loaded rows and refreshes the count
            ' label.
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each RowIndex As Integer In GridView1.GetSelectedRows()
            If GridView1.IsGroupRow(RowIndex) Then Continue For
            GridView1.UnselectRow(RowIndex)
        Next
    End Sub

    ''' <summary>
    ''' The RefreshWhenQuickFilter setting decides whether a search reloads from the database first
    ''' or only filters the rows already loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' The grid filtering itself is done by MainForm.QuickFilter. SetInfo then reports the
        ' count after that filter.
        MainForm.QuickFilter(GridView1, ToolStripTextBox1.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        ' DataRowCount counts the data rows the view currently shows, so the label reflects the
        ' active filter and excludes group rows.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' IsMultiSelect is passed through, so the shared save routine can tell whether the user
        ' may have picked a subset of rows.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor

        ' Follows the main form's colour so the toolbar matches the rest of the application.
        VToolStrip1.BackColor = MainForm.BackColor

    End Sub

    Private Sub AdjustmentTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        SetButtonBackColor()

        SetFormIcon(Me)

        ' Data must be loaded before the layout step, because AddColumn, RestoreLayout and
        ' RenameColumn all work on the columns created from the data source.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout takes priority. The default hiding and date and price formats are applied
        ' only when this page has no layout file yet.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If


        ' Main-form list and toolbar settings plus the shared grid defaults are applied last, so
        ' they sit on top of whichever layout was chosen.
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(ToolStripTextBox1)
        BISGlobalFunction.setDefaultGridview(GridView1)

    End Sub

    Private Sub AdjustmentTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Dispose()
    End Sub

    Private Sub AdjustmentTabPage_GotFocus(sender As Object, e As EventArgs) Handles MyBase.GotFocus
        SetInfo()
    End Sub

    Private AccHis As SalesPriceSchedule = Nothing
    Private Sub AccountHistoryTabPage_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        SetInfo()
    End Sub

    Sub CreateNew() Implements TabPageInterface.CreateNew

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

    Private Sub ToolStripCheckBox1_CheckChanged(sender As Object, e As EventArgs) Handles ToolStripCheckBox1.CheckChanged
        SelectAll()
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ToolStripTextBox1.KeyPress
        ' Together with the TextChanged handler, this means a search runs either on each Enter
        ' press or on each text change, depending on PressEnterToSearch, never both.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub


    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox1.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected schedules after confirmation. IsFromKeyPress is True when called from
    ''' the Delete key, and then the focused row is used if nothing is selected. The toolbar button
    ''' path uses only the selected rows.
    ''' </summary>
    Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject

        ' An empty view returns before any prompt, so pressing Delete on an empty grid does
        ' nothing.
        If GridView1.DataRowCount = 0 Then Exit Sub
        ' The confirmation appears only when something is selected or focused. Answering No ends
        ' the whole operation.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow() IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If

        Dim isDeleted As Boolean = False
        Dim RowHandleList As New List(Of Object)
        If IsFromKeyPress Then

            ' Keyboard path: selected rows win. Otherwise the single focused row is deleted, so
            ' Delete still works when the user has only clicked a cell.
            If GridView1.GetSelectedRows().Length > 0 Then
                For Each RowHandle As Integer In GridView1.GetSelectedRows()

                    ' Group rows have no underlying record, so they are skipped. Selecting only
                    ' group headers therefore deletes nothing.
                    If GridView1.IsGroupRow(RowHandle) Then
                        Continue For
                    End If

                    RowHandleList.Add(GridView1.GetRow(RowHandle))

                Next
            Else
                If GridView1.GetFocusedRow() IsNot Nothing Then RowHandleList.Add(GridView1.GetFocusedRow())
            End If
        Else
            ' Toolbar path: only explicitly selected data rows are collected, with no focused-row
            ' fallback.
            For Each RowHandle As Integer In GridView1.GetSelectedRows()
                If GridView1.IsGroupRow(RowHandle) Then
                    Continue For
                End If
                RowHandleList.Add(GridView1.GetRow(RowHandle))

            Next
        End If

        Dim ItemList As New List(Of SalesPriceSchedule)

        ' Each grid row is turned into a SalesPriceSchedule whatever shape the data source gives
        ' it: a DataRowView or DataRow is converted, and anything else is cast directly.
        For Each row In RowHandleList
            If Not IsInitializing Then SetStatusLoading()

            Dim item As SalesPriceSchedule = Nothing

            If TypeOf row Is DataRowView Then
                item = LinQDataset.DataRowToObject(Of SalesPriceSchedule)(DirectCast(row, DataRowView).Row)
            ElseIf TypeOf row Is DataRow Then
                item = LinQDataset.DataRowToObject(Of SalesPriceSchedule)(DirectCast(row, DataRow))
            Else
                ' DirectCast throws if the row is some other type, so the data source must hold
                ' DataRows, DataRowViews or SalesPriceSchedule objects.
                item = DirectCast(row, SalesPriceSchedule)
            End If

            ItemList.Add(item)

        Next

        If ItemList IsNot Nothing AndAlso ItemList.Count > 0 Then

            ' All collected items go to the stored-procedure delete in one call. The grid reloads
            ' only when that call reports success, so a failed delete leaves the current rows on
            ' screen.
            If SQL.DeleteSalesPriceScheduleWithSP(ItemList, Nothing, True) Then
                isDeleted = True
            End If
        End If

        ' Runs unconditionally, ending the loading status set inside the loop even when nothing
        ' was converted.
        SetStatusReady()

        If isDeleted Then
            RefreshData()
        End If

    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub OpenToolStripButton_Click(sender As Object, e As EventArgs) Handles OpenToolStripButton.Click

        ' The import dialog is set to the sales-price-schedule import mode. The schedule refresh
        ' runs only when the dialog returns OK, and the form is disposed in every case.
        Dim ImportForm As New ImportForm
        ImportForm.Status = ImportForm.StatusForm.SalesPriceSchedule
        If ImportForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            RefreshSalesPriceSchedule()
        End If
        ImportForm.Dispose()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' The pickers are enabled only while the date filter is active. Toggling the checkbox
        ' reloads immediately so the Where clause is added or dropped.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub



    ''' <summary>
    ''' Every change of either picker reloads from the database while the handle exists. This
    ''' happens even when the date filter is off, in which case the reload has no date clause.
    ''' </summary>
    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub


    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' Builds a column context-menu item whose click handler depends on the caption. The three
    ''' freeze captions map to their freeze handlers, and any other caption, including the rename
    ''' caption, falls through to RenameHeader.
    ''' </summary>
    Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem

        Dim mnuItem As DevExpress.Utils.Menu.DXMenuItem = Nothing

        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                mnuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case GlobalModule.freezeRightCaption
                mnuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case GlobalModule.unFreezeCaption
                mnuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                mnuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select

        ' The handlers receive only the menu item as sender, so the target column travels in Tag.
        mnuItem.Tag = Column

        Return mnuItem
    End Function


    ''' <summary>
    ''' Pins the column held in the menu item's Tag to the left edge. The unFreeze and freezeRight
    ''' handlers below follow the same pattern with their own shared routine.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim mnuItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(mnuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, Column)
        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim mnuItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(mnuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim mnuItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(mnuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If
    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat

        ' The menu item only triggers FormatColumn. The format string itself is chosen when the
        ' item is clicked.
        Dim mnuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        mnuItem.Tag = Column

        Return mnuItem
    End Function


    ''' <summary>
    ''' Asks for a format string and applies it with a FormatType based on the column's data type:
    ''' DateTime gets DateTime formatting, Integer, Decimal and Byte get Numeric, and other types
    ''' get None.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn

        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim mnuItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(mnuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim formatstr As String = BISGlobalFunction.FormatColumnResult(Column)
            Dim FormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None

            If Column.ColumnType = GetType(DateTime) Then
                FormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                FormatType = DevExpress.Utils.FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = FormatType
            Column.DisplayFormat.FormatString = formatstr
            ' Writes the string to GridView1's column with the same field name as well, so the
            ' format reaches the grid even if the Tag column is a different instance.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = formatstr

        End If

    End Sub


    ''' <summary>
    ''' Adds this page's items to a column header menu in a fixed order: rename, change type, add
    ''' column, remove (only for unbound-expression columns), format (only for date and numeric
    ''' types), then either unfreeze or the two freeze options.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing

        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim ColumnMenu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If ColumnMenu.Column IsNot Nothing Then
                ColumnMenu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, ColumnMenu.Column))
                Dim menuItemCol As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                menuItemCol.Tag = ColumnMenu.Column
                ColumnMenu.Items.Add(menuItemCol)
                ColumnMenu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, ColumnMenu.Column))

                If BISGlobalFunction.IsFieldUnboundExpression(ColumnMenu.Column) Then
                    ColumnMenu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, ColumnMenu.Column))
                End If

                If ColumnMenu.Column.ColumnType = GetType(DateTime) Or ColumnMenu.Column.ColumnType = GetType(Integer) Or ColumnMenu.Column.ColumnType = GetType(Decimal) Or ColumnMenu.Column.ColumnType = GetType(Byte) Then
                    ColumnMenu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, ColumnMenu.Column))
                End If

                ' A column fixed on either side gets only Unfreeze. An unfixed column gets both
                ' freeze directions.
                If ColumnMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or ColumnMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    ColumnMenu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, ColumnMenu.Column))
                Else
                    ColumnMenu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, ColumnMenu.Column))
                    ColumnMenu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, ColumnMenu.Column))
                End If


            End If
        End If

    End Sub

    ''' <summary>
    ''' The grid reloads after a type change, so the column shows data under its new type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column taken from the menu item's Tag from GridView1. A null Tag is ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn

        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim mnuItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(mnuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            If column IsNot Nothing Then
                GridView1.Columns.Remove(column)
            End If
        End If

    End Sub

    Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField

        Dim mnuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        mnuItem.Tag = Column

        Return mnuItem
    End Function

    Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn

        Dim mnuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        mnuItem.Tag = Column

        Return mnuItem
    End Function

    ''' <summary>
    ''' The Tag column is passed as the reference column to the shared routine that adds an unbound
    ''' column.
    ''' </summary>
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn

        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim mnuItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(mnuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)


            BISGlobalFunction.AddUnboundColumn(column)
        End If

    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' A fixed file name per tab page keeps this grid's layout separate. Load reads this
            ' file and SaveLayout writes it.
            Return LayoutFolder & "SalesPriceScheduleTabPage.xml"
        End Get
    End Property

    Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Applies default display formats: date format on the two date columns and currency format on
    ''' the price column. A column is changed only if it exists and has no format type yet, so
    ''' formats already set are kept.
    ''' </summary>
    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn

        If grid.Columns(DbColumns.FromDate) IsNot Nothing Then
            If grid.Columns(DbColumns.FromDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.FromDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.FromDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If

        If grid.Columns(DbColumns.ToDate) IsNot Nothing Then
            If grid.Columns(DbColumns.ToDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.ToDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.ToDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If

        If grid.Columns(DbColumns.SalesPrice) IsNot Nothing Then
            If grid.Columns(DbColumns.SalesPrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.SalesPrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.SalesPrice).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If


    End Sub

    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim mnuItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(mnuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            ' A blank or whitespace-only result is ignored, so the current caption stays when the
            ' user enters nothing.
            Dim newName As String = BISGlobalFunction.RenameColumnResult(Column)

            If Not newName.Trim = "" Then


                Column.Caption = newName
                ' As in FormatColumn, the caption is also set on GridView1's column with the same
                ' field name.
                GridView1.Columns(Column.FieldName).Caption = newName
            End If

        End If
    End Sub

    ''' <summary>
    ''' RowCellClick passes every click here. Only a left-button click with a click count of 2 acts,
    ''' using the focused row's object.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim adj = GridView1.GetFocusedRow()

                BISGlobalFunction.EditAdjustmentForm(adj)
            End If
        End If

    End Sub

    Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then

        End If
    End Sub


    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    ''' <summary>
    ''' The toolbar checkbox state decides whether MainForm.SelectAll selects or clears all rows of
    ''' this grid.
    ''' </summary>
    Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    Public ReadOnly Property thisModule As Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return Query.ModuleItemTypes.FormAdjustment
        End Get
    End Property

    ''' <summary>
    ''' The same click event goes to both the double-click and right-click handlers, and each one
    ''' checks the button and click count it needs.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub


    ''' <summary>
    ''' Uses KeyUp, so one delete runs per key release rather than repeating while the key is held.
    ''' True turns on the focused-row fallback.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If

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

    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        ' KeyDown is passed to the shared routine that toggles selection of the current cell with
        ' the space key.
        GridviewCheckBoxSelectorColumnName(e)

    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' The history log opens only when a schedule has been assigned to AccHis. Otherwise the
        ' menu item does nothing.
        If AccHis IsNot Nothing Then
            DataLogHistory(AccHis)
        End If
    End Sub
End Class
