' Shows Region records from the database in a DevExpress grid inside a tab page, and implements
' the shared tab-page interface so the main form can drive refresh, filter, delete, edit, print,
' save and layout actions. Load checks the insert, update and delete permissions for this module,
' fills the grid through RefreshData, and then either restores a saved layout file or runs the
' default column setup. Filtering goes through Filter, which either reloads from the database or
' only re-applies the quick-filter text, depending on a user setting. Column header menu items
' carry their target column in Tag, so the shared click handlers know which column to act on. A
' right click stores the focused row as a Region in a field that the history menu item reads
' later.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Linq

Public Class RegionTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Does nothing until the grid's window handle exists, so calls made before the control is
    ''' created are ignored. While IsInitializing is set, the loading and ready status messages are
    ''' skipped, but the data load and the quick filter still run.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            ' Replaces the data source with a fresh query of the Region table. The current filter
            ' text is then applied to the new rows.
            GridControl1.DataSource = SQL.SelectTable(Of ZENTAVIO.Region)()
            QuickFilter()
            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Disposes the page when its form closes.
    ''' </summary>
    Private Sub RegionTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Both focus and activation refresh the status bar, so it shows this page's row count.
    ''' </summary>
    Private Sub RegionTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' With RefreshWhenQuickFilter on, filtering reloads from the database first, and RefreshData
    ''' itself calls QuickFilter. Otherwise only the grid already loaded is filtered.
    ''' </summary>
    Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    ''' <summary>
    ''' SetInfo runs afterward because DataRowCount changes with the filter.
    ''' </summary>
    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    ''' <summary>
    ''' Clears the info label and shows the number of visible data rows. For example, 12 rows left
    ''' after filtering gives "Count: 12".
    ''' </summary>
    Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' When PressEnterToSearch is set, filtering waits for Enter (character code 13). The
    ''' TextChanged handler below covers the opposite setting, so only one of the two handlers calls
    ''' Filter for a given setting.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If (MySettings.PressEnterToSearch) Then
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Filters on every text change when Enter-to-search is off.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If (Not MySettings.PressEnterToSearch) Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' Passes the checkbox's checked state to the main form's SelectAll for this grid.
    ''' </summary>
    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    ''' <summary>
    ''' Matches the toolbar colour to the main form's theme colour.
    ''' </summary>
    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' The Delete button is hidden only when the delete check returns NoAccess. The New and Edit
    ''' buttons take the insert and update check results directly as their visibility.
    ''' </summary>
    Private Sub AreaTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If SQL.CanDelete(thisModule, ObjectTypes.Table) = AuthorizeType.NoAccess Then DeleteToolStripButton.Visible = False
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Table)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Table)
        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()
        ' Data is bound before the layout step, so the columns created from the data source exist
        ' when the layout is restored or the default setup runs.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file replaces the default hide and rename steps entirely. Both default
        ' methods are empty here, so without a file the grid keeps its generated columns.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If

        ' The shared list, toolbar and grid defaults are applied last, after the layout step.
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Checks module access and then delete permission, showing the no-access message and leaving
    ''' if either fails.
    ''' </summary>
    Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ObjectTypes.Table) Then
            ShowNoAccess()
            Return
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.Table) = AuthorizeType.NoAccess Then
            ShowNoAccess()
            Return
        End If
        ' An empty grid has nothing to delete.
        If GridView1.DataRowCount = 0 Then Exit Sub
        ' The confirmation is asked only when something is selected or focused, and answering No
        ' cancels the whole delete.
        If GridView1.SelectedRowsCount > 0 Or Not GridView1.GetFocusedRow Is Nothing Then
            If ShowDeletePrompt() = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Dim deleted As Boolean = False
        'Delete Here
        Dim selectedObjects As New List(Of Object)
        ' From the Delete key, the selected rows are used and the focused row is the fallback.
        ' From the toolbar button, only selected rows are used. Both paths skip group rows.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(i) Then Continue For
                    selectedObjects.Add(GridView1.GetRow(i))
                Next
            ElseIf GridView1.GetFocusedRow IsNot Nothing Then
                selectedObjects.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each i In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(i) Then Continue For
                selectedObjects.Add(GridView1.GetRow(i))
            Next
        End If
        ' Each grid row may be a DataRowView, a DataRow or already a Region object. All three are
        ' converted to Region before deletion.
        Dim ListObjects As New List(Of ZENTAVIO.Region)
        For Each row In selectedObjects
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            Dim obj As ZENTAVIO.Region = Nothing
            If TypeOf row Is DataRowView Then
                obj = LinQDataset.DataRowToObject(Of ZENTAVIO.Region)(CType(row, DataRowView).Row)
            ElseIf TypeOf row Is DataRow Then
                obj = LinQDataset.DataRowToObject(Of ZENTAVIO.Region)(row)
            Else
                obj = CType(row, ZENTAVIO.Region)
            End If
            ListObjects.Add(obj)
        Next
        If ListObjects IsNot Nothing AndAlso ListObjects.Count > 0 Then
            ' All collected regions go to the stored-procedure delete in one call. The grid
            ' reloads only if that call returns True, so the current view stays as it is when the
            ' delete reports failure.
            If SQL.DeleteRegionWithSP(ListObjects, Nothing, True) Then
                deleted = True
            End If
        End If

        ' The status bar is set back to ready whether or not anything was deleted.
        SetStatusReady()
        'Refresh Here
        If deleted Then
            RefreshData()
        End If
    End Sub

    ''' <summary>
    ''' The toolbar path passes False, so a row that is only focused and not selected is not
    ''' collected for deletion.
    ''' </summary>
    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Passes the grid and its multi-select flag to the shared save helper. Print does the same
    ''' with the print helper.
    ''' </summary>
    Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Opens an edit form for each selected data row in turn and unselects that row afterward.
    ''' Group rows are skipped.
    ''' </summary>
    Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each i In GridView1.GetSelectedRows()
            If GridView1.IsGroupRow(i) Then Continue For
            EditRegionForm(GridView1.GetRow(i))
            GridView1.UnselectRow(i)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewRegion()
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

    ''' <summary>
    ''' Forwards to the interface method that builds the column header menu.
    ''' </summary>
    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' One cell-click event serves both double-click editing and the right-click menu. Each called
    ''' method checks the mouse button, and the edit method also checks the click count.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' The Delete key passes True, so the focused row is used when nothing is selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    ''' <summary>
    ''' No extra columns are added for this page.
    ''' </summary>
    Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' Maps the three freeze captions to their handlers, and any other caption becomes a rename
    ''' item. The column goes into Tag, so the handler can read it back from the sender.
    ''' </summary>
    Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim m As DevExpress.Utils.Menu.DXMenuItem = Nothing

        Select Case Caption
            Case freezeLeftCaption
                m = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case freezeRightCaption
                m = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case unFreezeCaption
                m = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                m = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        m.Tag = Column
        Return m
    End Function

    ''' <summary>
    ''' The freeze and unfreeze handlers read the target column from the menu item's Tag and ignore
    ''' senders that are not menu items.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            SetFreezeLeft(GridView1, Column)
        End If
    End Sub
    ''' <summary>
    ''' The shared UnFreeze is called with its module name because VB names are case-insensitive,
    ''' and an unqualified call would resolve to this unFreeze method.
    ''' </summary>
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            SetFreezeRight(GridView1, Column)
        End If
    End Sub
    ''' <summary>
    ''' Left empty because this page does no custom cell drawing.
    ''' </summary>
    Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub
    ''' <summary>
    ''' Left empty because this page has no custom summaries.
    ''' </summary>
    Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    ''' <summary>
    ''' Left empty, so without a saved layout no column is hidden.
    ''' </summary>
    Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    ''' <summary>
    ''' Every item built here calls FormatColumn, whatever its caption.
    ''' </summary>
    Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim m As DevExpress.Utils.Menu.DXMenuItem = Nothing


        m = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))

        m.Tag = Column
        Return m
    End Function

    ''' <summary>
    ''' Only column header menus get extra items, and only when a column was hit. Rename, change
    ''' type and add column are always offered. Remove appears only for unbound-expression columns,
    ''' and format only for Date, Integer, Decimal and Byte columns.
    ''' </summary>
    Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing

        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then

            Dim hitInfo As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If Not hitInfo.Column Is Nothing Then
                hitInfo.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, hitInfo.Column))
                Dim m As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                m.Tag = hitInfo.Column
                hitInfo.Items.Add(m)
                hitInfo.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, hitInfo.Column))
                If IsFieldUnboundExpression(hitInfo.Column) Then
                    hitInfo.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, hitInfo.Column))
                End If
                If hitInfo.Column.ColumnType Is GetType(Date) Or hitInfo.Column.ColumnType Is GetType(Integer) Or hitInfo.Column.ColumnType Is GetType(Decimal) Or hitInfo.Column.ColumnType Is GetType(Byte) Then
                    hitInfo.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, hitInfo.Column))

                End If
                ' A column fixed left or right gets only Unfreeze, while an unfixed column gets
                ' both Freeze Left and Freeze Right.
                If hitInfo.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or hitInfo.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    hitInfo.Items.Add(CreateDXMenuItem(unFreezeCaption, hitInfo.Column))
                Else
                    hitInfo.Items.Add(CreateDXMenuItem(freezeLeftCaption, hitInfo.Column))
                    hitInfo.Items.Add(CreateDXMenuItem(freezeRightCaption, hitInfo.Column))
                End If

            End If
        End If

    End Sub
    ''' <summary>
    ''' Reloads the data after the column type change.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub
    ''' <summary>
    ''' Removes the column stored in the menu item's Tag. An empty Tag leaves the grid unchanged.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            If Not Column Is Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Items built here call RemoveField, with the column in Tag.
    ''' </summary>
    Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim m As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        m.Tag = Column
        Return m
    End Function

    Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim m As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        m.Tag = Column
        Return m
    End Function

    ''' <summary>
    ''' Hands the column from Tag to the shared helper, which takes no grid argument.
    ''' </summary>
    Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    ''' <summary>
    ''' Asks for a format string through FormatColumnResult, then sets the format type from the
    ''' column's data type. Date gives DateTime, Integer, Decimal or Byte give Numeric, and any
    ''' other type gives None. For example, a Decimal column given "n2" becomes Numeric with "n2".
    ''' </summary>
    Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = m.Tag

            Dim frm As String = FormatColumnResult(Column)

            Dim displayType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType Is GetType(Date) Then
                displayType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                displayType = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = displayType
            Column.DisplayFormat.FormatString = frm
            ' The format string is also written to the grid column looked up by field name.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = frm
        End If
    End Sub
    ''' <summary>
    ''' The file name is appended straight to LayoutFolder with no separator added. For example, a
    ''' folder value ending in a backslash gives a path ending in \RegionTabPage.xml.
    ''' </summary>
    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "RegionTabPage.xml"
        End Get
    End Property

    Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Left empty, so without a saved layout the generated captions stay.
    ''' </summary>
    Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only input from the rename prompt leaves the caption unchanged.
    ''' </summary>
    Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = m.Tag

            Dim str As String = RenameColumnResult(Column)
            If str.Trim <> "" Then
                Column.Caption = str
                GridView1.Columns(Column.FieldName).Caption = str
            End If
        End If
    End Sub

    ''' <summary>
    ''' A left double click (Clicks = 2) opens the edit form for the focused row.
    ''' </summary>
    Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso e.Clicks = 2 Then
            Dim o As Object = GridView1.GetFocusedRow
            EditRegionForm(o)
        End If
    End Sub
    ''' <summary>
    ''' Holds the Region from the last right-clicked row. It stays set after the menu closes, and
    ''' the history menu item reads it.
    ''' </summary>
    Dim Acchis As ZENTAVIO.Region
    ''' <summary>
    ''' Converts the focused row to a Region from a DataRow, a DataRowView or a Region object. The
    ''' context menu is shown at the click point only if a record results.
    ''' </summary>
    Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim Row As Object = GridView1.GetFocusedRow
            If TypeOf Row Is DataRow Then
                Dim dRow As DataRow = CType(Row, DataRow)
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.Region)(dRow)
            ElseIf TypeOf Row Is DataRowView Then
                Dim drv As DataRowView = CType(Row, DataRowView)
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.Region)(drv.Row)
            Else
                Acchis = CType(Row, ZENTAVIO.Region)
            End If
            If Not Acchis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If

        End If
    End Sub

    Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    ''' <summary>
    ''' Writes the current grid layout to LayoutName, which Load reads back the next time the page
    ''' opens.
    ''' </summary>
    Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Module identity used in every permission check on this page.
    ''' </summary>
    ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.Region
        End Get
    End Property

    ''' <summary>
    ''' Passes key events for this grid to SelectCellBySpace.
    ''' </summary>
    Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(Me.GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Shows the history of the region stored by the last right click. Nothing happens if no row
    ''' has been right-clicked yet.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Acchis IsNot Nothing Then
            DataLogHistory(Acchis)

        End If

    End Sub
End Class
