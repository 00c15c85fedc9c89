' Shows ticket departments in a grid tab page and connects the shared TabPageInterface contract to
' toolbar buttons, grid events and column header menus. Data is loaded through
' GlobalModule.SQL.SelectTable into GridControl1. The filter text box then narrows it through
' MainForm.QuickFilter, and SetInfo writes the visible row count to the main form's status bar.
' Load checks permissions and binds the data before it restores a saved layout or applies default
' column setup. Each column menu item carries its target GridColumn in Tag, and its click handler
' reads it back. A right-click stores the clicked department in Acchis, which the context menu's
' history item later reads.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports System.ComponentModel
Imports ZENTAVIO.AlriVio.Classes
Imports ZENTAVIO.AlriVio.Control
Imports ZENTAVIO.AlriVio.BaseClass
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.Component
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Views.Base
Imports IxroRel
Imports BIS25.BISGlobalFunction
Imports IxroRel.StringLanguage
Imports IxroRel.Classes
Imports IxroRel.AdoNetOOP.LinqProvider
Imports IxroRel.Component
Imports IxroRel.Utility
Imports IxroRel.Linq

Public Class TicketDepartmentTabPage
    Implements TabPageInterface

    Dim CategoryHis As TicketDepartment = Nothing

    ''' <summary>
    ''' Reloads all TicketDepartment rows, with Nothing passed as the selection argument, and then
    ''' reapplies the current filter text. The status bar switches between loading and ready only
    ''' outside initialization.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Until the grid's window handle exists, a call does nothing at all: the data source is
        ' not replaced and the filter is not reapplied.
        If GridControl1.IsHandleCreated = True Then
            If IsInitializing = False Then
                GlobalModule.SetStatusLoading()
            End If
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of TicketDepartment)(Nothing)
            ' The new data source has not been filtered yet, so the text box filter is run again,
            ' and that also refreshes the count label.
            QuickFilter()
            If IsInitializing = False Then
                GlobalModule.SetStatusReady()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The page is disposed as soon as it closes, which releases its controls together with the
    ''' form.
    ''' </summary>
    Private Sub CategoryTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' The view is passed along with its multi-select flag, and BISGlobalFunction.Save decides
        ' which rows that covers.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' The status labels belong to MainForm, so gaining focus rewrites them with this page's count.
    ''' </summary>
    Private Sub CategoryTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' With RefreshWhenQuickFilter on, each filter request reloads from the database. Otherwise
    ''' only the rows already in the grid are filtered. RefreshData calls QuickFilter itself, so
    ''' both paths end with the filter applied.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If ZENTAVIO.AlriVio.MySettings.RefreshWhenQuickFilter Then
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
        ' The count is DataRowCount, meaning rows left after filtering. For example, 40
        ' departments of which 3 match the text gives "Count: 3".
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' This handler and the TextChanged handler below split on PressEnterToSearch, so only one of
    ''' them ever filters. When it is true, only the Enter key starts a search.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch = True Then
            If e.KeyChar = ChrW(Keys.Return) Then Filter()
        End If

    End Sub

    ''' <summary>
    ''' When PressEnterToSearch is false, every change to the text filters at once.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch = False Then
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
    ''' The Delete button is hidden only when CanDelete returns Denied. The New and Edit buttons
    ''' take their visibility directly from CanInsert and CanUpdate.
    ''' </summary>
    Private Sub CategoryTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        If GlobalModule.SQL.CanDelete(thisModule, ObjectTypes.TabPage) = AuthorizeType.Denied Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = GlobalModule.SQL.CanInsert(thisModule, ObjectTypes.TabPage)
        EditToolStripButton.Visible = GlobalModule.SQL.CanUpdate(thisModule, ObjectTypes.TabPage)
        GlobalModule.SetFormIcon(Me)

        SaveLayoutToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.SaveLayout)

        SetButtonBackColor()
        ' Data is bound before AddColumn and the layout step, so those act on a grid that already
        ' has its source.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file replaces the default column setup. Without one, DefaultHideColumn
        ' and RenameColumn run, and both are empty here, so the columns stay as bound.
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

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Stops with a no-access message when the module or its delete right is denied, and stops
    ''' silently on an empty grid. The confirmation prompt appears only when rows are selected or
    ''' one is focused, and answering No ends the call.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If GlobalModule.SQL.HasModule(Me.thisModule, ObjectTypes.TabPage) = False Then
            MessageBox.ShowNoAccess()
            Exit Sub
        ElseIf GlobalModule.SQL.CanDelete(Me.thisModule, ObjectTypes.TabPage) = AuthorizeType.Denied Then
            MessageBox.ShowNoAccess()
            Exit Sub
        ElseIf GridView1.DataRowCount = 0 Then
            Exit Sub
        ElseIf GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If

        Dim RunningSystem As Boolean = False

        Dim selectedRowsHandle As New List(Of Object)
        ' From the Delete key, the selected rows are used, or the focused row when none are
        ' selected. From the toolbar, only selected rows count, so an empty selection deletes
        ' nothing. Group rows are skipped in both cases because they hold no record.
        If IsFromKeyPress = True Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(i) = True Then
                        Continue For
                    End If
                    selectedRowsHandle.Add(CType(GridView1.GetRow(i), Object))
                Next
            Else
                selectedRowsHandle.Add(CType(GridView1.GetFocusedRow, Object))
            End If
        Else
            For Each i In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(i) = True Then
                    Continue For
                End If
                selectedRowsHandle.Add(CType(GridView1.GetRow(i), Object))
            Next
        End If

        ' Each row can arrive as a DataRowView, a DataRow or a TicketDepartment, depending on how
        ' the data source is shaped. Each is converted to a TicketDepartment before deletion.
        Dim objects As New List(Of TicketDepartment)
        For Each SelectedData In selectedRowsHandle
            GlobalModule.SetStatusLoading()
            Dim Temp As TicketDepartment = Nothing
            If TypeOf (SelectedData) Is DataRowView Then
                Temp = LinQDataset.DataRowToObject(Of TicketDepartment)(CType(SelectedData, DataRowView).Row)
            ElseIf TypeOf (SelectedData) Is DataRow Then
                Temp = LinQDataset.DataRowToObject(Of TicketDepartment)(CType(SelectedData, DataRow))
            Else
                Temp = CType(SelectedData, TicketDepartment)
            End If
            objects.Add(Temp)
        Next

        ' The list is never Nothing here. The count check keeps the delete call from running with
        ' an empty list, such as when only group rows were selected.
        If objects IsNot Nothing AndAlso objects.Count > 0 Then
            ' The grid is reloaded only when DeleteTicketDepartmentWithSP returns True. Otherwise
            ' it keeps showing the rows as they were.
            If GlobalModule.SQL.DeleteTicketDepartmentWithSP(objects, Nothing, True) = True Then RunningSystem = True
        End If
        GlobalModule.SetStatusReady()
        If RunningSystem = True Then RefreshData()
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Opens an edit form for each selected non-group row and then unselects that row. When the
    ''' loop ends, only group rows can still be selected.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each i In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) = True Then
                Continue For
            End If
            EditTicketDepartmentForm(GridView1.GetRow(i))
            GridView1.UnselectRow(i)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        ' Creating a record is left entirely to the shared function; this page does not reload
        ' afterwards.
        BISGlobalFunction.CreateNewTicketDepartment()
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

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Both handlers check the mouse button themselves. A left double-click opens the edit form, a
    ''' right click shows the context menu, and any other click does nothing.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' Passing True lets the Delete key fall back to the focused row when nothing is selected.
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub

    ''' <summary>
    ''' Left empty; this page adds no extra columns.
    ''' </summary>
    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' The caption is matched against the freeze and unfreeze captions, and any other caption, such
    ''' as DxItemMenuRenameName, gives a rename item. The column goes into Tag for the handler to
    ''' read.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim item As DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                item = New DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case freezeRightCaption
                item = New DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case unFreezeCaption
                item = New DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                item = New DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' Senders that are not DXMenuItem are ignored. Otherwise the column is read from Tag and
    ''' pinned to the left edge of GridView1.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim kolom As GridColumn = CType(item.Tag, GridColumn)
            SetFreezeLeft(GridView1, kolom)
        End If
    End Sub

    ''' <summary>
    ''' Releases a column that was pinned to either side.
    ''' </summary>
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim kolom As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, kolom)
        End If
    End Sub

    ''' <summary>
    ''' Same as freezeLeft, but pins the column to the right edge.
    ''' </summary>
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim kolom As GridColumn = CType(item.Tag, GridColumn)
            SetFreezeRight(GridView1, kolom)
        End If
    End Sub

    ''' <summary>
    ''' No custom cell drawing, summary calculation or default column hiding is done on this page.
    ''' </summary>
    Public Sub CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item As New DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' Runs only for a column header menu that has a column. Rename, change type and add column are
    ''' always added. Remove appears only for unbound-expression columns, and Format only for
    ''' DateTime, Integer, Decimal and Byte columns. A pinned column gets unfreeze, and an unpinned
    ''' one gets both freeze options.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If menu.Column IsNot Nothing Then
                menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, menu.Column))
                ' This item is built inline instead of through a helper, and it tags the column in
                ' the same way.
                Dim ItemChangeColumnType As New DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                ItemChangeColumnType.Tag = menu.Column
                menu.Items.Add(ItemChangeColumnType)
                menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, menu.Column))
                If IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, menu.Column))
                End If
                If menu.Column.ColumnType Is GetType(DateTime) OrElse menu.Column.ColumnType Is GetType(Integer) OrElse menu.Column.ColumnType Is GetType(Decimal) OrElse menu.Column.ColumnType Is GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, menu.Column))
                End If
                If menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left OrElse menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(freezeRightCaption, menu.Column))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' After the column's type changes, the data is loaded again.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' A menu item whose Tag holds no column leaves the grid unchanged.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clicks on this item go to RemoveField, with the column in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As New DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        item.Tag = Column
        Return item
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As New DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' Hands the clicked column to the shared routine that adds an unbound column.
    ''' </summary>
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim kolom As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(kolom)
        End If
    End Sub

    ''' <summary>
    ''' The format string comes from FormatColumnResult, and the type follows the column's data
    ''' type: DateTime gives DateTime, Integer, Decimal or Byte gives Numeric, and anything else
    ''' gives None. For example, a Decimal column given "n2" becomes Numeric with "n2".
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            Dim value As String = FormatColumnResult(Column)
            Dim FormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType Is GetType(DateTime) Then
                FormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) OrElse Column.ColumnType Is GetType(Decimal) OrElse Column.ColumnType Is GetType(Byte) Then
                FormatType = DevExpress.Utils.FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = FormatType
            Column.DisplayFormat.FormatString = value
            ' Writes the string again on the column that GridView1 holds under the same field
            ' name.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = value
        End If
    End Sub

    ''' <summary>
    ''' Plain concatenation, so LayoutFolder must already end with a path separator for the file to
    ''' land inside it.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return GlobalModule.LayoutFolder & "TicketDepartmentTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
    End Sub

    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            Dim value As String = RenameColumnResult(Column)
            ' A blank or whitespace-only result leaves the caption as it was.
            If value.Trim <> "" Then
                Column.Caption = value
                GridView1.Columns(Column.FieldName).Caption = value
            End If
        End If
    End Sub

    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Only a left button with exactly two clicks opens the editor, and it opens the focused
        ' row.
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso e.Clicks = 2 Then
            Dim value = GridView1.GetFocusedRow
            EditTicketDepartmentForm(value)
        End If
    End Sub

    ''' <summary>
    ''' Converts the focused row to a TicketDepartment and keeps it in Acchis. The menu is shown
    ''' only when that conversion produced an object. DataRow input goes through SQL.ConvertToObject
    ''' here, while DeleteObject uses LinQDataset.DataRowToObject.
    ''' </summary>
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim value = GridView1.GetFocusedRow
            If TypeOf value Is DataRow Then
                Dim Row As DataRow = CType(value, DataRow)
                Acchis = GlobalModule.SQL.ConvertToObject(Of TicketDepartment)(Row)
            ElseIf TypeOf value Is DataRowView Then
                Dim rowView As DataRowView = CType(value, DataRowView)
                Acchis = GlobalModule.SQL.ConvertToObject(Of TicketDepartment)(rowView.Row)
            Else
                Acchis = CType(value, TicketDepartment)
            End If
            If Acchis Is Nothing = False Then ContextMenuStrip1.Show(GridControl1, e.Location)
        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    ''' <summary>
    ''' Writes to the same file that Load checks for, so the next Load restores this layout.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' This is the module key used by every permission check in Load and DeleteObject.
    ''' </summary>
    Public ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.TicketDepartment
        End Get
    End Property

    ''' <summary>
    ''' Lets the space bar toggle selection of the focused cell's row through SelectCellBySpace, and
    ''' it is called from KeyDown.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Holds the last right-clicked department, set by RowcellRightClick. It is not cleared when
    ''' the menu closes, so the history item always uses the most recent right-click.
    ''' </summary>
    Dim Acchis As TicketDepartment
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Acchis Is Nothing = False Then DataLogHistory(Acchis)
    End Sub

    Private Sub TicketDepartmentTabPage_Leave(sender As Object, e As EventArgs) Handles Me.Leave

    End Sub
End Class
