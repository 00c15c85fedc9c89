' Lists material release records in a DevExpress grid on a tab page. Records are loaded through
' SQL.SelectInherit with an optional release-date range and newest first, then narrowed in memory
' by the quick-filter text. The class implements TabPageInterface, so the main form can call
' RefreshData, Filter, Save, Print, DeleteObject and the other members, and the toolbar buttons,
' key presses and grid events route to those same methods. A grid row may come back as a DataRow,
' a DataRowView or a MaterialRelease, and the delete, copy and history paths each convert it to
' MaterialRelease before acting. AccHis holds the record from the last right-click and is what the
' context-menu history items use.
Imports IxroRel
Imports IxroRel.Control
Imports IxroRel.Linq
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils.Menu
Imports DevExpress.Data

Public Class MaterialReleaseTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Set only in RowcellRightClick. It stays Nothing until a right-click yields a record, so both
    ''' history menu items do nothing before then. After that it keeps the last right-clicked
    ''' record, even across refreshes.
    ''' </summary>
    Dim AccHis As MaterialRelease = Nothing

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' The date pickers and the checkbox call this method from their change events, which can
        ' fire before the grid has a window handle; such calls return without querying.
        If Not GridControl1.IsHandleCreated Then Exit Sub
        If Not Me.IsInitializing Then SetStatusLoading()
        Dim where As String = ""
        If DateCheckBox.Checked = True Then
            ' Produces "<table>.<column> >='yyyy-MM-dd' And <table>.<column> <= 'yyyy-MM-dd'",
            ' with both bounds inclusive and only the date part of each picker used. When the
            ' checkbox is cleared, where stays empty and no date filter is applied.
            where = PutAndOrWhere(where, DbTable.MaterialRelease & "." & DbColumns.ReleaseDate & " >='" & (FromDateTimePicker.Value).ToString("yyyy-MM-dd") & "' And " & DbTable.MaterialRelease & "." & DbColumns.ReleaseDate & " <= '" & (UntilDateTimePicker.Value).ToString("yyyy-MM-dd") & "'")
        End If
        ' The sort is appended even when where is empty, so in that case the string passed on
        ' starts with " ORDER BY".
        where = where & " ORDER BY " & DbColumns.ReleaseDate & " desc"
        GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.MaterialReleaseView, where, False)
        ' The quick filter is reapplied after every reload, so the text-box filter and the count
        ' label survive a refresh.
        QuickFilter()
        If Not Me.IsInitializing Then SetStatusReady()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub ProductionTabPage_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Closing the page disposes it, so the page cannot be shown again after it is closed.
        Dispose()
    End Sub

    Private Sub ProductionTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Private Sub ProductionTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The Delete button is hidden only when CanDelete returns AuthorizeType.None. New and Edit
        ' use CBool on their result, so any nonzero authorization shows them.
        If SQL.CanDelete(thisModule, ObjectTypes.Master) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If

        NewToolStripButton.Visible = CBool(SQL.CanInsert(thisModule, ObjectTypes.Master))
        EditToolStripButton.Visible = CBool(SQL.CanUpdate(thisModule, ObjectTypes.Master))
        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        CopyToToolStripButton.Image = GetSysImage(SysFileName.CopyTo)
        SetFormIcon(Me)

        ' Data is loaded before the layout and formats are applied, so the grid has its columns
        ' when RenameColumn looks them up by field name. Without that load, those lookups find
        ' nothing and are skipped.
        RefreshData()
        AddColumn(GridView1)

        ' A saved layout file takes precedence; the default column hiding runs only when no file
        ' exists.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        ' Runs after the layout restore and only fills formats that are still None, so a format
        ' restored from the layout file is kept.
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' With RefreshWhenQuickFilter on, filtering reloads from the database, and RefreshData
        ' ends by calling QuickFilter anyway. Otherwise only the in-memory filter is reapplied.
        If MySettings.RefreshWhenQuickFilter = True Then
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
        ' DataRowCount reflects the rows left after filtering, so the label shows the visible
        ' count, not the loaded total.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' This handler and the TextChanged one below are exclusive by setting: with
        ' PressEnterToSearch on, only Enter (character 13) filters; with it off, every edit
        ' filters.
        If MySettings.PressEnterToSearch = True Then
            If e.KeyChar = ChrW(13) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Checks module access and delete rights, then confirms with the user. It gathers rows,
    ''' converts them to MaterialRelease and deletes them in one call, reloading the grid when that
    ''' call returns True.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ObjectTypes.Master) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If SQL.CanDelete(thisModule, ObjectTypes.Master) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' An empty grid returns before any prompt is shown.
        If GridView1.DataRowCount = 0 Then Exit Sub

        ' The prompt appears only when something is selected or focused; answering No aborts the
        ' whole delete.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If

        Dim NotOk As Boolean = False
        Dim DataRows As New List(Of Object)
        ' From the Delete key, the selected rows are used, falling back to the focused row when
        ' none are selected. From the toolbar button only selected rows count, so a focused but
        ' unselected row is not deleted.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                Dim rows() As Integer = GridView1.GetSelectedRows()
                For count As Integer = 0 To rows.Length - 1
                    Dim row As Integer = rows(count)
                    'Is this row a group row?
                    If GridView1.IsGroupRow(row) Then
                        'Yes, ignorable
                    Else
                        'No
                        DataRows.Add(GridView1.GetRow(row))
                    End If
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then DataRows.Add(GridView1.GetFocusedRow)
            End If
        Else
            Dim rows() As Integer = GridView1.GetSelectedRows()
            For count As Integer = 0 To rows.Length - 1
                Dim row As Integer = rows(count)
                'Is this row a group row?
                If GridView1.IsGroupRow(row) = False Then
                    'No
                    DataRows.Add(GridView1.GetRow(row))
                End If
            Next
        End If

        ' Each row object becomes a MaterialRelease: DataRowView through its Row, DataRow
        ' directly, and anything else cast as is.
        Dim Source As New List(Of MaterialRelease)
        For Each i In DataRows

            ' Set inside the loop, so it runs once per row; the status is reset once after the
            ' loop.
            If Not IsInitializing Then SetStatusLoading()

            Dim Sc As MaterialRelease = Nothing
            If TypeOf i Is DataRowView Then
                Sc = LinQDataset.DataRowToObject(Of MaterialRelease)(DirectCast(i, DataRowView).Row)
            ElseIf TypeOf i Is DataRow Then
                Sc = LinQDataset.DataRowToObject(Of MaterialRelease)(DirectCast(i, DataRow))
            Else
                Sc = DirectCast(i, MaterialRelease)
            End If
            Source.Add(Sc)
        Next


        ' Source is never Nothing here; the count check skips the call when only group rows were
        ' selected.
        If Source IsNot Nothing AndAlso Source.Count > 0 Then
            NotOk = SQL.DeleteMaterialReleaseWithSP(Source, Nothing, Nothing, New List(Of RefProcess), Nothing, True)
        End If

        SetStatusReady()

        ' The grid is reloaded only when the delete call returns True; otherwise the rows shown
        ' stay as they were.
        If NotOk Then
            RefreshData()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Opens an editor for each selected non-group row, then unselects it. The loop walks the array
    ''' taken beforehand, so unselecting inside it does not change which rows are visited.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        Dim rows() As Integer = GridView1.GetSelectedRows()
        For count As Integer = 0 To rows.Length - 1
            Dim row As Integer = rows(count)
            'Is this row a group row?
            If GridView1.IsGroupRow(row) Then
                'Yes, ignorable
            Else
                'No
                EditMaterialRelease(GridView1.GetRow(row))
                GridView1.UnselectRow(row)
            End If
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewMaterialRelease()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub HistoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistoryToolStripMenuItem.Click
        ' Acts only after a right-click has stored a record in AccHis.
        If AccHis IsNot Nothing Then
            DataMaterialReleaseHistory(AccHis)
        End If
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub
    Private Sub GridView1_RowCellClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both run on every cell click, and each checks the button itself: a left double-click
        ' edits, and a right-click opens the context menu.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        ' Passes True so the focused-row fallback in DeleteObject applies when nothing is
        ' selected.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' Chooses the click handler by caption. Any caption other than the three freeze captions gets
    ''' RenameHeader, which is how the rename item added in GridViewPopupMenuShowing works. The
    ''' column goes into Tag so the handler knows which column to act on.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim dxItemMenu As DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                dxItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                dxItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                dxItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                dxItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        dxItemMenu.Tag = Column
        Return dxItemMenu
    End Function

    ''' <summary>
    ''' This handler and the two below read their column back from the menu item's Tag and leave the
    ''' freezing work to BISGlobalFunction.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim dxItem As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Gc As GridColumn = DirectCast(dxItem.Tag, GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, Gc)
        End If
    End Sub

    Private Sub unFreeze(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim dxItem As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Gc As GridColumn = DirectCast(dxItem.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Gc)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim dxItem As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Gc As GridColumn = DirectCast(dxItem.Tag, GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, Gc)
        End If
    End Sub

    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    ''' <summary>
    ''' Builds the Format menu item, which always calls FormatColumn, with the column kept in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim dxItemMenu As DXMenuItem = Nothing
        dxItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        dxItemMenu.Tag = Column
        Return dxItemMenu
    End Function

    ''' <summary>
    ''' Only header menus for an actual column get the extra items. Rename, change type and add
    ''' column are always added; remove, format and the freeze items depend on the column.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim menu As GridViewColumnMenu = DirectCast(e.Menu, GridViewColumnMenu)


            If Not menu.Column Is Nothing Then
                menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, menu.Column))

                Dim dxItemMenu2 As New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                dxItemMenu2.Tag = menu.Column
                menu.Items.Add(dxItemMenu2)

                menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))

                If BISGlobalFunction.IsFieldUnboundExpression(menu.Column) Then
                    ' Removal is offered only for columns that BISGlobalFunction reports as
                    ' unbound-expression fields.
                    menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))
                End If
                ' Only Date, Integer, Decimal and Byte columns get a Format item, matching the
                ' types FormatColumn maps to a format type.
                If menu.Column.ColumnType Is GetType(Date) Or menu.Column.ColumnType Is GetType(Integer) Or menu.Column.ColumnType Is GetType(Decimal) Or menu.Column.ColumnType Is GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
                End If
                ' A column fixed left or right is offered only Unfreeze; an unfixed one is offered
                ' both Freeze Left and Freeze Right.
                If menu.Column.Fixed = FixedStyle.Left Or menu.Column.Fixed = FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, menu.Column))
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' After the column type changes, the data is reloaded so the grid shows values under the new
    ''' type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the tagged column from the view only; no data is touched, and a Nothing tag is
    ''' ignored.
    ''' </summary>
    Private Sub RemoveField(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim dxItem As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Gc As GridColumn = DirectCast(dxItem.Tag, GridColumn)
            If Not Gc Is Nothing Then
                GridView1.Columns.Remove(Gc)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim dxItemMenu As DXMenuItem
        dxItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)

        dxItemMenu.Tag = Column
        Return dxItemMenu
    End Function

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim dxItemMenu As DXMenuItem
        dxItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)

        dxItemMenu.Tag = Column
        Return dxItemMenu
    End Function

    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim dxItem As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Gc As GridColumn = DirectCast(dxItem.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(Gc)
        End If
    End Sub

    ''' <summary>
    ''' Maps Date to DateTime and Integer, Decimal or Byte to Numeric, leaving other types at None.
    ''' It then applies the format string from FormatColumnResult to the tagged column and to the
    ''' column found by the same field name in GridView1.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim dxItem As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Gc As GridColumn = DirectCast(dxItem.Tag, GridColumn)
            Dim result As String = BISGlobalFunction.FormatColumnResult(Gc)
            Dim Concand As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Gc.ColumnType Is GetType(Date) Then
                Concand = DevExpress.Utils.FormatType.DateTime
            ElseIf Gc.ColumnType Is GetType(Integer) Or Gc.ColumnType Is GetType(Decimal) Or Gc.ColumnType Is GetType(Byte) Then
                Concand = DevExpress.Utils.FormatType.Numeric
            End If
            Gc.DisplayFormat.FormatType = Concand
            Gc.DisplayFormat.FormatString = result
            GridView1.Columns(Gc.FieldName).DisplayFormat.FormatString = result
        End If
    End Sub

    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            ' One layout file per page type; SaveLayout writes it and Load reads it back.
            Return GlobalModule.LayoutFolder & "MaterialReleaseTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn
        ' Supplies default display formats for ReleaseDate and GrandTotal from MySettings only
        ' when the column exists and has no format yet. Other columns are left unchanged.
        If grid.Columns(DbColumns.ReleaseDate) IsNot Nothing Then
            If grid.Columns(DbColumns.ReleaseDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.ReleaseDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.ReleaseDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
        If grid.Columns(DbColumns.GrandTotal) IsNot Nothing Then
            If grid.Columns(DbColumns.GrandTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.GrandTotal).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.GrandTotal).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If
        End If
    End Sub

    Public Sub RenameHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf (sender) Is DXMenuItem Then
            Dim dxItem As DXMenuItem = DirectCast(sender, DXMenuItem)
            Dim Gc As GridColumn = DirectCast(dxItem.Tag, GridColumn)
            Dim result As String = BISGlobalFunction.RenameColumnResult(Gc)
            ' A blank or whitespace-only result leaves the caption unchanged, so cancelling or
            ' clearing the rename box has no effect.
            If Not result.Trim = "" Then
                Gc.Caption = result
                GridView1.Columns(Gc.FieldName).Caption = result
            End If
        End If
    End Sub

    Public Sub RowCellDoubleClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick

        ' Only a left-button click with a click count of 2 opens the editor. The focused row
        ' object is passed on unconverted, whatever its type.
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim ent As Object = GridView1.GetFocusedRow

                EditMaterialRelease(ent)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Converts the focused row to MaterialRelease through SQL.ConvertToObject and stores it in
    ''' AccHis. The context menu is shown at the click point, relative to GridControl1, only when a
    ''' record resulted.
    ''' </summary>
    Public Sub RowcellRightClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim ent As Object = GridView1.GetFocusedRow
            If TypeOf ent Is DataRow Then
                AccHis = SQL.ConvertToObject(Of MaterialRelease)(DirectCast(ent, DataRow))
            ElseIf TypeOf ent Is DataRowView Then
                AccHis = SQL.ConvertToObject(Of MaterialRelease)(DirectCast(ent, DataRowView).Row)
            Else
                ' Any row that is neither DataRow nor DataRowView is cast directly, so a row of
                ' another type would throw here.
                AccHis = DirectCast(ent, MaterialRelease)
            End If

            If AccHis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Used for every permission check in Load and DeleteObject.
    ''' </summary>
    Public ReadOnly Property thisModule() As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.ProcessList
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    ''' <summary>
    ''' Every key pressed in the grid is handed to SelectCellBySpace, which decides from the key
    ''' whether to act.
    ''' </summary>
    Private Sub GridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)

    End Sub

    ''' <summary>
    ''' Each date change reloads immediately. The pickers are disabled while the checkbox is
    ''' cleared, and RefreshData ignores their values then.
    ''' </summary>
    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' Enables the pickers only while date filtering is on, then reloads so the range is
        ' applied or dropped at once.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            ' Shows the change log for the record kept from the last right-click, alongside the
            ' separate release history item.
            DataLogHistory(AccHis)
        End If
    End Sub

    ''' <summary>
    ''' Copies only the selected rows; there is no focused-row fallback, so nothing happens when the
    ''' selection is empty.
    ''' </summary>
    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        If GridView1.SelectedRowsCount = 0 Then
            Exit Sub
        Else
            Dim DataRows As New List(Of Object)
            Dim rows() As Integer = GridView1.GetSelectedRows()
            For count As Integer = 0 To rows.Length - 1
                Dim row As Integer = rows(count)
                'Is this row a group row?
                If GridView1.IsGroupRow(row) = False Then
                    'No
                    Dim Result = GridView1.GetRow(row)
                    If TypeOf Result Is DataRow Then
                        Dim dr As DataRow = DirectCast(Result, DataRow)
                        ' Same three-way conversion as the right-click path, so ImportForm2 always
                        ' receives MaterialRelease objects.
                        DataRows.Add(SQL.ConvertToObject(Of MaterialRelease)(dr))
                    ElseIf TypeOf Result Is DataRowView Then
                        Dim dr As DataRowView = DirectCast(Result, DataRowView)
                        DataRows.Add(SQL.ConvertToObject(Of MaterialRelease)(dr.Row))
                    Else
                        DataRows.Add(DirectCast(Result, MaterialRelease))
                    End If

                End If
            Next
            Dim Im As New ImportForm2
            Im.SelectedObject = DataRows
            Im.ImportType = ImportForm2.Type.MaterialRelease
            ' The selection is cleared only when the dialog returns OK; the form is disposed
            ' either way.
            If Im.ShowDialog = DialogResult.OK Then
                GridView1.ClearSelection()
            End If
            Im.Dispose()
        End If
    End Sub
End Class
