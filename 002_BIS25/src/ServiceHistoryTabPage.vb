' Lists service history records in a DevExpress grid on a tab page. It loads them through
' SQL.SelectInherit using a WHERE clause built from the login role's customer filter and an
' optional date range, then narrows the loaded rows on the client with the quick-filter text.
' Toolbar buttons, key presses and row clicks route into the TabPageInterface members, which check
' module permissions and pass creating, editing, deleting, printing and saving to
' BISGlobalFunction. Column header menus are built on each popup from DXMenuItem objects whose Tag
' carries the target GridColumn, and the click handlers read that column back. A right-click
' converts the focused row into a ServiceHistory kept in Acchis, which the context menu's history
' item later uses.
Imports IxroRel
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu

Partial Public Class ServiceHistoryTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Does nothing until the grid's handle exists, so a picker or checkbox change fired before the
    ''' control is shown loads no data. The status bar is left alone while IsInitializing is set.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then

            If Not IsInitializing Then
                SetStatusLoading()
            End If

            ' The clause starts empty and gets a WHERE only for the FilterByDetails and
            ' FilterByCategory roles; any other filter method loads rows for every customer.
            Dim Filter As String = ""
            If GlobalModule.SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                Filter = " where " + GlobalModule.SQL.CustomerIn
            ElseIf GlobalModule.SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                Filter = " where " + GlobalModule.SQL.CustomerTypeIn
            End If

            If DateCheckBox.Checked Then
                ' The dates are written as yyyy-MM-dd with the time dropped, and both bounds use
                ' inclusive comparisons. PutAndOrWhere receives the current clause, which may
                ' still be empty when the role adds no customer filter.
                Filter = PutAndOrWhere(Filter, DbTable.ServiceHistory & "." & DbColumns.ServiceHistoryDate & " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & DbTable.ServiceHistory & "." & DbColumns.ServiceHistoryDate & " <= '" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
            End If

            ' ORDER BY always goes after any WHERE so the newest records come first; with no
            ' conditions the string is only this ORDER BY clause.
            Filter = Filter + " ORDER BY " + DbColumns.ServiceHistoryDate + " desc"

            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.ServiceHistoryInherit, Filter)

            ' Reapplies the text box filter to the new data source, so a reload keeps the user's
            ' quick filter and SetInfo updates the count.
            QuickFilter()

            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Disposes the page when its form closes.
    ''' </summary>
    Private Sub ServiceTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Focus and activation both call SetInfo so the shared status bar shows this page's count
    ''' rather than another tab's.
    ''' </summary>
    Private Sub ServiceTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub
    ''' <summary>
    ''' The RefreshWhenQuickFilter setting decides whether filter text triggers a full database
    ''' reload, which itself ends in QuickFilter, or only the client-side filter.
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
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows the view currently holds after filtering, without
        ' group rows.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub
    ''' <summary>
    ''' With PressEnterToSearch on, filtering waits for Enter (character 13). With it off, the
    ''' TextChanged handler below filters on every keystroke, so exactly one of the two handlers
    ''' acts.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(13) Then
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
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub
    ''' <summary>
    ''' Delete is hidden only when the permission is AuthorizeType.None, while the insert and update
    ''' results are used directly as visibility flags.
    ''' </summary>
    Private Sub ServiceTabPage_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If SQL.CanDelete(thisModule, ObjectTypes.Detail) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Detail)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Detail)
        SetFormIcon(Me)
        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.SaveLayout)
        ' Data is loaded before the layout is restored or defaults are applied, so the grid
        ' columns already exist when they are configured.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file takes precedence; the default hiding and date formatting run only
        ' when no file is at LayoutName.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If
        ' Cells stay read-only; changes go through the edit and new forms instead.
        GridView1.OptionsBehavior.Editable = False
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub
    Private Sub RefreshToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub
    ''' <summary>
    ''' Checks module access first, then delete permission, showing the no-access message for either
    ''' failure. An empty grid returns silently, and answering No to the prompt cancels the delete.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject

        Dim thisModule As ModuleItemTypes = Me.thisModule
        If Not SQL.HasModule(thisModule, ObjectTypes.Detail) Then
            MessageBox.ShowNoAccess()
        ElseIf SQL.CanDelete(thisModule, ObjectTypes.Detail) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
        Else
            If GridView1.DataRowCount = 0 Then Return
            If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
                If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Return
            End If

            Dim success As Boolean = False
            Dim Rows As New List(Of Object)

            ' A Delete key press uses the selected rows and falls back to the focused row when
            ' nothing is selected. The toolbar button uses selected rows only, so a row that is
            ' only focused is not deleted. Group rows are skipped because they hold no record.
            If IsFromKeyPress Then
                If GridView1.GetSelectedRows.Length > 0 Then
                    For Each Row As Integer In GridView1.GetSelectedRows
                        If GridView1.IsGroupRow(Row) Then Continue For
                        Rows.Add(GridView1.GetRow(Row))
                    Next
                Else
                    If GridView1.GetFocusedRow IsNot Nothing Then Rows.Add(GridView1.GetFocusedRow)
                End If
            Else
                For Each Row As Integer In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(Row) Then Continue For
                    Rows.Add(GridView1.GetRow(Row))
                Next
            End If

            Dim Ah As New List(Of ServiceHistory)
            For Each row1 In Rows
                SetStatusLoading()
                Dim act As ServiceHistory = Nothing
                ' Grid rows can be DataRowView, DataRow or already ServiceHistory objects. The
                ' first two are mapped into a new ServiceHistory, and anything else is cast
                ' directly.
                If TypeOf row1 Is DataRowView Then
                    act = IxroRel.Linq.LinQDataset.DataRowToObject(Of ServiceHistory)(DirectCast(row1, DataRowView).Row)
                ElseIf TypeOf row1 Is DataRow Then
                    act = IxroRel.Linq.LinQDataset.DataRowToObject(Of ServiceHistory)(DirectCast(row1, DataRow))
                Else
                    act = DirectCast(row1, ServiceHistory)
                End If
                Ah.Add(act)
            Next

            ' Ah is never Nothing here, so the real check is the count. An empty list skips the
            ' stored-procedure call, success stays False and no reload happens.
            If Not (Ah Is Nothing OrElse Ah.Count <= 0) Then
                If SQL.DeleteServiceHistoryWithSP(Ah, Nothing, True) Then
                    success = True
                End If
            End If

            SetStatusReady()

            ' The grid is reloaded only after a successful delete, so a failed delete leaves the
            ' rows on screen.
            If success Then
                RefreshData()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens the edit form once for each selected non-group row and unselects it afterward. With no
    ''' selection nothing opens, because the focused row is not used here.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each Row As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(Row) Then Continue For
            BISGlobalFunction.EditServiceHistoryForm(GridView1.GetRow(Row))
            GridView1.UnselectRow(Row)
        Next
    End Sub
    Private Sub DeleteToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub
    Private Sub EditToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewServiceHistory()
    End Sub

    Private Sub NewToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub
    Public Sub Save() Implements TabPageInterface.Save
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
    ''' <summary>
    ''' Every cell click goes to both handlers, and each one checks the mouse button and click count
    ''' for itself.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub
    Private Sub GridView1_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        ' Passing True lets the Delete key fall back to the focused row when nothing is selected.
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub
    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn

    End Sub
    ''' <summary>
    ''' Chooses the handler by comparing the caption with the three freeze captions; any other
    ''' caption gets RenameHeader. The column goes in Tag so the handler knows which column was
    ''' clicked.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim menu As DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                menu = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                menu = New DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                menu = New DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                menu = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        menu.Tag = Column
        Return menu
    End Function
    ''' <summary>
    ''' The freeze and unfreeze handlers ignore senders that are not DXMenuItem and act on the
    ''' column stored in the item's Tag.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itemSender As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = itemSender.Tag
            BISGlobalFunction.SetFreezeLeft(GridView1, Column)
        End If
    End Sub
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itemSender As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = itemSender.Tag
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itemSender As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = itemSender.Tag
            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If
    End Sub
    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub
    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub
    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim menu As New DXMenuItem(Caption, AddressOf FormatColumn)
        menu.Tag = Column
        Return menu
    End Function
    ''' <summary>
    ''' Only column-header menus with a column receive items. They are added in this order: rename,
    ''' change type, add column, remove for unbound-expression columns, format for Date, Integer,
    ''' Decimal and Byte columns, then either unfreeze for a fixed column or both freeze options.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If menu.Column IsNot Nothing Then

                menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, menu.Column))

                Dim menuChangeColumnType As New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                menuChangeColumnType.Tag = menu.Column
                menu.Items.Add(menuChangeColumnType)

                menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))
                If BISGlobalFunction.IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))
                End If

                If menu.Column.ColumnType = GetType(Date) Or menu.Column.ColumnType = GetType(Integer) Or menu.Column.ColumnType = GetType(Decimal) Or menu.Column.ColumnType = GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
                End If

                If menu.Column.Fixed = FixedStyle.Left Or menu.Column.Fixed = FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, menu.Column))
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reloads the data after the type change so the grid shows values under the new column type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub
    ''' <summary>
    ''' Removes the column held in the menu item's Tag from the view; a Nothing tag leaves the
    ''' columns unchanged.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itemSender As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim thiscolumn As GridColumn = itemSender.Tag
            If thiscolumn IsNot Nothing Then
                GridView1.Columns.Remove(thiscolumn)
            End If
        End If
    End Sub
    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim menu As New DXMenuItem(Caption, AddressOf RemoveField)
        menu.Tag = Column
        Return menu
    End Function
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim menu As New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        menu.Tag = Column
        Return menu
    End Function
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itemSender As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim CorrectColumnInfo As GridColumn = itemSender.Tag
            BISGlobalFunction.AddUnboundColumn(CorrectColumnInfo)
        End If
    End Sub
    ''' <summary>
    ''' Date columns get DateTime formatting, and Integer, Decimal and Byte columns get Numeric. Any
    ''' other type keeps the enum's default value from the Nothing assignment. The format string is
    ''' written both to the tagged column and to GridView1's column with the same field name.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itemSender As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim tagColumn As GridColumn = itemSender.Tag
            Dim result As String = BISGlobalFunction.FormatColumnResult(tagColumn)
            Dim FrmatType As FormatType = Nothing
            If tagColumn.ColumnType = GetType(Date) Then
                FrmatType = FormatType.DateTime
            ElseIf tagColumn.ColumnType = GetType(Integer) Or tagColumn.ColumnType = GetType(Decimal) Or tagColumn.ColumnType = GetType(Byte) Then
                FrmatType = FormatType.Numeric
            End If
            tagColumn.DisplayFormat.FormatType = FrmatType
            tagColumn.DisplayFormat.FormatString = result
            GridView1.Columns(tagColumn.FieldName).DisplayFormat.FormatString = result
        End If
    End Sub
    ''' <summary>
    ''' A single fixed file in LayoutFolder: Load restores from it when it exists, and SaveLayout
    ''' writes to the same path.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return GlobalModule.LayoutFolder & "ServiceHistoryTabPage.xml"
        End Get
    End Property
    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    ''' <summary>
    ''' Only sets the service history date column to DateTime display with the user's configured
    ''' date format; nothing happens if that column is not present.
    ''' </summary>
    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(DbColumns.ServiceHistoryDate) IsNot Nothing Then
            grid.Columns(DbColumns.ServiceHistoryDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.ServiceHistoryDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If
    End Sub
    ''' <summary>
    ''' An empty or whitespace-only result leaves the caption as it is. A new caption is set both on
    ''' the tagged column and on GridView1's column with the same field name.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itemSender As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim thisColumn As GridColumn = itemSender.Tag
            Dim result As String = BISGlobalFunction.RenameColumnResult(thisColumn)
            If Not result.Trim = "" Then
                thisColumn.Caption = result
                GridView1.Columns(thisColumn.FieldName).Caption = result
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only a left-button double click opens the edit form, and it uses the focused row, not the
    ''' clicked cell's row handle.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim obj = GridView1.GetFocusedRow
                BISGlobalFunction.EditServiceHistoryForm(obj)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Converts the focused row into a ServiceHistory with SQL.ConvertToObject, a different
    ''' converter from the one DeleteObject uses. The context menu opens at the click location only
    ''' when the conversion gives a record.
    ''' </summary>
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim temprowObject As Object = GridView1.GetFocusedRow
            If TypeOf temprowObject Is DataRow Then
                Dim row As DataRow = CType(temprowObject, DataRow)
                Acchis = SQL.ConvertToObject(Of ServiceHistory)(row)
            ElseIf TypeOf temprowObject Is DataRowView Then
                Dim rowview As DataRowView = CType(temprowObject, DataRowView)
                Acchis = SQL.ConvertToObject(Of ServiceHistory)(rowview.Row)
            Else
                ' An object that is neither DataRow nor DataRowView is assigned as it is, so with
                ' no focused row Acchis becomes Nothing and no menu is shown.
                Acchis = temprowObject
            End If

            If Not Acchis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Holds the record from the most recent right-click until the next one replaces it; the
    ''' history menu item reads it.
    ''' </summary>
    Private Acchis As ServiceHistory

    Public Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub
    ''' <summary>
    ''' Selects or clears all rows in GridView1 to match the checkbox state.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub
    ''' <summary>
    ''' Used as the module in every permission check in Load and DeleteObject.
    ''' </summary>
    Public ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.ServiceHistory
        End Get
    End Property
    Public Sub GridviewCheckBoxSelectorColumnName(e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub
    ''' <summary>
    ''' Each key press in the grid goes to SelectCellBySpace for checkbox selection.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
    ''' <summary>
    ''' Either picker reloads the data on any change, even when the date filter is off, in which
    ''' case the dates are not used in the query.
    ''' </summary>
    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub
    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub
    ''' <summary>
    ''' The pickers are enabled only while date filtering is on, and toggling it reloads the data
    ''' with or without the date range.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    ''' <summary>
    ''' Shows the change history of the record captured by the last right-click, and does nothing if
    ''' no record was captured.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Me.Acchis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(Acchis)
        End If
    End Sub
End Class
