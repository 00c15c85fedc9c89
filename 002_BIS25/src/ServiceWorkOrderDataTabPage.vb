' Lists service work orders in a DevExpress grid as a tab page that fulfils TabPageInterface, and
' routes toolbar, keyboard and grid-menu actions to shared helpers in BISGlobalFunction,
' GlobalModule and MainForm. On load the module rights decide which of the new, edit and delete
' buttons show. RefreshData then queries rows through SQL.SelectInherit, with an optional date
' range, reapplies the quick filter and writes the row count to the main form's status bar. Column
' layout and formats are set up after that first load. A right-click stores the focused row as a
' work order in a field that the two history menu items later read.
Imports ZENTAVIO.AlriVio
Imports IxroRel.Control
Imports DevExpress
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel.AdoNetOOP.Sql
Imports IxroRel.Linq
Imports ZENTAVIO.AlriVio.Query
Imports System.ComponentModel
Imports BIS25.BISGlobalFunction

Public Class ServiceWorkOrderDataTabPage

    Implements TabPageInterface

    ''' <summary>
    ''' Rebuilds the grid's data source only once the grid control's window handle exists, so calls
    ''' raised by the date controls before the form is shown do nothing. The status bar switches to
    ''' loading and back to ready only when IsInitializing is false.
    ''' </summary>
    Sub RefreshData() Implements TabPageInterface.RefreshData
        ' DbTable as Field Table Name
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then
                SetStatusLoading()
            End If

            ' doFilter starts empty so PutAndOrWhere can decide how to join the date condition;
            ' with the checkbox clear, only the ORDER BY clause below is passed to the query.
            Dim doFilter As String = ""


            If DateCheckBox.Checked Then
                ' Both bounds are inclusive and are cut to yyyy-MM-dd text, so the pickers' time
                ' parts are dropped; choosing the 2nd and the 5th of a month compares the order
                ' date against those two day strings.
                doFilter = GlobalModule.PutAndOrWhere(doFilter, DbTable.ServiceWorkOrder & "." & DbColumns.ServiceWorkOrderDate & " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' " & _
                                               "And " & DbTable.ServiceWorkOrder & "." & DbColumns.ServiceWorkOrderDate & " <= '" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
            End If

            ' The sort is appended after any condition, so the newest work orders come first
            ' whether or not a date range is applied.
            doFilter &= " ORDER BY " & DbColumns.ServiceWorkOrderDate & " DESC"

            ' Replacing the data source drops the previously loaded rows; QuickFilter runs right
            ' after so the filter box text applies to the new rows and the count reflects them.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.ServiceWorkOrderInherit, doFilter, False)

            QuickFilter()

            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' Hands the grid and its multi-select flag to the shared save routine, which decides what
        ' to write out.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Closing the page disposes it, so it cannot be shown again afterwards.
    ''' </summary>
    Private Sub SalesmanTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Both focus and activation refresh the status bar, so returning to this tab shows this grid's
    ''' count.
    ''' </summary>
    Private Sub SalesmanTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' With RefreshWhenQuickFilter on, the filter re-queries the database; RefreshData itself ends
    ''' in QuickFilter. Otherwise only the rows already loaded are filtered.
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
    ''' GridView1.DataRowCount counts the data rows that pass the current filter, so with 12 of 40
    ''' loaded rows matching the label reads "Count: 12".
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & CStr(GridView1.DataRowCount)
    End Sub

    Private Sub SalesmanTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
       
        ' Delete is hidden only when CanDelete returns AuthorizeType.No, while the new and edit
        ' buttons take their visibility straight from the boolean rights checks.
        If (SQL.CanDelete(thisModule, ObjectTypes.Module) = AuthorizeType.No) Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Module)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Module)


        GlobalModule.SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        SetButtonBackColor()

        ' The column steps below look columns up in GridView1, so they run after the first data
        ' load has filled the grid.
        RefreshData()

        AddColumn(GridView1)
        ' A saved layout file takes precedence; DefaultHideColumn runs only when no layout has
        ' been saved yet.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If


        ' RenameColumn runs after the restore and fills only formats that are still None, so a
        ' format stored in the layout is kept.
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        
        setDefaultGridview(GridView1)

    End Sub

    ''' <summary>
    ''' Enter triggers Filter only when PressEnterToSearch is set; the TextChanged handler below
    ''' covers the other setting, so exactly one of the two handlers filters for any given setting.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then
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
        SelectAll()
    End Sub

    ''' <summary>
    ''' No module access and a delete right of AuthorizeType.No each end in the same no-access
    ''' message; the grid is not touched in either case.
    ''' </summary>
    Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ObjectTypes.Module) Then
            MessageBox.ShowNoAccess()
        ElseIf (SQL.CanDelete(thisModule, ObjectTypes.Module) = AuthorizeType.No) Then
            MessageBox.ShowNoAccess()
        Else
            ' An empty grid returns quietly, before any prompt is shown.
            If GridView1.DataRowCount = 0 Then
                Exit Sub
            End If
            ' The prompt appears when rows are selected or a row is focused; answering No stops
            ' before any rows are collected.
            If (GridView1.SelectedRowsCount > 0) Or (Not GridView1.GetFocusedRow Is Nothing) Then
                If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            Dim HasDeleted As Boolean = False
            Dim List As New List(Of Object) 'object can be ServiceWorkOrder or DataRowView or DataRow

            ' From the Delete key, the selected rows are used when any exist, otherwise the
            ' focused row; from the toolbar button only selected rows count, so a focused but
            ' unselected row is left alone. Group rows are skipped on both paths.
            If IsFromKeyPress Then
                If GridView1.GetSelectedRows.Length > 0 Then
                    For Each i As Integer In GridView1.GetSelectedRows
                        If GridView1.IsGroupRow(i) Then

                        Else
                            List.Add(GridView1.GetRow(i))
                        End If
                    Next
                Else
                    If GridView1.GetFocusedRow IsNot Nothing Then List.Add(GridView1.GetFocusedRow)
                End If
            Else
                For Each i As Integer In GridView1.GetSelectedRows
                    If Not GridView1.IsGroupRow(i) Then List.Add(GridView1.GetRow(i))
                Next
            End If


            ' Each collected row may be a DataRowView, a DataRow or a work order object. The first
            ' two are mapped to a ServiceWorkOrder through LinQDataset.DataRowToObject, and
            ' anything else is cast directly.
            Dim Result As New List(Of ZENTAVIO.ServiceWorkOrder)
            For Each a As Object In List
                SetStatusLoading()
                Dim so As ZENTAVIO.ServiceWorkOrder = Nothing
                If TypeOf (a) Is DataRowView Then
                    so = LinQDataset.DataRowToObject(Of ZENTAVIO.ServiceWorkOrder)(DirectCast(a, DataRowView).Row)
                ElseIf TypeOf (a) Is DataRow Then
                    so = LinQDataset.DataRowToObject(Of ZENTAVIO.ServiceWorkOrder)(DirectCast(a, DataRow))
                Else
                    so = DirectCast(a, ZENTAVIO.ServiceWorkOrder)
                End If
                Result.Add(so)
            Next

            ' All work orders go to the stored procedure call in one batch, and only when at least
            ' one was collected; HasDeleted becomes true only when that call returns True.
            If Not Result Is Nothing Then
                If (Result.Count > 0) Then
                    If SQL.DeleteServiceWorkOrderWithSP(Result, Nothing, True) Then HasDeleted = True
                End If
            End If

            SetStatusReady()

            ' The grid is re-queried only after a reported deletion, so a failed delete leaves the
            ' current rows on screen.
            If HasDeleted Then
                RefreshData()
            End If
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Opens the edit form for each selected non-group row and unselects it afterwards, so rows
    ''' already handled no longer count as selected.
    ''' </summary>
    Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then

            Else
                EditServiceWorkOrder(GridView1.GetRow(i))
                GridView1.UnselectRow(i)
            End If

        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewServiceWorkOrder(Nothing)
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        [Save]()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' One click event feeds both handlers, and each checks the mouse button itself: a left
    ''' double-click edits and a right click opens the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)

    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' Passing True lets the focused row be deleted when nothing is selected.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn
        ''Add Column

    End Sub

    ''' <summary>
    ''' The caption is matched against the freeze and unfreeze captions from GlobalModule to pick
    ''' the handler. Any other caption, such as the rename caption, gets RenameHeader. The column is
    ''' kept in Tag so the handler knows which column to act on.
    ''' </summary>
    Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim a As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                a = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case GlobalModule.freezeRightCaption
                a = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case GlobalModule.unFreezeCaption
                a = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                a = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        a.Tag = Column
        Return a
    End Function

    ''' <summary>
    ''' The freeze handlers read the column back from the menu item's Tag and ignore senders that
    ''' are not DXMenuItem.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = DirectCast(item.Tag, GridColumn)
            SetFreezeLeft(GridView1, col)
        End If
    End Sub

    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = DirectCast(item.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, col)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = DirectCast(item.Tag, GridColumn)
            SetFreezeRight(GridView1, col)
        End If
    End Sub

    Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn


    End Sub

    ''' <summary>
    ''' The column travels in Tag to FormatColumn, which reads it back when the item is clicked.
    ''' </summary>
    Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim a As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        a.Tag = Column
        Return a
    End Function

    ''' <summary>
    ''' Entries are added only to column header menus that have a column. Rename, change type and
    ''' add column are always offered. Remove appears only for unbound expression columns, and
    ''' format only for DateTime, Integer, Decimal and Byte columns. A column fixed left or right
    ''' gets unfreeze; any other column gets both freeze options.
    ''' </summary>
    Sub GridViewPopupMenuShowing(ByVal sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim column As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If Not column.Column Is Nothing Then
                column.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, column.Column))
                Dim ChangeColumnTypeToolstipMenuItem As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                ChangeColumnTypeToolstipMenuItem.Tag = column.Column
                column.Items.Add(ChangeColumnTypeToolstipMenuItem)


                column.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, column.Column))

                If IsFieldUnboundExpression(column.Column) Then
                    column.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, column.Column))
                End If


                If column.Column.ColumnType Is GetType(DateTime) Or column.Column.ColumnType Is GetType(Integer) Or column.Column.ColumnType Is GetType(Decimal) Or column.Column.ColumnType Is GetType(Byte) Then
                    column.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, column.Column))
                End If

                If column.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or column.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    column.Items.Add(CreateDXMenuItem(unFreezeCaption, column.Column))
                Else
                    column.Items.Add(CreateDXMenuItem(freezeLeftCaption, column.Column))
                    column.Items.Add(CreateDXMenuItem(freezeRightCaption, column.Column))
                End If
            End If
        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ' After the column type is changed, RefreshData reloads the rows so the grid shows values
        ' under the new type.
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        ' The column is taken from the menu item's Tag and removed from GridView1 only when one is
        ' present.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(item.Tag, GridColumn)
            If Not col Is Nothing Then GridView1.Columns.Remove(col)
        End If
    End Sub

    Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim a As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        a.Tag = Column
        Return a
    End Function

    Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim a As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        a.Tag = Column
        Return a
    End Function

    ''' <summary>
    ''' Passes the column held in the menu item's Tag to the shared helper that adds the unbound
    ''' column.
    ''' </summary>
    Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(item.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(col)
        End If
    End Sub

    Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = DirectCast(item.Tag, GridColumn)
            ' The format string comes from FormatColumnResult. The format type follows the column
            ' type: DateTime columns get DateTime, Integer, Decimal and Byte get Numeric, and any
            ' other type gets None. These are the same types for which the menu offers formatting.
            Dim result As String = FormatColumnResult(Column)


            Dim FormatType As Utils.FormatType = Utils.FormatType.None
            If Column.ColumnType Is GetType(DateTime) Then
                FormatType = Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                FormatType = Utils.FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = FormatType
            Column.DisplayFormat.FormatString = result

            ' The same format string is also written to the column found by field name in
            ' GridView1.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = result
        End If
    End Sub

    ''' <summary>
    ''' One file per page inside LayoutFolder; Load restores from it and SaveLayout writes to it.
    ''' </summary>
    Shadows ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return GlobalModule.LayoutFolder & "ServiceWorkOrderDataTabPage.xml"
        End Get
      
    End Property

    Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub


    ''' <summary>
    ''' ServiceWorkOrderDate, IndentDate and TanggalAkhirIndent get the date format from MySettings,
    ''' and TotalPrice gets the currency format. Each column is skipped when it is missing from the
    ''' grid or already has a format type.
    ''' </summary>
    Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn
        If Not grid.Columns(DbColumns.ServiceWorkOrderDate) Is Nothing Then
            If grid.Columns(DbColumns.ServiceWorkOrderDate).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.ServiceWorkOrderDate).DisplayFormat.FormatType = Utils.FormatType.DateTime
                grid.Columns(DbColumns.ServiceWorkOrderDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If


        If Not grid.Columns(DbColumns.TotalPrice) Is Nothing Then
            If grid.Columns(DbColumns.TotalPrice).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.TotalPrice).DisplayFormat.FormatType = Utils.FormatType.Numeric
                grid.Columns(DbColumns.TotalPrice).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If

        If Not grid.Columns(DbColumns.IndentDate) Is Nothing Then
            If grid.Columns(DbColumns.IndentDate).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.IndentDate).DisplayFormat.FormatType = Utils.FormatType.DateTime
                grid.Columns(DbColumns.IndentDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If

        If Not grid.Columns(DbColumns.TanggalAkhirIndent) Is Nothing Then
            If grid.Columns(DbColumns.TanggalAkhirIndent).DisplayFormat.FormatType = Utils.FormatType.None Then
                grid.Columns(DbColumns.TanggalAkhirIndent).DisplayFormat.FormatType = Utils.FormatType.DateTime
                grid.Columns(DbColumns.TanggalAkhirIndent).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
    End Sub

    Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = DirectCast(item.Tag, GridColumn)
            Dim Result As String = RenameColumnResult(Column)
            ' A blank or whitespace-only answer leaves the caption unchanged.
            If Not Result.Trim = "" Then
                Column.Caption = Result
                GridView1.Columns(Column.FieldName).Caption = Result
            End If
        End If
    End Sub

    Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            ' Counts of two or more are treated as a double-click, and the focused row, not a row
            ' taken from e, is passed to the edit routine.
            If e.Clicks >= 2 Then 'doubleClick
                Dim row As Object = GridView1.GetFocusedRow

                EditServiceWorkOrder(row)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The work order last right-clicked. RowcellRightClick sets it and the two history menu
    ''' handlers read it; it keeps its value until the next right-click.
    ''' </summary>
    Dim serviceworkorderhis As ZENTAVIO.ServiceWorkOrder = Nothing

    Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim row As Object = GridView1.GetFocusedRow

            ' DataRow and DataRowView rows are converted with SQL.ConvertToObject; any other row
            ' object is assigned as it is.
            If TypeOf row Is DataRow Then
                serviceworkorderhis = SQL.ConvertToObject(Of ZENTAVIO.ServiceWorkOrder)(row)
            ElseIf TypeOf row Is DataRowView Then
                serviceworkorderhis = SQL.ConvertToObject(Of ZENTAVIO.ServiceWorkOrder)(DirectCast(row, DataRowView).Row)
            Else
                serviceworkorderhis = row
            End If


            ' The context menu opens at the click location only when a work order was obtained
            ' from the focused row.
            If Not serviceworkorderhis Is Nothing Then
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
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.ServiceWorkOrder
        End Get

    End Property

    Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' KeyDown forwards to SelectCellBySpace, which acts on GridView1 with the pressed key.
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryToolStripMenuItem.Click
        ' The menu acts on the work order stored at the last right-click and does nothing if none
        ' was stored.
        If Not serviceworkorderhis Is Nothing Then
            DataServiceWorkOrderHistory(serviceworkorderhis)
        End If
    End Sub

    ''' <summary>
    ''' Each picker change re-queries at once; with the checkbox clear the pickers are disabled and
    ''' the query leaves their values out.
    ''' </summary>
    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' Ticking or clearing the checkbox enables the pickers to match and re-queries, so the
        ' date range is applied or removed at once.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Passes the stored work order to DataLogHistory, and only when a right-click has set one.
        If Not serviceworkorderhis Is Nothing Then
            DataLogHistory(serviceworkorderhis)
        End If
    End Sub
End Class
