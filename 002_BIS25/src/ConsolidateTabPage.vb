' Lists consolidated account-history rows in a DevExpress grid, filtered by an optional date range
' and an optional branch, and lets the user delete rows, import new history and customize grid
' columns. Filter changes, toolbar buttons and grid keys all funnel into RefreshData, which
' rebuilds a WHERE clause from the filter controls, replaces the grid's data source, then
' reapplies the text quick filter and the row-count status. Deletion turns each chosen grid row
' into an ImportAccountHistory object before deleting it, and reloads only when at least one
' delete succeeded. Column header menu items carry their target column in Tag, so each menu
' handler reads the column back from the clicked item.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel
Imports DevExpress.XtraGrid.Views

Public Class ConsolidateTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Path of the XML file that Load restores the grid layout from and SaveLayout writes to. The
    ''' folder and file name are joined by plain concatenation, so LayoutFolder has to end with a
    ''' path separator.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return GlobalModule.LayoutFolder & "ConsolidateTabPage.xml"
        End Get
    End Property

    ''' <summary>
    ''' Many change events call this, so the two guards make it do nothing while the page is hidden
    ''' or before the grid has a window handle.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If Not Me.Visible Then Exit Sub
        If Not GridControl1.IsHandleCreated Then Exit Sub

        ' The status bar is only switched to loading and back to ready outside initialization.
        If Not IsInitializing Then SetStatusLoading()

        Dim filtercari As String = ""

        ' Both bounds are inclusive and are written as quoted yyyy-MM-dd strings, so the time part
        ' of each picker value is dropped.
        If DateCheckBox.Checked Then
            filtercari = " WHERE " & ZENTAVIO.AlriVio.DbColumns.RefDate & ">='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' AND " & ZENTAVIO.AlriVio.DbColumns.RefDate & "<='" & ToDateTimePicker.Value.ToString("yyyy-MM-dd") & "'"
        End If

        ' The branch condition starts the clause with WHERE when no date condition exists and is
        ' otherwise joined with AND. The branch column is qualified with the import account
        ' history table name, and the selected value is inserted as unquoted text.
        If BranchAccountNoMultiColumnComboBox.SelectedValue IsNot Nothing Then
            If filtercari = "" Then
                filtercari = " WHERE "
            Else
                filtercari = filtercari & " AND "
            End If
            filtercari = filtercari & ZENTAVIO.AlriVio.DbTable.ImportAccountHistory & "." & ZENTAVIO.AlriVio.DbColumns.BranchNo & "=" & BranchAccountNoMultiColumnComboBox.SelectedValue.ToString
        End If

        ' An empty filter string means no WHERE clause, so all rows of the consolidate view are
        ' loaded. The new source replaces every row the grid held before.
        GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.ConsolidateView, filtercari, False)

        ' The text filter and the count label are reapplied here because they belong to the grid
        ' view, not to the data that was just replaced.
        QuickFilter()
        If Not IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' The selected handles are captured once before the loop, so unselecting each row after its
    ''' edit form closes does not disturb the iteration. Group rows are skipped because they carry
    ''' no data object.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        Dim ListSelectedRows() As Integer = GridView1.GetSelectedRows()
        For Each row As Integer In ListSelectedRows
            If GridView1.IsGroupRow(row) Then Continue For
            EditAdjustmentForm(GridView1.GetRow(row))
            GridView1.UnselectRow(row)
        Next
    End Sub

    ''' <summary>
    ''' With RefreshWhenQuickFilter on, the data is queried again, and RefreshData then calls
    ''' QuickFilter itself. Otherwise only the in-memory grid filter is reapplied.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, ToolStripTextBox1.Text)
        SetInfo()
    End Sub

    ''' <summary>
    ''' DataRowCount counts the data rows that pass the current filter, so the label follows the
    ''' quick filter.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' The branch combo is bound before the first RefreshData so that its selection can feed the
    ''' filter. Data is loaded before the layout is restored so the grid already has columns for the
    ''' layout to apply to.
    ''' </summary>
    Private Sub AdjustmentTabPage_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        BIS25.Binding.BindBranchToComboBox(BranchAccountNoMultiColumnComboBox, Nothing)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()
        SetFormIcon(Me)
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout wins. Default column hiding and the date and currency formats are only
        ' applied while no layout file exists yet.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(ToolStripTextBox1)

        setDefaultGridview(GridView1)
    End Sub

    ''' <summary>
    ''' Closing disposes the page.
    ''' </summary>
    Private Sub AdjustmentTabPage_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub AdjustmentTabPage_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
    End Sub

    Private Sub NewToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub EditToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Selects or clears every row to match the checkbox state.
    ''' </summary>
    Private Sub ToolStripCheckBox1_CheckChanged(sender As System.Object, e As System.EventArgs) Handles ToolStripCheckBox1.CheckChanged
        SelectAll()
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles ToolStripTextBox1.KeyPress
        ' Exactly one of this handler and the TextChanged handler calls Filter, depending on
        ' PressEnterToSearch: with the setting on, filtering waits for Enter.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles ToolStripTextBox1.TextChanged
        ' With PressEnterToSearch off, every keystroke filters, and it re-queries the database
        ' when RefreshWhenQuickFilter is also on.
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' Deletes rows one at a time and reports each failure by its ImportAccountHistoryNo without
    ''' stopping the rest. On the key path, the selected rows are used, or the focused row when none
    ''' are selected. On the button path, only selected rows are used. An empty grid returns before
    ''' any prompt.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If GridView1.DataRowCount = 0 Then Exit Sub
        ' The confirmation is only asked when something is selected or focused, and answering No
        ' aborts before anything is deleted.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt() = Microsoft.VisualBasic.MsgBoxResult.No Then Exit Sub
        End If

        Dim IsSuccess As Boolean = False
        Dim ListDeleted = New List(Of Object)
        If IsFromKeyPress Then
            ' GetSelectedRows is read a second time below, which gives the same handles because
            ' nothing changes the selection between the two calls.
            If GridView1.GetSelectedRows.Length > 0 Then
                Dim ListSelectedRows() As Integer = GridView1.GetSelectedRows()
                For Each row As Integer In ListSelectedRows
                    If GridView1.IsGroupRow(row) Then Continue For
                    ListDeleted.Add(GridView1.GetRow(row))

                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then ListDeleted.Add(GridView1.GetFocusedRow)
            End If
        Else
            Dim ListSelectedRows() As Integer = GridView1.GetSelectedRows()
            For Each row As Integer In ListSelectedRows
                If GridView1.IsGroupRow(row) Then Continue For
                ListDeleted.Add(GridView1.GetRow(row))
            Next
        End If

        ' The loading status is set again on each pass because a failed delete resets it to ready
        ' before showing its message.
        For Each item As Object In ListDeleted
            If Not IsInitializing Then SetStatusLoading()
            Dim newContact As ZENTAVIO.ImportAccountHistory = Nothing
            ' Grid rows can come back as a DataRowView, a bare DataRow or an already typed object.
            ' The first two are mapped to ImportAccountHistory from their DataRow, and anything
            ' else is assigned as is.
            If TypeOf item Is DataRowView Then
                newContact = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.ImportAccountHistory)(CType(item, DataRowView).Row)
            ElseIf TypeOf item Is DataRow Then
                newContact = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.ImportAccountHistory)(CType(item, DataRow))
            Else
                newContact = item
            End If

            ' A positive affected-row count counts as success. With three rows where one fails,
            ' IsSuccess is still True, so the success message and the reload both follow the
            ' failure message.
            If SQL.Delete(newContact) > 0 Then
                IsSuccess = True
            Else
                SetStatusReady()
                MessageBox.ShowDeleteFailed(newContact.ImportAccountHistoryNo.ToString & " gagal dihapus")
            End If
        Next
        SetStatusReady()


        ' The grid is only reloaded when at least one row was actually removed.
        If IsSuccess Then
            MessageBox.ShowDeleteSuccess()
            RefreshData()
        End If
    End Sub

    Private Sub SaveToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    ''' <summary>
    ''' Opens the import dialog in its account-history mode. RefreshConsolidate runs only when the
    ''' dialog returns OK, and the dialog is disposed either way.
    ''' </summary>
    Private Sub OpenToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles OpenToolStripButton.Click
        Dim Form = New ImportForm
        Form.Status = ImportForm.StatusForm.AkunHistory
        If Form.ShowDialog() = DialogResult.OK Then
            RefreshConsolidate()
        End If
        Form.Dispose()
    End Sub

    ''' <summary>
    ''' The pickers are enabled only while the date filter is on, and the refresh adds or drops the
    ''' date condition.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    ''' <summary>
    ''' Each picker change queries again right away, so moving both bounds runs two queries.
    ''' </summary>
    Private Sub FromDateTimePicker_ValueChanged(sender As System.Object, e As System.EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub ToDateTimePicker_ValueChanged(sender As System.Object, e As System.EventArgs) Handles ToDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub BranchAccountNoMultiColumnComboBox_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles BranchAccountNoMultiColumnComboBox.SelectedIndexChanged
        RefreshData()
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

    ''' <summary>
    ''' Delete on the grid uses the key path of DeleteObject, which falls back to the focused row
    ''' when nothing is selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp

        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

#Region "POPUP MENU"

    ''' <summary>
    ''' The caption decides the click handler: the three freeze captions map to their handlers and
    ''' any other caption gets RenameHeader. The column is stored in Tag so the handler knows which
    ''' column was clicked.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = Nothing

        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                DxMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                DxMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                DxMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreezeColumn)
            Case Else
                DxMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        DxMenuItem.Tag = Column

        Return DxMenuItem
    End Function

    ''' <summary>
    ''' Each freeze handler ignores senders that are not menu items and takes the column from the
    ''' item's Tag.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DxMenuItem.Tag
            SetFreezeLeft(GridView1, Column)
        End If
    End Sub

    Private Sub unFreezeColumn(sender As Object, e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DxMenuItem.Tag
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DxMenuItem.Tag
            SetFreezeRight(GridView1, Column)
        End If
    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    ''' <summary>
    ''' Every format item opens FormatColumn for the tagged column.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        DxMenuItem.Tag = Column

        Return DxMenuItem
    End Function

    ''' <summary>
    ''' Only header menus that belong to a column are extended. Rename, change type and add column
    ''' are always added, remove only for unbound expression columns, and format only for the column
    ''' types that FormatColumn maps. Unfreeze is offered for columns fixed left or right, and
    ''' otherwise both freeze directions are offered.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim Menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If Menu.Column IsNot Nothing Then

                Menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, Menu.Column))
                Dim itm As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf TabPageInterface_ChangeColumnTypeHeader)
                itm.Tag = Menu.Column
                Menu.Items.Add(itm)
                Menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, Menu.Column))

                If IsFieldUnboundExpression(Menu.Column) Then
                    Menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, Menu.Column))
                End If

                ' These four types are the ones FormatColumn turns into DateTime or Numeric
                ' display formats.
                If Menu.Column.ColumnType = GetType(System.DateTime) Or _
                    Menu.Column.ColumnType = GetType(System.Int32) Or _
                    Menu.Column.ColumnType = GetType(System.Decimal) Or _
                    Menu.Column.ColumnType = GetType(System.Byte) Then
                    Menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, Menu.Column))
                End If

                If (Menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or Menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right) Then
                    Menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, Menu.Column))
                Else
                    Menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, Menu.Column))
                    Menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, Menu.Column))
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' After the column type changes, the data is queried again so the grid shows values for the
    ''' new type.
    ''' </summary>
    Private Sub TabPageInterface_ChangeColumnTypeHeader(sender As Object, e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the tagged column from GridView1, and does nothing when Tag holds no column.
    ''' </summary>
    Private Sub TabPageInterface_RemoveUnboundColumn(sender As Object, e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DxMenuItem.Tag
            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If

        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        DxMenuItem.Tag = Column

        Return DxMenuItem
    End Function


    ''' <summary>
    ''' The item passes its tagged column to AddUnboundColumn when clicked.
    ''' </summary>
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        DxMenuItem.Tag = Column

        Return DxMenuItem
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then

            Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DxMenuItem.Tag
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub


    ''' <summary>
    ''' Asks for a format string, then picks the format type from the column type: DateTime gives
    ''' DateTime; Int32, Decimal or Byte give Numeric; anything else gives None. For a Decimal
    ''' column and a currency pattern, the column becomes Numeric with that pattern.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DxMenuItem.Tag
            Dim ColumnFormat As String = BISGlobalFunction.FormatColumnResult(Column)

            Dim ColumnFormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType = GetType(System.DateTime) Then 'Date
                ColumnFormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(System.Int32) Or _
                    Column.ColumnType = GetType(System.Decimal) Or _
                    Column.ColumnType = GetType(System.Byte) Then
                ColumnFormatType = DevExpress.Utils.FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = ColumnFormatType
            Column.DisplayFormat.FormatString = ColumnFormat

            ' The format string is also set through GridView1's column of the same field name,
            ' which is the same column when the menu came from this grid.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = ColumnFormat
        End If
    End Sub

#End Region

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Despite its name, this sets display formats rather than captions: the reference date uses
    ''' the configured date format, and debit and credit use the currency format. Each column is
    ''' skipped when the grid does not have it.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.RefDate) IsNot Nothing Then
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.RefDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.RefDate).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.DateFormat
        End If

        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.Debit) IsNot Nothing Then
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.Debit).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.Debit).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.CurrencyFormat
        End If

        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.Credit) IsNot Nothing Then
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.Credit).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.Credit).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.CurrencyFormat
        End If
    End Sub

    ''' <summary>
    ''' Asks for a new caption and keeps the old one when the answer is blank or only whitespace.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DxMenuItem.Tag
            Dim CustomCaption As String = RenameColumnResult(Column)

            If CustomCaption.Trim <> "" Then 'Changing Grid Header
                Column.Caption = CustomCaption
                GridView1.Columns(Column.FieldName).Caption = CustomCaption
            End If
        End If
    End Sub

    ''' <summary>
    ''' This runs from RowCellClick on every click, so only a left-button click with Clicks equal to
    ''' 2 opens the focused row for editing.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim o As Object = GridView1.GetFocusedRow
                EditAdjustmentForm(o)
            End If
        End If
    End Sub

    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
    End Sub

    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    ''' <summary>
    ''' Writes to the same path that Load checks for, so the saved layout replaces the defaults the
    ''' next time the page opens.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
        End Get
    End Property

    ''' <summary>
    ''' A single click handler forwards to both the double-click and the right-click handlers, which
    ''' filter by button and click count themselves.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Public Sub GridviewCheckBoxSelectorColumnName(e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    ''' <summary>
    ''' KeyDown passes every key to SelectCellBySpace, while Delete is handled separately on KeyUp.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

End Class
