' Shows bill-of-material records in a DevExpress grid filled from a database view, with toolbar
' actions for new, edit, delete, save, print, layout saving and copying rows into an import form.
' Load sets the toolbar by the module permissions of GlobalModule.SQL, binds the data, then
' restores a saved XML layout or applies default column settings. A grid row can be a DataRow, a
' DataRowView or a BillOfMaterial, so the delete, right-click and copy paths each convert rows to
' BillOfMaterial first. The column header menu is built from DXMenuItems whose Tag carries the
' GridColumn, and each handler reads that Tag back to know which column to change.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class BillofMaterialTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Holds the record from the last right-click. RowcellRightClick sets it and the history menu
    ''' item reads it, so history always opens for the last right-clicked row, even if focus has
    ''' moved since.
    ''' </summary>
    Dim acchis As BillOfMaterial
    ''' <summary>
    ''' Rebinds the grid to a fresh query result, then runs QuickFilter so the current filter text
    ''' and the row count apply to the new rows. Nothing happens until the grid handle exists, so
    ''' calls made before the control is created are skipped. The loading and ready status is only
    ''' shown outside initialization.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then GlobalModule.SetStatusLoading()
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(EnumSelectInheritType.BillofMaterialView, "", False)
            QuickFilter()
            If Not IsInitializing Then GlobalModule.SetStatusReady()
        End If
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = BIS25.MainForm.ThemeColor
    End Sub
    ''' <summary>
    ''' Disposes the tab when its form closes, so the grid and toolbar resources go with it.
    ''' </summary>
    Private Sub ProductionTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    ''' <summary>
    ''' The info and count labels belong to MainForm, so they are rewritten for this grid whenever
    ''' this tab gets focus or is activated.
    ''' </summary>
    Private Sub ProductionTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' Order matters here: the buttons are set from permissions first, then the data is bound so
    ''' the grid has its columns, then columns are hidden or formatted. The delete button is hidden
    ''' only when CanDelete returns No. The new and edit buttons take their visibility straight from
    ''' CanInsert and CanUpdate.
    ''' </summary>
    Private Sub ProductionTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        If GlobalModule.SQL.CanDelete(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Module) = ZENTAVIO.AlriVio.Query.AuthorizeType.No Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = GlobalModule.SQL.CanInsert(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Module)
        EditToolStripButton.Visible = GlobalModule.SQL.CanUpdate(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Module)
        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.SaveLayout)
        CopyToToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.CopyTo)
        GlobalModule.SetFormIcon(Me)

        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file replaces the defaults completely. Without one, DefaultHideColumn and
        ' RenameColumn set up the columns.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If
        ' The shared list, toolbar and grid settings are applied after the layout step, whichever
        ' branch ran.
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        setDefaultGridview(GridView1)
    End Sub

    ''' <summary>
    ''' With RefreshWhenQuickFilter on, every filter does a full database reload (which filters
    ''' again through RefreshData). Otherwise only the rows already loaded are filtered.
    ''' </summary>
    Sub Filter() Implements TabPageInterface.Filter
        If ZENTAVIO.AlriVio.MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    ''' <summary>
    ''' DataRowCount counts only the data rows left after filtering, so the count follows the filter
    ''' text.
    ''' </summary>
    Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub


    ''' <summary>
    ''' With PressEnterToSearch on, filtering waits for Enter (character 13). The TextChanged
    ''' handler below covers the other setting, so each setting has exactly one trigger.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters on every text change, but only when Enter is not required.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If ZENTAVIO.AlriVio.MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub

    Private Sub ToolStripCheckBox1_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Deletes the chosen records in one batch. It needs both module access and a delete permission
    ''' other than No, and it returns early on an empty grid. The prompt appears only when something
    ''' is selected or focused.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not GlobalModule.SQL.HasModule(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Module) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If GlobalModule.SQL.CanDelete(thisModule, ZENTAVIO.AlriVio.Query.ObjectTypes.Module) = ZENTAVIO.AlriVio.Query.AuthorizeType.No Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If GridView1.DataRowCount = 0 Then
            Exit Sub
        End If

        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then Exit Sub  'harus diatas setstatusloading
        End If

        Dim retval As Boolean = False
        Dim HasilObject As New List(Of Object)
        ' From the Delete key, the selected rows are used, or the focused row when none are
        ' selected. From the toolbar button, only selected rows count, so a focused but unselected
        ' row is not deleted.
        If IsFromKeyPress = True Then
            If GridView1.GetSelectedRows.Length > 0 Then
                Dim RowHandle As Integer
                For Each RowHandle In GridView1.GetSelectedRows
                    ' Group rows are skipped because they hold no record. Example: selected
                    ' handles 0, 2 and a group handle give two records.
                    If GridView1.IsGroupRow(RowHandle) Then
                        Continue For
                    End If
                    HasilObject.Add(GridView1.GetRow(RowHandle))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then HasilObject.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each RowHandle As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(RowHandle) = False Then
                    HasilObject.Add(GridView1.GetRow(RowHandle))
                End If
            Next
        End If

        Dim Results As New List(Of BillOfMaterial)
        For Each Hasil In HasilObject
            If Not IsInitializing Then GlobalModule.SetStatusLoading()
            Dim result As BillOfMaterial = Nothing
            ' Turns each row into a BillOfMaterial: a DataRowView through its underlying Row, a
            ' DataRow directly, anything else by assignment.
            If TypeOf Hasil Is DataRowView Then
                Dim r As DataRowView = Hasil
                result = IxroRel.Linq.LinQDataset.DataRowToObject(Of BillOfMaterial)(r.Row)
            ElseIf TypeOf Hasil Is DataRow Then
                Dim r As DataRow = Hasil
                result = IxroRel.Linq.LinQDataset.DataRowToObject(Of BillOfMaterial)(r)
            Else
                result = Hasil
            End If
            Results.Add(result)
        Next
        ' The stored-procedure delete runs only when at least one record was collected. The grid
        ' reloads only when it reports success, so a failed delete leaves the grid showing the
        ' rows as they were.
        If Results IsNot Nothing AndAlso Results.Count > 0 Then
            If GlobalModule.SQL.DeleteBillOfMaterialWithSP(Results, Nothing, True) Then retval = True 'Permanent
        End If
        ' The ready status is set whether or not the delete ran or succeeded.
        GlobalModule.SetStatusReady()
        If retval Then
            RefreshData()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub


    ''' <summary>
    ''' Opens an editor for each selected non-group row in turn and unselects it, so a later Edit
    ''' click does not reopen rows already handled.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each RowHandle As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(RowHandle) = False Then
                BISGlobalFunction.EditBillofMaterial(GridView1.GetRow(RowHandle))
                GridView1.UnselectRow(RowHandle)
            End If
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewBillOfMaterial()
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    ''' <summary>
    ''' Passes True, so a Delete key press with no selection falls back to the focused row.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    ''' <summary>
    ''' Every cell click goes to both handlers. Each one acts only on its own button and click
    ''' count.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub
    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub
    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub
    ''' <summary>
    ''' AddColumn, CustomDrawCell, CustomSummaryCalculate and RowStyle do nothing for this tab. They
    ''' exist only to satisfy TabPageInterface.
    ''' </summary>
    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' The caption picks the click handler. Any caption that is not one of the three freeze
    ''' captions opens a rename. The target column travels in Tag.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim result As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        result.Tag = Column
        Return result
    End Function

    ''' <summary>
    ''' The freeze and unfreeze handlers all read the column from the menu item's Tag and pass it to
    ''' the shared helper together with GridView1.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            BISGlobalFunction.SetFreezeLeft(GridView1, Column)
        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If
    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    ''' <summary>
    ''' Hides the key and audit columns, used only when no saved layout file exists yet.
    ''' </summary>
    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
        grid.Columns(ZENTAVIO.AlriVio.DbColumns.ProductNo).Visible = False
        grid.Columns(ZENTAVIO.AlriVio.DbColumns.BillOfMaterialNo).Visible = False
        grid.Columns(ZENTAVIO.AlriVio.DbColumns.CreatedBy).Visible = False
        grid.Columns(ZENTAVIO.AlriVio.DbColumns.CreatedOn).Visible = False
        grid.Columns(ZENTAVIO.AlriVio.DbColumns.UpdateBy).Visible = False
        grid.Columns(ZENTAVIO.AlriVio.DbColumns.UpdateOn).Visible = False
    End Sub
    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        result.Tag = Column
        Return result
    End Function

    ''' <summary>
    ''' Builds the header menu only for column menus that have a column. Rename, change type and add
    ''' column are always added. Remove appears only for unbound-expression fields, and format only
    ''' for DateTime, Integer, Decimal and Byte columns. Example: a Decimal column fixed left gets
    ''' Rename, Change Column Type, Add Column, Format and Unfreeze.
    ''' </summary>
    Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If menu.Column IsNot Nothing Then
                menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, menu.Column))

                Dim SubColumnTypeMenu As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf TabPageInterface_ChangeColumnTypeHeader)
                SubColumnTypeMenu.Tag = menu.Column

                menu.Items.Add(SubColumnTypeMenu)
                menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))
                If IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))
                End If
                If menu.Column.ColumnType = GetType(DateTime) Or menu.Column.ColumnType = GetType(Integer) Or menu.Column.ColumnType = GetType(Decimal) Or menu.Column.ColumnType = GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
                End If

                ' A fixed column (left or right) gets only Unfreeze. Any other column gets both
                ' freeze directions.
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
    ''' Changes the type of the column in the sender's Tag, then reloads the grid data.
    ''' </summary>
    Private Sub TabPageInterface_ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column from GridView1 when the menu item carries one. A Tag that is Nothing does
    ''' nothing.
    ''' </summary>
    Private Sub TabPageInterface_RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            If Not Column Is Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The removal item from the popup menu calls RemoveField, not the handler above.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        result.Tag = Column
        Return result
    End Function
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim result = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        result.Tag = Column
        Return result
    End Function
    Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    ''' <summary>
    ''' Asks for a format string and sets the format type from the column type: DateTime gives
    ''' DateTime; Integer, Decimal and Byte give Numeric. Any other type keeps the enum's default
    ''' value. The string is also set on the GridView1 column with the same field name.
    ''' </summary>
    Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            Dim Result As String = BISGlobalFunction.FormatColumnResult(Column)
            Dim formatType As DevExpress.Utils.FormatType = Nothing
            If Column.ColumnType = GetType(DateTime) Then
                formatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                formatType = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = formatType
            Column.DisplayFormat.FormatString = Result
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = Result
        End If
    End Sub
    ''' <summary>
    ''' This one path is used both by Load, to restore the layout, and by SaveLayout, to write it,
    ''' so both go through the same file in LayoutFolder.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return GlobalModule.LayoutFolder & "BillofMaterialTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Despite the interface name, no captions change here. It only gives the UpdateOn and
    ''' CreatedOn columns the long date format from settings, and skips either one if it is not in
    ''' the grid.
    ''' </summary>
    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If Not grid.Columns(DbColumns.UpdateOn) Is Nothing Then
            grid.Columns(DbColumns.UpdateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.UpdateOn).DisplayFormat.FormatString = MySettings.LongDateFormat
        End If
        If Not grid.Columns(DbColumns.CreatedOn) Is Nothing Then
            grid.Columns(DbColumns.CreatedOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.CreatedOn).DisplayFormat.FormatString = MySettings.LongDateFormat
        End If
    End Sub

    ''' <summary>
    ''' A blank or whitespace-only answer leaves the caption unchanged. Otherwise the column in the
    ''' Tag and the GridView1 column with the same field name both get the new caption.
    ''' </summary>
    Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim m As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = m.Tag
            Dim Result As String = RenameColumnResult(Column)
            If Not Result.Trim = "" Then
                Column.Caption = Result
                GridView1.Columns(Column.FieldName).Caption = Result
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only a left-button double click opens the editor, and it edits the focused row rather than
    ''' the clicked cell's row handle.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim Obj As Object = GridView1.GetFocusedRow
                BISGlobalFunction.EditBillofMaterial(Obj)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts the focused row to a BillOfMaterial, stores it for the history item, and shows the
    ''' context menu at the click point over the grid control. The menu appears only when the
    ''' conversion gives a record.
    ''' </summary>
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim obj As Object = GridView1.GetFocusedRow
            If TypeOf obj Is DataRow Then
                Dim row As DataRow = obj
                Me.acchis = GlobalModule.SQL.ConvertToObject(Of BillOfMaterial)(row)
            ElseIf TypeOf obj Is DataRowView Then
                Dim r As DataRowView = obj
                Me.acchis = GlobalModule.SQL.ConvertToObject(Of BillOfMaterial)(r.Row)
            Else
                Me.acchis = DirectCast(obj, BillOfMaterial)
            End If
            If Not Me.acchis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub
    ''' <summary>
    ''' The module key that every permission check in this tab passes to GlobalModule.SQL.
    ''' </summary>
    Public ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ZENTAVIO.AlriVio.Query.ModuleItemTypes.billofmaterialtabpage
        End Get
    End Property

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    ''' <summary>
    ''' Each key press in the grid goes to the shared selector helper, which handles selecting cells
    ''' with the space bar.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Does nothing until a right-click has stored a record.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Not Me.acchis Is Nothing Then
            BISGlobalFunction.DataLogHistory(Me.acchis)
        End If
    End Sub

    ''' <summary>
    ''' Copies only selected rows: with no selection it does nothing, and a focused row alone is
    ''' ignored. Group rows are skipped and the rest are converted the same way as on right-click.
    ''' </summary>
    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        If GridView1.SelectedRowsCount = 0 Then
            Exit Sub
        End If
        Dim Hasil As List(Of Object) = New List(Of Object)
        For Each RowHandle As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(RowHandle) Then
                Continue For
            End If
            Dim r As Object = GridView1.GetRow(RowHandle)
            If TypeOf r Is DataRow Then
                Dim row As DataRow = r
                Hasil.Add(GlobalModule.SQL.ConvertToObject(Of BillOfMaterial)(row))
            ElseIf TypeOf r Is DataRowView Then
                Dim rv As DataRowView = r
                Hasil.Add(GlobalModule.SQL.ConvertToObject(Of BillOfMaterial)(rv.Row))
            Else
                Hasil.Add(DirectCast(r, BillOfMaterial))
            End If
        Next
        ' Opens the import form modally with the collected records and the bill-of-material type.
        ' The selection is cleared only when the user confirms with OK. The form is disposed
        ' either way, since a form shown with ShowDialog is not disposed when it closes.
        Dim MemberInput As New ImportForm2
        MemberInput.SelectedObject = Hasil
        MemberInput.ImportType = ImportForm2.Type.BillOfMaterial
        If MemberInput.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            GridView1.ClearSelection()
        End If
        MemberInput.Dispose()
    End Sub
End Class
