' Shows Brand records in a grid, reloads and filters them, and runs create, edit, delete, print,
' save and layout actions from the toolbar, the keyboard and the menus. On Load, permission checks
' set which buttons are visible, the data is loaded, and then either the saved layout file or the
' default column setup is applied. Every reload and filter ends in SetInfo, which writes this
' page's row count to MainForm's shared status labels. A right-click stores the clicked brand in
' CategoryHis, and the context menu items act on that brand. The column header popup adds menu
' items whose Tag carries the target GridColumn, and each handler reads the column back from that
' Tag.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Module
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.MySettings

Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors.Repository


Imports DevExpress.Utils
Imports DevExpress.Utils.Menu

Imports DevExpress.XtraGrid.Menu

Imports IxroRel.Linq

Public Class BrandTabPage
    Implements TabPageInterface

#Region "Refresh"
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Until the grid has a window handle this method does nothing, so no query runs and the
        ' status bar is not touched.
        If GridControl1.IsHandleCreated Then
            ' While IsInitializing is true the status calls are skipped, but the data still loads.
            If Not IsInitializing Then
                SetStatusLoading()
            End If

            ' Each refresh replaces the whole data source with a new query result. QuickFilter
            ' then applies the current text box filter to the fresh rows and updates the count.
            Me.GridControl1.DataSource = SQL.SelectTable(Of ZENTAVIO.Brand)(Nothing)

            Call QuickFilter()

            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Closing the page disposes it, so the instance cannot be shown again.
    ''' </summary>
    Private Sub BrandTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub
    ''' <summary>
    ''' Focus and activation both rewrite the shared status labels, so they show this page's count
    ''' again after another page has used them.
    ''' </summary>
    Private Sub BrandTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        Call SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Call SetInfo()
    End Sub

    ''' <summary>
    ''' If RefreshWhenQuickFilter is set, the data is reloaded from the database, and RefreshData
    ''' calls QuickFilter itself. If not, only the rows already loaded are filtered. Either way
    ''' SetInfo runs at the end.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            Call RefreshData()
        Else
            Call QuickFilter()
        End If
    End Sub
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(Me.GridView1, Me.FilterMultiTypeTextBox.Text)
        Call SetInfo()
    End Sub
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts only the data rows left after filtering. For example, 50 brands with
        ' 3 matching the filter text show "Count: 3".
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub
    ''' <summary>
    ''' PressEnterToSearch decides which of the two text box handlers does the filtering. When it is
    ''' set, only Enter (Chr(13)) filters here. When it is not set, the TextChanged handler below
    ''' filters on every edit.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then
                Call Filter()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Attached to the filter text box, not to a member type box. It filters on each change only
    ''' when Enter-to-search is off.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Call Filter()
        End If
    End Sub
    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        Call SelectAll()
    End Sub
#End Region
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        ' The toolbar background follows MainForm.ThemeColor, so it matches the current theme.
        Me.VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' The order matters: permissions first, then data, then columns and layout. RefreshData runs
    ''' before the layout step, so the grid already has its data source when a saved or default
    ''' column setup is applied.
    ''' </summary>
    Private Sub AreaTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Delete is hidden only when CanDelete returns AuthorizeType.None. New and Edit take their
        ' visibility directly from the Boolean results of CanInsert and CanUpdate.
        If SQL.CanDelete(thisModule, ObjectTypes.ModuleItem) = AuthorizeType.None Then
            Me.DeleteToolStripButton.Visible = False
        End If
        Me.NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.ModuleItem)
        Me.EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.ModuleItem)

        SetFormIcon(Me)

        Me.SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        Call SetButtonBackColor()

        Call RefreshData()

        AddColumn(GridView1)

        ' A layout file saved earlier by SaveLayout takes precedence. The default column hiding
        ' and renaming run only when no such file exists.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            Call RestoreLayout(GridView1, LayoutName)
        Else
            Call DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If

        ' These list, toolbar and grid settings are applied after the layout in both branches, so
        ' they override the restored layout where the two overlap.
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)
    End Sub
    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        Call RefreshData()
    End Sub

    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' There are two gates: access to the Brand module, then the delete right. Failing either
        ' shows the no-access message and returns before any row is read.
        If Not SQL.HasModule(thisModule, ObjectTypes.ModuleItem) Then
            MessageBox.ShowNoAccess()
            Return
        ElseIf SQL.CanDelete(thisModule, ObjectTypes.ModuleItem) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Return
        End If

        ' An empty grid returns at once, with no prompt.
        If GridView1.DataRowCount = 0 Then
            Return
        End If

        ' The prompt is skipped when nothing is checked or focused. No path collects a row
        ' without a prompt, because the focused row is used only when it is not Nothing.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            ' Answering No stops before any row is collected; any other answer goes on.
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Return
        End If

        ' Z records whether the stored procedure reported success. Only then is the grid reloaded
        ' at the end.
        Dim Z As Boolean = False
        Dim Objects As New List(Of Object)
        ' The Delete key falls back to the focused row when no rows are selected, while the
        ' toolbar button uses selected rows only. For example, with nothing selected and row 4
        ' focused, the key deletes that one brand, but the button collects nothing and no stored
        ' procedure is called.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i As Integer In GridView1.GetSelectedRows
                    ' Group rows hold no record and are skipped.
                    If GridView1.IsGroupRow(i) Then
                        Continue For
                    End If
                    Objects.Add(GridView1.GetRow(i))
                Next
            ElseIf GridView1.GetFocusedRow IsNot Nothing Then
                Objects.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each i As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(i) Then
                    Continue For
                End If
                Objects.Add(GridView1.GetRow(i))
            Next
        End If
        Dim CategoryList As New List(Of ZENTAVIO.Brand)
        Dim CurrentObject As Object
        ' Depending on the data source, grid rows may be DataRowView, DataRow or Brand objects.
        ' Each one is converted to a Brand, and any other type makes the DirectCast throw
        ' InvalidCastException.
        For Each CurrentObject In Objects

            If Not IsInitializing Then
                SetStatusLoading()
            End If

            Dim e1 As ZENTAVIO.Brand = Nothing

            If TypeOf CurrentObject Is DataRowView Then
                e1 = LinQDataset.DataRowToObject(Of ZENTAVIO.Brand)(DirectCast(CurrentObject, DataRowView).Row)
            ElseIf TypeOf CurrentObject Is DataRow Then
                e1 = LinQDataset.DataRowToObject(Of ZENTAVIO.Brand)(DirectCast(CurrentObject, DataRow))
            Else
                e1 = DirectCast(CurrentObject, ZENTAVIO.Brand)
            End If

            CategoryList.Add(e1)
        Next

        ' Only a non-empty list is passed to DeleteBrandWithSP, so an empty selection never
        ' reaches the database.
        If CategoryList IsNot Nothing AndAlso CategoryList.Count > 0 Then
            If SQL.DeleteBrandWithSP(CategoryList, Nothing, True) Then
                Z = True
            End If
        End If

        ' This status reset is not guarded by IsInitializing, and it also runs when nothing was
        ' deleted.
        SetStatusReady()

        ' Refreshing only on success leaves the grid unchanged after a failed delete, so the rows
        ' stay visible.
        If Z Then Call RefreshData()
    End Sub
    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        Call DeleteObject(False)
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' IsMultiSelect is passed on, so the save routine knows whether the view allows row
        ' selection.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    ''' <summary>
    ''' Each selected non-group row opens its own edit form in turn, and the row is then unselected.
    ''' GetSelectedRows returns an array taken before the loop, so unselecting rows inside the loop
    ''' does not change which indices are visited.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then
                Continue For
            End If
            Call EditBrandForm(GridView1.GetRow(i))
            GridView1.UnselectRow(i)
        Next
    End Sub
    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        Call EditSelected()
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewBrand()
    End Sub
    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        Call CreateNew()
    End Sub
    Private Sub FastDataListView1_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub
    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Call Save()
    End Sub

    ''' <summary>
    ''' Holds the brand from the last right-click that produced a non-null brand. RowcellRightClick
    ''' sets it, and the context menu handlers read it. It keeps its value until the next
    ''' right-click replaces it.
    ''' </summary>
    Dim CategoryHis As ZENTAVIO.Brand = Nothing
    Private Sub DaftarBarangToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DaftarBarangToolStripMenuItem.Click
        If CategoryHis IsNot Nothing Then
            DataBrandProduct(CategoryHis)
        End If
    End Sub
    ''' <summary>
    ''' SetTypeForm opens modally in SetProduct mode for the stored brand. It is disposed explicitly
    ''' because a form shown with ShowDialog is hidden, not disposed, when it closes.
    ''' </summary>
    Private Sub SetTipeSupplierToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetTipeSupplierToolStripMenuItem.Click
        If CategoryHis IsNot Nothing Then
            Dim m As New SetTypeForm
            m.SetType = SetTypeForm.SetTypes.SetProduct
            m.Brand = CategoryHis
            m.ShowDialog()
            m.Dispose()
        End If
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' Passing True lets a single focused row be deleted even when no checkbox selection
        ' exists.
        If e.KeyCode = Keys.Delete Then
            Call DeleteObject(True)
        End If
    End Sub
    ''' <summary>
    ''' Every cell click goes to both routines. Each one checks the mouse button itself, so at most
    ''' one of them acts on a given click.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub
    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        Me.GridViewPopupMenuShowing(sender, e)
    End Sub
    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub
    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
    End Sub
    ''' <summary>
    ''' The caption picks the handler: the freeze-left, freeze-right and unfreeze captions map to
    ''' their own handlers, and any other caption, including the rename caption, maps to
    ''' RenameHeader. The column is stored in Tag so the handler knows which column to act on.
    ''' </summary>
    Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim item As DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                item = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                item = New DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                item = New DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                item = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' The freeze handlers ignore senders that are not DXMenuItem, and they take the target column
    ''' from the item's Tag.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim M As DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim GridColumn As GridColumn = M.Tag
            SetFreezeLeft(GridView1, GridColumn)
        End If
    End Sub
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim M As DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim GridColumn As GridColumn = M.Tag
            BISGlobalFunction.UnFreeze(GridView1, GridColumn)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim M As DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim GridColumn As GridColumn = M.Tag
            SetFreezeRight(GridView1, GridColumn)
        End If
    End Sub
    Sub CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub
    Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub
    Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub
    ''' <summary>
    ''' Builds the menu item that opens the display-format dialog for the column stored in its Tag.
    ''' </summary>
    Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item As New DXMenuItem(Caption, AddressOf FormatColumn)
        item.Tag = Column
        Return item
    End Function
    ''' <summary>
    ''' Only column-header menus that have a column get extra items. Rename, change type and add
    ''' column are always added. Remove appears only for unbound expression columns, and format only
    ''' for DateTime, Int32, Decimal and Byte columns. For example, a Decimal column fixed to the
    ''' left gets format and unfreeze, while an unfixed String column gets freeze left and freeze
    ''' right but no format.
    ''' </summary>
    Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim popup As GridViewColumnMenu = DirectCast(e.Menu, GridViewColumnMenu)
            If popup.Column IsNot Nothing Then
                popup.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, popup.Column))
                Dim ChangeColumnType As New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                ChangeColumnType.Tag = popup.Column
                popup.Items.Add(ChangeColumnType)

                popup.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, popup.Column))
                If IsFieldUnboundExpression(popup.Column) Then
                    popup.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, popup.Column))
                End If

                If popup.Column.ColumnType Is GetType(DateTime) Or
                    popup.Column.ColumnType Is GetType(Int32) Or
                    popup.Column.ColumnType Is GetType(Decimal) Or
                    popup.Column.ColumnType Is GetType(Byte) Then
                    popup.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, popup.Column))
                End If

                ' A column pinned to either side gets only unfreeze. An unpinned column gets both
                ' freeze options.
                If popup.Column.Fixed = FixedStyle.Left Or popup.Column.Fixed = FixedStyle.Right Then
                    popup.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, popup.Column))
                Else
                    popup.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, popup.Column))
                    popup.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, popup.Column))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' After the column type changes, the data is reloaded so the grid shows values under the new
    ''' type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub
    ''' <summary>
    ''' Takes the column from the menu item's Tag and removes it from GridView1. A null Tag is
    ''' ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)

            Dim Column As GridColumn = item.Tag

            If Not Column Is Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub
    Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As New DXMenuItem(Caption, AddressOf RemoveField)
        item.Tag = Column
        Return item
    End Function
    ''' <summary>
    ''' The Tag carries the column chosen in the header menu. AddUnboundColumn passes it on to the
    ''' shared routine.
    ''' </summary>
    Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        item.Tag = Column
        Return item
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = item.Tag
            BISGlobalFunction.AddUnboundColumn(Column)

        End If
    End Sub
    ''' <summary>
    ''' The user supplies a format string through FormatColumnResult. The format type comes from the
    ''' column type: DateTime gives DateTime, Int32, Decimal or Byte give Numeric, and any other
    ''' type gives None.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = item.Tag
            Dim Result As String = FormatColumnResult(Column)
            Dim f As FormatType = FormatType.None
            If Column.ColumnType Is GetType(DateTime) Then
                f = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Int32) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                f = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = f
            Column.DisplayFormat.FormatString = Result
            ' The same format string is also set on the view's column looked up by FieldName.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = Result
        End If
    End Sub

    ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' LayoutFolder is joined by plain concatenation, so it must end with a path separator
            ' for the file to land inside that folder. SaveLayout writes this path and Load reads
            ' it.
            Return GlobalModule.LayoutFolder & "BrandTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn

    End Sub
    Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = item.Tag
            Dim Result As String = RenameColumnResult(Column)
            ' A blank or whitespace-only answer leaves the caption unchanged. Otherwise both the
            ' tagged column and the view's column with the same FieldName get the new caption.
            If Result.Trim <> "" Then
                Column.Caption = Result
                GridView1.Columns(Column.FieldName).Caption = Result
            End If
        End If
    End Sub

    Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Only a left double-click opens the editor. It edits the focused row, not one taken
            ' from the event arguments.
            If e.Clicks = 2 Then
                Dim o As Object = Me.GridView1.GetFocusedRow
                EditBrandForm(o)
            End If
        End If
    End Sub

    Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The focused row is converted to a Brand with SQL.ConvertToObject for DataRow or
            ' DataRowView rows, and cast directly otherwise. The menu opens at the click point
            ' relative to GridControl1 only when a brand results.
            Dim o As Object = GridView1.GetFocusedRow
            Dim drv As DataRow = Nothing
            If TypeOf o Is DataRow Then
                drv = DirectCast(o, DataRow)
                CategoryHis = SQL.ConvertToObject(Of ZENTAVIO.Brand)(drv)
            ElseIf TypeOf o Is DataRowView Then
                Dim drv2 As DataRowView = DirectCast(o, DataRowView)
                CategoryHis = SQL.ConvertToObject(Of ZENTAVIO.Brand)(drv2.Row)
            Else
                CategoryHis = DirectCast(o, ZENTAVIO.Brand)
            End If

            If CategoryHis IsNot Nothing Then
                ContextMenuStrip1.Show(Me.GridControl1, e.Location)
            End If
        End If
    End Sub

    Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' Writes the current column layout to LayoutName, which Load restores the next time the
        ' page opens.
        Call BISGlobalFunction.SaveLayout(Me.GridView1, LayoutName)
    End Sub
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        ' The checkbox state decides whether MainForm selects or clears all rows of GridView1.
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)

    End Sub
    ''' <summary>
    ''' Always returns ModuleItemTypes.Brand. This is the module passed to the permission checks in
    ''' Load and DeleteObject.
    ''' </summary>
    ReadOnly Property thisModule() As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ZENTAVIO.AlriVio.Query.ModuleItemTypes.Brand
        End Get
    End Property

    Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Key presses in the grid go to SelectCellBySpace, which handles Space-based cell
        ' selection.
        Call SelectCellBySpace(GridView1, e)
    End Sub
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Opens the change history for the brand stored by the last right-click.
        If CategoryHis IsNot Nothing Then
            Call DataLogHistory(CategoryHis)
        End If
    End Sub
End Class
