''' <summary>
''' Lists Collector records from the database in a DevExpress grid and lets the user filter, create,
''' edit, delete, print, save the layout and send SMS to them. Load sets toolbar button visibility
''' from permissions, fills the grid through RefreshData, restores or defaults the column layout,
''' and then applies shared grid settings. RefreshData and Filter both end in QuickFilter, which
''' reapplies the filter text and updates the status-bar count through SetInfo. The column header
''' menu is built from DXMenuItem objects whose Tag carries the target column, and each menu handler
''' reads the column back from that Tag. A right-click on a cell stores the focused row as a
''' Collector in CategoryHis, which the context menu's history and SMS items then act on.
''' </summary>
Public Class CollectorTabPage : Implements TabPageInterface
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Data is loaded only once the grid's window handle exists; a call before that returns
        ' without touching the data source or the status bar.
        If GridControl1.IsHandleCreated Then
            ' Status changes are skipped while IsInitializing is set, so the loading and ready
            ' pair appears only for refreshes outside initialization.
            If Not IsInitializing Then GlobalModule.SetStatusLoading()
            ' Passing Nothing to SelectTable requests the Collector table with no condition; the
            ' result replaces the data source, and QuickFilter then reapplies the current filter
            ' text to the new rows.
            GridControl1.DataSource = SQL.SelectTable(Of ZENTAVIO.Collector)(Nothing)
            QuickFilter()
            If Not IsInitializing Then GlobalModule.SetStatusReady()

        End If
    End Sub
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows the view currently shows, so after QuickFilter it
        ' gives the filtered count rather than the table size.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub
    Public Sub Save() Implements TabPageInterface.Save
        ' The view and whether it allows multiple selection are both handed to the shared save
        ' routine.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' Each selected non-group row opens the edit form in turn and is then unselected; group
        ' rows are skipped because they hold no record.
        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then Continue For
            BISGlobalFunction.EditCollectorForm(GridView1.GetRow(i))
            GridView1.UnselectRow(i)
        Next
    End Sub
    ''' <summary>
    ''' Collector taken from the last right-clicked cell, Nothing until the first right-click; the
    ''' history and single-recipient SMS menu items read it.
    ''' </summary>
    Private CategoryHis As ZENTAVIO.Collector = Nothing
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Disposes the page after it closes so its grid and controls are released.
    ''' </summary>
    Private Sub CollectorTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Focus and activation both refresh the status bar, so switching to this page shows its own
    ''' row count.
    ''' </summary>
    Private Sub MembersTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Private Sub MembersTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The delete button is hidden only when the check returns NotExist, so any other
        ' authorization result leaves it visible; the insert and update checks return a Boolean
        ' that sets visibility directly.
        If SQL.CanDelete(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.DataParameter) = ZENTAVIO.AlriVio.Query.AuthorizeType.NotExist Then DeleteToolStripButton.Visible = False
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.DataParameter)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.DataParameter)
        GlobalModule.SetFormIcon(Me)

        SetButtonBackColor()

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        SendSMSToolStripButton.Image = GetSysImage(SysFileName.SendSMS)

        ' Data is loaded before the layout steps because they act on grid columns, and
        ' RenameColumn, for example, does nothing unless the BirthDate column already exists.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file for this page takes precedence; DefaultHideColumn runs only when no
        ' file exists at LayoutName.
        If My.Computer.FileSystem.FileExists(Me.LayoutName) Then BISGlobalFunction.RestoreLayout(GridView1, Me.LayoutName) Else DefaultHideColumn(GridView1)
        ' Runs after the layout is restored, and because it only changes a format whose type is
        ' still None, a format that came from the layout file is kept.
        RenameColumn(GridView1)


        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)

        BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub

    Private Sub ToolStripCheckBox1_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' With RefreshWhenQuickFilter set, the table is reloaded from the database, and that
        ' reload ends in QuickFilter anyway; otherwise only the in-memory filter is reapplied.
        If ZENTAVIO.AlriVio.MySettings.RefreshWhenQuickFilter Then RefreshData() Else QuickFilter()
    End Sub
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' When PressEnterToSearch is on, filtering waits for the Enter key; the TextChanged
        ' handler below covers the opposite setting and filters on every change.
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then If e.KeyChar = ChrW(Keys.Enter) Then Filter()
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then Filter()
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Checks module access and delete permission, asks for confirmation, gathers the rows,
    ''' converts them to Collector objects and deletes them in one call; the grid is reloaded only
    ''' when that call reports success. IsFromKeyPress is True for the Delete key, where the focused
    ''' row is used if nothing is selected.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        Dim Executed As Boolean
        Dim currentModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes = thisModule
        If Not SQL.HasModule(currentModule, ZENTAVIO.AlriVio.Query.ObjectTypes.DataParameter) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(currentModule, ZENTAVIO.AlriVio.Query.ObjectTypes.DataParameter) = ZENTAVIO.AlriVio.Query.AuthorizeType.NotExist Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        ' An empty view ends here without showing the prompt.
        If GridView1.DataRowCount = 0 Then Exit Sub
        ' The prompt appears when there is a selection or a focused row, and answering No ends the
        ' method with nothing changed.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If
        Executed = False
        Dim ListObject As New List(Of Object)
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i As Integer In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(i) Then Continue For
                    ListObject.Add(GridView1.GetRow(i))
                Next
            Else
                ' For example, pressing Delete with nothing selected but one row focused deletes
                ' only that focused row.
                If GridView1.GetFocusedRow IsNot Nothing Then ListObject.Add(GridView1.GetFocusedRow)
            End If
        Else
            ' The toolbar path looks only at selected rows, so with no selection the list stays
            ' empty and no delete call is made.
            For Each i As Integer In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(i) Then ListObject.Add(GridView1.GetRow(i))
            Next
        End If
        Dim ListFamily As New List(Of ZENTAVIO.Collector)
        For Each obj As Object In ListObject
            ' The loading status is set once per row inside the loop, and the matching ready
            ' status is set once after it.
            If Not IsInitializing Then GlobalModule.SetStatusLoading()
            Dim row As ZENTAVIO.Collector = Nothing

            ' Bound rows may arrive as DataRowView or DataRow, which are mapped to a Collector, or
            ' as Collector objects; any other non-Nothing type makes the final CType throw an
            ' InvalidCastException.
            If TypeOf (obj) Is DataRowView Then
                row = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.Collector)(CType(obj, DataRowView).Row)
            ElseIf TypeOf (obj) Is DataRow Then
                row = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.Collector)(CType(obj, DataRow))
            Else
                row = CType(obj, ZENTAVIO.Collector)
            End If
            ListFamily.Add(row)
        Next
        If ListFamily IsNot Nothing AndAlso ListFamily.Count > 0 Then
            ' Executed becomes True only when the stored-procedure delete returns True, and that
            ' flag alone triggers the reload below.
            If SQL.DeleteCollectorWithSP(ListFamily, Nothing, True) Then Executed = True
        End If
        ' The ready status is set even when no rows were collected or the loading status was
        ' skipped during initialization.
        GlobalModule.SetStatusReady()
        If Executed Then RefreshData()
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewCollector()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub
    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' Delete is handled on key-up and passes True, so the focused row is used when nothing is
        ' selected.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub
    ''' <summary>
    ''' Has no body, so the step in Load that calls it leaves the grid's columns unchanged.
    ''' </summary>
    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' The three freeze captions each get their own handler, and any other caption, such as the
    ''' rename caption, falls through to RenameHeader; Tag holds the column so the handler knows
    ''' which header was clicked.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim df As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                df = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                df = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                df = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                df = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        df.Tag = Column
        Return df
    End Function
    ''' <summary>
    ''' Each freeze handler reads the column from the clicked item's Tag and ignores senders that
    ''' are not menu items.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dx As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(dx.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, Column)
        End If
    End Sub
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dx As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(dx.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dx As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(dx.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If
    End Sub
    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub
    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    ''' <summary>
    ''' Hides nothing, so without a saved layout file the grid keeps every column it got from the
    ''' data source.
    ''' </summary>
    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub


    ''' <summary>
    ''' The Format item is added to the column menu only for DateTime, Integer, Decimal and Byte
    ''' columns.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim df As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        df.Tag = Column
        Return df
    End Function

    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only the column header menu is extended, and only when it belongs to a column; other
        ' grid menus are left unchanged.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim GridMenu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If Not GridMenu.Column Is Nothing Then
                GridMenu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, GridMenu.Column))

                Dim menu As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                menu.Tag = GridMenu.Column
                GridMenu.Items.Add(menu)

                GridMenu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, GridMenu.Column))

                ' The remove item appears only for columns that are unbound expression fields.
                If BISGlobalFunction.IsFieldUnboundExpression(GridMenu.Column) Then GridMenu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, GridMenu.Column))
                ' These are the four types FormatColumn maps to a DateTime or Numeric format, so a
                ' String column, for example, gets no Format item.
                If GridMenu.Column.ColumnType Is GetType(DateTime) Or GridMenu.Column.ColumnType Is GetType(Integer) Or GridMenu.Column.ColumnType Is GetType(Decimal) Or GridMenu.Column.ColumnType Is GetType(Byte) Then
                    GridMenu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, GridMenu.Column))
                End If

                ' A column fixed to the left or right gets a single Unfreeze item, while an
                ' unfixed column gets both freeze directions.
                If GridMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or GridMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    GridMenu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, GridMenu.Column))
                Else
                    GridMenu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, GridMenu.Column))
                    GridMenu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, GridMenu.Column))
                End If
            End If

        End If
    End Sub
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        ' Reloading right after the type change also reapplies the quick filter and refreshes the
        ' status count.
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column held in the menu item's Tag from the view; a Tag of Nothing leaves the
    ''' grid as it is.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim mn As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(mn.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            If Column IsNot Nothing Then GridView1.Columns.Remove(Column)
        End If
    End Sub
    ''' <summary>
    ''' The item created here calls RemoveField when clicked and carries the column in its Tag.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim df As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        df.Tag = Column
        Return df
    End Function
    ''' <summary>
    ''' The clicked column travels in Tag to AddUnboundColumn, which hands it to the shared routine.
    ''' </summary>
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim df As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        df.Tag = Column
        Return df
    End Function


    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(col)
        End If
    End Sub
    ''' <summary>
    ''' Gets a format string from the shared routine and picks the format type from the column's
    ''' data type: DateTime for dates, Numeric for Integer, Decimal or Byte, and None for anything
    ''' else. The string is written both to the tagged column and to the view's column with the same
    ''' field name.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim formatResult As String = BISGlobalFunction.FormatColumnResult(Column)
            Dim type As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType Is GetType(DateTime) Then
                type = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                type = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = type
            Column.DisplayFormat.FormatString = formatResult
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = formatResult
        End If
    End Sub
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            ' The path is a plain concatenation, so LayoutFolder must end with a path separator
            ' for the file to land inside that folder.
            Return LayoutFolder & "CollectorTabPage.xml"
        End Get
    End Property
    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    ''' <summary>
    ''' Only sets a display format: if the grid has a BirthDate column whose format type is still
    ''' None, it becomes DateTime using the DateFormat setting; a format that is already set is left
    ''' alone.
    ''' </summary>
    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.BirthDate) IsNot Nothing Then
            If grid.Columns(ZENTAVIO.AlriVio.DbColumns.BirthDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.BirthDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(ZENTAVIO.AlriVio.DbColumns.BirthDate).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.DateFormat
            End If
        End If
    End Sub

    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim renameresult As String = BISGlobalFunction.RenameColumnResult(Column)
            ' A blank or whitespace-only result keeps the old caption, so a header cannot be
            ' renamed to blank text.
            If renameresult.Trim <> "" Then
                Column.Caption = renameresult
                GridView1.Columns(Column.FieldName).Caption = renameresult
            End If
        End If

    End Sub
    ''' <summary>
    ''' Runs on every cell click through RowCellClick, acts only on a left click with a click count
    ''' of 2, and edits the focused row rather than reading the clicked cell.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim row As Object = GridView1.GetFocusedRow
                BISGlobalFunction.EditCollectorForm(row)
            End If
        End If
    End Sub

    ''' <summary>
    ''' CategoryHis is overwritten on each right-click, so the context menu items act on the most
    ''' recently right-clicked record, and the menu opens at the click point only when the
    ''' conversion yields a Collector.
    ''' </summary>
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim o As Object

            o = GridView1.GetFocusedRow

            If TypeOf (o) Is DataRow Then
                Dim dr As DataRow = CType(o, DataRow)
                CategoryHis = SQL.ConvertToObject(Of ZENTAVIO.Collector)(dr)
            ElseIf TypeOf (o) Is DataRowView Then
                Dim drw As DataRowView = CType(o, DataRowView)
                CategoryHis = SQL.ConvertToObject(Of ZENTAVIO.Collector)(drw.Row)
            Else
                CategoryHis = CType(o, ZENTAVIO.Collector)
            End If

            If CategoryHis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub
    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, Me.LayoutName)
    End Sub
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub
    ''' <summary>
    ''' Module key passed to every permission check on this page.
    ''' </summary>
    Public ReadOnly Property thisModule() As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ZENTAVIO.AlriVio.Query.ModuleItemTypes.Collector
        End Get
    End Property
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both handlers receive every cell click, and each one filters on its own mouse button and
        ' click count.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        ' Every key-down in the grid is passed to the shared space-selection helper.
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Opens the change history for the last right-clicked Collector and does nothing before
        ' any row has been right-clicked.
        If CategoryHis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(CategoryHis)
        End If
    End Sub

    ''' <summary>
    ''' Builds the recipient list from the selected non-group rows, converted to Collector objects,
    ''' and keeps only those with a non-blank HP; for example, three selected rows where one HP is
    ''' only spaces give two recipients. The selection is cleared before the dialog opens.
    ''' </summary>
    Private Sub SendSMSToolStripButton_Click(sender As Object, e As EventArgs) Handles SendSMSToolStripButton.Click
        If GridView1.SelectedRowsCount = 0 Then Exit Sub
        GlobalModule.SetStatusLoading()
        Dim ListObject As New List(Of Object)
        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then Continue For
            ListObject.Add(GridView1.GetRow(i))
        Next
        Dim ListKontak As New List(Of Object)
        For Each obj As Object In ListObject
            Dim row As ZENTAVIO.Collector = Nothing
            If TypeOf (obj) Is DataRowView Then
                row = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.Collector)(CType(obj, DataRowView).Row)
            ElseIf TypeOf (obj) Is DataRow Then
                row = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.Collector)(CType(obj, DataRow))
            Else
                row = CType(obj, ZENTAVIO.Collector)
            End If
            If Not (row.HP Is Nothing OrElse row.HP.Trim = "") Then
                ListKontak.Add(row)
            End If
        Next
        GridView1.ClearSelection()
        Dim FX As New SMSForm
        GlobalModule.SetStatusReady()
        FX.ObjKontak = ListKontak
        FX.IsParameter = True
        FX.Tipe = SMSForm.EnumTipe.Collector
        FX.TabSource = ZENTAVIO.AlriVio.Query.EnumSource.Collector
        If FX.ShowDialog = Windows.Forms.DialogResult.OK Then


        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
        ' explicitly here.
        FX.Dispose()


    End Sub

    ''' <summary>
    ''' Sends to the right-clicked Collector alone; a missing or blank HP shows a message instead of
    ''' opening the SMS form.
    ''' </summary>
    Private Sub SendSMSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SendSMSToolStripMenuItem.Click
        If CategoryHis IsNot Nothing Then
            If Not (CategoryHis.HP Is Nothing OrElse CategoryHis.HP.Trim = "") Then
                Dim FX As New SMSForm
                Dim ListKontak As New List(Of Object)
                ListKontak.Add(CategoryHis)
                FX.ObjKontak = ListKontak
                FX.IsParameter = True
                FX.Tipe = SMSForm.EnumTipe.Collector
                FX.TabSource = ZENTAVIO.AlriVio.Query.EnumSource.Collector
                If FX.ShowDialog = Windows.Forms.DialogResult.OK Then

                End If
                FX.Dispose()
            Else
                MessageBox.ShowHasNoHP()
            End If
        End If
    End Sub
End Class
