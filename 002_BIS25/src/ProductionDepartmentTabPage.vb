' Shows production department records in a DevExpress grid as one tab page of the main form, with
' commands to load, filter, create, edit, delete, save, print and keep a layout. On load it checks
' the module's rights, loads the rows, and then either restores a saved XML layout or applies the
' default column setup. Filtering runs either on Enter or on every text change, depending on user
' settings, and either reloads from the database first or filters the rows already loaded. Every
' filter pass ends by writing the row count to the main form's status bar. Column header menu
' items carry their column in Tag, so the shared handlers can read it back to rename, retype,
' format, add or freeze that column. A right-click stores the focused row in a field that the
' history menu item later reads.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel.Linq

Public Class ProductionDepartmentTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Do refresh Data grid
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Nothing loads until the grid has a window handle. Before then the call is a no-op and
        ' the status bar is left alone.
        If GridControl1.IsHandleCreated Then
            'to avoid set status double in initializing
            If Not IsInitializing Then
                SetStatusLoading()
            End If

            ' Rebinding replaces the whole data source. QuickFilter then reapplies the current
            ' filter text and updates the count, so a reload never shows unfiltered rows or a
            ' stale count.
            GridControl1.DataSource = SQL.SelectTable(Of ProductionDepartment)(Nothing)
            QuickFilter()

            ' This is guarded by the same flag as the loading call, so during initialization
            ' neither status change is made here.
            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub


    Private Sub CategoryTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) _
        Handles MyClass.FormClosed
        ' Disposing on close releases the grid and toolbar controls that belong to this page.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Save changes
    ''' </summary>
    Public Sub Save() Implements TabPageInterface.Save
        ' IsMultiSelect is passed along so the shared save routine knows whether the grid is in
        ' multi-select mode.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub CategoryTabPage_GotFocus(sender As Object, e As EventArgs) _
        Handles MyClass.GotFocus
        ' The count and info labels belong to MainForm, so the page that most recently called
        ' SetInfo owns their text. Focus and activation re-claim them for this page.
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) _
        Handles MyClass.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' Filter the data by certain criteria
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter

        ' With RefreshWhenQuickFilter on, rows are reloaded from the database and RefreshData
        ' applies the filter itself. With it off, only the rows already loaded are filtered.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        ' DataRowCount counts the data rows left after filtering, without group rows. For example,
        ' 40 loaded rows narrowed to 3 by the text shows "Count: 3".
        SetInfo()
    End Sub

    ''' <summary>
    ''' Set informasi pada statusstrip
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) _
        Handles FilterMultiTypeTextBox.KeyPress

        ' This handler and the TextChanged handler test the same setting in opposite ways, so
        ' exactly one of them triggers Filter. Enter triggers it when the setting is on, and each
        ' text change triggers it when the setting is off.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ControlChars.Cr Then
                Filter()
            End If
        End If

    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) _
        Handles FilterMultiTypeTextBox.TextChanged

        ' The handler name refers to a different box, but the Handles clause ties it to
        ' FilterMultiTypeTextBox.
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) _
        Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        ' Called on load and through the interface, so the toolbar can follow the main form's
        ' current theme color.
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub CategoryTabPage_Load(sender As Object, e As EventArgs) _
        Handles Me.Load

        ' Delete is hidden only when the delete right is AuthorizeType.None. New and Edit take
        ' their visibility straight from the Boolean insert and update checks.
        If SQL.CanDelete(thisModule, ObjectTypes.Main) = AuthorizeType.None _
        Then
            DeleteToolStripButton.Visible = False
        End If

        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Main)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Main)
        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)


        SetButtonBackColor()
        ' Data is bound before AddColumn and the layout step, so the grid already has its data
        ' source and columns when they are changed or restored.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file takes precedence. DefaultHideColumn and RenameColumn run only when
        ' no layout file exists, so a saved layout is never overwritten by the defaults.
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

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Two gates run in order: the user must have the module at all, then must hold a delete
        ' right other than None. Failing either shows the no-access message and deletes nothing.
        If Not SQL.HasModule(thisModule, ObjectTypes.Main) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If SQL.CanDelete(thisModule, ObjectTypes.Main) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If


        ' An empty grid exits before the confirmation prompt appears.
        If GridView1.DataRowCount = 0 Then Exit Sub

        ' The prompt is shown only if something is selected or focused. Answering No cancels
        ' before any row is collected.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = vbNo Then Exit Sub
        End If

        Dim rowHandles As Integer()
        Dim result As Boolean = False
        Dim objs As New List(Of Object)
        ' The Delete key falls back to the focused row when nothing is selected. The toolbar
        ' button uses only the selected rows, so with no selection it collects nothing and deletes
        ' nothing.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                rowHandles = GridView1.GetSelectedRows
                For Each rowHandle In rowHandles
                    ' Group rows have no data object behind them, so they are skipped.
                    If GridView1.IsGroupRow(rowHandle) Then
                        Continue For
                    End If
                    objs.Add(GridView1.GetRow(rowHandle))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then objs.Add(GridView1.GetFocusedRow)
            End If
        Else
            rowHandles = GridView1.GetSelectedRows
            For Each rowHandle In rowHandles
                If GridView1.IsGroupRow(rowHandle) Then
                    Continue For
                End If
                objs.Add(GridView1.GetRow(rowHandle))
            Next
        End If

        Dim lists As New List(Of ProductionDepartment)

        For Each obj In objs
            ' This runs once per collected object, so the loading status is set again for each row
            ' unless the page is initializing.
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            Dim o As ProductionDepartment = Nothing
            ' Grid rows may arrive as DataRowView, DataRow or an already typed object. The first
            ' two are mapped to a ProductionDepartment through LinQDataset.
            If TypeOf obj Is DataRowView Then
                o = LinQDataset.DataRowToObject(Of ProductionDepartment)(CType(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                o = LinQDataset.DataRowToObject(Of ProductionDepartment)(CType(obj, DataRow))
            Else
                o = CType(obj, ProductionDepartment)
            End If
            lists.Add(o)
        Next

        If lists IsNot Nothing AndAlso lists.Count > 0 Then
            ' All collected departments go to the stored-procedure delete in one call. Only a True
            ' result marks the operation as successful.
            If SQL.DeleteProductiomDepartmentWithSP(lists, Nothing, True) Then
                result = True
            End If
        End If

        ' Ready is set whether or not anything was deleted. The grid reloads only after a
        ' successful delete, so a failed delete keeps the current rows on screen.
        SetStatusReady()
        If result Then
            RefreshData()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' The selected handles are captured before the loop, so unselecting rows inside it does
        ' not change which rows are visited. Each data row opens its own edit form and is then
        ' deselected.
        Dim rowHandles = GridView1.GetSelectedRows
        For Each rowHandle In rowHandles
            If Not GridView1.IsGroupRow(rowHandle) Then
                EditProductionDepartmentForm(GridView1.GetRow(rowHandle))
                GridView1.UnselectRow(rowHandle)
            End If
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewProductionDepartment()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) _
        Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) _
        Handles GridView1.RowCellClick
        ' Both handlers receive every click and each checks its own button. A left double-click
        ' opens the editor, and a right click opens the context menu.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) _
    Handles GridView1.KeyUp
        ' KeyUp passes True, so DeleteObject can fall back to the focused row when nothing is
        ' selected.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn
    End Sub

    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) _
    As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem

        Dim item As DevExpress.Utils.Menu.DXMenuItem = Nothing

        ' The caption decides which handler is attached. Any caption other than the three freeze
        ' captions gets RenameHeader, which is how the rename entry from GridViewPopupMenuShowing
        ' works.
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case GlobalModule.freezeRightCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case GlobalModule.unFreezeCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))

        End Select

        ' The column is kept in Tag because the shared EventHandler receives only the menu item as
        ' sender. Each handler casts Tag back to GridColumn.
        item.Tag = Column

        Return item
    End Function

    Private Sub freezeLeft(sender As Object, e As EventArgs)
        ' The type check means only a menu item sender is acted on; any other sender does nothing.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            SetFreezeLeft(GridView1, Column)
        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            SetFreezeRight(GridView1, Column)
        End If
    End Sub

    Public Sub CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) _
   As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        item.Tag = Column

        Return item
    End Function

    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) _
    Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only column header menus are extended, and only when the menu has a column. Items are
        ' added in this order: rename, change type, add column, then remove (for unbound
        ' expression columns only), then format, then freeze options.
        If e.MenuType = GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If menu.Column IsNot Nothing Then
                menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, menu.Column))

                Dim item As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                item.Tag = menu.Column
                menu.Items.Add(item)

                menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))

                If IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))
                End If
                ' Format is offered only for DateTime, Int32, Decimal and Byte. These are the
                ' types FormatColumn maps to a DateTime or Numeric format type.
                If menu.Column.ColumnType Is GetType(DateTime) _
                    Or menu.Column.ColumnType Is GetType(Int32) _
                    Or menu.Column.ColumnType Is GetType(Decimal) _
                    Or menu.Column.ColumnType Is GetType(System.Byte) _
                    Then
                    menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
                End If

                ' A column already fixed to either side gets only Unfreeze. An unfixed column gets
                ' both Freeze Left and Freeze Right.
                If menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or _
                    menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, menu.Column))
                End If
            End If
        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) _
        Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        ' After the column type changes, the data is reloaded so the grid shows values under the
        ' new type.
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) _
        Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' A menu item without a GridColumn in Tag removes nothing.
            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) _
   As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        ' Tag carries the column so the handler can tell which field to remove.
        item.Tag = Column
        Return item

    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) _
  As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        ' Tag carries the column the new unbound column is based on, and AddUnboundColumn passes
        ' it on.
        item.Tag = Column
        Return item

    End Function
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' The format string comes from the user's answer. The format type comes from the
            ' column type: DateTime maps to DateTime; Int32, Decimal and Byte map to Numeric; any
            ' other type stays None.
            Dim DisplayFormat As String = FormatColumnResult(Column)
            Dim type As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None

            If Column.ColumnType Is GetType(DateTime) Then
                type = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Int32) _
                Or Column.ColumnType Is GetType(Decimal) _
                Or Column.ColumnType Is GetType(System.Byte) Then
                type = DevExpress.Utils.FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = type
            Column.DisplayFormat.FormatString = DisplayFormat

            ' The grid's column with the same FieldName gets the same format string, so the change
            ' lands on the column the view displays.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = DisplayFormat
        End If
    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' LayoutFolder is joined to the file name with no separator added, so it must already
            ' end with one. Both Load and SaveLayout use this path.
            Return GlobalModule.LayoutFolder & "ProductionDepartmentTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        ' IsMultiSelect is passed along, as in Save, so printing follows the grid's selection
        ' mode.
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn
    End Sub

    Public Sub RenameHeader(ByVal sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim Result As String = RenameColumnResult(Column)
            ' A blank or whitespace-only answer leaves the caption unchanged. Otherwise both the
            ' menu's column and the grid's column of the same field get the new caption.
            If Result.Trim <> "" Then
                Column.Caption = Result
                GridView1.Columns(Column.FieldName).Caption = Result

            End If
        End If
    End Sub

    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) _
    Implements TabPageInterface.RowCellDoubleClick
        ' Only a left-button double-click counts. It edits the focused row, whatever form that row
        ' object takes.
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso e.Clicks = 2 Then
            Dim obj = GridView1.GetFocusedRow
            EditProductionDepartmentForm(obj)
        End If

    End Sub

    ''' <summary>
    ''' Holds the department from the last right-click that produced an object. The history menu
    ''' item reads it later, so it keeps its value until the next such right-click.
    ''' </summary>
    Dim Acchis As ProductionDepartment
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) _
    Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim obj = GridView1.GetFocusedRow
            ' DataRow and DataRowView rows are converted through SQL.ConvertToObject. Any other
            ' row object is assigned directly.
            If TypeOf obj Is DataRow Then
                Dim row As DataRow = CType(obj, DataRow)
                Acchis = SQL.ConvertToObject(Of ProductionDepartment)(row)
            ElseIf TypeOf obj Is DataRowView Then
                Dim rowview As DataRowView = CType(obj, DataRowView)
                Acchis = SQL.ConvertToObject(Of ProductionDepartment)(rowview.Row)
            Else
                Acchis = obj
            End If
            ' The context menu opens at the click point only when the conversion gives an object,
            ' so the history item never sees an empty selection from this click.
            If Not Acchis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If

    End Sub
    Public Sub RowStyle(ByVal sender As Object, ByVal e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    Public ReadOnly Property thisModule() As ModuleItemTypes _
        Implements TabPageInterface.thisModule
        Get
            ' This value identifies the module in the rights checks made by Load and DeleteObject.
            Return ModuleItemTypes.ProductionDepartment
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(e As System.Windows.Forms.KeyEventArgs) _
    Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' KeyDown passes each key to SelectCellBySpace, so key-driven row selection is handled
        ' outside the grid's own KeyUp delete logic.
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Dim ProductionDepartmentHis As ProductionDepartment = Nothing

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) _
        Handles HistoryUbahToolStripMenuItem.Click
        ' With no earlier right-click that set Acchis, the history command does nothing.
        If Acchis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(Acchis)
        End If
    End Sub

End Class
