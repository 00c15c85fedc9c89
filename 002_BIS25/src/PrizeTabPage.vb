' Lists prize records in a DevExpress grid and routes toolbar, keyboard and mouse actions to
' shared helpers in BISGlobalFunction, MainForm and SQL. On load it sets button visibility from
' the Prize module's rights, fills the grid through RefreshData, then either restores the saved
' layout at LayoutName or applies default column formatting. Filter text either reloads from the
' database or filters the loaded rows in memory, depending on settings, and SetInfo writes the
' visible row count to the main form's status bar. Column header menus are built in
' GridViewPopupMenuShowing, and every item added there carries its column in Tag so the click
' handlers can read it back. A right-click stores the row in Acchis, which the history menu item
' reads later.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query

Public Class PrizeTabPage
    Implements TabPageInterface

#Region "Toolstrip button"
    ''' <summary>
    ''' Reloads only once the grid control's handle exists; before that the call does nothing.
    ''' QuickFilter runs after the new data source is set so the current filter text applies to the
    ''' new rows, and it also refreshes the status bar count.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If Me.GridControl1.IsHandleCreated Then
            ' The loading/ready status is skipped while the page is initializing, so the load path
            ' does not flash the status bar.
            If Not IsInitializing Then SetStatusLoading()
            ' The whole prize list is read again on every call. Delete and column type changes
            ' call this to show their result.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.PrizeInherit, "", False)
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' The page is disposed as soon as it closes, so this instance must not be shown again
    ''' afterwards.
    ''' </summary>
    Private Sub VoucherTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Both focus and activation refresh the status bar, so the count shown always belongs to the
    ''' page the user just switched to.
    ''' </summary>
    Private Sub VoucherTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' Chooses between a database reload and an in-memory filter. Both paths reach QuickFilter,
    ''' because RefreshData calls it after loading.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    ''' <summary>
    ''' SetInfo runs after filtering because DataRowCount then counts only the rows that passed the
    ''' filter.
    ''' </summary>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(Me.GridView1, Me.FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' Gives text such as "Count: 12" for twelve visible data rows.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & Me.GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch on, only Enter filters. The TextChanged handler below covers the
        ' opposite setting, so each edit triggers at most one filter.
        If MySettings.PressEnterToSearch Then
            ' Keys.Enter converts to the carriage-return character, which is what KeyPress reports
            ' for the Enter key.
            If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        ' With PressEnterToSearch off, every keystroke filters. This can mean a full database
        ' reload per character when RefreshWhenQuickFilter is also on.
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        Me.VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub AreaTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Delete is hidden only when CanDelete reports NoRight. New and Edit take their visibility
        ' straight from CanInsert and CanUpdate.
        If SQL.CanDelete(thisModule, ObjectTypes.Module) = AuthorizeType.NoRight Then DeleteToolStripButton.Visible = False
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Module)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Module)
        Call GlobalModule.SetFormIcon(Me)
        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        ' Data is loaded before the layout steps so that they act on the columns built from the
        ' data source.
        Call RefreshData()
        Call AddColumn(GridView1)
        ' A saved layout takes precedence. Default hiding and number formats apply only when no
        ' layout file exists yet.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If
        ' These settings run after either branch, so they override whatever the restored layout
        ' contained.
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Checks run in order: module access, then delete right, then an empty grid, then
    ''' confirmation. Any failure exits before rows are collected.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ObjectTypes.Module) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        ElseIf SQL.CanDelete(thisModule, ObjectTypes.Module) = AuthorizeType.NoRight Then
            MessageBox.ShowNoAccess()
            Exit Sub
        ElseIf GridView1.DataRowCount = 0 Then
            Exit Sub
        ElseIf GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' Set only when the delete call reports success, and it decides whether the grid is
        ' reloaded afterwards.
        Dim withTransaction As Boolean = False
        Dim selected As New List(Of Object)
        ' From the Delete key, a focused row counts when nothing is selected. From the toolbar
        ' button, only selected rows are deleted.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each rowhandle As Integer In GridView1.GetSelectedRows
                    ' Group rows are skipped because they are grouping headers, not prize records.
                    If GridView1.IsGroupRow(rowhandle) Then
                    Else
                        selected.Add(GridView1.GetRow(rowhandle))
                    End If
                Next

            Else
                If GridView1.GetFocusedRow IsNot Nothing Then selected.Add(GridView1.GetFocusedRow)
            End If
        Else

            For Each rowhandle As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(rowhandle) Then
                Else
                    selected.Add(GridView1.GetRow(rowhandle))
                End If
            Next
        End If
        Dim objs As New List(Of ZENTAVIO.Prize)
        For Each r As Object In selected
            If Not Me.IsInitializing Then
                SetStatusLoading()
            End If
            Dim obj As ZENTAVIO.Prize = Nothing
            ' Rows may arrive as DataRowView (grid bound to a view), as DataRow, or as Prize
            ' objects. The first two are converted. Any other type makes DirectCast throw
            ' InvalidCastException.
            If TypeOf r Is DataRowView Then
                obj = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.Prize)(DirectCast(r, DataRowView).Row)
            ElseIf TypeOf r Is DataRow Then
                obj = IxroRel.Linq.LinQDataset.DataRowToObject(Of ZENTAVIO.Prize)(DirectCast(r, DataRow))
            Else
                obj = DirectCast(r, ZENTAVIO.Prize)
            End If
            objs.Add(obj)
        Next
        ' All chosen prizes go to the database in one call rather than one call per row.
        If Not objs Is Nothing AndAlso objs.Count > 0 Then
            If SQL.DeletePrizeWithSP(objs, Nothing, True) Then
                withTransaction = True
            End If
        End If
        ' Status returns to ready whatever the delete outcome, and the grid is reloaded only after
        ' a successful delete.
        SetStatusReady()
        If withTransaction Then
            RefreshData()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Opens an edit form for each selected data row, then unselects it. GetSelectedRows returns an
    ''' array taken before the loop, so unselecting rows inside the loop does not skip any.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each rowhandle As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(rowhandle) Then
            Else
                Call BISGlobalFunction.EditPrizeForm(GridView1.GetRow(rowhandle))
                GridView1.UnselectRow(rowhandle)
            End If

        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        Call BISGlobalFunction.CreateNewPrize()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' IsMultiSelect is passed so the helper knows whether the grid allows multiple selected
        ' rows.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub
#End Region

#Region "Grid"

    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Every click goes to both handlers. Each one checks the button and click count itself, so
        ' at most one of them acts on a given click.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        ' Delete works on KeyUp, and DeleteObject(True) falls back to the focused row.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' Maps a caption to its click handler. The three freeze captions get their own handlers, and
    ''' any other caption, such as the rename caption, gets RenameHeader. The column is stored in
    ''' Tag for the handler to read.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                MenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case GlobalModule.freezeRightCaption
                MenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case GlobalModule.unFreezeCaption
                MenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                MenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select

        MenuItem.Tag = Column
        Return MenuItem
    End Function

    ''' <summary>
    ''' The freeze and unfreeze handlers all read the target column back from the menu item's Tag
    ''' and pass it to the matching helper together with GridView1.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem
            menu = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn
            Column = DirectCast(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, Column)
        End If
    End Sub

    ''' <summary>
    ''' Offered only for columns already fixed left or right, as GridViewPopupMenuShowing decides.
    ''' </summary>
    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem
            menu = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn
            Column = DirectCast(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub
    ''' <summary>
    ''' Offered together with freezeLeft, and only for columns that are not fixed.
    ''' </summary>
    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem
            menu = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn
            Column = DirectCast(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If
    End Sub

    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub
    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    ''' <summary>
    ''' Builds the Format item, which runs FormatColumn with the column stored in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        MenuItem.Tag = Column
        Return MenuItem
    End Function

    ''' <summary>
    ''' Only column header menus are extended, and only when a column is attached. Items are added
    ''' in this order: rename, change type, add column, remove (unbound expression columns only),
    ''' format (certain types only), then either unfreeze or both freeze options.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu
            menu = DirectCast(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If Not menu.Column Is Nothing Then
                menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, menu.Column))
                Dim changeTypeItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                changeTypeItem.Tag = menu.Column
                menu.Items.Add(changeTypeItem)
                menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))
                If BISGlobalFunction.IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))
                End If
                ' For example, a Decimal or DateTime column gets the Format item, but a String or
                ' Double column does not.
                If menu.Column.ColumnType = GetType(DateTime) Or menu.Column.ColumnType = GetType(Integer) Or menu.Column.ColumnType = GetType(Decimal) Or menu.Column.ColumnType = GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
                End If
                ' A column fixed on either side offers only Unfreeze, while an unfixed column
                ' offers freeze left and freeze right.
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
    ''' The grid is reloaded after the helper changes the column type, so the rows are read again
    ''' under the new type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub


    ''' <summary>
    ''' Removes the column taken from the item's Tag from GridView1 and does nothing when Tag holds
    ''' no column.
    ''' </summary>
    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem
            menu = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn
            Column = DirectCast(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            If Not Column Is Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Wires the item to RemoveField with the column in Tag. GridViewPopupMenuShowing offers it
    ''' only for unbound expression columns.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        MenuItem.Tag = Column
        Return MenuItem
    End Function


    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim MenuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        MenuItem.Tag = Column
        Return MenuItem
    End Function

    ''' <summary>
    ''' Only the column is passed to the helper, without GridView1.
    ''' </summary>
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem
            menu = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn
            Column = DirectCast(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub


    ''' <summary>
    ''' The format type follows the column type: DateTime columns get DateTime, Integer, Decimal and
    ''' Byte columns get Numeric, and anything else gets None. For example, if the helper returns
    ''' "n2" for a Decimal column, the column shows Numeric with "n2".
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem
            menu = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn
            Column = DirectCast(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim numeric As String = BISGlobalFunction.FormatColumnResult(Column)
            Dim formatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType = GetType(DateTime) Then
                formatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                formatType = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = formatType
            Column.DisplayFormat.FormatString = numeric
            ' The format string is also set on the column GridView1 finds by this field name,
            ' keeping that column in step with the tagged one.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = numeric
        End If
    End Sub
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            ' Plain string concatenation, so LayoutFolder must already end with a path separator.
            ' Load reads this path and SaveLayout writes it.
            Return LayoutFolder & "PrizeTabPage.xml"
        End Get
    End Property
    Public Sub Print() Implements TabPageInterface.Print
        Call BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Despite its name, this sets numeric display formats. Qty and Percentage both use
    ''' CurrencyFormat, and either one is skipped when the grid has no such column.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If Not grid.Columns(DbColumns.Qty) Is Nothing Then
            grid.Columns(DbColumns.Qty).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.Qty).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
        If Not grid.Columns(DbColumns.Percentage) Is Nothing Then
            grid.Columns(DbColumns.Percentage).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.Percentage).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
    End Sub


    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem
            menu = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn
            Column = DirectCast(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim result As String = BISGlobalFunction.RenameColumnResult(Column)
            ' A blank or whitespace-only result leaves the caption unchanged, so cancelling the
            ' prompt changes nothing.
            If result.Trim <> "" Then
                Column.Caption = result
                GridView1.Columns(Column.FieldName).Caption = result
            End If
        End If
    End Sub
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Only a left double-click opens the edit form, and it edits the focused row rather than
        ' the cell's row handle.
        If e.Button = MouseButtons.Left AndAlso e.Clicks = 2 Then
            Dim obj As Object = GridView1.GetFocusedRow
            BISGlobalFunction.EditPrizeForm(obj)
        End If
    End Sub

    ''' <summary>
    ''' Holds the prize from the last right-click for the history menu item. It keeps that value
    ''' across later refreshes until the next right-click replaces it.
    ''' </summary>
    Private Acchis As ZENTAVIO.Prize
    ''' <summary>
    ''' The focused row is converted to a Prize with SQL.ConvertToObject. The context menu opens at
    ''' the click point on GridControl1 only when the conversion gives an object.
    ''' </summary>
    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim obj As Object = GridView1.GetFocusedRow
            If TypeOf obj Is DataRow Then
                Dim dr As DataRow = DirectCast(obj, DataRow)
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.Prize)(dr)
            ElseIf TypeOf obj Is DataRowView Then
                Dim drv As DataRowView = DirectCast(obj, DataRowView)
                Acchis = SQL.ConvertToObject(Of ZENTAVIO.Prize)(drv.Row)
            Else
                Acchis = DirectCast(obj, ZENTAVIO.Prize)
            End If
            If Not Acchis Is Nothing Then
                Me.ContextMenuStrip1.Show(Me.GridControl1, e.Location)
            End If

        End If
    End Sub

    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' Writes to the same LayoutName path that load restores from, so the saved layout replaces
        ' the default formatting on the next load.
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub


    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        ' Passes the checkbox's new state, so unchecking clears the selection through the same
        ' call.
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub
    Public ReadOnly Property thisModule() As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' Every rights check on this page (load, delete) uses the Prize module.
            Return ModuleItemTypes.Prize
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Every KeyDown in the grid goes to this helper, which handles Space for cell selection.
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Does nothing until a row has been right-clicked, because Acchis is set only by
        ' RowcellRightClick.
        If Not Acchis Is Nothing Then
            BISGlobalFunction.DataLogHistory(Acchis)
        End If
    End Sub
End Class
