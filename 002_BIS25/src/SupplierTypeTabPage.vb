' Shows supplier types in a DevExpress grid as one tab of the main form, loading rows through
' SQL.SelectTable and filtering the loaded rows with the quick-filter text box. On load it sets
' toolbar buttons from the module's permissions, loads the data, and then either restores a saved
' grid layout or applies the default column setup. Grid events lead into the edit, delete and
' context-menu paths; a right-click stores the focused row in TypeHis, and the context menu items
' then act on that stored object. Column header menus offer rename, type change, unbound column,
' format and freeze items, and each item carries its column in its Tag.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel.Linq

''' <summary>
''' Implements TabPageInterface, so the public refresh, filter, save, print, delete and grid members
''' here are the interface's members. All permission checks use the module from thisModule.
''' </summary>
Public Class SupplierTypeTabPage
    Inherits DevExpress.XtraEditors.XtraForm
    Implements TabPageInterface

    ''' <summary>
    ''' Loads the full supplier type table, or only the types allowed for the login role when that
    ''' role filters suppliers by category. The status bar is switched to loading and back only
    ''' outside initialization.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Load calls this before layout setup, and the grid must already have a window handle
        ' before it is bound. Until then the call does nothing.
        If Not GridControl1.IsHandleCreated Then Exit Sub
        If Not IsInitializing Then SetStatusLoading()

        Dim FilterCriteriaString As String = ""

        If SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
            FilterCriteriaString = SQL.SupplierTypeIn
        End If

        ' Replacing the DataSource discards any in-memory filter, so QuickFilter must run again
        ' afterwards.
        GridControl1.DataSource = SQL.SelectTable(Of SupplierType)(FilterCriteriaString, -1, "")

        ' Reapplies the typed filter text to the new rows and updates the count label through
        ' SetInfo.
        QuickFilter()

        If Not IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' Disposes the form as soon as it closes, so the instance cannot be shown again afterwards.
    ''' </summary>
    Private Sub SupplierTypeTabPage_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub SupplierTypeTabPage_GiveFeedback(sender As Object, e As System.Windows.Forms.GiveFeedbackEventArgs) Handles MyBase.GiveFeedback

    End Sub

    Private Sub TabPage_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated 'Ini gak jalan, karena event activated hanya terjadi pada posisi form, bukan tab
        SetInfo()
    End Sub

    Private Sub SupplierTypeTabPage_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus 'Solusi mentahnya ya ini
        SetInfo()
    End Sub

    ''' <summary>
    ''' MySettings.RefreshWhenQuickFilter decides between reloading from the database and filtering
    ''' the rows already loaded. The reload path still ends in QuickFilter, because RefreshData
    ''' calls it.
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
    ''' DataRowCount counts data rows that pass the current filter and leaves out group rows. With
    ''' 12 types and a filter matching 3, the label reads "Count: 3".
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' This handler and the TextChanged handler below exclude each other through
    ''' MySettings.PressEnterToSearch. When it is on, only the Enter key (character 13) filters;
    ''' when it is off, every text change filters immediately.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then 'Enter
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' The delete button is hidden only when CanDelete returns AuthorizeType.None. The New and Edit
    ''' buttons take their visibility straight from CanInsert and CanUpdate.
    ''' </summary>
    Private Sub SupplierTypeTabPage_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If SQL.CanDelete(thisModule, ObjectTypes.Data) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If

        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Data)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Data)

        SetFormIcon(Me)
        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        ' Data is bound before the layout step, so the layout file or the default column setup is
        ' applied after the grid's data source is set.
        RefreshData()

        AddColumn(GridView1)
        ' A saved layout file replaces the default hide and rename steps completely. Deleting the
        ' file brings the defaults back on the next load.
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

#Region "Row Click"
    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' IsFromKeyPress is True for the Delete key in the grid and False for the toolbar button. Only
    ''' the key path falls back to the focused row when nothing is selected.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Two checks must pass: the login must have the module, and its delete authorization must
        ' not be None. Each failure shows the no-access message and stops.
        If Not SQL.HasModule(thisModule, ObjectTypes.Data) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If SQL.CanDelete(thisModule, ObjectTypes.Data) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' An empty grid returns silently, without a prompt.
        If GridView1.DataRowCount = 0 Then Exit Sub

        ' The confirmation appears only when rows are selected or a row is focused. If neither is
        ' true, no prompt is shown, the rows list stays empty and nothing is deleted.
        If GridView1.SelectedRowsCount > 0 Or Not GridView1.GetFocusedRow Is Nothing Then
            If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Dim IsDeleted As Boolean = False
        Dim rows As List(Of Object) = New List(Of Object)

        ' Example: pressing Delete with no selected rows while row 3 is focused deletes that one
        ' focused row. Clicking the toolbar button in the same state deletes nothing.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i As Integer In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(i) Then 'Skip group row
                    Else
                        rows.Add(GridView1.GetRow(i))
                    End If
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then rows.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each i As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(i) Then 'Skip group row
                Else
                    rows.Add(GridView1.GetRow(i))
                End If
            Next
        End If

        Dim objs As List(Of SupplierType) = New List(Of SupplierType)

        ' Grid rows can be DataRowView, DataRow or SupplierType objects, depending on what the
        ' data source holds. Each one is turned into a SupplierType before the stored procedure
        ' call.
        For Each row As Object In rows
            SetStatusLoading()
            Dim obj As SupplierType = Nothing
            If TypeOf (row) Is DataRowView Then
                obj = LinQDataset.DataRowToObject(Of SupplierType)(DirectCast(row, DataRowView).Row)
            ElseIf TypeOf (row) Is DataRow Then
                obj = LinQDataset.DataRowToObject(Of SupplierType)(DirectCast(row, DataRow))
            Else
                obj = row
            End If
            objs.Add(obj)
        Next

        ' objs is always created above, so only the count check matters here. The delete procedure
        ' is never called with an empty list.
        If Not IsNothing(objs) AndAlso objs.Count > 0 Then
            If SQL.DeleteSupplierTypeWithSP(objs, Nothing, True) Then
                IsDeleted = True
            End If
        End If

        SetStatusReady()
        ' The grid reloads only when DeleteSupplierTypeWithSP reports success, so a failed delete
        ' leaves the current rows on screen.
        If IsDeleted Then RefreshData()
    End Sub
    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Opens an edit form for each selected non-group row in turn, passing the raw grid row, and
    ''' unselects that row once its form call returns.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected

        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then 'Skip group row
            Else
                EditSupplierTypeForm(GridView1.GetRow(i))
                GridView1.UnselectRow(i)
            End If
        Next
    End Sub


    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewSupplierType()
    End Sub
    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    ''' <summary>
    ''' Holds the supplier type from the last right-click in RowcellRightClick. The SetTipeSupplier,
    ''' DaftarBarang and HistoryUbah menu items all act on it. It is replaced only by the next
    ''' right-click on a row, so it can outlive the menu that used it.
    ''' </summary>
    Private TypeHis As SupplierType = Nothing

    ''' <summary>
    ''' SetTypeForm runs modally for the stored type and is disposed as soon as ShowDialog returns.
    ''' </summary>
    Private Sub SetTipeSupplierToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SetTipeSupplierToolStripMenuItem.Click
        If Not TypeHis Is Nothing Then
            Dim dlg As SetTypeForm = New SetTypeForm
            dlg.SupplierType = TypeHis
            dlg.ShowDialog()
            dlg.Dispose()
        End If
    End Sub

    Private Sub DaftarBarangToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DaftarBarangToolStripMenuItem.Click
        If Not TypeHis Is Nothing Then
            DataSupplierTypeBySupplier(TypeHis)
        End If
    End Sub
    ''' <summary>
    ''' Passes the grid's multi-select state, so the shared save routine can take the grid's
    ''' selection into account.
    ''' </summary>
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect())
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub
#End Region

#Region "Grid Events"
    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub
    ''' <summary>
    ''' One click handler serves two actions: RowCellDoubleClick acts only on a left double-click
    ''' and RowcellRightClick only on a right click. Each checks its own button, so a click triggers
    ''' at most one of them.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub


    ''' <summary>
    ''' Passing True lets a Delete press with no selection remove the focused row.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

#End Region

#Region "Grid Functions"
    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn

    End Sub
    ''' <summary>
    ''' The caption chooses the handler. Freeze left, freeze right and unfreeze have their own
    ''' handlers, and any other caption, including the rename caption, gets RenameHeader. The column
    ''' goes in Tag, and each handler reads it back from there.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim it As DXMenuItem = Nothing

        Select Case Caption
            Case freezeLeftCaption
                it = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                it = New DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                it = New DXMenuItem(Caption, AddressOf unFreezeColumn)
            Case Else
                it = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        it.Tag = Column
        Return it
    End Function

    ''' <summary>
    ''' Every menu handler below checks that the sender is a DXMenuItem and takes its target column
    ''' from Tag.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim d As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As GridColumn = d.Tag
            SetFreezeLeft(GridView1, col)
        End If
    End Sub
    Private Sub unFreezeColumn(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim d As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As GridColumn = d.Tag
            BISGlobalFunction.UnFreeze(GridView1, col)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim d As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As GridColumn = d.Tag
            SetFreezeRight(GridView1, col)
        End If
    End Sub
    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    Public Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub
    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim it As DXMenuItem = New DXMenuItem(Caption, AddressOf FormatColumn)
        it.Tag = Column
        Return it
    End Function
    ''' <summary>
    ''' Items are added only to column header menus opened on an actual column, not the empty header
    ''' area. The order of the Add calls is the order of the items in the menu.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If (e.MenuType = GridMenuType.Column) Then
            Dim menu As GridViewColumnMenu = e.Menu
            If menu.Column IsNot Nothing Then
                menu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, menu.Column))

                Dim mChangeColumnType As DXMenuItem = New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                mChangeColumnType.Tag = menu.Column
                menu.Items.Add(mChangeColumnType)

                menu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, menu.Column))

                ' The remove item is offered only for columns that IsFieldUnboundExpression
                ' accepts.
                If IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, menu.Column))
                End If

                ' A format item is offered only for DateTime, Integer, Decimal and Byte columns.
                ' FormatColumn maps the same types to a format type.
                If menu.Column.ColumnType = GetType(DateTime) Or menu.Column.ColumnType = GetType(Integer) Or menu.Column.ColumnType = GetType(Decimal) Or menu.Column.ColumnType = GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, menu.Column))
                End If

                ' Frozen columns, left or right, get only Unfreeze; unfrozen columns get both
                ' freeze directions.
                If menu.Column.Fixed = FixedStyle.Left Or menu.Column.Fixed = FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(freezeRightCaption, menu.Column))
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' The data is reloaded after the column type changes, so the grid shows values under the new
    ''' type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column in Tag from GridView1 and ignores a null Tag.
    ''' </summary>
    Private Sub RemoveUnboundColumn(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim d As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As GridColumn = d.Tag
            If Not col Is Nothing Then
                GridView1.Columns.Remove(col)
            End If
        End If
    End Sub
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim it As DXMenuItem = New DXMenuItem(Caption, AddressOf RemoveField)
        it.Tag = Column
        Return it
    End Function
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim it As DXMenuItem = New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        it.Tag = Column
        Return it
    End Function
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim d As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As GridColumn = d.Tag

            BISGlobalFunction.AddUnboundColumn(col)
        End If
    End Sub

    ''' <summary>
    ''' The format string comes from FormatColumnResult. The format type follows the column type:
    ''' Date maps to DateTime, Integer, Decimal and Byte map to Numeric, and any other type maps to
    ''' None.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim d As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As GridColumn = d.Tag
            Dim formatstr As String = BISGlobalFunction.FormatColumnResult(col)

            Dim ft As FormatType = FormatType.None

            If col.ColumnType = GetType(Date) Then
                ft = FormatType.DateTime
            ElseIf col.ColumnType = GetType(Integer) Or col.ColumnType = GetType(Decimal) Or col.ColumnType = GetType(Byte) Then
                ft = FormatType.Numeric
            End If

            col.DisplayFormat.FormatType = ft
            col.DisplayFormat.FormatString = formatstr
            ' Writes the same format string again through the grid's column looked up by
            ' FieldName.
            GridView1.Columns(col.FieldName).DisplayFormat.FormatString = formatstr
        End If
    End Sub
    ''' <summary>
    ''' LayoutFolder is joined to the file name with no separator in between, so it must already end
    ''' with a path separator.
    ''' </summary>
    ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "SupplierTypeTabPage.xml"
        End Get
    End Property
    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect())
    End Sub
    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn

    End Sub
    ''' <summary>
    ''' A blank or whitespace-only result from RenameColumnResult leaves the caption unchanged.
    ''' Otherwise both the Tag column and the grid column with the same FieldName get the new
    ''' caption.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf (sender) Is DXMenuItem Then
            Dim d As DXMenuItem = CType(sender, DXMenuItem)
            Dim col As GridColumn = d.Tag
            Dim colResultName As String = BISGlobalFunction.RenameColumnResult(col)
            If colResultName.Trim <> "" Then
                col.Caption = colResultName
                GridView1.Columns(col.FieldName).Caption = colResultName
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a left-button click with Clicks equal to 2 opens the edit form, and it uses the focused
    ''' row rather than the row argument.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim row As Object = GridView1.GetFocusedRow
                EditSupplierTypeForm(row)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Turns the focused row into a SupplierType: DataRow and DataRowView go through
    ''' SQL.ConvertToObject, and anything else is cast directly. The context menu opens at the click
    ''' location only when a type results.
    ''' </summary>
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim row As Object = GridView1.GetFocusedRow

            If TypeOf (row) Is DataRow Then
                Dim row1 As DataRow = DirectCast(row, DataRow)
                TypeHis = SQL.ConvertToObject(Of SupplierType)(row1)
            ElseIf TypeOf (row) Is DataRowView Then
                Dim row1 As DataRowView = DirectCast(row, DataRowView)
                TypeHis = SQL.ConvertToObject(Of SupplierType)(row1.Row)
            Else
                TypeHis = DirectCast(row, SupplierType)
            End If

            If Not TypeHis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    ''' <summary>
    ''' Saves the grid's current layout to LayoutName, which Load restores the next time the tab
    ''' opens.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    ''' <summary>
    ''' The select-all checkbox state decides whether MainForm selects or clears all rows.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub
    ''' <summary>
    ''' SupplierTypes is the module that Load and DeleteObject check permissions against.
    ''' </summary>
    ReadOnly Property thisModule() As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.SupplierTypes
        End Get
    End Property
#End Region

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    ''' <summary>
    ''' Each key-down in the grid goes to SelectCellBySpace, which gets the key event arguments to
    ''' decide what to do.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Shows the change history for the type stored by the last right-click, and does nothing when
    ''' no type has been stored.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Not TypeHis Is Nothing Then
            DataLogHistory(TypeHis)
        End If
    End Sub
End Class
