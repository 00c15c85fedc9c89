' Shows a grid of table records on a tab page and connects it to the main form's status bar,
' toolbar, permission checks and column menus. Load checks permissions, binds the data and
' restores a saved layout. RefreshData reloads rows through SQL.SelectInherit and reapplies the
' quick filter, and QuickFilter ends in SetInfo so the count label always follows the visible
' rows. A right-click stores the converted row in Acchis, and the history menu item reads it
' later. Column header menu items carry their GridColumn in Tag, and each handler reads the column
' back from there.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel
Imports IxroRel.Linq
Imports ZENTAVIO
Imports DevExpress.XtraGrid


Public Class TableTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Set only by RowcellRightClick and never cleared, so it keeps the last right-clicked record
    ''' even after other clicks or a refresh.
    ''' </summary>
    Dim Acchis As ZENTAVIO.Table
    ''' <summary>
    ''' Does nothing until the grid's handle exists, so calls made before the control is shown are
    ''' dropped. The loading and ready status is skipped while initializing. QuickFilter runs after
    ''' binding so the current filter text and the count label apply to the freshly loaded rows.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then SetStatusLoading()
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.TableInherit, "", False)

            QuickFilter()

            If Not IsInitializing Then SetStatusReady()
        End If

    End Sub

    ''' <summary>
    ''' Disposes the page as soon as its form closes.
    ''' </summary>
    Private Sub TableTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Both focus and activation rewrite the shared status labels, so the count shown belongs to
    ''' whichever tab is in front.
    ''' </summary>
    Private Sub TableTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub


    ''' <summary>
    ''' RefreshWhenQuickFilter chooses between a full reload from the database, which runs
    ''' QuickFilter itself, and filtering only the rows already loaded.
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
        ' DataRowCount counts data rows left after filtering. For example, 50 loaded rows with 3
        ' matching the filter show "Count: 3".
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch on, only Enter (ChrW(13)) starts filtering. The TextChanged handler
    ''' below covers the opposite setting, so under either setting exactly one of the two handlers
    ''' filters.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(13) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters on every keystroke only when PressEnterToSearch is off.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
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
    ''' Hides Delete only when CanDelete returns None. New and Edit visibility take the boolean
    ''' results directly.
    ''' </summary>
    Private Sub TableTabPage_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If SQL.CanDelete(thisModule, ObjectTypes.Module) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If

        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Module)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Module)
        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()

        ' Binding comes first so the grid has its columns before a saved layout, or the default
        ' hide and rename steps, is applied to them.
        RefreshData()
        AddColumn(GridView1)
        ' A layout file saved earlier with SaveLayout takes precedence over the default column
        ' setup.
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

    Private Sub RefreshToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' The checks run in this order: module access, then delete rights, then an empty grid, then
    ''' the confirmation prompt. Any failed check exits before anything is deleted.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ObjectTypes.Module) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If


        If SQL.CanDelete(thisModule, ObjectTypes.Module) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If GridView1.DataRowCount = 0 Then
            Exit Sub
        End If

        ' The prompt appears only when there is a selection or a focused row. Without either, the
        ' code goes on with an empty list and deletes nothing.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = vbNo Then
                Exit Sub
            End If
        End If
        Dim Result As Boolean = False
        Dim SelectedIndex As Integer
        Dim SelectedRows As Integer()
        Dim SelectedItemList As New List(Of Object)
        ' A Delete key press falls back to the focused row when nothing is selected. The toolbar
        ' button path uses selected rows only.
        If IsFromKeyPress = True Then
            If GridView1.GetSelectedRows.Length > 0 Then
                SelectedRows = GridView1.GetSelectedRows()
                For Each SelectedIndex In SelectedRows
                    ' Group rows are skipped because they are headers, not records.
                    If GridView1.IsGroupRow(SelectedIndex) = True Then

                        Continue For

                    End If
                    SelectedItemList.Add(GridView1.GetRow(SelectedIndex))

                Next


            Else
                If GridView1.GetFocusedRow IsNot Nothing Then SelectedItemList.Add(GridView1.GetFocusedRow)
            End If

        Else
            SelectedRows = GridView1.GetSelectedRows()
            For Each SelectedIndex In SelectedRows

                If GridView1.IsGroupRow(SelectedIndex) = True Then
                    Continue For

                Else
                    SelectedItemList.Add(GridView1.GetRow(SelectedIndex))
                End If

            Next
        End If
        Dim ListObj As New List(Of Table)

        ' Each selected item becomes a Table. A DataRowView is converted through its underlying
        ' Row, a DataRow is converted directly, and any other object is assigned as is.
        For Each obj As Object In SelectedItemList
            SetStatusLoading()
            Dim m As Table = Nothing
            If TypeOf obj Is DataRowView Then
                m = LinQDataset.DataRowToObject(Of Table)(DirectCast(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                m = LinQDataset.DataRowToObject(Of Table)(obj)
            Else
                m = obj
            End If
            ListObj.Add(m)
        Next

        If ListObj IsNot Nothing AndAlso ListObj.Count > 0 Then
            ' All collected records go to the stored-procedure delete in one call. The grid
            ' reloads only when that call reports success.
            If SQL.DeleteTableWithSP(ListObj, Nothing, True) Then
                Result = True
            End If

        End If

        SetStatusReady()
        If Result Then
            Me.RefreshData()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Only selected rows are edited, and each is unselected after its editor returns. The focused
    ''' row alone does nothing here, unlike a double-click.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        Dim SelectedIndex As Integer
        Dim SelectedRows As Integer()
        SelectedRows = GridView1.GetSelectedRows()
        For Each SelectedIndex In SelectedRows

            EditTableForm(GridView1.GetRow(SelectedIndex))
            GridView1.UnselectRow(SelectedIndex)

        Next
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' Passes whether multi-select is on, so the save routine can decide between selected rows
        ' and the whole view.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub EditToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewTable()
    End Sub

    Private Sub NewToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub HistoryToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub PrintToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub


    Private Sub SaveLayoutToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub


    ''' <summary>
    ''' Every cell click goes to both helpers. Each helper checks the mouse button and click count
    ''' itself, so at most one of them acts.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            ' Passes True so a focused row is deleted even when no row is selected.
            DeleteObject(True)

        End If
    End Sub


    ''' <summary>
    ''' Has no body, so the AddColumn call in Load adds no columns.
    ''' </summary>
    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' The caption picks the click handler. The three freeze captions map to their own handlers,
    ''' and every other caption, such as the rename caption, becomes a RenameHeader item. Tag
    ''' carries the target column to that handler.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = Nothing

        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                dxItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case GlobalModule.freezeRightCaption
                dxItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case GlobalModule.unFreezeCaption
                dxItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                dxItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select


        dxItem.Tag = Column
        Return dxItem
    End Function

    ''' <summary>
    ''' Reads the column back from the menu item's Tag. Senders that are not DXMenuItem are ignored.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(dxItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, Column)
        End If


    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(dxItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If


    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(dxItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If


    End Sub

    ''' <summary>
    ''' Empty, so cells are drawn with the grid's default look.
    ''' </summary>
    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub


    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    ''' <summary>
    ''' Empty, so when no layout file exists every bound column stays visible.
    ''' </summary>
    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim dxItem As DevExpress.Utils.Menu.DXMenuItem
        dxItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        dxItem.Tag = Column
        Return dxItem
    End Function

    ''' <summary>
    ''' Acts only on column header menus that have a column. Format is offered only for Date,
    ''' Integer, Decimal and Byte columns. A column fixed left or right gets Unfreeze; any other
    ''' column gets both freeze options. Remove is offered only for unbound expression columns.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim gridMenu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = DirectCast(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If Not gridMenu.Column Is Nothing Then
                gridMenu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, gridMenu.Column))
                ' Built inline rather than through CreateDXMenuItem, because there any caption
                ' other than a freeze caption would be wired to RenameHeader.
                Dim dxItem As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                dxItem.Tag = gridMenu.Column
                gridMenu.Items.Add(dxItem)
                gridMenu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, gridMenu.Column))
                If IsFieldUnboundExpression(gridMenu.Column) Then
                    gridMenu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, gridMenu.Column))
                End If
                If gridMenu.Column.ColumnType = GetType(Date) Or gridMenu.Column.ColumnType = GetType(Integer) Or gridMenu.Column.ColumnType = GetType(Decimal) Or gridMenu.Column.ColumnType = GetType(Byte) Then
                    gridMenu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, gridMenu.Column))
                End If
                If gridMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or gridMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    gridMenu.Items.Add(CreateDXMenuItem(unFreezeCaption, gridMenu.Column))
                Else
                    gridMenu.Items.Add(CreateDXMenuItem(freezeLeftCaption, gridMenu.Column))
                    gridMenu.Items.Add(CreateDXMenuItem(freezeRightCaption, gridMenu.Column))
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Reloads after the type change so the grid rebinds its rows.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the tagged column from GridView1 when Tag holds one. A missing column is ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(dxItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            If Not Column Is Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clicks go to RemoveField, with the column in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim dxItem As DevExpress.Utils.Menu.DXMenuItem
        dxItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        dxItem.Tag = Column
        Return dxItem
    End Function

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim dxItem As DevExpress.Utils.Menu.DXMenuItem
        dxItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        dxItem.Tag = Column
        Return dxItem
    End Function

    ''' <summary>
    ''' Passes the tagged column to the shared routine that creates the unbound column.
    ''' </summary>
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(dxItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    ''' <summary>
    ''' Asks the user for a format string and derives the format type from the column's data type.
    ''' Date becomes DateTime; Integer, Decimal and Byte become Numeric; any other type stays None.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(dxItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim Format As String = BISGlobalFunction.FormatColumnResult(Column)
            Dim TipeFormat As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None

            If Column.ColumnType = GetType(Date) Then
                TipeFormat = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                TipeFormat = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = TipeFormat
            Column.DisplayFormat.FormatString = Format
            ' Sets the same string again on the grid's column found by field name, so the view's
            ' own column carries the format as well.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = Format
        End If
    End Sub

    ''' <summary>
    ''' LayoutFolder is joined to the file name without adding a separator, so the folder value must
    ''' end with one for the file to land inside it.
    ''' </summary>
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return GlobalModule.LayoutFolder & "TableTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Empty, so Load keeps the captions that came from binding.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
    End Sub

    ''' <summary>
    ''' A blank or whitespace-only answer leaves the caption unchanged. Otherwise both the tagged
    ''' column and the grid column with the same field name get the new caption.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim dxItem As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(dxItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim Result As String = BISGlobalFunction.RenameColumnResult(Column)
            If Not Result.Trim = "" Then
                Column.Caption = Result
                GridView1.Columns(Column.FieldName).Caption = Result
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a left-button double-click opens the editor, and it uses the focused row rather than
    ''' the clicked cell's row.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then 'PENTING
            If e.Clicks = 2 Then
                Dim i As Object = GridView1.GetFocusedRow

                EditTableForm(i)


            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts the focused row to a Table in the same way as delete: DataRow, then DataRowView
    ''' through its Row, otherwise assigned directly. The context menu opens at the click point only
    ''' when a record came out of this.
    ''' </summary>
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim obj As Object = GridView1.GetFocusedRow
            If TypeOf obj Is DataRow Then
                Dim dr As DataRow = DirectCast(obj, DataRow)

                Acchis = SQL.ConvertToObject(Of Table)(dr)
            ElseIf TypeOf obj Is DataRowView Then
                Dim drv As DataRowView = DirectCast(obj, DataRowView)

                Acchis = SQL.ConvertToObject(Of Table)(drv.Row)
            Else
                Acchis = obj
            End If
            If Not Acchis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Empty, so row styles come from the grid's defaults.
    ''' </summary>
    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    ''' <summary>
    ''' Writes to the same path that Load checks, so the layout saved now is restored the next time
    ''' the page opens.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)

    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        ' Passes the checkbox state, so unchecking clears the selection through the same call.
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub


    ''' <summary>
    ''' The module identity that Load and DeleteObject pass to the permission checks.
    ''' </summary>
    Public ReadOnly Property thisModule() As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.Table_He_Meja
        End Get
    End Property
    ''' <summary>
    ''' Forwards key presses to SelectCellBySpace so a row can be toggled with the Space key.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Opens history only after a right-click has set Acchis. Before any right-click, the item
        ' does nothing.
        If Not Acchis Is Nothing Then
            DataLogHistory(Acchis)
        End If
    End Sub
End Class
