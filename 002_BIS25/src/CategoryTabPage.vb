' Lists categories in a DevExpress grid and serves as one tab page behind TabPageInterface. On
' load it sets toolbar button visibility from the user's rights on the category module and loads
' every row from the category view. It then restores a saved grid layout, or applies defaults when
' no layout file exists. The filter text box either reloads from the database or only filters the
' rows already loaded, depending on a setting; either path ends by writing the row count to
' MainForm's status bar. A right-click stores the focused row in CategoryHis, which the context
' menu items read later. Column header menus are built here, and each item carries its column in
' Tag for the handler that freezes, renames, formats or adds columns.
Imports IxroRel
Imports IxroRel.Control
Imports IxroRel.vDataGridView.GridViewExpressions
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.Utils.Menu

Public Class CategoryTabPage
    Inherits XtraForm
    Implements TabPageInterface

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Returns before touching the data source while the grid control has no window handle, so
        ' a call made before the control exists loads nothing.
        If Me.GridControl1.IsHandleCreated = False Then Exit Sub
        ' The loading and ready status calls share the same IsInitializing guard, so they are
        ' either both made or both skipped.
        If Not IsInitializing Then SetStatusLoading()
        Dim SQLFilter As String = ""

        ' The string passed as a filter holds only an ORDER BY clause built from the column name
        ' constants, with no WHERE part. Every row the view returns is therefore loaded, sorted by
        ' node, then group number, then category number.
        SQLFilter = " order By " & DbColumns.Node & "," & DbColumns.GroupNo & "," & DbColumns.CategoryNo
        Me.GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.CategoryView, SQLFilter, False)
        ' Reapplies whatever is in the filter box to the freshly loaded rows; QuickFilter also
        ' calls SetInfo, so the status bar count is updated after each reload.
        QuickFilter()
        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub CategoryTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(Me.GridView1, Me.GridView1.IsMultiSelect)
    End Sub

    Private Sub CategoryTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' The status labels live on MainForm, so whenever this page gets focus or is activated it
        ' writes its own count back into them.
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' With RefreshWhenQuickFilter on, each filter request reloads from the database before
        ' filtering; with it off, only the rows already in the grid are filtered.
        If BISFramework.MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(Me.GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows left after filtering, not the rows loaded. For
        ' example, 40 categories loaded with 5 matching the filter text shows "Count: 5".
        MainForm.CountToolStripStatusLabel.Text = "Count: " & Me.GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If BISFramework.MySettings.PressEnterToSearch Then
            ' Chr(13) is the Enter key. When PressEnterToSearch is on, only Enter triggers a
            ' search; the TextChanged handler below covers the opposite setting, so exactly one of
            ' the two handlers ever calls Filter.
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If

    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        ' With PressEnterToSearch off, every edit to the filter text, including clearing it, runs
        ' Filter at once.
        If Not BISFramework.MySettings.PressEnterToSearch Then Filter()
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        Me.SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Adds a "No" column at visible index 1 and a "Category Name" column at index 2, bound through
    ''' the DbColumns constants to the same fields that CustomDrawCell indents.
    ''' </summary>
    Public Shared Sub CreateColumns2(ByVal grid As GridView)
        With grid.Columns
            .Add(New GridColumn With {.VisibleIndex = 1, .Caption = "No", .FieldName = DbColumns.CategoryNo})
            .Add(New GridColumn With {.VisibleIndex = 2, .Caption = "Category Name", .FieldName = DbColumns.CategoryName})
        End With
    End Sub

    Private Sub CategoryTabPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The Delete button is hidden only when CanDelete returns ReadOnly. The New and Edit
        ' buttons take the boolean results of CanInsert and CanUpdate directly.
        If SQL.CanDelete(thisModule, ObjectTypes.FormMenu) = AuthorizeType.ReadOnly Then DeleteToolStripButton.Visible = False
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.FormMenu)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.FormMenu)
        SetFormIcon(Me)
        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        ' Data is loaded before the layout step. A saved layout file, when present, replaces the
        ' default hidden columns and captions, which are applied only when no file exists.
        RefreshData()
        AddColumn(GridView1)
        If My.Computer.FileSystem.FileExists(Me.LayoutName) Then
            BISGlobalFunction.RestoreLayout(Me.GridView1, Me.LayoutName)
        Else
            Me.DefaultHideColumn(GridView1)
            RenameColumn(Me.GridView1)
        End If
        ' These settings are applied on every load, after the layout has been restored or
        ' defaulted.
        MainForm.ApplyListViewSetting(Me.GridView1)
        MainForm.ApplyToolStripSetting(Me.FilterMultiTypeTextBox)
        BISGlobalFunction.setDefaultGridview(Me.GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Two separate checks come first: access to the category module at all, then delete
        ' rights. Each shows the no-access message and stops before anything is collected.
        If Not SQL.HasModule(thisModule, ObjectTypes.FormMenu) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.FormMenu) = AuthorizeType.ReadOnly Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' With no data rows, for example when the filter hides everything, nothing is prompted or
        ' deleted.
        If Me.GridView1.DataRowCount = 0 Then Exit Sub

        ' The confirmation appears only when something is selected or focused. If neither is true,
        ' no prompt appears, and the list built below stays empty, so nothing is deleted.
        If GridView1.SelectedRowsCount > 0 Or Not GridView1.GetFocusedRow Is Nothing Then
            If MessageBox.ShowDeletePrompt() = vbNo Then
                Exit Sub
            End If
        End If

        Dim HasDeleted As Boolean = False
        Dim lsItem As New List(Of Object)
        ' From the Delete key, selected rows are used, or the focused row when none are selected.
        ' From the toolbar button, only selected rows are used. Group header rows are skipped in
        ' both paths because they carry no category.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i As Integer In GridView1.GetSelectedRows
                    'Bila groupheader yang di blok
                    If GridView1.IsGroupRow(i) Then
                        'Dont do anything
                    Else
                        lsItem.Add(GridView1.GetRow(i))
                    End If
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then lsItem.Add(GridView1.GetFocusedRow)
            End If
        Else
            'Jika delete from contextmenu
            For Each i As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(i) Then
                Else
                    lsItem.Add(GridView1.GetRow(i))
                End If
            Next

        End If
        Dim lsCat As New List(Of Category)
        ' Each grid item becomes a Category. A DataRowView is unwrapped to its Row, a DataRow is
        ' converted directly, and anything else is cast with DirectCast, which throws if the item
        ' is not a Category.
        For Each item In lsItem

            ' The loading status is set inside the loop, so it appears only when at least one row
            ' was collected.
            If Not IsInitializing Then SetStatusLoading()
            Dim _newCategory As Category = Nothing
            If TypeOf item Is System.Data.DataRowView Then
                _newCategory = IxroRel.Linq.LinQDataset.DataRowToObject(Of Category)(DirectCast(item, System.Data.DataRowView).Row)
            ElseIf TypeOf item Is System.Data.DataRow Then
                _newCategory = IxroRel.Linq.LinQDataset.DataRowToObject(Of Category)(DirectCast(item, System.Data.DataRow))
            Else
                _newCategory = DirectCast(item, Category)
            End If
            lsCat.Add(_newCategory)
        Next
        ' All collected categories go to a single DeleteCategoryWithSP call. HasDeleted becomes
        ' True only when that call returns True, and only then is the grid reloaded.
        If Not lsCat Is Nothing AndAlso lsCat.Count > 0 Then
            Dim LogActivity As XElement = Nothing
            If SQL.DeleteCategoryWithSP(lsCat, LogActivity, True) Then HasDeleted = True
        End If
        SetStatusReady()
        If HasDeleted Then RefreshData()
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' GetSelectedRows is read once into an array, so unselecting rows inside the loop does not
        ' disturb the iteration. Each selected non-group row opens its own edit form. With no
        ' selection nothing opens, unlike double-click, which uses the focused row.
        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then
            Else
                BISGlobalFunction.EditCategoryForm(GridView1.GetRow(i))
                GridView1.UnselectRow(i)
            End If
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewCategory()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    ''' <summary>
    ''' Holds the category from the last right-click on a row. It stays Nothing until the first
    ''' right-click, and the three context menu handlers below do nothing while it is Nothing.
    ''' </summary>
    Dim CategoryHis As Category = Nothing

    Private Sub DaftarBarangToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DaftarBarangToolStripMenuItem.Click
        If CategoryHis IsNot Nothing Then
            BISGlobalFunction.DataCategoryProduct(CategoryHis)
        End If
    End Sub
    Private Sub SetTipeSupplierToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetTipeSupplierToolStripMenuItem.Click
        If CategoryHis IsNot Nothing Then
            ' Opens the type form in product mode for the right-clicked category as a modal
            ' dialog, then disposes it once the dialog closes.
            Dim frm As New SetTypeForm
            frm.SetType = SetTypeForm.SetTypes.SetProduct
            frm.Category = CategoryHis
            frm.ShowDialog()
            frm.Dispose()
        End If
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub GridView1_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        Me.CustomDrawCell(sender, e)
    End Sub
    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        Me.GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(ByVal sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both handlers run on every cell click; each one checks the mouse button and click count
        ' itself, so at most one of them acts.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' Key code 46 is the Delete key. DeleteObject(True) falls back to the focused row when
        ' nothing is selected.
        If e.KeyCode = 46 Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' The handler is chosen by matching the caption against the GlobalModule freeze and unfreeze
    ''' captions; any other caption, including the rename caption, is wired to RenameHeader. The
    ''' target column rides in Tag so that the handler can find it later.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim it As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                it = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                it = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                it = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                it = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        it.Tag = Column
        Return it
    End Function
    ''' <summary>
    ''' Like the other menu handlers here, this reads the column back from the item's Tag and
    ''' ignores any sender that is not a DXMenuItem.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim it As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)

            Dim Column As GridColumn = DirectCast(it.Tag, GridColumn)
            BISGlobalFunction.SetFreezeLeft(Me.GridView1, Column)
        End If
    End Sub
    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim it As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)

            Dim Column As GridColumn = DirectCast(it.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(Me.GridView1, Column)

        End If
    End Sub
    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)

        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim it As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = DirectCast(it.Tag, GridColumn)
            BISGlobalFunction.SetFreezeRight(Me.GridView1, Column)
        End If
    End Sub
    Public Sub CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
        Dim View As GridView = CType(sender, GridView)

        ' DevExpress gives negative row handles to group rows as well as the new item row, so only
        ' data rows are styled.
        If e.RowHandle >= 0 Then ' avoid the new item row
            ' The row object is converted the same way as in DeleteObject, but through
            ' SQL.ConvertToObject. A row of any other type leaves Category as Nothing, and the
            ' cell is drawn unchanged.
            Dim Category As Category = Nothing
            Dim s As Object = View.GetRow(e.RowHandle)
            If TypeOf s Is System.Data.DataRowView Then
                Category = GlobalModule.SQL.ConvertToObject(Of Category)(DirectCast(s, System.Data.DataRowView).Row)
            ElseIf TypeOf s Is System.Data.DataRow Then
                Category = GlobalModule.SQL.ConvertToObject(Of Category)(DirectCast(s, System.Data.DataRow))
            ElseIf TypeOf s Is Category Then
                Category = DirectCast(s, Category)
            End If

            If Category IsNot Nothing Then
                If e.Column.FieldName = DbColumns.CategoryNo Then
                    ' Indents three spaces per level to show the hierarchy. For example, LevelNo 2
                    ' with CategoryNo "A01" displays as six spaces followed by "A01".
                    e.DisplayText = Space(Category.LevelNo * 3) & Category.CategoryNo

                End If
                If e.Column.FieldName = DbColumns.CategoryName Then
                    e.DisplayText = Space(Category.LevelNo * 3) & Category.CategoryName

                End If
                ' Categories with at least one child are drawn bold; every other row is drawn
                ' regular, whether or not it has a parent.
                If Category.TotalChild > 0 Then
                    e.Appearance.Font = CellFont(e.Appearance.Font, FontStyle.Bold)
                Else
                    If Category.TotalChild = 0 AndAlso Not Category.ParentCategoryNo.HasValue Then
                        e.Appearance.Font = CellFont(e.Appearance.Font, FontStyle.Regular)
                    Else
                        e.Appearance.Font = CellFont(e.Appearance.Font, FontStyle.Regular)
                    End If
                End If
            End If
        End If

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub
    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim it As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        it.Tag = Column
        Return it
    End Function

    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only column header menus are extended. Rename, Change Column Type and Add Column are
        ' always added. Remove appears only for unbound expression columns, and Format only for
        ' DateTime, Integer, Decimal or Byte columns. Then comes either Unfreeze, for a column
        ' fixed left or right, or both freeze options.
        If e.MenuType = GridMenuType.Column Then
            Dim ColumnMenu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If Not ColumnMenu.Column Is Nothing Then
                ColumnMenu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, ColumnMenu.Column))
                Dim it As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                it.Tag = ColumnMenu.Column
                ColumnMenu.Items.Add(it)
                ColumnMenu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, ColumnMenu.Column))
                If BISGlobalFunction.IsFieldUnboundExpression(ColumnMenu.Column) Then
                    ColumnMenu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, ColumnMenu.Column))
                End If

                'TambahNumberFormat
                If ColumnMenu.Column.ColumnType Is GetType(DateTime) Or _
                    ColumnMenu.Column.ColumnType Is GetType(Integer) Or _
                    ColumnMenu.Column.ColumnType Is GetType(Decimal) Or _
                    ColumnMenu.Column.ColumnType Is GetType(Byte) Then
                    ColumnMenu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, ColumnMenu.Column))
                End If
                If ColumnMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or ColumnMenu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    ColumnMenu.Items.Add(CreateDXMenuItem(unFreezeCaption, ColumnMenu.Column))
                Else
                    ColumnMenu.Items.Add(CreateDXMenuItem(freezeLeftCaption, ColumnMenu.Column))
                    ColumnMenu.Items.Add(CreateDXMenuItem(freezeRightCaption, ColumnMenu.Column))
                End If
            End If
        End If
    End Sub
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(Me.GridView1, sender)
        ' The data is reloaded after the column type changes so that the grid shows the values
        ' under the new type.
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim it As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = DirectCast(it.Tag, GridColumn)
            ' Removes the column that was stored in the menu item's Tag; a Nothing tag leaves the
            ' grid unchanged.
            If Not col Is Nothing Then GridView1.Columns.Remove(col)
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim it As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        it.Tag = Column
        Return it
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim it As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        it.Tag = Column
        Return it
    End Function

    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim it As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)

            Dim Column As GridColumn = DirectCast(it.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim it As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = DirectCast(it.Tag, GridColumn)
            ' The format string comes from FormatColumnResult, and the column type picks the
            ' FormatType. For example, "n2" on a Decimal column gives Numeric with two decimals;
            ' types other than those listed keep None.
            Dim Capt As String = BISGlobalFunction.FormatColumnResult(Column)
            Dim formattype As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType Is GetType(DateTime) Then
                formattype = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                formattype = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = formattype
            Column.DisplayFormat.FormatString = Capt
            ' Sets the string again on the column found by field name in GridView1, the same
            ' column the header menu was opened on.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = Capt
        End If
    End Sub
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The folder and the file name are joined with no separator, so LayoutFolder must
            ' already end in one. Load checks for this file before restoring, and SaveLayout
            ' writes to it.
            Return GlobalModule.LayoutFolder & "CategoryTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(Me.GridView1, Me.GridView1.IsMultiSelect)
    End Sub
    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn

    End Sub
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim it As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = DirectCast(it.Tag, GridColumn)
            Dim Capt As String = BISGlobalFunction.RenameColumnResult(Column)
            ' A blank or whitespace-only result leaves the caption unchanged.
            If Capt.Trim <> "" Then
                Column.Caption = Capt
                Me.GridView1.Columns(Column.FieldName).Caption = Capt
            End If

        End If
    End Sub
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' A left double-click opens the edit form for the focused row rather than for the row in
        ' the event arguments.
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim Category As Object = Me.GridView1.GetFocusedRow
                BISGlobalFunction.EditCategoryForm(Category)
            End If
        End If
    End Sub

    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim obj As Object = Me.GridView1.GetFocusedRow
            ' The focused row is converted to a Category for the context menu. If no row is
            ' focused, CategoryHis stays Nothing and the menu is not shown. e.Location is relative
            ' to the grid control, so the menu opens where the click happened.
            If TypeOf obj Is DataRow Then
                Dim Row As DataRow = DirectCast(obj, DataRow)
                CategoryHis = SQL.ConvertToObject(Of Category)(Row)
            ElseIf TypeOf obj Is DataRowView Then
                Dim Row As DataRowView = DirectCast(obj, DataRowView)
                CategoryHis = SQL.ConvertToObject(Of Category)(Row.Row)
            Else
                CategoryHis = DirectCast(obj, Category)
            End If
            If Not CategoryHis Is Nothing Then
                ContextMenuStrip1.Show(Me.GridControl1, e.Location)
            End If
        End If
    End Sub
    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, Me.LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(Me.SelectAllCheckbox.Checked, GridView1)
    End Sub

    Public ReadOnly Property thisModule As BISFramework.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            ' Every rights check in this page (HasModule, CanInsert, CanUpdate, CanDelete) uses
            ' this module value.
            Return Query.ModuleItemTypes.MdCategory
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(Me.GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        ' Each key down is passed to the space-bar cell selection helper. The Delete key is
        ' handled separately on KeyUp.
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If CategoryHis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(CategoryHis)
        End If
    End Sub
End Class
