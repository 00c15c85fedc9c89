' Lists customer types in a grid and implements the tab page's refresh, filter, delete, edit,
' print, save and layout commands. RefreshData loads rows through SQL.SelectInherit, adds a
' category clause when the login role filters customers by category, and then reapplies the quick
' filter, which also updates the status-bar count. Row clicks go through RowCellClick: a left
' double click opens the edit form, and a right click turns the focused row into a CustomerType
' stored in the TypeHis field. The context-menu actions read that field. Column header menus are
' built for each column, and every menu item keeps its target GridColumn in Tag, which the item's
' handler reads back.
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports IxroRel.Linq

''' <summary>
''' Implements TabPageInterface, so each shared command (refresh, filter, delete, edit, save, print,
''' layout) has a public member here, and the toolbar handlers call those same members.
''' </summary>
Public Class CustomerTypeTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Does nothing until the grid's window handle exists, so an early call leaves the data source
    ''' unset; Load calls it again once the form is loading. Status changes are skipped while
    ''' IsInitializing is set, so loads during startup do not switch the status to loading and back.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            ' An empty filter selects every row; only the FilterByCategory method adds a Where
            ' clause built from SQL.CustomerTypeIn.
            Dim filter As String = ""
            If SQL.LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                filter = " Where " & SQL.CustomerTypeIn
            End If
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.CustomerTypeInherit, filter, False)

            ' Reapplying the quick filter after replacing the data source keeps the typed filter
            ' text in effect on the new rows and refreshes the count shown by SetInfo.
            QuickFilter()

            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Disposes the page once it has closed, so its grid and controls are disposed along with the
    ''' form.
    ''' </summary>
    Private Sub CategoryTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' DataRowCount counts the rows the view shows after filtering, so a grid of 10 rows filtered
    ''' down to 3 shows "Count: 3".
    ''' </summary>
    Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' Focus and activation both rewrite the status bar, because those labels belong to MainForm
    ''' rather than to this page.
    ''' </summary>
    Private Sub CategoryTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' With RefreshWhenQuickFilter set, every filter request reloads from the database, and
    ''' RefreshData then calls QuickFilter itself; otherwise only the rows already loaded are
    ''' filtered.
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
    ''' The two text-box handlers split on PressEnterToSearch: when it is on, only a carriage return
    ''' runs Filter; when it is off, each text change does, so typing five characters runs Filter
    ''' five times.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ControlChars.Cr Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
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
    ''' Delete is hidden only when CanDelete returns AuthorizeType.None, while New and Edit take the
    ''' Boolean results of CanInsert and CanUpdate directly.
    ''' </summary>
    Private Sub CustomerTypeTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SQL.CanDelete(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) = ZENTAVIO.AlriVio.Query.AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If

        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Form)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Form)

        SetButtonBackColor()

        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        ' RefreshData runs before the column steps below, so those steps work on a grid that
        ' already has its data source.
        RefreshData()
        AddColumn(GridView1)
        ' The default hide and rename steps run only when no layout file exists at LayoutName;
        ' when one exists, the group-row checkbox selector is turned on instead.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            GridView1.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.True
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)

        setDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub
    ''' <summary>
    ''' Access is checked twice: the page's module must be granted at all, and delete rights must
    ''' not be AuthorizeType.None. Either failure shows the no-access message and deletes nothing.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
            MessageBox.ShowNoAccess()
        ElseIf SQL.CanDelete(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) = ZENTAVIO.AlriVio.Query.AuthorizeType.None Then
            MessageBox.ShowNoAccess()
        Else

            If GridView1.DataRowCount = 0 Then Exit Sub

            ' The prompt appears only when something is selected or focused; answering No returns
            ' before any row is collected.
            If GridView1.SelectedRowsCount > 0 Or Not GridView1.GetFocusedRow Is Nothing Then
                If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
            End If

            Dim RowDeleted As Boolean = False

            Dim SelectedRows As New List(Of Object)

            ' A Delete keypress uses the selected rows, or the focused row when none are selected.
            ' The toolbar button uses selected rows only, so a focused but unselected row is not
            ' deleted. Group rows are skipped on both paths.
            If IsFromKeyPress Then
                If GridView1.GetSelectedRows.Length > 0 Then
                    For Each selectedRowhandle As Integer In GridView1.GetSelectedRows
                        If GridView1.IsGroupRow(selectedRowhandle) Then
                            Continue For
                        End If

                        SelectedRows.Add(GridView1.GetRow(selectedRowhandle))
                    Next
                Else
                    If GridView1.GetFocusedRow IsNot Nothing Then SelectedRows.Add(GridView1.GetFocusedRow)
                End If
            Else
                For Each selectedRowhandle As Integer In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(selectedRowhandle) Then
                        Continue For
                    End If
                    SelectedRows.Add(GridView1.GetRow(selectedRowhandle))
                Next
            End If

            Dim arrForeignKey As New List(Of CustomerType)()

            ' Rows arrive as DataRowView, DataRow or CustomerType depending on the data source, so
            ' each is converted to CustomerType before the delete call. Any other type makes
            ' DirectCast throw an InvalidCastException.
            For Each i In SelectedRows
                If Not IsInitializing Then
                    SetStatusLoading()
                End If
                Dim tempObj As CustomerType = Nothing
                If TypeOf i Is DataRowView Then
                    tempObj = LinQDataset.DataRowToObject(Of CustomerType)(DirectCast(i, DataRowView).Row)
                ElseIf TypeOf i Is DataRow Then
                    tempObj = LinQDataset.DataRowToObject(Of CustomerType)(DirectCast(i, DataRow))
                Else
                    tempObj = DirectCast(i, CustomerType)
                End If

                arrForeignKey.Add(tempObj)
            Next

            ' The whole list is deleted in one DeleteCustomerTypeWithSP call. The grid reloads
            ' only when that call returns True, so after a failed delete the current rows stay on
            ' screen.
            If Not arrForeignKey Is Nothing AndAlso arrForeignKey.Count > 0 Then
                If SQL.DeleteCustomerTypeWithSP(arrForeignKey, Nothing, True) Then
                    RowDeleted = True
                End If
            End If

            SetStatusReady()

            If RowDeleted Then RefreshData()
        End If
    End Sub
    Private Sub DeleteToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub
    ''' <summary>
    ''' Calls EditCustomerTypeForm for each selected non-group row in turn and unselects each row
    ''' after its call, so the selection empties as rows are handled.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each selectedRowhandle As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(selectedRowhandle) Then
                Continue For
            End If
            EditCustomerTypeForm(GridView1.GetRow(selectedRowhandle))
            GridView1.UnselectRow(selectedRowhandle)
        Next
    End Sub
    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewCustomerType()
    End Sub
    Private Sub NewToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    ''' <summary>
    ''' Customer type of the row most recently right-clicked. RowcellRightClick sets it, and the
    ''' context-menu handlers read it and do nothing while it is Nothing. It stays set after the
    ''' menu closes.
    ''' </summary>
    Dim TypeHis As CustomerType = Nothing

    ''' <summary>
    ''' Shows SetTypeForm modally in customer mode for the right-clicked type and disposes it once
    ''' ShowDialog returns.
    ''' </summary>
    Private Sub SetTipeSupplierToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetTipeSupplierToolStripMenuItem.Click
        If TypeHis IsNot Nothing Then

            Dim frm As New SetTypeForm
            frm.SetType = SetTypeForm.SetTypes.SetCustomer
            frm.CustomerType = TypeHis
            frm.ShowDialog()
            frm.Dispose()
        End If
    End Sub

    Private Sub DaftarBarangToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DaftarBarangToolStripMenuItem.Click
        If TypeHis IsNot Nothing Then
            DataCustomerTypeByCustomer(TypeHis)
        End If
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    Private Sub SaveToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    ''' <summary>
    ''' Copies the type's price level and its formula and discount settings onto every customer of
    ''' the type. It asks for confirmation and requires HasOtherModule(OtherModuleItemTypes.UpdateAllCustomerByCustomerType). Both updates run in one
    ''' serializable transaction, so an exception rolls back both and shows the full exception text.
    ''' </summary>
    Private Sub UpdateTipeKeSemuaPelangganToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpdateTipeKeSemuaPelangganToolStripMenuItem.Click
        If TypeHis IsNot Nothing Then
            If MsgBox("Apakah anda yakin?", MsgBoxStyle.YesNo, MessageboxTitle) = MsgBoxResult.Yes Then
                If SQL.HasOtherModule(OtherModuleItemTypes.UpdateAllCustomerByCustomerType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
                    Try
                        SQL.BeginTransaction(IsolationLevel.Serializable)

                        SQL.AddUpdateQuery(DbTable.Customer, DbColumns.SalesPriceLevel, DbColumns.CustomerTypeNo, TypeHis.CustomerTypeNo, TypeHis.PriceLevelNo)
                        ' The second update receives a prebuilt SET list instead of a single
                        ' column name. Blank or whitespace-only formula and discount text is
                        ' written as NULL rather than as an empty quoted string, so a
                        ' DiscountFormula of "  " becomes NULL while "10+5" becomes '10+5'.
                        SQL.AddUpdateQuery(DbTable.Customer, DbColumns.UseFormula & "=" & QuotedText(CStr(TypeHis.UseFormula)) & "," &
                                                            DbColumns.DiscountFormula & "=" & If(TypeHis.DiscountFormula IsNot Nothing AndAlso TypeHis.DiscountFormula.Trim <> "", QuotedText(TypeHis.DiscountFormula), "NULL") & "," &
                                                            DbColumns.DefaultDiscount & "=" & If(TypeHis.DefaultSalesDiscount IsNot Nothing AndAlso TypeHis.DefaultSalesDiscount.Trim <> "", QuotedText(TypeHis.DefaultSalesDiscount), "NULL"),
                                        DbColumns.CustomerTypeNo, TypeHis.CustomerTypeNo)


                        SQL.Commit()
                        MsgBox("Update data berhasil.", MsgBoxStyle.Information, MessageboxTitle)
                    Catch ex As Exception
                        SQL.RollBack()
                        MsgBox(ex.ToString, MsgBoxStyle.Critical, MessageboxTitle)
                    End Try
                Else
                    MessageBox.ShowNoAccess()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Wraps a value in single quotes for SQL text and doubles each embedded quote, so it's becomes
    ''' 'it''s'; Nothing is treated as an empty string.
    ''' </summary>
    Private Shared Function QuotedText(value As String) As String
        Return "'" & If(value, "").Replace("'", "''") & "'"
    End Function

    Private Sub PrintToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub
    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub
    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Every cell click goes to both handlers, and each checks the button and click count itself.
    ''' Only a left double click edits, and only a right click opens the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub
    ''' <summary>
    ''' Releasing Delete in the grid runs the delete path that falls back to the focused row.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' Maps the three freeze captions to their handlers and any other caption to RenameHeader. It
    ''' stores the column in Tag so the handler knows which column the menu was opened on.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim DXMenuItem As DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                DXMenuItem = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                DXMenuItem = New DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                DXMenuItem = New DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                DXMenuItem = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        DXMenuItem.Tag = Column
        Return DXMenuItem
    End Function
    ''' <summary>
    ''' The freeze and unfreeze handlers ignore senders that are not a DXMenuItem and read the
    ''' target column back from the item's Tag.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim Item As DXMenuItem = sender
            Dim Column As GridColumn = Item.Tag
            SetFreezeLeft(GridView1, Column)
        End If
    End Sub
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim Item As DXMenuItem = sender
            Dim Column As GridColumn = Item.Tag
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DXMenuItem Then
            Dim Item As DXMenuItem = sender
            Dim Column As GridColumn = Item.Tag
            SetFreezeRight(GridView1, Column)
        End If
    End Sub
    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub
    ''' <summary>
    ''' Format items call FormatColumn, which reads the column stored here in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim f = New DXMenuItem(Caption, AddressOf FormatColumn)
        f.Tag = Column
        Return f
    End Function
    ''' <summary>
    ''' Only header menus of an actual column are extended. Rename, change-type and add-column items
    ''' are added for every such column. Remove is added only for unbound-expression columns, and
    ''' format only for Date, Integer, Decimal and Byte columns. A column fixed left or right offers
    ''' only Unfreeze, while an unfixed one offers Freeze Left and Freeze Right.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim gridMenu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If Not gridMenu.Column Is Nothing Then
                gridMenu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, gridMenu.Column))

                Dim menuItem As DXMenuItem = New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                menuItem.Tag = gridMenu.Column
                gridMenu.Items.Add(menuItem)

                gridMenu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, gridMenu.Column))

                If IsFieldUnboundExpression(gridMenu.Column) Then
                    gridMenu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, gridMenu.Column))
                End If


                If gridMenu.Column.ColumnType Is GetType(Date) Or gridMenu.Column.ColumnType Is GetType(Integer) Or gridMenu.Column.ColumnType Is GetType(Decimal) Or gridMenu.Column.ColumnType Is GetType(Byte) Then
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
    ''' Reloads the data after ChangeColumnTypeFunc, so the grid is rebound once the column change
    ''' has been made.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the tagged column from the view's column collection; a Tag of Nothing is ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim item As DXMenuItem = sender
            Dim Column As GridColumn = item.Tag
            If Not Column Is Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim f = New DXMenuItem(Caption, AddressOf RemoveField)
        f.Tag = Column
        Return f
    End Function
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim f = New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        f.Tag = Column
        Return f
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim item As DXMenuItem = sender
            Dim column As GridColumn = item.Tag
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub

    ''' <summary>
    ''' The format string comes from FormatColumnResult. The format type is DateTime for DateTime
    ''' columns, Numeric for Integer, Decimal and Byte, and None otherwise. In VB, Date and DateTime
    ''' are the same type, so the Date columns that get this menu are formatted as DateTime. The
    ''' string is written both to the tagged column and to the view's column looked up by field
    ''' name.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf (sender) Is DXMenuItem Then
            Dim Item As DXMenuItem = sender
            Dim Column As GridColumn = Item.Tag
            Dim result As String = FormatColumnResult(Column)

            Dim type As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType Is GetType(DateTime) Then
                type = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                type = DevExpress.Utils.FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = type
            Column.DisplayFormat.FormatString = result
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = result
        End If
    End Sub

    ''' <summary>
    ''' Layout file path under LayoutFolder. Load checks whether this file exists to decide on the
    ''' default column setup, and SaveLayout passes the path to BISGlobalFunction.SaveLayout.
    ''' </summary>
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "CustomerTypeTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
    End Sub
    ''' <summary>
    ''' A blank or whitespace-only answer from RenameColumnResult leaves the caption unchanged.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf (sender) Is DXMenuItem Then
            Dim item As DXMenuItem = sender
            Dim column As GridColumn = item.Tag

            Dim result As String = RenameColumnResult(column)
            If result.Trim <> "" Then
                column.Caption = result
                GridView1.Columns(column.FieldName).Caption = result
            End If
        End If
    End Sub

    ''' <summary>
    ''' Edits the focused row rather than the clicked row handle, passing the grid's row object
    ''' (DataRow, DataRowView or CustomerType) unchanged.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim ItemSelected As Object = GridView1.GetFocusedRow
                EditCustomerTypeForm(ItemSelected)
            End If
        End If
    End Sub
    ''' <summary>
    ''' For DataRow and DataRowView, the focused row is converted with SQL.ConvertToObject; any
    ''' other object is assigned directly. The menu opens at the click point only when a type was
    ''' obtained, so with no focused row TypeHis becomes Nothing and no menu appears.
    ''' </summary>
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim RowObject As Object = GridView1.GetFocusedRow

            If TypeOf RowObject Is DataRow Then
                Dim row As DataRow = RowObject

                TypeHis = SQL.ConvertToObject(Of CustomerType)(row)
            ElseIf TypeOf RowObject Is DataRowView Then
                Dim rowview As DataRowView = RowObject

                TypeHis = SQL.ConvertToObject(Of CustomerType)(rowview.Row)
            Else
                TypeHis = RowObject
            End If

            If Not TypeHis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If

        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Fixed module value used by every permission check on this page.
    ''' </summary>
    Public ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ZENTAVIO.AlriVio.Query.ModuleItemTypes.MT_DAFTAR_PELANGGAN
        End Get
    End Property

    ''' <summary>
    ''' Passes each key-down in the grid to SelectCellBySpace together with this page's view.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
    ''' <summary>
    ''' Shows the change history of the right-clicked type; nothing happens until a row has been
    ''' right-clicked.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If TypeHis Is Nothing Then Exit Sub
        DataLogHistory(TypeHis)
    End Sub
End Class
