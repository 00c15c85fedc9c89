' Shows the list of Province records in a DevExpress grid, and drives loading, filtering,
' creating, editing, deleting, printing, saving and layout handling for that list. RefreshData
' loads every Province row into GridControl1 and then reapplies the text filter through
' QuickFilter. QuickFilter ends in SetInfo, so the status-bar count always follows the most recent
' load or filter. Toolbar buttons, grid key events and the column header popup menu all lead into
' the same public TabPageInterface methods. Row objects can come back from the grid as DataRow,
' DataRowView or Province, so the delete and right-click paths turn each one into a Province
' before acting on it.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Linq

''' <summary>
''' Tab page behind the Province menu module; the host main form calls it through TabPageInterface.
''' </summary>
Public Class ProvinceTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Saved grid layout file inside LayoutFolder. SaveLayout writes to this path and the Load
    ''' handler reads it back, so both must keep the same name.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder + "ProvinceTabPage.xml"
        End Get
    End Property
    ''' <summary>
    ''' Module key passed to every permission check on this page, both when the toolbar is set up
    ''' and when deleting.
    ''' </summary>
    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.ProvinceMenu
        End Get
    End Property

    ''' <summary>
    ''' Does nothing until the grid has a window handle. Inside, it reloads the whole Province
    ''' table, not just changed rows. The loading and ready status messages are skipped while
    ''' IsInitializing is set.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then SetStatusLoading()
            GridControl1.DataSource = SQL.SelectTable(Of Province)(Nothing)
            ' Reapplies the current filter text to the freshly bound rows and updates the row
            ' count.
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Disposes the page as soon as it closes, so the instance must not be used after its
    ''' FormClosed event.
    ''' </summary>
    Private Sub CategoryTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The grid's multi-select flag is handed over together with the view.
    ''' </summary>
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' GotFocus and Activated both refresh the shared status bar, so it shows this page's count
    ''' after switching between pages.
    ''' </summary>
    Private Sub CategoryTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' With RefreshWhenQuickFilter on, every filter request reloads from the database, and
    ''' RefreshData filters again at its end. With it off, only the rows already loaded are
    ''' filtered.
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
    ''' DataRowCount counts the data rows left after filtering. For example, 40 loaded provinces
    ''' filtered down to 3 show "Count: 3".
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' Used only when PressEnterToSearch is on. Only the Enter key, character 13, starts a filter;
    ''' other keys just edit the text.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The other half of the PressEnterToSearch switch. When Enter is not required, every text
    ''' change filters at once, so exactly one of these two handlers acts for a given setting.
    ''' </summary>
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
    ''' Shows or hides toolbar buttons according to the user's rights, then loads data and sets up
    ''' the grid's look.
    ''' </summary>
    Private Sub CategoryTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Delete is hidden only when the delete right is AuthorizeType.None. New and Edit take
        ' their visibility straight from the boolean insert and update checks.
        If SQL.CanDelete(Me.thisModule, ObjectTypes.Employee) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(Me.thisModule, ObjectTypes.Employee)
        EditToolStripButton.Visible = SQL.CanUpdate(Me.thisModule, ObjectTypes.Employee)
        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()
        ' The data is loaded and columns added before the layout step, so the saved layout or the
        ' defaults are applied to a grid that already holds rows.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file wins. Only when none exists are the default hidden columns and
        ' captions applied.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Deletes the chosen provinces in one stored-procedure call. IsFromKeyPress is True for the
    ''' Delete key and False for the toolbar button. Access is checked twice: first module access,
    ''' then the delete right.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        Dim MenuItemID As ModuleItemTypes = thisModule
        If Not SQL.HasModule(MenuItemID, ObjectTypes.Employee) Then
            MessageBox.ShowNoAccess()
        Else
            If SQL.CanDelete(MenuItemID, ObjectTypes.Employee) = AuthorizeType.None Then
                MessageBox.ShowNoAccess()
            Else
                ' An empty grid exits before any prompt is shown.
                If GridView1.DataRowCount = 0 Then
                    Exit Sub
                End If
                ' The prompt appears if any row is selected or one is focused. Answering No stops
                ' the whole operation; with neither selected nor focused rows, no prompt appears
                ' and the list below stays empty.
                If GridView1.SelectedRowsCount > 0 Or Not GridView1.GetFocusedRow Is Nothing Then
                    If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
                End If

                Dim IsDeleted As Boolean = False
                Dim selected As Integer
                Dim ListOfSelectedObj As New List(Of Object)
                ' From the keyboard, selected rows are used, or the focused row if none is
                ' selected. From the button, only selected rows are used, so a row that is focused
                ' but not selected gives an empty list and no delete call.
                If IsFromKeyPress Then
                    If GridView1.GetSelectedRows.Length > 0 Then
                        For Each selected In GridView1.GetSelectedRows
                            ' Group rows are skipped because they stand for a grouping band, not a
                            ' record.
                            If GridView1.IsGroupRow(selected) Then
                            Else
                                ListOfSelectedObj.Add(GridView1.GetRow(selected))
                            End If
                        Next
                    Else
                        If GridView1.GetFocusedRow IsNot Nothing Then ListOfSelectedObj.Add(GridView1.GetFocusedRow)
                    End If
                Else
                    For Each selected In GridView1.GetSelectedRows
                        If GridView1.IsGroupRow(selected) Then
                        Else
                            ListOfSelectedObj.Add(GridView1.GetRow(selected))
                        End If
                    Next
                End If

                Dim ListOfObject As New List(Of Province)
                Dim obj As Object
                Dim l As Province
                ' Each grid item becomes a Province. A DataRowView is unwrapped to its Row, a
                ' DataRow is converted directly, and anything else is taken to be a Province
                ' already.
                For Each obj In ListOfSelectedObj
                    If Not IsInitializing Then SetStatusLoading()
                    l = Nothing
                    If TypeOf obj Is DataRowView Then
                        l = LinQDataset.DataRowToObject(Of Province)(CType(obj, DataRowView).Row)
                    ElseIf TypeOf obj Is DataRow Then
                        l = LinQDataset.DataRowToObject(Of Province)(CType(obj, DataRow))
                    Else
                        l = obj
                    End If
                    ListOfObject.Add(l)
                Next

                ' The stored procedure runs only when at least one Province was collected.
                If Not ListOfObject Is Nothing Then
                    If ListOfObject.Count > 0 Then
                        If SQL.DeleteProvinceWithSP(ListOfObject, Nothing, True) Then
                            IsDeleted = True
                        End If
                    End If
                End If

                ' The ready status is set once after the loop, whether or not anything was
                ' deleted.
                SetStatusReady()
                ' The grid reloads only when DeleteProvinceWithSP reports success, so a failed
                ' delete leaves the current rows shown.
                If IsDeleted Then
                    RefreshData()
                End If
            End If
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Opens an edit form for each selected non-group row in turn and unselects each row once it
    ''' has been handed over. GetSelectedRows is read once before the loop starts, so unselecting
    ''' inside the loop does not change the rows visited.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each selected In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(selected) Then
            Else
                BISGlobalFunction.EditProvinceForm(GridView1.GetRow(selected))
                GridView1.UnselectRow(selected)
            End If
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewProvince()
    End Sub
    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub


#Region "Grid Method"

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Every click goes to both helpers. Each one checks the mouse button and click count itself: a
    ''' left double click edits, and a right click shows the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' Delete-key deletion uses the keyboard rules in DeleteObject, which fall back to the focused
    ''' row.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' Links a freeze or rename caption to its handler. Any caption other than the three freeze
    ''' captions becomes a rename item. The column is kept in Tag, so the shared handler knows which
    ''' header was clicked.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim m As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                m = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case GlobalModule.freezeRightCaption
                m = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case GlobalModule.unFreezeCaption
                m = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                m = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        m.Tag = Column
        Return m
    End Function

    ''' <summary>
    ''' Handlers that receive a sender other than a DXMenuItem do nothing.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            BISGlobalFunction.SetFreezeLeft(GridView1, column)
        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            BISGlobalFunction.UnFreeze(GridView1, column)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            BISGlobalFunction.SetFreezeRight(GridView1, column)
        End If
    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim m As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        m.Tag = Column
        Return m
    End Function

    ''' <summary>
    ''' Fills in only column header menus that have a column. Rename, change type and add column are
    ''' always added. Remove is added only for unbound expression columns, and Format only for
    ''' DateTime, Integer, Decimal or Byte columns. Then comes unfreeze if the column is fixed,
    ''' otherwise both freeze options. For example, an unfixed Decimal bound column gets six items.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If Not menu.Column Is Nothing Then
                menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, menu.Column))
                Dim mChangeColumnType As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                mChangeColumnType.Tag = menu.Column
                menu.Items.Add(mChangeColumnType)

                menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, menu.Column))
                If BISGlobalFunction.IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, menu.Column))
                End If

                If menu.Column.ColumnType Is GetType(DateTime) Or menu.Column.ColumnType Is GetType(Integer) Or menu.Column.ColumnType Is GetType(Decimal) Or menu.Column.ColumnType Is GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, menu.Column))
                End If

                If menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, menu.Column))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changing a column type reloads the data, so the rows are bound again under the new column
    ''' setup.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub


    ''' <summary>
    ''' A menu item whose Tag is Nothing removes nothing.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            If Not column Is Nothing Then
                GridView1.Columns.Remove(column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim m As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        m.Tag = Column
        Return m
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim m As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        m.Tag = Column
        Return m
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub

    ''' <summary>
    ''' Asks for a format string and then picks the format type from the column's data type.
    ''' DateTime columns get DateTime, Integer, Decimal and Byte get Numeric, and any other type
    ''' gets None. The string is also written to the grid column looked up by FieldName.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            Dim FormatResult As String = BISGlobalFunction.FormatColumnResult(column)
            Dim FormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If column.ColumnType Is GetType(DateTime) Then
                FormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType Is GetType(Integer) Or column.ColumnType Is GetType(Decimal) Or column.ColumnType Is GetType(Byte) Then
                FormatType = DevExpress.Utils.FormatType.Numeric
            End If
            column.DisplayFormat.FormatType = FormatType
            column.DisplayFormat.FormatString = FormatResult
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = FormatResult

        End If
    End Sub


    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
    End Sub

    ''' <summary>
    ''' A blank or all-space answer leaves the caption unchanged. Otherwise the caption is set on
    ''' the tagged column and on the grid column with the same FieldName.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            Dim RenameResult As String = BISGlobalFunction.RenameColumnResult(column)
            If Not RenameResult.Trim = "" Then
                column.Caption = RenameResult
                GridView1.Columns(column.FieldName).Caption = RenameResult
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a left button with a click count of 2 opens the editor, and it edits the focused row,
    ''' not necessarily the clicked cell.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim obj As Object = GridView1.GetFocusedRow
                BISGlobalFunction.EditProvinceForm(obj)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Province under the latest right click. RowcellRightClick sets it and the history menu item
    ''' reads it, so it stays until the next right click.
    ''' </summary>
    Dim Acchis As Province
    ''' <summary>
    ''' The focused row is turned into a Province just as in delete, but through
    ''' SQL.ConvertToObject. The context menu opens at the click point only when that gives a
    ''' Province, so the history item always has a record to use.
    ''' </summary>
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim obj As Object = GridView1.GetFocusedRow
            If TypeOf obj Is DataRow Then
                Dim rowview As DataRow = obj
                Acchis = SQL.ConvertToObject(Of Province)(rowview)
            ElseIf TypeOf obj Is DataRowView Then
                Dim rowview As DataRowView = obj
                Acchis = SQL.ConvertToObject(Of Province)(rowview.Row)
            Else
                Acchis = obj
            End If
            If Not Acchis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If

    End Sub

    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    ''' <summary>
    ''' Writes to the same LayoutName path that the Load handler checks, so the saved layout comes
    ''' back when the page opens again.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    ''' <summary>
    ''' The checkbox state decides whether the grid's rows are all selected or all cleared.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

#End Region

    ''' <summary>
    ''' Every key press in the grid is passed on for space-bar cell selection; the Delete key is
    ''' handled separately in KeyUp.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Shows the change history of the most recently right-clicked Province. It does nothing if no
    ''' Province has been stored yet.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Not Acchis Is Nothing Then
            BISGlobalFunction.DataLogHistory(Acchis)
        End If
    End Sub
End Class
