' Lists receiving records in a DevExpress grid and lets the user create, edit, delete, print, copy
' and customise them through the members the tab interface requires. RefreshData builds a filter
' from the login role's supplier restriction and an optional shipping-date range, loads rows
' through SQL.SelectInherit, then reapplies the text quick filter. The Load handler sets toolbar
' visibility from permissions and binds data before restoring a saved layout or applying default
' column formats. Column-header menu items carry their target column in Tag, and each handler
' reads it back from there. The AccHis field is set on right-click and read by the history menu
' item.
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Menu
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio
Imports DevExpress.Utils.Menu
Imports DevExpress.Utils
Imports IxroRel.Linq
Imports BIS25.GlobalModule

''' <summary>
''' Tab page for receiving records; every public member backs a TabPageInterface member, so the main
''' form can drive any tab page the same way.
''' </summary>
Public Class ReceivingTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Opens each selected data row in the edit form, skipping group rows. Each row is unselected
    ''' after its form returns, so a second call does not reopen it.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each rowHandle As Integer In GridView1.GetSelectedRows()
            If GridView1.IsGroupRow(rowHandle) Then Continue For
            EditReceivingForm(GridView1.GetRow(rowHandle))
            GridView1.UnselectRow(rowHandle)
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the WHERE/ORDER BY text and rebinds the grid. It exits when the grid has no window
    ''' handle, so the date pickers' ValueChanged events cannot query before the control is created.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If Not GridControl1.IsHandleCreated Then Exit Sub
        If Not IsInitializing Then SetStatusLoading()
        Dim FilterBy As String = ""
        ' Roles filtering by details restrict to the SupplierIn clause, roles filtering by
        ' category to SupplierTypeIn; any other method leaves FilterBy empty, so no WHERE is added
        ' here.
        If SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
            FilterBy = " where " & SQL.SupplierIn
        ElseIf SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
            FilterBy = " where " & SQL.SupplierTypeIn
        End If

        ' The range is inclusive on both ends and compares date-only text in yyyy-MM-dd form.
        ' PutAndOrWhere receives the current clause, which may be empty or already start with "
        ' where ", together with the range condition.
        If DateCheckBox.Checked Then FilterBy = PutAndOrWhere(FilterBy, DbTable.Receiving & "." & DbColumns.ShippingDate & " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & DbTable.Receiving & "." & DbColumns.ShippingDate & " <= '" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
        ' Newest shipping dates come first; ORDER BY is appended last so it follows any WHERE
        ' conditions.
        FilterBy = FilterBy & " ORDER BY " & DbColumns.ShippingDate & " desc"
        GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.ReceivingInherit, FilterBy, False)
        ' A fresh data source drops the in-memory filter, so the text filter is reapplied;
        ' QuickFilter also refreshes the row count.
        QuickFilter()
        If Not IsInitializing Then SetStatusReady()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' GridView1.IsMultiSelect is passed along with the view, so the shared routine knows
        ' whether more than one row can be selected.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Disposing the form when it closes releases the grid and the data bound to it.
    ''' </summary>
    Private Sub ShippingTabPage_FormClosing(ByVal sender As Object, ByVal e As Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dispose()
    End Sub

    ''' <summary>
    ''' GotFocus and Activated both rewrite the shared status bar, so it shows this tab's count
    ''' after switching tabs.
    ''' </summary>
    Private Sub ShippingInTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' The RefreshWhenQuickFilter setting chooses between a new database query and filtering the
    ''' rows already loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then RefreshData() Else QuickFilter()
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub
    ''' <summary>
    ''' The main form's status labels are shared by all tabs. DataRowCount counts only data rows
    ''' left after filtering, without group rows.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' Permission checks run first. Delete is only ever hidden here and never re-shown, while New
    ''' and Edit take their visibility straight from the insert and update checks.
    ''' </summary>
    Private Sub ShippingTabPage_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If SQL.CanDelete(thisModule, ObjectTypes.Form) = AuthorizeType.No Then DeleteToolStripButton.Visible = False
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Form)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Form)
        SetButtonBackColor()
        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        CopyToToolStripButton.Image = GetSysImage(SysFileName.CopyTo)
        ' Data is bound before layout handling, so the columns created from the data source exist
        ' when RenameColumn looks them up by field name.
        RefreshData()
        AddColumn(GridView1)

        ' A saved layout file replaces the defaults completely; DefaultHideColumn and RenameColumn
        ' run only when no layout has been saved yet.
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

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewReceiving()
    End Sub
    Private Sub NewToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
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

    Private Sub ToolStripCheckBox1_CheckChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripCheckBox1.CheckChanged
        SelectAll()
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch on, only the Return key filters; typing alone does nothing.
        If MySettings.PressEnterToSearch Then If e.KeyChar = ChrW(Keys.Return) Then Filter()
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        ' With PressEnterToSearch off, every edit to the filter text filters at once. This and the
        ' KeyPress handler are mutually exclusive through the same setting.
        If Not MySettings.PressEnterToSearch Then Filter()
    End Sub

    ''' <summary>
    ''' Deletes receiving records after module-access, delete-permission and confirmation checks.
    ''' IsFromKeyPress is True from the Delete key, where the focused row is used if nothing is
    ''' selected. From the toolbar button only selected rows count.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If SQL.HasModule(thisModule, ObjectTypes.Form) = False Then MessageBox.ShowNoAccess : Exit Sub
        If SQL.CanDelete(thisModule, ObjectTypes.Form) = AuthorizeType.No Then MessageBox.ShowNoAccess : Exit Sub
        ' With no data rows there is nothing to delete and no prompt is shown.
        If GridView1.DataRowCount = 0 Then Exit Sub
        ' The prompt appears only when there is a selection or a focused row; answering No cancels
        ' the whole delete.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow() IsNot Nothing Then
            If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then Exit Sub
        End If

        Dim undeleted As Boolean = False
        Dim row As Integer

        Dim ListOfRow As New List(Of Object)
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each row In GridView1.GetSelectedRows()
                    If GridView1.IsGroupRow(row) Then Continue For
                    ListOfRow.Add(GridView1.GetRow(row))
                Next
            Else
                If GridView1.GetFocusedRow() IsNot Nothing Then ListOfRow.Add(GridView1.GetFocusedRow())
            End If
        Else
            For Each row In GridView1.GetSelectedRows()
                If GridView1.IsGroupRow(row) Then Continue For
                ListOfRow.Add(GridView1.GetRow(row))
            Next
        End If

        Dim ListOfElementToDelete As New List(Of Receiving)
        Dim element As Object
        ' Grid rows may arrive as DataRowView, DataRow or an already-typed Receiving. The first
        ' two are mapped into Receiving objects, so the stored procedure call always receives one
        ' element type.
        For Each element In ListOfRow
            If Not IsInitializing Then SetStatusLoading()
            Dim ObjectTemp As Receiving = Nothing
            If TypeOf element Is DataRowView Then
                ObjectTemp = LinQDataset.DataRowToObject(Of Receiving)(CType(element, DataRowView).Row)
            ElseIf TypeOf element Is DataRow Then
                ObjectTemp = LinQDataset.DataRowToObject(Of Receiving)(element)
            Else
                ObjectTemp = element
            End If
            ListOfElementToDelete.Add(ObjectTemp)
        Next

        If ListOfElementToDelete IsNot Nothing AndAlso ListOfElementToDelete.Count > 0 Then
            ' undeleted becomes True only when DeleteReceivingWithSP returns True, and only then
            ' is the grid reloaded below.
            If SQL.DeleteReceivingWithSP(ListOfElementToDelete, Nothing, True) Then undeleted = True
        End If


        ' SetStatusReady runs even when nothing was collected, which clears the loading status set
        ' inside the loop.
        SetStatusReady()
        If undeleted Then RefreshData()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub
    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub
    ''' <summary>
    ''' A single RowCellClick event serves both actions; each handler checks its own mouse button,
    ''' so only one of them acts on any click.
    ''' </summary>
    Private Sub GridView1_RowCellClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' KeyUp passes True so the focused row is deleted when no rows are selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub

    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' Chooses the click handler from the caption. Only the three freeze captions get their own
    ''' handlers, and every other caption, including the rename caption used in the column menu,
    ''' falls through to RenameHeader. The column goes into Tag so the handler knows which column to
    ''' act on.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim Item As DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                Item = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                Item = New DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                Item = New DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                Item = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        Item.Tag = Column
        Return Item
    End Function

    ''' <summary>
    ''' The freeze and unfreeze handlers take the column from the clicked item's Tag and hand it,
    ''' with GridView1, to the shared freeze helpers.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(Item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            SetFreezeLeft(GridView1, Column)
        End If
    End Sub
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(Item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(Item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            SetFreezeRight(GridView1, Column)
        End If
    End Sub

    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    ''' <summary>
    ''' Every item built here opens FormatColumn; the grid menu adds it only to date and numeric
    ''' columns.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim Item As DXMenuItem = New DXMenuItem(Caption, AddressOf FormatColumn)
        Item.Tag = Column
        Return Item
    End Function
    ''' <summary>
    ''' Adds custom items only to column header menus that have a column, never to row or footer
    ''' menus.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim gridMenu As GridViewColumnMenu = CType(e.Menu, GridViewColumnMenu)
            If gridMenu.Column IsNot Nothing Then
                gridMenu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, gridMenu.Column))
                Dim Itm As New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                Itm.Tag = gridMenu.Column
                gridMenu.Items.Add(Itm)

                gridMenu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, gridMenu.Column))
                ' A remove item is offered only for columns that IsFieldUnboundExpression reports
                ' as unbound expression columns, so bound data columns cannot be removed through
                ' this menu.
                If IsFieldUnboundExpression(gridMenu.Column) Then gridMenu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, gridMenu.Column))
                ' Format is offered only for Date, Integer, Decimal and Byte columns, which are
                ' the same types FormatColumn maps to DateTime or Numeric.
                If gridMenu.Column.ColumnType Is GetType(Date) Or gridMenu.Column.ColumnType Is GetType(Integer) Or gridMenu.Column.ColumnType Is GetType(Decimal) Or gridMenu.Column.ColumnType Is GetType(Byte) Then gridMenu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, gridMenu.Column))
                ' A column fixed to either side gets only Unfreeze; an unfixed column gets both
                ' freeze options and no Unfreeze.
                If gridMenu.Column.Fixed = FixedStyle.Left Or gridMenu.Column.Fixed = FixedStyle.Right Then
                    gridMenu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, gridMenu.Column))
                Else
                    gridMenu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, gridMenu.Column))
                    gridMenu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, gridMenu.Column))
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' The grid is reloaded after the type change, so the rows are fetched again after the column
    ''' is changed.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the tagged column from the view only; a Nothing tag is ignored, and no data is
    ''' touched.
    ''' </summary>
    Private Sub RemoveField(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(Item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim Item As DXMenuItem = New DXMenuItem(Caption, AddressOf RemoveField)
        Item.Tag = Column
        Return Item
    End Function

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim Item As DXMenuItem = New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        Item.Tag = Column
        Return Item
    End Function
    ''' <summary>
    ''' Hands the tagged column to the shared AddUnboundColumn routine, which handles any new
    ''' column.
    ''' </summary>
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim Item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(Item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    ''' <summary>
    ''' Asks the user for a format string and applies it to the tagged column. The format type comes
    ''' from the column type: Date gives DateTime; Integer, Decimal or Byte give Numeric; any other
    ''' type gives None.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(Item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim ResultFormat As String = FormatColumnResult(Column)
            Dim OriginalFormatType As FormatType = FormatType.None
            If Column.ColumnType Is GetType(Date) Then
                OriginalFormatType = FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                OriginalFormatType = FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = OriginalFormatType
            Column.DisplayFormat.FormatString = ResultFormat
            ' The format string is set again on the column GridView1 holds under the same field
            ' name; when the menu came from GridView1 that is the same column object.
            GridView1.Columns.Item(Column.FieldName).DisplayFormat.FormatString = ResultFormat

        End If
    End Sub
    ''' <summary>
    ''' LayoutFolder is joined without a separator, so it must already end with one for the file to
    ''' land inside that folder.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "ReceivingTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    ''' <summary>
    ''' Despite its name, this changes no captions: it only gives the two date columns, when
    ''' present, the DateTime type and the user's date format string. Missing columns are skipped.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(DbColumns.ShippingDate) IsNot Nothing Then
            grid.Columns(DbColumns.ShippingDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.ShippingDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If
        If grid.Columns(DbColumns.ShipDate) IsNot Nothing Then
            grid.Columns(DbColumns.ShipDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.ShipDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If
    End Sub

    ''' <summary>
    ''' Applies the caption returned by RenameColumnResult. A blank or whitespace-only answer leaves
    ''' the caption unchanged.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(Item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim result As String = RenameColumnResult(Column)
            If result.Trim <> "" Then
                Column.Caption = result
                GridView1.Columns.Item(Column.FieldName).Caption = result
            End If
        End If
    End Sub

    ''' <summary>
    ''' Treated as a double-click only when the left button reports two clicks. The focused row is
    ''' edited, not the row under the cursor, which the first click has already focused.
    ''' </summary>
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim rowData As Object = GridView1.GetFocusedRow()
                EditReceivingForm(rowData)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Last right-clicked record, converted to Receiving; HistoryUbahToolStripMenuItem_Click reads
    ''' it, so it must be set before that menu item is used.
    ''' </summary>
    Dim AccHis As Receiving
    ''' <summary>
    ''' Converts the focused row the same way DeleteObject does, but through SQL.ConvertToObject.
    ''' The context menu opens at the click point only when the conversion yields a record.
    ''' </summary>
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim rowData As Object = GridView1.GetFocusedRow()
            If TypeOf rowData Is DataRow Then
                Dim ObjectTemp As DataRow = CType(rowData, DataRow)
                AccHis = SQL.ConvertToObject(Of Receiving)(ObjectTemp)
            ElseIf TypeOf rowData Is DataRowView Then
                Dim ObjectTemp As DataRowView = CType(rowData, DataRowView)
                AccHis = SQL.ConvertToObject(Of Receiving)(ObjectTemp.Row)
            Else
                AccHis = CType(rowData, Receiving)
            End If
            If AccHis IsNot Nothing Then ContextMenuStrip1.Show(GridControl1, e.Location)
        End If
    End Sub

    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    ''' <summary>
    ''' The layout is written to LayoutName, the same file the Load handler checks for and restores
    ''' on the next load.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        ' The header check box's state decides whether MainForm.SelectAll selects or clears every
        ' row.
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Module key for all permission checks in this tab; delete, insert, update and access are all
    ''' asked about Receiving.
    ''' </summary>
    Public ReadOnly Property thisModule As Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return Query.ModuleItemTypes.Receiving
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    ''' <summary>
    ''' KeyDown handles the space key for the selector check box column; Delete is handled
    ''' separately on KeyUp.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Each change of either date requeries the database; RefreshData itself adds the range only
    ''' while DateCheckBox is checked.
    ''' </summary>
    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    ''' <summary>
    ''' The pickers are enabled only while the date filter is on, and the requery adds or drops the
    ''' date range at once.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    ''' <summary>
    ''' Shows the change history of the record last right-clicked; does nothing if no record was
    ''' captured.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis IsNot Nothing Then DataLogHistory(AccHis)
    End Sub

    ''' <summary>
    ''' With no selection the button does nothing. Otherwise each selected data row, group rows
    ''' skipped, is converted to a Receiving and passed to the import dialog as its source list.
    ''' </summary>
    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        If GridView1.SelectedRowsCount = 0 Then
        Else
            Dim ListToCopy As New List(Of Object)
            For Each row In GridView1.GetSelectedRows()
                If GridView1.IsGroupRow(row) Then Continue For
                Dim Rowdata As Object = GridView1.GetRow(row)
                If TypeOf Rowdata Is DataRow Then
                    Dim dr As DataRow = CType(Rowdata, DataRow)
                    ListToCopy.Add(SQL.ConvertToObject(Of Receiving)(dr))
                ElseIf TypeOf Rowdata Is DataRowView Then
                    Dim drv As DataRowView = CType(Rowdata, DataRowView)
                    ListToCopy.Add(SQL.ConvertToObject(Of Receiving)(drv.Row))
                Else
                    ListToCopy.Add(CType(Rowdata, Receiving))
                End If
            Next

            Dim frm As New ImportForm2
            frm.SelectedObject = ListToCopy
            frm.ImportType = ImportForm2.Type.Receiving
            ' The selection is cleared only when the dialog returns OK. The dialog is disposed on
            ' every path, since ShowDialog does not dispose it.
            If frm.ShowDialog = DialogResult.OK Then GridView1.ClearSelection()
            frm.Dispose()
        End If
    End Sub


End Class
