' Shows the supplier list in a DevExpress grid and lets the user filter, create, edit, delete,
' import, print, save and text suppliers from it. RefreshData loads rows through
' SQL.SelectInherit, limited by the login role's supplier filter, then reapplies the quick-filter
' text, and SetInfo shows the resulting row count. A right click on a row turns that row into a
' Supplier kept in AccHis, and the context-menu handlers for purchases, histories and SMS act on
' that stored supplier. The column-header menu is built in GridViewPopupMenuShowing; each item
' carries its column in Tag so the handlers know which column to rename, format, freeze or extend.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.Control
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel
Imports IxroRel.Control
Imports IxroRel.Linq
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraPrinting
Imports System.Windows.Forms

Public Class SupplierTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Reloads only once the grid has a window handle; before that, binding is left to the Load
    ''' handler. The status bar is not switched to loading or ready while IsInitializing is set.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            ' Extra SQL appended to the select: empty when the role has no supplier filter method,
            ' so every supplier is loaded; otherwise a where clause built from the role's allowed
            ' suppliers or supplier types.
            Dim join = ""
            If SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
                join = " where " & SQL.SupplierIn
            ElseIf SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
                ' The category filter is qualified with the SupplierTypes table name, while the
                ' details filter uses SQL.SupplierIn as it stands.
                join = " where " + DbTable.SupplierTypes + "." + SQL.SupplierTypeIn
            End If

            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.SupplierInherit, join, False)
            ' Rebinding drops the view's filter state, so the text in the filter box is applied
            ' again to the new rows.
            QuickFilter()
            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub MembersTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    Private Sub MembersTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub
    ''' <summary>
    ''' With RefreshWhenQuickFilter set, the data is re-read from the database, and RefreshData runs
    ''' QuickFilter itself; otherwise only the rows already loaded are filtered.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If BISFramework.MySettings.RefreshWhenQuickFilter Then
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
    ''' DataRowCount counts only the data rows the view currently shows, so after a quick filter the
    ''' label gives the number of matching suppliers, not the total loaded.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' This handler and the TextChanged one below share the PressEnterToSearch setting, so exactly
    ''' one of them triggers filtering: on Enter only when the setting is on, on every keystroke
    ''' when it is off.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If BISFramework.MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not BISFramework.MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub


    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Private Sub SupplierTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ColumnVisibilityToolStripButton.Image = getSysImage(SysFileName.ColumnVisibility)
        SendSMSToolStripButton.Image = getSysImage(SysFileName.SendSMS)

        ' The delete button is hidden only when the right is exactly NoAuth, whereas the New and
        ' Edit buttons take the boolean result of CanInsert and CanUpdate directly.
        If SQL.CanDelete(thisModule, ObjectTypes.Module) = AuthorizeType.NoAuth Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Module)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Module)
        ' The purchase menu item depends on insert rights for the Purchase module, not the
        ' Supplier module, because it starts a purchase for the right-clicked supplier.
        ToolStripMenuItem1.Visible = SQL.CanInsert(ModuleItemTypes.Purchase, ObjectTypes.Module)
        SetFormIcon(Me)


        SetButtonBackColor()

        SaveLayoutToolStripButton.Image = getSysImage(SysFileName.SaveLayout)

        ' Data is bound before the layout is handled. RenameColumn runs after RestoreLayout and
        ' only fills in formats that are still None, so formats saved in the layout file take
        ' precedence.
        RefreshData()

        AddColumn(GridView1)
        ' Without a saved layout file, DefaultHideColumn decides the initial column set.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)

        BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Deletes suppliers in one batch. Module access and delete rights are checked first; an empty
    ''' grid or a No on the prompt ends the call with nothing changed.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ObjectTypes.Module) Then
            MessageBox.ShowNoAccess()
        ElseIf SQL.CanDelete(thisModule, ObjectTypes.Module) = AuthorizeType.NoAuth Then
            MessageBox.ShowNoAccess()
        Else
            If GridView1.DataRowCount = 0 Then
                Exit Sub
            End If

            ' The prompt appears only when something is selected or focused; if neither holds, the
            ' row list below stays empty and no delete is sent.
            If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
                If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
            Dim run As Boolean = False
            Dim itemsobj As New List(Of Object)
            Dim temp As Supplier
            ' Rows come from different places. A Delete key press uses the selected rows, or the
            ' focused row when nothing is selected. The toolbar button uses only the selected
            ' rows. Group rows are skipped in both cases. For example, a key press with no
            ' selection and a focused row yields a one-item list.
            If IsFromKeyPress Then
                If GridView1.GetSelectedRows.Length > 0 Then
                    For Each rowhandle In GridView1.GetSelectedRows
                        If GridView1.IsGroupRow(rowhandle) Then
                            Continue For
                        End If
                        itemsobj.Add(GridView1.GetRow(rowhandle))
                    Next
                Else
                    If GridView1.GetFocusedRow IsNot Nothing Then itemsobj.Add(GridView1.GetFocusedRow)
                End If
            Else
                For Each rowhandle In GridView1.GetSelectedRows
                    If Not GridView1.IsGroupRow(rowhandle) Then
                        itemsobj.Add(GridView1.GetRow(rowhandle))
                    End If
                Next
            End If


            Dim template As New List(Of Supplier)

            For Each item In itemsobj
                SetStatusLoading()

                temp = Nothing
                ' Grid rows may be DataRowView, DataRow or Supplier objects depending on what
                ' SelectInherit bound; each shape is turned into a Supplier before being handed to
                ' the delete call.
                If TypeOf item Is DataRowView Then
                    temp = DataRowToObject(Of Supplier)(CType(item, DataRowView).Row)
                ElseIf TypeOf item Is DataRow Then
                    temp = DataRowToObject(Of Supplier)(CType(item, DataRow))
                Else
                    temp = CType(item, Supplier)
                End If

                template.Add(temp)
            Next


            If template IsNot Nothing AndAlso template.Count > 0 Then
                ' All suppliers go to DeleteSupplierWithSP in a single call, and the grid is
                ' reloaded only when that call reports success, so a failed delete leaves the
                ' current rows on screen.
                If SQL.DeleteSupplierWithSP(template, Nothing, True) Then
                    run = True
                End If
            End If

            SetStatusReady()

            If run Then
                RefreshData()
            End If
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Opens an edit form for each selected data row and unselects it, so running the command again
    ''' does not reopen rows that were already handled.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each rowhandle In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(rowhandle) Then
                Continue For
            End If
            EditSupplierForm(GridView1.GetRow(rowhandle))
            GridView1.UnselectRow(rowhandle)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewSupplier()
    End Sub
    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()

    End Sub
    ''' <summary>
    ''' Supplier under the last right click, set by RowcellRightClick. The context-menu handlers
    ''' read it and it keeps its value until the next right click on a row.
    ''' </summary>
    Dim AccHis As Supplier = Nothing

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistoryToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            DataSupplierHistory(AccHis)
        End If
    End Sub
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub OpenToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click
        Dim newsupplier As New ImportForm
        newsupplier.Status = ImportForm.StatusForm.Supplier
        ' The supplier list is refreshed through RefreshSupplier only when the import dialog
        ' returns OK; the form is disposed either way.
        If newsupplier.ShowDialog() = Windows.Forms.DialogResult.OK Then
            RefreshSupplier()
        End If
        newsupplier.Dispose()

    End Sub

    ''' <summary>
    ''' A purchase is started only for a supplier that is not suspended.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        If AccHis IsNot Nothing Then
            If AccHis.IsSuspended = False Then
                CreateNewPurchase(AccHis)
            End If
        End If
    End Sub

    ''' <summary>
    ''' For each selected data row, converts the row to a Supplier, opens it in a SupplierForm in
    ''' Edit status, calls the form's Save(False) and then unselects the row. If the row matches
    ''' none of the three shapes, the form gets Nothing as its EditedObject.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        For Each rowhandle In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(rowhandle) Then
                Continue For
            End If
            Dim obj As Object = GridView1.GetRow(rowhandle)

            Dim t As Supplier = Nothing
            If TypeOf obj Is Supplier Then
                t = CType(obj, Supplier)
            ElseIf TypeOf obj Is DataRowView Then
                t = SQL.ConvertToObject(Of Supplier)(CType(obj, DataRowView).Row)
            ElseIf TypeOf obj Is DataRow Then
                t = SQL.ConvertToObject(Of Supplier)(CType(obj, DataRow))
            End If

            Dim frm As New SupplierForm
            frm.Status = SupplierForm.StatusForm.Edit
            frm.EditedObject = t
            frm.Show()
            frm.Save(False)
            GridView1.UnselectRow(rowhandle)
        Next

    End Sub

    Private Sub HistoryBeliToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistoryBeliToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            If AccHis.IsSuspended = False Then
                DataSupplierHistoryBeli(AccHis)
            End If
        End If
    End Sub

    Private Sub ColumnVisibilityToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColumnVisibilityToolStripButton.Click

    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Every cell click goes to both handlers; each one checks the mouse button and click count
    ''' itself, so only one of them acts on a given click.
    ''' </summary>
    Private Sub GridView1_RowCellClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub
    ''' <summary>
    ''' Delete on key up goes through the key-press path, which falls back to the focused row when
    ''' nothing is selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub


    ''' <summary>
    ''' Chooses the click handler by caption: the three freeze captions map to their handlers and
    ''' any other caption renames the header. The column is stored in Tag, where those handlers read
    ''' it back.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim item As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case freezeRightCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case unFreezeCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreeze))
            Case Else
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select


        item.Tag = Column
        Return item
    End Function


    ''' <summary>
    ''' Menu click handler; it acts only when the sender is a DXMenuItem, and the column comes from
    ''' its Tag.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, column)
        End If
    End Sub

    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, column)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, column)
        End If
    End Sub


    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub


    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub


    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    ''' <summary>
    ''' Every format item uses FormatColumn as its handler and carries its column in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat

        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))


        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' Adds extra items only to a column-header menu that has a column. The format item is offered
    ''' only for Date, Integer, Decimal and Byte columns, matching the types FormatColumn maps to a
    ''' FormatType. Fixed columns get a single unfreeze item; other columns get freeze-left and
    ''' freeze-right.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim hInfo As GridViewColumnMenu = e.Menu

            If hInfo.Column IsNot Nothing Then
                hInfo.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, hInfo.Column))
                Dim MenuChangeColumnType As New DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                MenuChangeColumnType.Tag = hInfo.Column
                hInfo.Items.Add(MenuChangeColumnType)

                hInfo.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, hInfo.Column))
                ' The remove item is offered only for columns that IsFieldUnboundExpression
                ' reports as unbound expression columns; its click goes to RemoveField.
                If BISGlobalFunction.IsFieldUnboundExpression(hInfo.Column) Then
                    hInfo.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, hInfo.Column))
                End If


                If hInfo.Column.ColumnType = GetType(Date) Or hInfo.Column.ColumnType = GetType(Integer) Or hInfo.Column.ColumnType = GetType(Decimal) Or hInfo.Column.ColumnType = GetType(Byte) Then
                    hInfo.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, hInfo.Column))
                End If

                If hInfo.Column.Fixed = FixedStyle.Left Or hInfo.Column.Fixed = FixedStyle.Right Then
                    hInfo.Items.Add(CreateDXMenuItem(unFreezeCaption, hInfo.Column))
                Else
                    hInfo.Items.Add(CreateDXMenuItem(freezeLeftCaption, hInfo.Column))
                    hInfo.Items.Add(CreateDXMenuItem(freezeRightCaption, hInfo.Column))
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' The grid is reloaded after the type change so the rows are bound against the changed column.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column carried in the menu item's Tag from GridView1; a Tag holding no column is
    ''' ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            If Not column Is Nothing Then
                GridView1.Columns.Remove(column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As DevExpress.Utils.Menu.DXMenuItem = Nothing
        item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        item.Tag = Column
        Return item
    End Function


    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As DevExpress.Utils.Menu.DXMenuItem = Nothing
        item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        item.Tag = Column
        Return item
    End Function

    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub

    ''' <summary>
    ''' Takes the format string from FormatColumnResult and picks the FormatType from the column
    ''' type: DateTime for Date and Numeric for Integer, Decimal and Byte. Any other type gets None,
    ''' so the format string has no effect.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim formtresult = BISGlobalFunction.FormatColumnResult(column)


            Dim ft As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None


            If column.ColumnType = GetType(Date) Then
                ft = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType = GetType(Integer) Or column.ColumnType = GetType(Decimal) Or column.ColumnType = GetType(Byte) Then
                ft = DevExpress.Utils.FormatType.Numeric
            End If
            column.DisplayFormat.FormatType = ft
            column.DisplayFormat.FormatString = formtresult


            ' Writes the format string again to the column found by FieldName in GridView1; when
            ' the tagged column belongs to GridView1 this is the same column.
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = formtresult
        End If
    End Sub


    ''' <summary>
    ''' Path of this tab's saved grid layout, used by both Load and SaveLayout. The file name is
    ''' appended directly to LayoutFolder, so that folder string has to end with a path separator.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder + "SupplierTabPage.xml"
        End Get
    End Property


    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Gives BirthDate a date format and Balance and DP the currency format, but only when a column
    ''' exists and its FormatType is still None, so a format restored from the layout or set by the
    ''' user is kept.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If Not grid.Columns.Item(DbColumns.BirthDate) Is Nothing Then
            If grid.Columns.Item(DbColumns.BirthDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.BirthDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns.Item(DbColumns.BirthDate).DisplayFormat.FormatString = BISFramework.MySettings.DateFormat
            End If
        End If
        If Not grid.Columns.Item(DbColumns.Balance) Is Nothing Then
            If grid.Columns.Item(DbColumns.Balance).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.Balance).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.Balance).DisplayFormat.FormatString = BISFramework.MySettings.CurrencyFormat
            End If
        End If

        If Not grid.Columns.Item(DbColumns.DP) Is Nothing Then
            If grid.Columns.Item(DbColumns.DP).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.DP).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns.Item(DbColumns.DP).DisplayFormat.FormatString = BISFramework.MySettings.CurrencyFormat
            End If
        End If
    End Sub


    ''' <summary>
    ''' Applies the caption returned by RenameColumnResult to the tagged column and to GridView1's
    ''' column with the same FieldName; a blank or whitespace-only result leaves the caption
    ''' unchanged.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(menu.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim newCaption = RenameColumnResult(column)
            If newCaption.Trim <> "" Then
                column.Caption = newCaption
                GridView1.Columns(column.FieldName).Caption = newCaption
            End If
        End If
    End Sub


    ''' <summary>
    ''' Acts only on a left double click and opens the focused row, which the click has already
    ''' moved focus to, in the supplier edit form.
    ''' </summary>
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim obj As Object = GridView1.GetFocusedRow

                EditSupplierForm(obj)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Converts the focused row into a Supplier and stores it in AccHis for the context-menu
    ''' handlers. The menu opens at the click point only when that conversion gives a supplier.
    ''' </summary>
    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim obj As Object = GridView1.GetFocusedRow
            If TypeOf obj Is DataRow Then
                Dim row As DataRow = obj
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.Supplier)(row)
            ElseIf TypeOf obj Is DataRowView Then
                Dim view As DataRowView = obj
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.Supplier)(view.Row)
            Else
                AccHis = obj
            End If
            If AccHis IsNot Nothing Then
                Me.ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub


    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub


    ''' <summary>
    ''' Selects or clears every row in GridView1 to match the select-all checkbox.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub


    ''' <summary>
    ''' Module key for every permission check on this page: CanInsert, CanUpdate, CanDelete and
    ''' HasModule.
    ''' </summary>
    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.Supplier
        End Get
    End Property

    ''' <summary>
    ''' Passes the key event to SelectCellBySpace, which works with GridView1's checkbox selector
    ''' column.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            DataLogHistory(AccHis)
        End If
    End Sub

    ''' <summary>
    ''' Texts every selected supplier that has a phone number. Rows are gathered and converted as in
    ''' DeleteObject, then suppliers whose HP is Nothing or blank are dropped; for example, three
    ''' selected rows with one HP of only spaces pass two contacts to the dialog. The selection is
    ''' cleared before the dialog opens.
    ''' </summary>
    Private Sub SendSMSToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendSMSToolStripButton.Click
        If GridView1.SelectedRowsCount = 0 Then
            Exit Sub
        End If
        SetStatusLoading()
        Dim selected = New List(Of Object)
        For Each rowhandle In GridView1.GetSelectedRows
            If Not GridView1.IsGroupRow(rowhandle) Then
                selected.Add(GridView1.GetRow(rowhandle))
            End If
        Next
        Dim obj As New List(Of Object)

        For Each item In selected
            Dim tempobj As Supplier = Nothing
            If TypeOf item Is DataRowView Then
                tempobj = DataRowToObject(Of Supplier)(CType(item, DataRowView).Row)
            ElseIf TypeOf item Is DataRow Then
                tempobj = DataRowToObject(Of Supplier)(CType(item, DataRow))
            Else
                tempobj = CType(item, Supplier)
            End If
            If tempobj.HP IsNot Nothing AndAlso tempobj.HP.Trim <> "" Then
                obj.Add(tempobj)
            End If
        Next

        GridView1.ClearSelection()


        Dim dlg As New SMSForm
        ' The status bar returns to ready before the modal dialog, so it does not show loading
        ' while the user works in the SMS form. The dialog opens even when no selected supplier
        ' had a phone number.
        SetStatusReady()
        dlg.ObjKontak = obj
        dlg.IsParameter = True
        dlg.Tipe = SMSForm.EnumTipe.Supplier
        dlg.TabSource = EnumSource.SupplierTabPage
        Dim result = dlg.ShowDialog()
        If result = System.Windows.Forms.DialogResult.OK Then

        End If
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Single-supplier version for the right-clicked row. Instead of opening an empty dialog, the
    ''' user is told when that supplier has no phone number.
    ''' </summary>
    Private Sub SendSMSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendSMSToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            If AccHis.HP IsNot Nothing AndAlso AccHis.HP.Trim <> "" Then
                Dim dlg As New SMSForm
                Dim obj As New List(Of Object)
                obj.Add(AccHis)
                dlg.ObjKontak = obj
                dlg.IsParameter = True
                dlg.Tipe = SMSForm.EnumTipe.Supplier
                dlg.TabSource = EnumSource.SupplierTabPage
                Dim result = dlg.ShowDialog()
                If result = System.Windows.Forms.DialogResult.OK Then

                End If
                dlg.Dispose()
            Else
                MessageBox.ShowHasNoHP()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Like the purchase and purchase-history items, this history opens only for a supplier that is
    ''' not suspended; the general and change-log histories have no such check.
    ''' </summary>
    Private Sub HistoryPelunasanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistoryPelunasanToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            If AccHis.IsSuspended = False Then
                DataSupplierHistoryPelunasan(AccHis)
            End If
        End If
    End Sub
End Class
