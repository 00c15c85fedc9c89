' Shows the list of rooms in a grid tab page and handles filtering, deleting, editing, printing
' and saving the column layout for it. RefreshData binds a fresh result from SQL.SelectInherit to
' GridControl1, then QuickFilter applies the filter box text and SetInfo writes the visible row
' count to the main form's status bar. On load, permission checks decide which toolbar buttons
' show; the data is bound next, and then either the saved layout file is restored or the default
' column setup runs. Column header menus are built on demand, and each menu item carries its
' GridColumn in Tag so the shared handlers know which column to change. A right click stores the
' clicked room in Acchis, which the history menu item later reads.
Imports DevExpress.XtraEditors
Imports IxroRel
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports IxroRel.Linq
Imports IxroRel.Control
Imports System.Windows.Forms
Imports IxroRel.AdoNetOOP
Imports System.Linq.Expressions
Imports DevExpress.XtraReports
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraCharts
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraGrid.Views.Grid

Public Class RoomTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Holds the room behind the row last right-clicked. RowcellRightClick sets it and
    ''' HistoryUbahToolStripMenuItem_Click reads it; nothing in this class clears it, so a refresh
    ''' leaves the last value in place.
    ''' </summary>
    Private Acchis As ZENTAVIO.Room

    ''' <summary>
    ''' Does nothing until GridControl1 has a window handle, so calls made before the control is
    ''' shown are dropped. The status bar is switched to loading and ready only when IsInitializing
    ''' is False.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If IsInitializing = False Then
                SetStatusLoading()
            End If
            ' The whole room list is fetched and bound as a new data source on every call, so it
            ' replaces the previous rows and does not merge with them.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.RoomInherit, "", False)
            ' Filtering runs after the rebind so that the count SetInfo shows comes from the newly
            ' loaded rows.
            QuickFilter()
            If IsInitializing = False Then
                SetStatusReady()
            End If
        End If
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' Passes the grid's multi-select flag along with the view, so the shared routine can see
        ' whether several rows may be selected.
        Call BISGlobalFunction.Save(Me.GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub RoomTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Focus and activation both refresh the shared status bar, so it shows this page's count again
    ''' when the user returns from another tab.
    ''' </summary>
    Private Sub RoomTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' Either reloads from the database or only filters the rows already loaded, depending on the
    ''' setting. The reload path still ends in QuickFilter through RefreshData, so both paths leave
    ''' the filter applied and the count updated.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter = True Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' Applies the filter box text to GridView1. SetInfo then reads DataRowCount, so the count
        ' shown is the number of rows left after filtering.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        ' This page has no extra info text, so the label is blanked instead of keeping the text
        ' left by another page.
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' Works as a pair with the TextChanged handler below. When PressEnterToSearch is True,
        ' only the Return key runs Filter; when it is False, every text change runs it. For any
        ' one setting value, only one of the two paths is active.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Return) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub CategoryTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Delete is hidden only when CanDelete returns AuthorizeType.None. New and Edit take their
        ' visibility straight from the Boolean results of CanInsert and CanUpdate.
        If SQL.CanDelete(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) = AuthorizeType.None Then DeleteToolStripButton.Visible = False
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Form)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Form)

        SetFormIcon(Me)
        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        ' Data is bound before AddColumn and the layout step, so the restored layout or the
        ' default setup is applied to a grid that already has its data.
        Call Me.RefreshData()
        Call Me.AddColumn(GridView1)
        ' DefaultHideColumn and RenameColumn run only while no layout file exists. Once SaveLayout
        ' has written the file, later loads skip them, so changing them does not affect users who
        ' already saved a layout.
        If My.Computer.FileSystem.FileExists(Me.LayoutName) Then ' if layout file is exists, load layout and format rule
            BISGlobalFunction.RestoreLayout(Me.GridView1, Me.LayoutName)
        Else 'if not, hide column and rename column
            Me.DefaultHideColumn(GridView1)
            Me.RenameColumn(GridView1)
        End If
        ' These global list and toolbar settings are applied after whichever layout branch ran.
        MainForm.ApplyListViewSetting(Me.GridView1)
        MainForm.ApplyToolStripSetting(Me.FilterMultiTypeTextBox)

        BISGlobalFunction.setDefaultGridview(Me.GridView1)

    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        Call Me.RefreshData()
    End Sub

    ''' <summary>
    ''' Checks both module access and delete rights before touching the grid, and returns silently
    ''' on an empty grid. Every early exit comes before SetStatusLoading, so none of them leaves the
    ''' status bar stuck on loading.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        Dim chisList As New List(Of ZENTAVIO.Room)

        If SQL.HasModule(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) = False Then
            ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) = AuthorizeType.None Then
            ShowNoAccess()
            Exit Sub
        End If
        If GridView1.DataRowCount = 0 Then Exit Sub
        ' The confirmation is shown only when rows are selected or a row is focused. If neither
        ' holds, no prompt appears, the collected list stays empty and nothing is deleted.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If ShowDeletePrompt() = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Dim SomethingDeleted As Boolean = False
        Dim selectedRows As New List(Of Object)

        ' A Delete key press falls back to the focused row when no rows are selected. The toolbar
        ' button path takes only selected rows and never adds the focused row.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows().Length > 0 Then
                For Each RowHandle In GridView1.GetSelectedRows()

                    ' Group rows are skipped because they hold no room record of their own.
                    If Not GridView1.IsGroupRow(RowHandle) Then
                        selectedRows.Add(GridView1.GetRow(RowHandle))
                    End If
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then selectedRows.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each RowHandle In GridView1.GetSelectedRows()
                If Not GridView1.IsGroupRow(RowHandle) Then
                    selectedRows.Add(GridView1.GetRow(RowHandle))
                End If
            Next
        End If


        ' Each collected row is turned into a Room: a DataRowView is unwrapped to its DataRow, a
        ' DataRow is converted, and anything else must already be a Room for the assignment to
        ' succeed.
        For Each row In selectedRows
            SetStatusLoading()
            Dim dataCats As ZENTAVIO.Room = Nothing
            If TypeOf row Is DataRowView Then
                dataCats = LinQDataset.DataRowToObject(Of ZENTAVIO.Room)(DirectCast(row, DataRowView).Row)
            ElseIf TypeOf row Is DataRow Then
                dataCats = LinQDataset.DataRowToObject(Of ZENTAVIO.Room)(row)
            Else
                dataCats = row
            End If
            chisList.Add(dataCats)
        Next

        If chisList IsNot Nothing Then
            If chisList.Count > 0 Then
                ' All rooms are sent in a single call. Only a True result marks the delete as done
                ' and triggers the reload further down; a False result leaves the grid as it was.
                If SQL.DeleteRoomWithSP(chisList, Nothing, True) Then
                    SomethingDeleted = True
                End If
            End If
        End If

        SetStatusReady()

        If SomethingDeleted Then
            Call Me.RefreshData()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        Call Me.DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Opens the edit form for each selected non-group row in turn and unselects each row after its
    ''' form returns. GetSelectedRows gives an array taken before the loop starts, so unselecting
    ''' during the loop does not change which rows are visited. A row that is only focused, without
    ''' being selected, is not edited.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each RowHandle In GridView1.GetSelectedRows()
            If GridView1.IsGroupRow(RowHandle) Then Continue For
            Call BISGlobalFunction.EditRoomForm(GridView1.GetRow(RowHandle))
            GridView1.UnselectRow(RowHandle)
        Next

    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        Call Me.EditSelected()
    End Sub


    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        Call BISGlobalFunction.CreateNewRooms()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        Call Me.CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Call Me.Save()
    End Sub
    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Call Me.Print()
    End Sub
    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        Me.SaveLayout()
    End Sub
    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        Call Me.GridViewPopupMenuShowing(sender, e)
    End Sub
    Private Sub GridView1_RowCellClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every cell click goes to both handlers, and each checks the mouse button itself. A left
        ' double click edits the row, a right click opens the context menu, and a single left
        ' click does nothing here.
        Call Me.RowCellDoubleClick(e)
        Call Me.RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        ' Passes True so a keyboard delete can fall back to the focused row.
        If e.KeyCode = Keys.Delete Then Call Me.DeleteObject(True)
    End Sub

    ''' <summary>
    ''' Adds no columns for this page; Load still calls it before the layout step.
    ''' </summary>
    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' Picks the click handler from the caption. The three freeze captions get their own handlers,
    ''' and any other caption gets RenameHeader, which is how the rename item from
    ''' GridViewPopupMenuShowing is wired. Tag carries the column so the handler knows which one to
    ''' change.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim DXItem As DXMenuItem = Nothing

        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                DXItem = New DXMenuItem(Caption, New EventHandler(AddressOf Me.freezeLeft))
            Case GlobalModule.freezeRightCaption
                DXItem = New DXMenuItem(Caption, New EventHandler(AddressOf Me.freezeRight))
            Case GlobalModule.unFreezeCaption
                DXItem = New DXMenuItem(Caption, New EventHandler(AddressOf Me.unFreeze))
            Case Else
                DXItem = New DXMenuItem(Caption, New EventHandler(AddressOf Me.RenameHeader))
        End Select
        DXItem.Tag = Column
        Return DXItem
    End Function

    ''' <summary>
    ''' The freeze and unfreeze handlers share one pattern: accept only a DXMenuItem sender, read
    ''' the column back from Tag, and pass it to the shared routine together with GridView1.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DX As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(DX.Tag, GridColumn)
            BISGlobalFunction.SetFreezeLeft(Me.GridView1, Column)
        End If
    End Sub

    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DX As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(DX.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(Me.GridView1, Column)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DX As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(DX.Tag, GridColumn)
            BISGlobalFunction.SetFreezeRight(Me.GridView1, Column)
        End If
    End Sub

    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub


    ''' <summary>
    ''' Hides nothing, so on first use, with no layout file, every bound column stays visible.
    ''' </summary>
    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim DXItem As DXMenuItem = Nothing

        DXItem = New DXMenuItem(Caption, New EventHandler(AddressOf Me.FormatColumn))
        DXItem.Tag = Column
        Return DXItem
    End Function

    ''' <summary>
    ''' Only column header menus get extra items. For example, a Decimal column already fixed to the
    ''' left gets Rename, Change Column Type, Add Column, Format and Unfreeze. A String column that
    ''' is not fixed gets Rename, Change Column Type, Add Column, Freeze Left and Freeze Right.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim GCM As DevExpress.XtraGrid.Menu.GridViewColumnMenu = DirectCast(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)

            ' When the menu has no column attached, no items are added.
            If GCM.Column IsNot Nothing Then
                GCM.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, GCM.Column))

                Dim DXItemChangeColumnType As DXMenuItem = New DXMenuItem("Change Column Type", New EventHandler(AddressOf Me.ChangeColumnTypeHeader))
                DXItemChangeColumnType.Tag = GCM.Column
                GCM.Items.Add(DXItemChangeColumnType)

                GCM.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, GCM.Column))
                ' The remove item appears only for unbound expression columns.
                If BISGlobalFunction.IsFieldUnboundExpression(GCM.Column) Then
                    GCM.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, GCM.Column))
                End If

                ' Only DateTime, Integer, Decimal and Byte columns get the format item. Other
                ' types, such as Double or Long, do not.
                If GCM.Column.ColumnType = GetType(DateTime) Or
                        GCM.Column.ColumnType = GetType(Integer) Or
                        GCM.Column.ColumnType = GetType(Decimal) Or
                        GCM.Column.ColumnType = GetType(Byte) Then
                    GCM.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, GCM.Column))
                End If
                ' A column fixed on either side offers only Unfreeze; an unfixed column offers
                ' both freeze directions.
                If GCM.Column.Fixed = FixedStyle.Left Or GCM.Column.Fixed = FixedStyle.Right Then
                    GCM.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, GCM.Column))
                Else
                    GCM.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, GCM.Column))
                    GCM.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, GCM.Column))
                End If
            End If

        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ' The data is reloaded after the column type changes so the grid rebinds its rows.
        BISGlobalFunction.ChangeColumnTypeFunc(Me.GridView1, sender)
        Me.RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DX As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(DX.Tag, GridColumn)
            ' Removes the tagged column from GridView1 only when the tag holds a column.
            If Column IsNot Nothing Then
                Me.GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        ' This item's click goes to RemoveField, with the column in Tag.
        Dim DXItem As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        DXItem.Tag = Column
        Return DXItem
    End Function


    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        ' This item's click goes to AddUnboundColumn, which passes the tagged column to the shared
        ' routine.
        Dim DXItem As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        DXItem.Tag = Column
        Return DXItem
    End Function
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DX As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = DirectCast(DX.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DX As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = DirectCast(DX.Tag, GridColumn)

            ' The format string comes from the shared routine, and the column's type then sets the
            ' format kind.
            Dim FormatString As String = BISGlobalFunction.FormatColumnResult(Column)

            Dim Ft As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None

            ' DateTime maps to a date format and Integer, Decimal or Byte to a numeric one; any
            ' other type keeps FormatType.None with the new string.
            If Column.ColumnType = GetType(DateTime) Then
                Ft = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or
                    Column.ColumnType = GetType(Decimal) Or
                    Column.ColumnType = GetType(Byte) Then
                Ft = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = Ft
            Column.DisplayFormat.FormatString = FormatString
            ' The string is also written to the column GridView1 holds under the same FieldName.
            Me.GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = FormatString
        End If
    End Sub

    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            ' LayoutFolder is joined to the file name with no separator added, so it must already
            ' end with one.
            Return LayoutFolder & "RoomTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(Me.GridView1, Me.GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Despite its name, it changes no captions. It only shows AdditionalPrice in the currency
    ''' format, and only when that column is present. Load calls it only while no layout file
    ''' exists.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn


        If grid.Columns(DbColumns.AdditionalPrice) IsNot Nothing Then
            grid.Columns(DbColumns.AdditionalPrice).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.AdditionalPrice).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If

    End Sub
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DX As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = DirectCast(DX.Tag, GridColumn)

            Dim ColumnCaption As String = BISGlobalFunction.RenameColumnResult(Column)

            ' An empty or whitespace-only answer leaves the caption unchanged, so a header cannot
            ' be blanked.
            If ColumnCaption.Trim <> "" Then
                Column.Caption = ColumnCaption
                Me.GridView1.Columns(Column.FieldName).Caption = ColumnCaption
            End If
        End If
    End Sub

    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Needs a left button with a click count of 2. It edits the focused row, which is the
            ' clicked row at this point, and, unlike EditSelected, does not change the selection.
            If e.Clicks = 2 Then
                Dim objData As Object = Me.GridView1.GetFocusedRow
                Call BISGlobalFunction.EditRoomForm(objData)

            End If
        End If
    End Sub
    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            ' Converts the focused row to a Room the same way whatever its source type. When no
            ' row is focused the result is Nothing, and no menu is shown.
            Dim obj As Object = GridView1.GetFocusedRow
            If TypeOf obj Is DataRow Then
                Dim dr As System.Data.DataRow = DirectCast(obj, System.Data.DataRow)
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.Room)(dr)
            ElseIf TypeOf obj Is DataRowView Then
                Dim drv As DataRowView = DirectCast(obj, DataRowView)
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.Room)(drv.Row)
            Else
                Acchis = DirectCast(obj, ZENTAVIO.Room)
            End If
            If Not Acchis Is Nothing Then
                ' The click location is used as a point relative to GridControl1, so the menu
                ' opens where the user clicked.
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub


    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' After this writes the file, Load restores it instead of running the default column
        ' setup.
        BISGlobalFunction.SaveLayout(Me.GridView1, Me.LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    Public ReadOnly Property thisModule() As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' Every permission check in Load and DeleteObject uses this module value.
            Return ZENTAVIO.AlriVio.Query.ModuleItemTypes.Room
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(Me.GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        ' KeyDown passes keys to the space-to-select routine, while KeyUp handles Delete
        ' separately.
        GridviewCheckBoxSelectorColumnName(e)
    End Sub


    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Does nothing until a right click has stored a room in Acchis.
        If Not Acchis Is Nothing Then
            BISGlobalFunction.DataLogHistory(Acchis)
        End If
    End Sub
End Class
