' Shows users in a DevExpress grid and connects the toolbar, keyboard and context-menu actions to
' them: refresh, filter, create, edit, delete, save, print, column-header tools, user log viewing
' and clearing, and password resending. Data comes from SQL.SelectInherit into GridControl1. It
' then passes through QuickFilter and SetInfo, which put the visible row count on the main form's
' status bar. Grid rows can arrive as DataRowView, DataRow or User, and every action that needs a
' User converts them with the same three-way type test. A right click stores the focused row's
' User in ProductHis, and the context-menu handlers read that shared field afterwards.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Linq

Public Class UserTabPage 
    Implements TabPageInterface
    ''' <summary>
    ''' Holds the User from the last right-clicked row. Only RowcellRightClick sets it. The history,
    ''' data-log and resend-password handlers read it and do nothing while it is still Nothing.
    ''' </summary>
    Private ProductHis As User = Nothing
    
    ''' <summary>
    ''' Reloads only once GridControl1 has a window handle, so calls made before the control exists
    ''' are ignored. Status changes are skipped while IsInitializing is set. The quick filter is
    ''' applied again after loading so the typed filter text survives a reload.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then SetStatusLoading()

            Dim whereClause As String = ""

            ' The WHERE clause is built only for a non-blank role filter. For example, "X IN
            ' (1,2)" becomes " Where X IN (1,2)", while Nothing or whitespace leaves it empty and
            ' every row is loaded.
            If Not SQL.FilterAllowedRoleIN Is Nothing AndAlso SQL.FilterAllowedRoleIN.Trim <> "" Then whereClause += " Where " & SQL.FilterAllowedRoleIN

            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.UserInherit, whereClause, False)
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Disposes the page when its form closes so the grid and its handlers are released.
    ''' </summary>
    Private Sub CategoryTabPage_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Both focus and activation refresh the status bar, so the count shown belongs to this page
    ''' when the user comes back to it.
    ''' </summary>
    Private Sub CategoryTabPage_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub
    ''' <summary>
    ''' RefreshWhenQuickFilter chooses between a full database reload and client-side filtering
    ''' only. Both paths end in QuickFilter, because RefreshData calls it after loading.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub
    ''' <summary>
    ''' Filters GridView1 through MainForm, then updates the status bar so the count reflects only
    ''' the rows left after filtering.
    ''' </summary>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub
    Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts data rows visible after filtering and excludes group rows.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub
    ''' <summary>
    ''' With PressEnterToSearch on, only the Enter key starts a search. The TextChanged handler
    ''' below covers the opposite setting, so exactly one of the two acts.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch AndAlso e.KeyChar = ChrW(Keys.Return) Then
            Filter()
        End If
    End Sub
    ''' <summary>
    ''' With PressEnterToSearch off, every edit to the filter text filters immediately.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the checkbox state onto every grid row through SelectAll.
    ''' </summary>
    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As System.EventArgs) Handles SelectAllCheckBox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub
    ''' <summary>
    ''' Sets permission-driven visibility first. Delete is hidden only on an explicit Deny, while
    ''' New and Edit follow CanInsert and CanUpdate directly. It then applies icons and theme, loads
    ''' the data, and only after that adds columns and applies layout.
    ''' </summary>
    Private Sub CategoryTabPage_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If SQL.CanDelete(thisModule, ObjectTypes.User) = AuthorizeType.Deny Then DeleteToolStripButton.Visible = False
        ' The two resend-password menu items appear only when the matching extra module exists for
        ' users.
        ResendPasswordToolStripMenuItem.Visible = SQL.HasOtherModule(OtherModuleItemTypes.ResendPassword, ObjectTypes.User)
        ResendPasswordSMSToolStripMenuItem.Visible = SQL.HasOtherModule(OtherModuleItemTypes.ResendPasswordSMS, ObjectTypes.User)
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.User)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.User)

        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        ShowUserLogToolStripButton.Image = GetSysImage(SysFileName.ShowLog)
        ClearUserLogToolStripButton.Image = GetSysImage(SysFileName.DeleteLog)
        ShowAllUserLogToolStripButton.Image = GetSysImage(SysFileName.ShowAllLog)
         
        SetButtonBackColor()
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file wins. The default hiding and renaming, both empty in this class, run
        ' only when no saved file exists.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If
        ' Global list and toolbar settings are applied after the layout, so they are not
        ' overwritten by it.
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)
    End Sub
    Private Sub RefreshToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub
    ''' <summary>
    ''' Checks module access and delete permission first, and exits quietly if the grid has no data
    ''' rows. It gathers the target rows, converts each one to a User, and sends the whole list to
    ''' SQL.DeleteUser in a single call. The grid reloads only when that call reports success.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        With Me
            If SQL.HasModule(thisModule, ObjectTypes.User) = False Then
                MessageBox.ShowNoAccess()
            ElseIf SQL.CanDelete(thisModule, ObjectTypes.User) = AuthorizeType.Deny Then
                MessageBox.ShowNoAccess()
            ElseIf .GridView1.DataRowCount = 0 Then
                Exit Sub
            Else
                ' The confirmation appears only when there is a selection or a focused row. If
                ' there is neither, the lists below stay empty and nothing is deleted.
                If .GridView1.SelectedRowsCount > 0 Or .GridView1.GetFocusedRow Is Nothing = False Then
                    If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
                End If

                Dim IsAnyDeleted As Boolean = False
                Dim ListOfObjects As New List(Of Object)
                Dim ListOfSelectedRows As Int32()

                ' Keyboard deletes fall back to the focused row when nothing is selected. Button
                ' deletes use selected rows only, so with no selection the button deletes nothing.
                If IsFromKeyPress Then
                    If GridView1.GetSelectedRows().Length > 0 Then
                        ListOfSelectedRows = GridView1.GetSelectedRows()
                        For Each RowHandle In ListOfSelectedRows
                            ' Group rows are skipped because they carry no data object.
                            If .GridView1.IsGroupRow(RowHandle) Then
                            Else
                                ListOfObjects.Add(.GridView1.GetRow(RowHandle))
                            End If
                        Next
                    ElseIf .GridView1.GetFocusedRow() IsNot Nothing Then
                        ListOfObjects.Add(.GridView1.GetFocusedRow())
                    End If
                Else
                    ListOfSelectedRows = GridView1.GetSelectedRows()
                    For Each RowHandle In ListOfSelectedRows
                        If .GridView1.IsGroupRow(RowHandle) Then
                        Else
                            ListOfObjects.Add(.GridView1.GetRow(RowHandle))
                        End If
                    Next
                End If

                Dim ListOfUsers As New List(Of User)
                Dim ObjectToBeDeleted As User = Nothing

                ' Each grid object becomes a User. A DataRowView is unwrapped to its Row first,
                ' and an object already of type User is cast directly.
                For Each obj In ListOfObjects
                    SetStatusLoading()
                    ObjectToBeDeleted = Nothing
                    If TypeOf obj Is DataRowView Then
                        ObjectToBeDeleted = LinQDataset.DataRowToObject(Of User)(CType(obj, DataRowView).Row)
                    ElseIf TypeOf obj Is DataRow Then
                        ObjectToBeDeleted = LinQDataset.DataRowToObject(Of User)(CType(obj, DataRow))
                    Else
                        ObjectToBeDeleted = DirectCast(obj, User)
                    End If

                    ListOfUsers.Add(ObjectToBeDeleted)
                Next
                ' The count check skips the database call when only group rows were selected.
                If Not ListOfUsers Is Nothing AndAlso ListOfUsers.Count > 0 Then
                    If SQL.DeleteUser(ListOfUsers, Nothing, True) Then IsAnyDeleted = True
                End If

                SetStatusReady()

                ' Reloading only after a successful delete avoids losing filter and scroll state
                ' when nothing changed.
                If IsAnyDeleted Then .RefreshData()
            End If
        End With
    End Sub
    
    
   
    Private Sub DeleteToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Opens the edit form for each selected data row and unselects the row afterwards, so a later
    ''' call does not reopen the same rows. Group rows are left alone.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each RowHandle In GridView1.GetSelectedRows()
            If GridView1.IsGroupRow(RowHandle) Then
            Else
                EditUserForm(GridView1.GetRow(RowHandle))
                GridView1.UnselectRow(RowHandle)
            End If
            
        Next
    End Sub
    Private Sub EditToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewUser()
    End Sub
    
    Private Sub NewToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    ''' <summary>
    ''' Hands the grid to the shared Save routine together with its multi-select flag.
    ''' </summary>
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    Private Sub SaveToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    ''' <summary>
    ''' Shows log history for the user stored by the last right click.
    ''' </summary>
    Private Sub HistoryLogToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HistoryLogToolStripMenuItem.Click
        If Not ProductHis Is Nothing Then
            ShowUserLogHistory(ProductHis)
        End If
    End Sub
    Private Sub PrintToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Every cell click goes to both handlers. Each one checks the mouse button itself: left double
    ''' click edits, right click opens the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub
    Private Sub GridView1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        ' The Delete key passes True so that the focused-row fallback applies when nothing is
        ' selected.
        If e.KeyCode = Windows.Forms.Keys.Delete Then DeleteObject(True)
    End Sub

    ''' <summary>
    ''' The target column comes from the menu item's Tag, which CreateDXMenuItem sets. A blank
    ''' result from RenameColumnResult leaves the caption unchanged. The new caption is written both
    ''' to the tagged column and to the column with the same FieldName in GridView1.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim NewLayoutName As String = RenameColumnResult(Column)
            If NewLayoutName.Trim <> "" Then
                Column.Caption = NewLayoutName
                GridView1.Columns(Column.FieldName).Caption = NewLayoutName
            End If
        End If
    End Sub
    ''' <summary>
    ''' The column goes into the Tag so that FormatColumn can tell which column to format when the
    ''' item is clicked.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim _DXMenuItem As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        _DXMenuItem.Tag = Column
        Return _DXMenuItem
    End Function
    ''' <summary>
    ''' Adds items only to column-header menus opened over an actual column. Format is offered only
    ''' for DateTime, Integer, Decimal and Byte columns. Freeze items depend on the current state: a
    ''' column fixed Left or Right gets only unfreeze, and an unfixed column gets freeze-left and
    ''' freeze-right.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then

            Dim Menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If Not Menu.Column Is Nothing Then
                Menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, Menu.Column))
                ' This item is built inline instead of by a factory method and is bound to
                ' ChangeColumnTypeHeader, again with the column in its Tag.
                Dim changetype As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                changetype.Tag = Menu.Column
                Menu.Items.Add(changetype)

                Menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, Menu.Column))
                ' The remove item appears only for columns that BISGlobalFunction identifies as
                ' unbound-expression fields.
                If BISGlobalFunction.IsFieldUnboundExpression(Menu.Column) Then
                    Menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, Menu.Column))
                End If

                If Menu.Column.ColumnType Is GetType(DateTime) Or Menu.Column.ColumnType Is GetType(Integer) Or Menu.Column.ColumnType Is GetType(Decimal) Or Menu.Column.ColumnType Is GetType(Byte) Then
                    Menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, Menu.Column))
                End If
                If Menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or Menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    Menu.Items.Add(CreateDXMenuItem(unFreezeCaption, Menu.Column))
                Else
                    Menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, Menu.Column))
                    Menu.Items.Add(CreateDXMenuItem(freezeRightCaption, Menu.Column))
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Changes the type through the shared routine, then reloads so the grid rebinds its data
    ''' against the changed column.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub
    ''' <summary>
    ''' Removes the column held in the menu item's Tag. A sender that is not a menu item, or a
    ''' Nothing tag, does nothing.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            If Not Column Is Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The returned item calls RemoveField, carrying the column in its Tag.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim _DXMenuItem As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        _DXMenuItem.Tag = Column
        Return _DXMenuItem
    End Function
    ''' <summary>
    ''' The returned item calls AddUnboundColumn, carrying the column it was opened on.
    ''' </summary>
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim _DXMenuItem As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        _DXMenuItem.Tag = Column
        Return _DXMenuItem
    End Function

    ''' <summary>
    ''' Passes the tagged column to the shared routine that adds the unbound column.
    ''' </summary>
    Public Sub AddUnboundColumn(sender As Object, e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub
    ''' <summary>
    ''' Asks FormatColumnResult for a format string, then chooses the format type from the column
    ''' type. DateTime gives the DateTime type, Integer, Decimal or Byte give Numeric, and any other
    ''' type gives None. Type and string are set on the tagged column, and only the string is also
    ''' set on the column that has the same FieldName.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim Format As String = FormatColumnResult(Column)
            Dim Type As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType Is GetType(DateTime) Then
                Type = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                Type = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = Type
            Column.DisplayFormat.FormatString = Format

            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = Format
        End If 
    End Sub
    ''' <summary>
    ''' Chooses the click handler by caption. The three freeze captions map to their own handlers,
    ''' and any other caption, including the rename caption, goes to RenameHeader. The column is
    ''' stored in Tag for every case.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim _DXMenuItem As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                _DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case freezeRightCaption
                _DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case unFreezeCaption
                _DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                _DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        _DXMenuItem.Tag = Column
        Return _DXMenuItem
    End Function
    ''' <summary>
    ''' Reads the tagged column and pins it to the left through the shared helper.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, Column)
        End If
    End Sub
    ''' <summary>
    ''' Reads the tagged column and releases its fixed position through the shared helper.
    ''' </summary>
    Private Sub unFreeze(sender As Object, e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub
    ''' <summary>
    ''' Reads the tagged column and pins it to the right through the shared helper.
    ''' </summary>
    Private Sub freezeRight(sender As Object, e As System.EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If
    End Sub
    ''' <summary>
    ''' Writes to the same LayoutName path that Load checks, so a saved layout is restored the next
    ''' time the page opens.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub
    ''' <summary>
    ''' Passes the checkbox state through, so checking it selects all rows and clearing it deselects
    ''' them.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckBox.Checked, GridView1)
    End Sub
    Public Sub Print() Implements TabPageInterface.Print
        ' Prints through the shared routine, passing the grid's multi-select flag just as Save
        ' does.
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    ''' <summary>
    ''' Empty hook required by the interface. Load calls it, but this page adds no extra columns.
    ''' </summary>
    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub 
    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub
    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub
    ''' <summary>
    ''' Joins the folder and file name with no separator added. For example, LayoutFolder "Layouts\"
    ''' gives "Layouts\UserTabPage.xml", so the folder value must already end with a separator.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "UserTabPage.xml"
        End Get
    End Property
    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn

    End Sub


    ''' <summary>
    ''' Edits GridView1's focused row only on a left double click. Single clicks fall through
    ''' without effect.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim obj As Object = GridView1.GetFocusedRow
                EditUserForm(obj)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Converts the focused row with SQL.ConvertToObject and stores the result in ProductHis, then
    ''' shows ContextMenuStrip1 at the click location. When there is no focused row the cast gives
    ''' Nothing, so no menu appears and ProductHis is cleared.
    ''' </summary>
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim obj As Object = GridView1.GetFocusedRow
            If TypeOf obj Is DataRow Then
                Dim dr As DataRow = DirectCast(obj, DataRow)
                ProductHis = SQL.ConvertToObject(Of User)(dr)
            ElseIf TypeOf obj Is DataRowView Then
                Dim dr As DataRowView = DirectCast(obj, DataRowView)
                ProductHis = SQL.ConvertToObject(Of User)(dr.Row)
            Else
                ProductHis = DirectCast(obj, User)
            End If

            If Not ProductHis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
         
    End Sub
    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub
    ''' <summary>
    ''' The module key used by every permission check on this page, in Load and in DeleteObject.
    ''' </summary>
    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.User
        End Get
    End Property
    ''' <summary>
    ''' Lets the space bar toggle the selector cell through the shared helper.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub
    ''' <summary>
    ''' Forwards each key press in the grid to the space-bar selection handler.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Opens the data-change history for the last right-clicked user.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Not ProductHis Is Nothing Then
            DataLogHistory(ProductHis)
        End If
    End Sub

    ''' <summary>
    ''' Opens the log history for each selected data row in turn, then clears the selection. It does
    ''' nothing when no rows are selected.
    ''' </summary>
    Private Sub ShowUserLogToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles ShowUserLogToolStripButton.Click
        If GridView1.SelectedRowsCount > 0 Then
            Dim ListOfObjects As New List(Of Object)

            For Each RowHandle In GridView1.GetSelectedRows()
                If GridView1.IsGroupRow(RowHandle) Then
                Else
                    ListOfObjects.Add(GridView1.GetRow(RowHandle))
                End If
            Next

            For Each obj In ListOfObjects
                Dim selectedUser As User = Nothing
                If TypeOf obj Is DataRowView Then
                    selectedUser = LinQDataset.DataRowToObject(Of User)(CType(obj, DataRowView).Row)
                ElseIf TypeOf obj Is DataRow Then
                    selectedUser = LinQDataset.DataRowToObject(Of User)(CType(obj, DataRow))
                Else
                    selectedUser = DirectCast(obj, User)
                End If
                If Not selectedUser Is Nothing Then
                    ShowUserLogHistory(selectedUser)
                End If
            Next

            GridView1.ClearSelection()
        End If
    End Sub

    ''' <summary>
    ''' After one confirmation, clears the log for each selected user separately. A failure shows
    ''' that user's name and the loop continues. For example, with three selected users where one
    ''' fails, the user sees one failure message and then one success message. The selection is
    ''' cleared only when at least one clear succeeded.
    ''' </summary>
    Private Sub ClearUserLogToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles ClearUserLogToolStripButton.Click
        If GridView1.SelectedRowsCount > 0 Then
            If MessageBox.ShowDeleteLogPrompt() = MsgBoxResult.Yes Then
                Dim ListOfObjects As New List(Of Object)
                Dim IsAnyDeleted As Boolean = False

                For Each RowHandle In GridView1.GetSelectedRows()
                    If GridView1.IsGroupRow(RowHandle) Then
                    Else
                        ListOfObjects.Add(GridView1.GetRow(RowHandle))
                    End If
                Next

                For Each obj In ListOfObjects
                    Dim selectedUser As User = Nothing
                    If TypeOf obj Is DataRowView Then
                        selectedUser = LinQDataset.DataRowToObject(Of User)(CType(obj, DataRowView).Row)
                    ElseIf TypeOf obj Is DataRow Then
                        selectedUser = LinQDataset.DataRowToObject(Of User)(CType(obj, DataRow))
                    Else
                        selectedUser = DirectCast(obj, User)
                    End If
                    If Not selectedUser Is Nothing Then
                        If SQL.DeleteUserLog(selectedUser) Then
                            IsAnyDeleted = True
                        Else
                            SetStatusReady()
                            MessageBox.ShowDeletelogFailed(selectedUser.UserName)
                        End If
                    End If
                Next

                If IsAnyDeleted Then
                    MessageBox.ShowDeleteLogSuccess()
                    GridView1.ClearSelection()
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Shows the log for all users, regardless of the grid selection.
    ''' </summary>
    Private Sub ShowAllUserLogToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles ShowAllUserLogToolStripButton.Click
        ShowAllUserLogHistory()
    End Sub

    ''' <summary>
    ''' Resends the password of the last right-clicked user and reports success or failure. Load
    ''' sets this item's visibility from the module check.
    ''' </summary>
    Private Sub ResendPasswordToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ResendPasswordToolStripMenuItem.Click
        If Not ProductHis Is Nothing Then
            If SQL.ResendPassword(ProductHis, True) Then
                MessageBox.ShowResendPasswordSuccess()
            Else
                MessageBox.ShowResendPasswordFailed()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the item above, but through SQL.ResendPasswordSMS.
    ''' </summary>
    Private Sub ResendPasswordSMSToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ResendPasswordSMSToolStripMenuItem.Click
        If Not ProductHis Is Nothing Then
            If SQL.ResendPasswordSMS(ProductHis, True) Then
                MessageBox.ShowResendPasswordSuccess()
            Else
                MessageBox.ShowResendPasswordFailed()
            End If
        End If
    End Sub
End Class
