' Shows TechnicianType records in a grid and lets the user filter, create, edit, delete, print and
' save them, with each action gated by the permissions of the module named in thisModule. On load
' the page sets toolbar visibility from those permissions, fills the grid through RefreshData, and
' then either restores a saved XML layout or applies the default column setup. Filtering either
' reloads from the database or filters the rows already loaded, depending on
' MySettings.RefreshWhenQuickFilter. The column header menu is built in GridViewPopupMenuShowing,
' and each item stores its target GridColumn in Tag so the shared handlers can find it. A
' right-click on a row stores that row in AccHis, and the history menu item reads it later.
Imports DevExpress.XtraPrinting
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Drawing
Imports DevExpress.XtraGrid.Views.Printing
Imports DevExpress.XtraGrid.Views.Grid
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.Control
Imports IxroRel
Imports IxroRel.Linq

Public Class TechnicianTypeTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Set only by RowcellRightClick from the focused row and read only by
    ''' HistoryUbahToolStripMenuItem_Click, so it holds the last right-clicked record until the next
    ''' right-click.
    ''' </summary>
    Dim AccHis As TechnicianType

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' When the grid has no window handle yet, the whole call does nothing: no query, no filter
        ' and no status change.
        If Me.GridControl1.IsHandleCreated Then
            ' The status bar changes only when IsInitializing is false, and it is set back to
            ' ready at the end under the same condition.
            If Not Me.IsInitializing Then SetStatusLoading()
            Me.GridControl1.DataSource = SQL.SelectTable(Of TechnicianType)(Nothing)
            ' The new data source has no filter yet, so the current filter text is applied again
            ' and the row count is updated.
            Me.QuickFilter()
            If Not Me.IsInitializing Then SetStatusReady()
        End If
    End Sub

    Private Sub RegionTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The page disposes itself on close, so a closed page is not reused.
        Me.Dispose()
    End Sub

    Private Sub RegionTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        Me.SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Me.SetInfo()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' When the setting is on, each filter request queries the database again. When it is off,
        ' only the rows already loaded are filtered.
        If MySettings.RefreshWhenQuickFilter Then
            Me.RefreshData()
        Else
            Me.QuickFilter()
        End If
    End Sub

    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' SetInfo runs after the filter, so the status bar count shows the filtered rows and not
        ' all loaded rows.
        MainForm.QuickFilter(Me.GridView1, Me.FilterMultiTypeTextBox.Text)
        Me.SetInfo()
    End Sub


    Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows the view currently shows after filtering. Group rows
        ' are not counted.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & Me.GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' Together with the TextChanged handler, PressEnterToSearch makes Filter run either on
        ' every text change or only on Enter, never both.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Return) Then
                Me.Filter()
            End If
        End If

    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged

        ' With PressEnterToSearch off, each keystroke that changes the text runs Filter. With
        ' RefreshWhenQuickFilter on, that is one database query per change.
        If Not MySettings.PressEnterToSearch Then
            Me.Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        Me.SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        Me.VToolStrip1.BackColor = MainForm.BackColor
    End Sub

    Private Sub AreaTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Delete is hidden only when CanDelete returns Forbid, while New and Edit visibility come
        ' straight from CanInsert and CanUpdate.
        If SQL.CanDelete(thisModule, ObjectTypes.ModuleItem) = AuthorizeType.Forbid Then
            Me.DeleteToolStripButton.Visible = False
        End If
        Me.NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.ModuleItem)
        Me.EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.ModuleItem)
        SetFormIcon(Me)
        Me.SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        Me.SetButtonBackColor()
        ' Data is loaded before the layout step. When a saved layout file exists,
        ' DefaultHideColumn and RenameColumn are skipped. The main form settings and the default
        ' grid settings are applied afterwards on either branch.
        Me.RefreshData()
        Me.AddColumn(GridView1)
        If My.Computer.FileSystem.FileExists(Me.LayoutName) Then
            BISGlobalFunction.RestoreLayout(Me.GridView1, Me.LayoutName)
        Else
            Me.DefaultHideColumn(Me.GridView1)
            Me.RenameColumn(Me.GridView1)
        End If
        MainForm.ApplyListViewSetting(Me.GridView1)
        MainForm.ApplyToolStripSetting(Me.FilterMultiTypeTextBox)
        BISGlobalFunction.setDefaultGridview(Me.GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        Me.RefreshData()
    End Sub

    Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Two separate checks both end with the no-access message: module access first, then
        ' delete permission.
        If Not SQL.HasModule(thisModule, ObjectTypes.ModuleItem) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.ModuleItem) = AuthorizeType.Forbid Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' An empty grid exits before any prompt is shown.
        If Me.GridView1.DataRowCount = 0 Then Exit Sub
        ' The confirmation appears when there is any selected row or a focused row. Answering No
        ' aborts before any rows are collected.
        If Me.GridView1.SelectedRowsCount > 0 Or Not Me.GridView1.GetFocusedRow Is Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If

        Dim IsDeleted As Boolean = False

        Dim RowDeleted As New List(Of Object)
        ' The Delete key path falls back to the focused row when nothing is selected. The button
        ' path uses only selected rows, so with no selection its list stays empty and nothing is
        ' deleted.
        If IsFromKeyPress Then
            If Me.GridView1.GetSelectedRows.Length > 0 Then
                For Each row As Integer In Me.GridView1.GetSelectedRows
                    ' Group rows are skipped, so only data rows reach the delete list.
                    If GridView1.IsGroupRow(row) Then
                    Else
                        RowDeleted.Add(Me.GridView1.GetRow(row))
                    End If
                Next
            Else
                 If Me.GridView1.GetFocusedRow IsNot Nothing Then RowDeleted.Add(Me.GridView1.GetFocusedRow)
            End If
        Else
            For Each row As Integer In Me.GridView1.GetSelectedRows
                If GridView1.IsGroupRow(row) Then
                Else
                    RowDeleted.Add(Me.GridView1.GetRow(row))
                End If
            Next
        End If

        Dim ListArea As New List(Of TechnicianType)
        For Each row As Object In RowDeleted
            ' The loading status is set once per row, but it is set back to ready only once, after
            ' the delete call.
            SetStatusLoading()
            Dim newArea As TechnicianType = Nothing

            ' A row can arrive as a DataRowView, a DataRow or a TechnicianType object, depending
            ' on the data source. Each form is converted to a TechnicianType before deletion.
            If TypeOf row Is DataRowView Then
                newArea = LinQDataset.DataRowToObject(Of TechnicianType)(CType(row, DataRowView).Row)
            ElseIf TypeOf row Is DataRow Then
                newArea = LinQDataset.DataRowToObject(Of TechnicianType)(CType(row, DataRow))
            Else
                newArea = CType(row, TechnicianType)
            End If

            ListArea.Add(newArea)

        Next
        If Not ListArea Is Nothing Then
            If ListArea.Count > 0 Then
                ' All collected records go to the database in one call. IsDeleted becomes True
                ' only when that call returns True.
                If SQL.DeleteTechnicianTypeWithSP(ListArea, Nothing, True) Then
                    IsDeleted = True
                End If
            End If
        End If

        ' Ready is shown even when nothing was deleted or the delete failed.
        SetStatusReady()

        ' The grid reloads only after a successful delete, so after a failure the rows stay as
        ' they were.
        If IsDeleted Then
            Me.RefreshData()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        Me.DeleteObject(False)
    End Sub

    Sub Save() Implements TabPageInterface.Save
        ' Passes whether the view allows multi-select, along with the view itself.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Sub EditSelected() Implements TabPageInterface.EditSelected
        ' GetSelectedRows is read once as an array, so unselecting rows inside the loop does not
        ' change which rows are visited. Each data row opens its own edit form.
        For Each row As Integer In Me.GridView1.GetSelectedRows
            If GridView1.IsGroupRow(row) Then
            Else
                BISGlobalFunction.EditTechnicianTypeForm(Me.GridView1.GetRow(row))
                Me.GridView1.UnselectRow(row)
            End If
        Next

    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        Me.EditSelected()
    End Sub

    Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewTechnicianType()
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        Me.CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Me.Save()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Me.Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        Me.SaveLayout()
    End Sub

 
    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

   Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both handlers run on every cell click and each checks the mouse button itself. A left
        ' double-click opens the editor, and a right-click shows the context menu.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
   End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' The Delete key uses the keyboard path, which can delete the focused row when nothing is
        ' selected.
        If e.KeyCode = Keys.Delete Then Me.DeleteObject(True)
    End Sub

    Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn


    End Sub
    ''' <summary>
    ''' The caption picks the handler: the three freeze captions map to their own handlers, and any
    ''' other caption, including the rename caption, maps to RenameHeader. The column goes into Tag
    ''' for the handler to read back.
    ''' </summary>
    Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim MenuItemIsFreezeRight As DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                MenuItemIsFreezeRight = New DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case GlobalModule.freezeRightCaption
                MenuItemIsFreezeRight = New DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case GlobalModule.unFreezeCaption
                MenuItemIsFreezeRight = New DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                MenuItemIsFreezeRight = New DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        
        MenuItemIsFreezeRight.Tag = Column
        Return MenuItemIsFreezeRight
    End Function

    Private Sub freezeLeft(sender As Object, e As EventArgs)
        ' Each of these handlers ignores senders that are not DXMenuItem and acts on the column
        ' stored in the item's Tag.
        If (TypeOf sender Is DXMenuItem) Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.SetFreezeLeft(Me.GridView1, Column)
        End If
    End Sub
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If (TypeOf sender Is DXMenuItem) Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(Me.GridView1, Column)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If (TypeOf sender Is DXMenuItem) Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            BISGlobalFunction.SetFreezeRight(Me.GridView1, Column)
        End If
    End Sub
    Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub
    Sub CustomSummaryCalculate(e As CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub


    Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' The format item always calls FormatColumn, with the column stored in Tag.
        Dim MenuItemIsFreezeRight As New DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        MenuItemIsFreezeRight.Tag = Column
        Return MenuItemIsFreezeRight
    End Function
    Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only column header menus are extended. Row and other menus pass through unchanged.
        If e.MenuType = GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If Not menu.Column Is Nothing Then
                ' Rename, Change Column Type and Add Column appear for every column header. Remove
                ' appears only for unbound expression columns, and Format appears only for the
                ' listed types.
                menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, menu.Column))

                Dim MenuItemChangeColumnType As New DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                MenuItemChangeColumnType.Tag = menu.Column
                menu.Items.Add(MenuItemChangeColumnType)


                menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, menu.Column))

                If BISGlobalFunction.IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, menu.Column))
                End If


                ' This type list matches the one in FormatColumn, so every column offered Format
                ' gets a DateTime or Numeric format type and never None.
                If menu.Column.ColumnType = GetType(DateTime) Or menu.Column.ColumnType = GetType(Int32) Or menu.Column.ColumnType = GetType(Decimal) Or menu.Column.ColumnType = GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, menu.Column))
                End If

                ' A column fixed to either side gets only Unfreeze. An unfixed column gets both
                ' freeze options.
                If menu.Column.Fixed = FixedStyle.Left Or menu.Column.Fixed = FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(freezeRightCaption, menu.Column))
                End If

            End If
        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        Call BISGlobalFunction.ChangeColumnTypeFunc(Me.GridView1, sender)
        ' The grid reloads after a type change, so the data is shown again with the changed
        ' column.
        Me.RefreshData()
    End Sub

    Private Sub RemoveField(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            If Not Column Is Nothing Then
                ' Only the column is removed from GridView1. A Tag holding Nothing is ignored.
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim MenuItemRemove As New DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        MenuItemRemove.Tag = Column
        Return MenuItemRemove

    End Function
    Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim MenuItemAddColumn As New DXMenuItem(Caption, New EventHandler(AddressOf Me.AddUnboundColumn))
        MenuItemAddColumn.Tag = Column
        Return MenuItemAddColumn

    End Function
    Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If (TypeOf sender Is DXMenuItem) Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            ' Only the clicked column is passed on. GridView1 itself is not passed.
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub
    Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If (TypeOf sender Is DXMenuItem) Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            Dim Result As String = BISGlobalFunction.FormatColumnResult(Column)

            ' The type decides the format type. For example, a DateTime column gets DateTime and a
            ' Decimal column gets Numeric, while any other type keeps None.
            Dim ColType As FormatType = FormatType.None
            If Column.ColumnType = GetType(DateTime) Then
                ColType = FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Int32) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                ColType = FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = ColType
            Column.DisplayFormat.FormatString = Result
            ' The same format string is also set on the GridView1 column found by FieldName.
            Me.GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = Result
        End If
    End Sub
    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The folder and file name are joined directly, so LayoutFolder must already end with
            ' a path separator. Load reads this path and SaveLayout writes it.
            Return GlobalModule.LayoutFolder & "TechnicianTypeTabPage.xml"
        End Get
    End Property
    Sub Print() Implements TabPageInterface.Print
        Call BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn

    End Sub
    Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If (TypeOf sender Is DXMenuItem) Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)
            Dim Result As String = BISGlobalFunction.RenameColumnResult(Column)
            ' A blank or whitespace-only result, such as "  ", leaves the caption unchanged.
            If Not Result.Trim = "" Then
                Column.Caption = Result
                Me.GridView1.Columns(Column.FieldName).Caption = Result
            End If
        End If
    End Sub
    Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Only a left click with Clicks = 2 opens the editor, and it edits the focused row
            ' rather than using e.RowHandle.
            If e.Clicks = 2 Then
                Dim newRow As Object = CType(Me.GridView1.GetFocusedRow, Object)
                BISGlobalFunction.EditTechnicianTypeForm(newRow)
            End If
        End If
    End Sub

    
    Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then

            ' The focused row is converted to a TechnicianType in the same three ways DeleteObject
            ' uses. With no focused row, AccHis becomes Nothing and no menu is shown.
            Dim newRow As Object = Me.GridView1.GetFocusedRow
            If TypeOf newRow Is DataRow Then
                Dim dr As DataRow = CType(newRow, DataRow)
                AccHis = SQL.ConvertToObject(Of TechnicianType)(dr)
            ElseIf TypeOf newRow Is DataRowView Then
                Dim dr As DataRowView = CType(newRow, DataRowView)
                AccHis = SQL.ConvertToObject(Of TechnicianType)(dr.Row)

            Else
                AccHis = CType(newRow, TechnicianType)
            End If
            If Not AccHis Is Nothing Then
                ' The context menu opens over GridControl1 at the click location only when a
                ' record was found.
                Me.ContextMenuStrip1.Show(Me.GridControl1, e.Location)
            End If

        End If
    End Sub

    Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' Writes to LayoutName, the same file Load checks for and restores from.
        BISGlobalFunction.SaveLayout(Me.GridView1, Me.LayoutName)
    End Sub

    Sub SelectAll() Implements TabPageInterface.SelectAll
        ' Passes the checkbox state, so checking the box and unchecking it both go through this
        ' call.
        MainForm.SelectAll(Me.SelectAllCheckbox.Checked, Me.GridView1)
    End Sub
    ReadOnly Property thisModule() As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' Every permission check in this page uses this module value.
            Return ModuleItemTypes.TechnicianType
        End Get
    End Property

    Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(Me.GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        ' Each key press in the grid is forwarded to SelectCellBySpace together with its
        ' KeyEventArgs.
        Me.GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Does nothing until a right-click on a row has set AccHis.
        If Not AccHis Is Nothing Then
            BISGlobalFunction.DataLogHistory(AccHis)
        End If
    End Sub
End Class
