' Shows every sales team in a grid, loaded in full from the database, and lets the user filter,
' create, edit, delete, print and save them. It also lets the user adjust grid columns from the
' column header's popup menu. Load hides toolbar buttons by module permission, loads the data,
' then applies a saved XML layout or falls back to default column hiding. Each column menu item
' keeps its target GridColumn in Tag, and every click handler reads it back from the sender. A
' right-click on a row stores the converted row in TeamHis, which the two context menu items then
' act on.
Imports ZENTAVIO
Imports IxroRel
Imports IxroRel.Control
Imports ZENTAVIO.AlriVio
Imports IxroRel.Linq
Imports DevExpress.XtraPrinting
Imports IxroRel.AdoNetOOP
Imports DevExpress.XtraReports.UI
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Menu
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraReports.Templates
Imports DevExpress.XtraCharts.Designer

Public Class SalesTeamTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Holds the row last right-clicked, converted to a SalesTeam; only RowcellRightClick sets it,
    ''' and it keeps that value until the next right-click. Both context menu handlers exit when it
    ''' is Nothing.
    ''' </summary>
    Dim TeamHis As SalesTeam = Nothing
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        Me.VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub SalesTeamTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Focus and activation both rewrite the shared status bar, so switching to this tab shows this
    ''' grid's count instead of another page's.
    ''' </summary>
    Private Sub SalesTeamTabPage_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub
    ''' <summary>
    ''' Exits while the grid has no window handle, so an early call does nothing. Loading/ready
    ''' status is only shown outside initialization.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If Not Me.GridControl1.IsHandleCreated Then Exit Sub
        If Not IsInitializing() Then SetStatusLoading()

        ' Replaces the data source with the whole table on every call. The text filter is then
        ' reapplied, and QuickFilter also refreshes the count through SetInfo.
        Me.GridControl1.DataSource = SQL.SelectTable(Of SalesTeam)()
        QuickFilter()

        If Not IsInitializing() Then SetStatusReady()

    End Sub
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows the view holds after filtering, not group rows, so the
        ' count follows the quick filter.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub
    ''' <summary>
    ''' Depending on the setting, either reloads from the database and then filters, or only filters
    ''' the rows already loaded.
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
    ''' With PressEnterToSearch on, only the Enter character (13) starts a search; the TextChanged
    ''' handler below then does nothing.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handles the filter box, not a member type box. When Enter-to-search is off, every keystroke
    ''' filters at once.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If MySettings.PressEnterToSearch Then Exit Sub
        Filter()
    End Sub
    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Private Sub SalesTeamTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Delete is hidden only when the result is NotAuthorized. New and Edit take their
        ' visibility straight from the insert and update checks.
        If SQL.CanDelete(thisModule) = AuthorizeType.NotAuthorized Then Me.DeleteToolStripButton.Visible = False

        NewToolStripButton.Visible = SQL.CanInsert(thisModule)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule)

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        SetFormIcon(Me)
        SetButtonBackColor()
        ' Data is bound before the layout is restored, so the bound columns exist when saved
        ' widths, order and visibility are applied. Caption renaming and list settings run after
        ' the restore, so they take effect on top of the saved layout.
        RefreshData()
        AddColumn(GridView1)

        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If

        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)

    End Sub
    ''' <summary>
    ''' Checks module access and then delete rights, and does nothing on an empty grid. The
    ''' confirmation prompt appears only when there is a selection or a focused row.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If SQL.CanDelete(thisModule) = AuthorizeType.NotAuthorized Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If GridView1.DataRowCount = 0 Then Exit Sub

        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Dim IsHasDeleted As Boolean = False

        Dim SelRows As New List(Of Object)

        ' From the Delete key, the focused row is used when nothing is selected; from the toolbar,
        ' only selected rows count. In both paths group rows are skipped because they carry no
        ' record.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(i) Then
                        Continue For
                    End If
                    SelRows.Add(GridView1.GetRow(i))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then SelRows.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each i As Integer In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(i) Then
                    SelRows.Add(GridView1.GetRow(i))
                End If
            Next
        End If

        Dim ListOfDelete As New List(Of SalesTeam)
        For Each db As Object In SelRows
            ' Rows can arrive as DataRowView, DataRow or SalesTeam depending on the data source,
            ' and each shape is turned into a SalesTeam before deletion.
            SetStatusLoading()
            Dim Obj As SalesTeam = Nothing

            If TypeOf db Is DataRowView Then
                Obj = DataRowToObject(Of SalesTeam)(DirectCast(db, DataRowView).Row)
            ElseIf TypeOf db Is DataRow Then
                Obj = DataRowToObject(Of SalesTeam)(DirectCast(db, DataRow))
            Else
                Obj = DirectCast(db, SalesTeam)
            End If
            ListOfDelete.Add(Obj)
        Next
        If ListOfDelete IsNot Nothing AndAlso ListOfDelete.Count > 0 Then
            ' All chosen teams go to the stored-procedure delete in one call. The grid is reloaded
            ' only when that call reports success, so a failed delete leaves the displayed rows
            ' untouched.
            If SQL.DeleteSalesTeamWithSP(ListOfDelete, Nothing, True) Then
                IsHasDeleted = True
            End If
        End If
        SetStatusReady()

        If IsHasDeleted Then
            RefreshData()
        End If
    End Sub
    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' The selected handles are copied first, so unselecting rows inside the loop does not
        ' change which rows are visited. Each non-group row opens its own edit form in turn.
        Dim SelRows() As Integer = GridView1.GetSelectedRows
        For Each i As Integer In SelRows
            If GridView1.IsGroupRow(i) Then Continue For
            EditSalesTeamForm(GridView1.GetRow(i))
            GridView1.UnselectRow(i)
        Next
    End Sub
    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewSalesTeam()
    End Sub
    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Opens the team salesman form modally for the last right-clicked team. It is disposed
    ''' explicitly because a form shown with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub DaftarBarangToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DaftarBarangToolStripMenuItem.Click
        If TeamHis Is Nothing Then Exit Sub
        Dim frm As New TeamSalesmanForm
        frm.SalesTeam = TeamHis
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Every cell click goes to both handlers, and each checks the mouse button itself. A left
    ''' double-click edits the row and a right click opens the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' Passes True so the focused row is deleted when no rows are selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    ''' <summary>
    ''' AddColumn, DefaultHideColumn and RenameColumn are called from Load but add nothing for this
    ''' page.
    ''' </summary>
    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn
    End Sub
    ''' <summary>
    ''' Picks the handler from the caption. The three freeze captions map to the freeze and unfreeze
    ''' handlers, and any other caption, such as DxItemMenuRenameName, becomes a rename item. The
    ''' column goes in Tag for the handler to read back.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim Item As DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                Item = New DXMenuItem(Caption, New EventHandler(AddressOf Me.freezeLeft))
            Case freezeRightCaption
                Item = New DXMenuItem(Caption, New EventHandler(AddressOf Me.freezeRight))
            Case unFreezeCaption
                Item = New DXMenuItem(Caption, New EventHandler(AddressOf Me.unFreeze))
            Case Else
                Item = New DXMenuItem(Caption, New EventHandler(AddressOf Me.RenameHeader))
        End Select
        Item.Tag = Column
        Return Item
    End Function
    ''' <summary>
    ''' The type check ignores any sender that is not a menu item, so the Tag cast only runs on
    ''' DXMenuItem.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim i As DXMenuItem = sender
            Dim co As GridColumn = i.Tag
            SetFreezeLeft(GridView1, co)
        End If
    End Sub
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim i As DXMenuItem = sender
            Dim co As GridColumn = i.Tag
            BISGlobalFunction.UnFreeze(GridView1, co)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim i As DXMenuItem = sender
            Dim co As GridColumn = i.Tag
            SetFreezeRight(GridView1, co)
        End If
    End Sub
    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub
    Public Sub CustomSummaryCalculate(e As CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub
    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' Builds the menu item that runs FormatColumn for the given column; the popup menu adds it
        ' only for date and numeric columns.
        Dim Item As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf Me.FormatColumn))
        Item.Tag = Column
        Return Item
    End Function

    ''' <summary>
    ''' Only column header menus are extended. Items are added as rename, change type, add column,
    ''' then remove (only for unbound expression columns) and format (only for Date, Integer,
    ''' Decimal or Byte). Last comes unfreeze for a column fixed left or right, otherwise freeze
    ''' left and freeze right. For example, an unfixed Integer column gets rename, change type, add
    ''' column, format, freeze left and freeze right.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim Menu As GridViewColumnMenu = e.Menu
            If Menu.Column IsNot Nothing Then
                Menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, Menu.Column))
                Dim Item As DXMenuItem = New DXMenuItem("Change Column Type", New EventHandler(AddressOf Me.ChangeColumnTypeHeader))
                Item.Tag = Menu.Column
                Menu.Items.Add(Item)
                Menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, Menu.Column))
                If IsFieldUnboundExpression(Menu.Column) Then
                    Menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, Menu.Column))
                End If
                If Menu.Column.ColumnType Is GetType(Date) Or
                    Menu.Column.ColumnType Is GetType(Integer) Or
                    Menu.Column.ColumnType Is GetType(Decimal) Or
                    Menu.Column.ColumnType Is GetType(Byte) Then
                    Menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, Menu.Column))
                End If

                If Menu.Column.Fixed = FixedStyle.Right Or Menu.Column.Fixed = FixedStyle.Left Then
                    Menu.Items.Add(CreateDXMenuItem(unFreezeCaption, Menu.Column))
                Else
                    Menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, Menu.Column))
                    Menu.Items.Add(CreateDXMenuItem(freezeRightCaption, Menu.Column))
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' After the column type changes, the whole table is fetched again so the rows are rebound.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Takes the column out of the view's column collection. The menu offers this only for unbound
    ''' expression columns.
    ''' </summary>
    Private Sub RemoveField(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = sender
            Dim Column As GridColumn = Item.Tag
            If Not Column Is Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub
    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim Item As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf Me.RemoveField))
        Item.Tag = Column
        Return Item
    End Function
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim Item As DXMenuItem = New DXMenuItem(Caption, New EventHandler(AddressOf Me.AddUnboundColumn))
        Item.Tag = Column
        Return Item
    End Function
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim i As DXMenuItem = sender
            Dim co As GridColumn = i.Tag
            BISGlobalFunction.AddUnboundColumn(co)

        End If
    End Sub

    ''' <summary>
    ''' The format type follows the column type: Date becomes DateTime, Integer, Decimal or Byte
    ''' become Numeric, and anything else stays None. The format string is written to the menu's
    ''' column and to the column found by FieldName in GridView1.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = sender
            Dim Column As GridColumn = Item.Tag
            Dim Result = FormatColumnResult(Column)
            Dim Type As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType Is GetType(Date) Then
                Type = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                Type = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = Type
            Column.DisplayFormat.FormatString = Result
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = Result

        End If
    End Sub

    ''' <summary>
    ''' The file name is appended with no separator, so LayoutFolder must already end with one. Load
    ''' reads and SaveLayout writes this same path.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "SalesTeamTabPage.xml"
        End Get
    End Property
    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
    End Sub
    ''' <summary>
    ''' A blank or whitespace-only answer leaves the caption unchanged. Otherwise the caption is set
    ''' on both the tagged column and the column found by FieldName.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim Item As DXMenuItem = sender
            Dim Column As GridColumn = Item.Tag
            Dim Result = RenameColumnResult(Column)
            If Result.Trim <> "" Then
                Column.Caption = Result
                GridView1.Columns(Column.FieldName).Caption = Result
            End If
        End If
    End Sub
    ''' <summary>
    ''' Acts only on a left-button double click and edits the focused row.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim db As Object = GridView1.GetFocusedRow
                EditSalesTeamForm(db)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Converts the focused row the same three ways DeleteObject does, here through
    ''' SQL.ConvertToObject. The context menu is shown at the click point only when a team was
    ''' obtained, so a click with no focused row leaves TeamHis Nothing and shows nothing.
    ''' </summary>
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim db As Object = GridView1.GetFocusedRow

            If TypeOf db Is DataRow Then
                Dim dr As DataRow = DirectCast(db, DataRow)
                TeamHis = SQL.ConvertToObject(Of SalesTeam)(dr)
            ElseIf TypeOf db Is DataRowView Then
                Dim dr As DataRowView = DirectCast(db, DataRowView)
                TeamHis = SQL.ConvertToObject(Of SalesTeam)(dr.Row)
            Else
                TeamHis = db
            End If

            If TeamHis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If

        End If
    End Sub
    Public Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Every permission check on this page and in Load uses this module value.
    ''' </summary>
    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.SalesTeam
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    ''' <summary>
    ''' Every key press in the grid goes to the space-key cell selection helper.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Shows the change log of the last right-clicked team, or does nothing if no row has been
    ''' right-clicked.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If TeamHis Is Nothing Then Exit Sub
        DataLogHistory(TeamHis)
    End Sub
End Class
