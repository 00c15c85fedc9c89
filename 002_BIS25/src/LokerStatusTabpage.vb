' Shows LokerStatus records in a DevExpress grid and lets the user refresh, filter, create, edit,
' delete, save, print and customise the columns. RefreshData reloads the whole table from
' GlobalModule.SQL and then reapplies the text filter, which also writes the row count to the main
' form's status bar. Load sets things up in order: permission-based button visibility, the data,
' an extra colour column, then either a saved layout or the default column setup. Column header
' menus are built each time they open, and each item carries its target column in Tag for its
' handler to read back. A right click stores the focused record in a field, which the history menu
' item later uses.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports BIS25.BISGlobalFunction
Imports IxroRel.Linq
Imports DevExpress.Data
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid


Public Class LokerStatusTabpage : Implements TabPageInterface


    ''' <summary>
    ''' Record under the most recent right click, converted to LokerStatus by RowcellRightClick. It
    ''' is read only by the history menu item and is kept until the next right click replaces it.
    ''' </summary>
    Private Acchis As LokerStatus


#Region "Refresh Data"
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Until the grid has a window handle the whole reload is skipped, so an early call leaves
        ' the data source untouched.
        If GridControl1.IsHandleCreated Then
            ' Status bar updates are skipped while the application is initializing. The load
            ' itself still runs.
            If Not IsInitializing Then SetStatusLoading()
            GridControl1.DataSource = GlobalModule.SQL.SelectTable(Of LokerStatus)(Nothing)
            ' Reapplies the current filter text to the freshly loaded rows, which also refreshes
            ' the count shown in the status bar.
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub
#End Region


    Private Sub CategoryTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    ''' <summary>
    ''' Focus and activation both refresh the status bar, so it shows this page's count rather than
    ''' the count from the tab shown before.
    ''' </summary>
    Private Sub CategoryTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' A setting decides whether a filter request reloads from the database first (RefreshData
    ''' already ends with QuickFilter) or only refilters the rows already loaded.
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
        ' DataRowCount counts the data rows left after filtering, so the label follows the filter
        ' text rather than the table size.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' When enter-to-search is on, only Enter (character 13) starts filtering and other keys just
    ''' edit the text. The TextChanged handler below covers the opposite setting, so exactly one of
    ''' the two acts.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs)
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then Filter()
        End If
    End Sub
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs)
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub


    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs)
        SelectAll()
    End Sub


    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub
    ''' <summary>
    ''' The Edit button follows update permission for thisModule. AddColumn runs after the first
    ''' load and before the layout step, so the Colour column already exists when a saved layout is
    ''' applied.
    ''' </summary>
    Private Sub CategoryTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        EditToolStripButton.Visible = GlobalModule.SQL.CanUpdate(thisModule)
        SetFormIcon(Me)
        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        RefreshData()
        AddColumn(GridView1)
        ' Without a saved layout file for this page, the default hide and rename routines run
        ' instead of restoring one.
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

    ''' <summary>
    ''' Two permission checks come first: access to the module at all, then delete rights, where a
    ''' CanDelete result of 0 means refused. Both show the no-access message and stop.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not GlobalModule.SQL.HasModule(thisModule) Then
            Call MessageBox.ShowNoAccess
            Exit Sub
        End If
        If GlobalModule.SQL.CanDelete(thisModule) = 0 Then
            Call MessageBox.ShowNoAccess
            Exit Sub
        End If
        If GridView1.DataRowCount = 0 Then Exit Sub
        ' The confirmation appears only when something is selected or focused, and answering No
        ' aborts. With neither, execution continues with an empty list and nothing is deleted.
        If GridView1.SelectedRowsCount > 0 Or Not GridView1.GetFocusedRow() Is Nothing Then
            If MessageBox.ShowDeletePrompt = vbNo Then Exit Sub
        End If
        Dim Del As Boolean = False
        Dim ListOfRowHandle As New List(Of Object)
        ' The keyboard path falls back to the focused row when no rows are selected. The button
        ' path uses selected rows only, with no fallback.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each RowHandle As Integer In GridView1.GetSelectedRows
                    ' Group rows carry no record, so they are skipped.
                    If GridView1.IsGroupRow(RowHandle) Then Continue For
                    ListOfRowHandle.Add(GridView1.GetRow(RowHandle))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then ListOfRowHandle.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each RowHandle As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(RowHandle) Then Continue For
                ListOfRowHandle.Add(GridView1.GetRow(RowHandle))
            Next
        End If
        ' Grid rows may arrive as DataRowView, DataRow or already as LokerStatus. The first two
        ' are converted, and anything else is assigned directly as a LokerStatus.
        Dim List As New List(Of LokerStatus)
        For Each O As Object In ListOfRowHandle
            If Not IsInitializing Then SetStatusLoading()
            Dim L As LokerStatus = Nothing
            If TypeOf O Is DataRowView Then
                L = LinQDataset.DataRowToObject(Of LokerStatus)(DirectCast(O, DataRowView).Row)
            ElseIf TypeOf O Is DataRow Then
                L = LinQDataset.DataRowToObject(Of LokerStatus)(DirectCast(O, DataRow))
            Else
                L = O
            End If
            List.Add(L)
        Next
        If List IsNot Nothing AndAlso List.Count > 0 Then
            ' All records go to the stored procedure in one call. The grid is reloaded only when
            ' that call returns True, so a failed delete leaves the displayed rows as they were.
            If GlobalModule.SQL.DeleteLokerStatusWithSP(List, Nothing, True) Then Del = True
        End If
        ' Unlike RefreshData, this resets the status bar even during initialization, after the
        ' loop has set it to loading once per record.
        SetStatusReady()
        If Del Then RefreshData()
    End Sub
    ''' <summary>
    ''' GetSelectedRows returns an array taken once, so unselecting each row after its editor opens
    ''' does not disturb the loop. Group rows are skipped.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each RowHandle As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(RowHandle) Then Continue For
            EditLokerStatusForm(GridView1.GetRow(RowHandle))
            GridView1.UnselectRow(RowHandle)
        Next
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewLokerStatus()
    End Sub
    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub
    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub
    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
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
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both handlers receive every cell click and each checks the mouse button itself, so a
        ' left double click edits and a right click opens the context menu.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
    End Sub
    Private Sub GridView1_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        CustomDrawCell(sender, e)
    End Sub

    ''' <summary>
    ''' Unbound column with no FieldName, placed after all existing columns by using the current
    ''' column count as its index. CustomDrawCell finds it by the name "Colour", so the name and
    ''' that check must match.
    ''' </summary>
    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn
        Dim colWarna = New GridColumn With {
        .VisibleIndex = grid.Columns.Count,
        .Name = "Colour",
        .FieldName = Nothing,
        .Caption = "Warna"
        }
        grid.Columns.Add(colWarna)
    End Sub

    ''' <summary>
    ''' The caption picks the handler: the three freeze captions map to their actions, and any other
    ''' caption, including the rename caption, gets RenameHeader. The column travels in Tag.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim Item As DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                Item = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                Item = New DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                Item = New DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                Item = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        Item.Tag = Column
        Return Item
    End Function
    ''' <summary>
    ''' The freeze and unfreeze handlers read the target column back from the Tag set by
    ''' CreateDXMenuItem, and ignore senders that are not menu items.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, E As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim Item As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As GridColumn = DirectCast(Item.Tag, GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, Column)

        End If
    End Sub
    Private Sub unFreeze(ByVal sender As Object, E As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim Item As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As GridColumn = DirectCast(Item.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)

        End If
    End Sub
    Private Sub freezeRight(ByVal sender As Object, E As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim Item As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As GridColumn = DirectCast(Item.Tag, GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If
    End Sub

    ''' <summary>
    ''' Negative row handles are group or special rows, so only data rows holding a LokerStatus are
    ''' painted. Only the Colour cell changes: Red 255, Green 128, Blue 0 gives an orange
    ''' background. Color.FromArgb throws if a component is outside 0 to 255.
    ''' </summary>
    Public Sub CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
        If e.RowHandle >= 0 Then
            Dim Grid As GridView = sender
            Dim obj As Object = Grid.GetRow(e.RowHandle)
            If TypeOf obj Is LokerStatus Then
                Dim row As LokerStatus = obj
                If e.Column.Name = "Colour" Then
                    e.Appearance.BackColor = Color.FromArgb(row.Red, row.Green, row.Blue)
                End If
            End If
        End If

    End Sub

    Public Sub CustomSummaryCalculate(e As CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim Item As DXMenuItem = New DXMenuItem(Caption, AddressOf FormatColumn)
        Item.Tag = Column
        Return Item
    End Function

    ''' <summary>
    ''' Items are added only to column header menus that have a column. The remove item appears only
    ''' for unbound expression fields, and the format item only for Date, Integer, Decimal or Byte
    ''' columns.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim Menu As GridViewColumnMenu = e.Menu

            If Not Menu.Column Is Nothing Then
                Menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, Menu.Column))
                Dim ChangeTypeItem As DXMenuItem = New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                ChangeTypeItem.Tag = Menu.Column
                Menu.Items.Add(ChangeTypeItem)
                Menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, Menu.Column))
                If BISGlobalFunction.IsFieldUnboundExpression(Menu.Column) Then
                    Menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, Menu.Column))
                End If

                If (Menu.Column.ColumnType = GetType(Date)) Or (Menu.Column.ColumnType = GetType(Integer)) Or (Menu.Column.ColumnType = GetType(Decimal)) Or (Menu.Column.ColumnType = GetType(Byte)) Then
                    Menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, Menu.Column))
                End If

                ' A column fixed left or right is offered only Unfreeze. Any other column is
                ' offered both freeze directions.
                If Menu.Column.Fixed = FixedStyle.Left Or Menu.Column.Fixed = FixedStyle.Right Then
                    Menu.Items.Add(CreateDXMenuItem(unFreezeCaption, Menu.Column))
                Else
                    Menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, Menu.Column))
                    Menu.Items.Add(CreateDXMenuItem(freezeRightCaption, Menu.Column))
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' After the column type changes, the data is reloaded so the values fill the column under its
    ''' new type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column in the sender's Tag from this grid. A non-menu sender or an empty Tag
    ''' does nothing.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim Item As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As GridColumn = DirectCast(Item.Tag, GridColumn)
            If Not Column Is Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The item built here is wired to RemoveField, and the column is passed along in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim Item As DXMenuItem = New DXMenuItem(Caption, AddressOf RemoveField)
        Item.Tag = Column
        Return Item
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim Item As DXMenuItem = New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        Item.Tag = Column
        Return Item
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim Item As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As GridColumn = DirectCast(Item.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    ''' <summary>
    ''' The format kind follows the column type: Date gives DateTime, while Integer, Decimal or Byte
    ''' give Numeric, so a Decimal column becomes Numeric with the string from FormatColumnResult.
    ''' Other types keep None. The string is written to the column and again through a lookup by its
    ''' field name.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim Item As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As GridColumn = DirectCast(Item.Tag, GridColumn)
            Dim result As String = FormatColumnResult(Column)

            Dim FormatAs As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None

            If Column.ColumnType = GetType(Date) Then
                FormatAs = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                FormatAs = DevExpress.Utils.FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = FormatAs
            Column.DisplayFormat.FormatString = result
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = result

        End If
    End Sub

    ''' <summary>
    ''' Plain concatenation with the folder, so LayoutFolder must already end with a path separator.
    ''' Load reads this file and SaveLayout writes it.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "LokerStatusTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn

    End Sub

    ''' <summary>
    ''' A blank or whitespace-only answer leaves the caption unchanged. Otherwise the caption is set
    ''' on the column and on the column found by its field name.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf (sender) Is DXMenuItem Then
            Dim Item As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Column As GridColumn = DirectCast(Item.Tag, GridColumn)
            Dim result As String = RenameColumnResult(Column)
            If Not result.Trim = "" Then
                Column.Caption = result
                GridView1.Columns(Column.FieldName).Caption = result
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only left double clicks act, and the edit opens for the focused row.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim Row As Object = GridView1.GetFocusedRow
                EditLokerStatusForm(Row)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The focused row is converted the same three ways as in DeleteObject. The context menu opens
    ''' at the click position only when that gives a record.
    ''' </summary>
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim Obj As Object = GridView1.GetFocusedRow
            If TypeOf Obj Is DataRow Then
                Dim R As DataRow = Obj
                Acchis = GlobalModule.SQL.ConvertToObject(Of LokerStatus)(R)
            ElseIf TypeOf Obj Is DataRowView Then
                Dim RV As DataRowView = Obj
                Acchis = GlobalModule.SQL.ConvertToObject(Of LokerStatus)(RV.Row)
            Else
                Acchis = Obj
            End If
            If Not Acchis Is Nothing Then ContextMenuStrip1.Show(GridControl1, e.Location)
        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    ''' <summary>
    ''' The checkbox's current state decides whether all rows are selected or cleared.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Module identity used by the permission checks in Load and DeleteObject.
    ''' </summary>
    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.bkLokerStatus
        End Get
    End Property

    ''' <summary>
    ''' Key presses in the grid go to the shared space-to-select routine.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Shows the change history of the record captured by the last right click. Nothing happens if
    ''' there has not been one.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Acchis IsNot Nothing Then
            DataLogHistory(Acchis)
        End If
    End Sub
End Class
