' Shows Printer records in a DevExpress grid as a tab page of the main form, through the shared
' tab-page interface. On load it sets toolbar buttons from the user's Printer permissions, loads
' the data, and either restores a saved column layout or applies the defaults. Filter text either
' filters on each change or waits for Enter, and a filter either reloads the data or only
' re-filters what is loaded. Deleting, editing, the column header menu and the right-click history
' item all start from the grid's selected, focused or clicked rows. Column header menu items carry
' their target column in Tag, and each handler reads it back from there.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Utility
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.Control

Imports IxroRel.Linq

Imports DevExpress.XtraPrinting
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports BIS.BISGlobalFunction


Public Class PrinterTabPage
    Inherits DevExpress.XtraEditors.XtraForm
    Implements TabPageInterface

    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Does nothing until the grid's handle exists. The loading and ready status updates are
        ' skipped while IsInitializing is set, so a load during start-up leaves the status bar
        ' alone.
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then SetStatusLoading()

            ' Replaces the whole data source with a fresh Printer query, passing Nothing as its
            ' argument.
            GridControl1.DataSource = SQL.SelectTable(Of Printer)(Nothing)

            GridControl1.RefreshDataSource()
            ' Re-applies the current filter text to the new rows, which also updates the row count
            ' in the status bar.
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' The form is disposed as soon as it closes, so a closed tab page cannot be shown again.
    ''' </summary>
    Private Sub AreaTabPage_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Refreshes the shared status bar whenever this page takes focus, so it shows this grid's
    ''' count and not another page's.
    ''' </summary>
    Private Sub AreaTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' With RefreshWhenQuickFilter on, the data is reloaded from the database; RefreshData then
        ' re-filters by itself. Otherwise only the loaded rows are filtered.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' The filter is applied first, so the count that SetInfo writes reflects the filtered
        ' rows.
        MainForm.QuickFilter(Me.GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & Me.GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' In Enter-to-search mode only the Return key starts a filter; other keys just edit the
        ' text.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Return) Then
                Me.Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        ' When Enter-to-search is off, every text change filters at once. If
        ' RefreshWhenQuickFilter is also on, each keystroke reloads the data.
        If Not MySettings.PressEnterToSearch Then
            Me.Filter()
        End If
    End Sub

    Private Sub FastDataListView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub


    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub
    Private Sub AreaTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The Delete button is hidden only when CanDelete returns AuthorizeType.No. The New and
        ' Edit buttons take the CanInsert and CanUpdate results directly as their visibility.
        If SQL.CanDelete(thisModule, ObjectTypes.Printer) = AuthorizeType.No Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Printer)

        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Printer)
        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        SetButtonBackColor()
        ' Data is loaded here and again after the layout step below. Both calls go through
        ' RefreshData's handle check.
        Call RefreshData()
        AddColumn(GridView1)


        ' A saved layout file replaces the default column setup. Without one, DefaultHideColumn
        ' and RenameColumn run, and both are empty in this class, so the columns keep their bound
        ' names and visibility.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            Call DefaultHideColumn(GridView1)
            Call RenameColumn(GridView1)
        End If

        RefreshData()
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)

        BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub
    Private Sub RefreshToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Access is checked in two steps, module access and then delete rights, and either failure
    ''' only shows a no-access message.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ObjectTypes.Printer) Then
            MessageBox.ShowNoAccess()
        ElseIf SQL.CanDelete(thisModule, ObjectTypes.Printer) = AuthorizeType.No Then
            MessageBox.ShowNoAccess()

        Else
            Dim isDeleted As Boolean = False

            ' An empty grid ends here, before any prompt is shown.
            If Me.GridView1.DataRowCount = 0 Then Exit Sub

            ' The confirmation appears only when something is selected or focused. If neither
            ' holds, no prompt is shown, and the collection below stays empty, so nothing is sent
            ' for deletion.
            If Me.GridView1.SelectedRowsCount > 0 Or Not Me.GridView1.GetFocusedRow() Is Nothing Then
                If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            Dim selectedRowHandles As List(Of Object) = New List(Of Object)()

            ' A Delete key press uses the selected rows, or falls back to the focused row when
            ' none is selected. The toolbar button uses selected rows only. For example, with no
            ' selection and row 3 focused, the key deletes row 3 and the button deletes nothing.
            If IsFromKeyPress = True Then
                If Me.GridView1.GetSelectedRows.Length > 0 Then
                    Dim selectedRowHandle As Integer
                    For Each selectedRowHandle In GridView1.GetSelectedRows
                        ' Group rows are skipped because they are headers and not Printer records.
                        If Me.GridView1.IsGroupRow(selectedRowHandle) Then

                        Else
                            selectedRowHandles.Add(Me.GridView1.GetRow(selectedRowHandle))
                        End If
                    Next
                Else
                    If Me.GridView1.GetFocusedRow() IsNot Nothing Then selectedRowHandles.Add(Me.GridView1.GetFocusedRow())
                End If
            Else
                Dim selectedRowHandle As Integer
                For Each selectedRowHandle In Me.GridView1.GetSelectedRows
                    If Me.GridView1.IsGroupRow(selectedRowHandle) Then

                    Else
                        selectedRowHandles.Add(Me.GridView1.GetRow(selectedRowHandle))
                    End If
                Next
            End If

            Dim accs As List(Of Printer) = New List(Of Printer)()
            For Each row As Object In selectedRowHandles
                ' The loading status is set again on each pass through the loop. The ready status
                ' after the loop is set even while IsInitializing is set.
                If Not IsInitializing Then SetStatusLoading()

                Dim acc As Printer = Nothing

                ' A grid row can be a DataRowView, a DataRow or a Printer object. Only the first
                ' two need converting through LinQDataset.
                If TypeOf row Is DataRowView Then
                    acc = LinQDataset.DataRowToObject(Of Printer)(CType(row, DataRowView).Row)
                ElseIf TypeOf row Is DataRow Then
                    acc = LinQDataset.DataRowToObject(Of Printer)(CType(row, DataRow))
                Else
                    acc = CType(row, Printer)
                End If
                accs.Add(acc)
            Next

            If accs IsNot Nothing AndAlso accs.Count > 0 Then
                Dim xmlResult As System.Xml.Linq.XElement = Nothing
                ' All chosen printers go to the stored-procedure delete in one call. The grid
                ' reloads only when that call reports success, so after a failure the rows stay as
                ' they were.
                If SQL.DeletePrinterWithSP(accs, xmlResult, True) Then
                    isDeleted = True
                End If
            End If

            SetStatusReady()

            If isDeleted Then
                RefreshData()
            End If
        End If
    End Sub
    Private Sub DeleteToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub
    Sub Save() Implements TabPageInterface.Save
        ' Passes whether multi-select is enabled, along with the view, to the shared save routine.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Sub EditSelected() Implements TabPageInterface.EditSelected
        Dim i As Integer
        ' Opens an edit form for each selected non-group row and then unselects that row, so after
        ' editing, the selection no longer holds the rows that were opened.
        For Each i In GridView1.GetSelectedRows

            If Me.GridView1.IsGroupRow(i) Then

            Else

                BISGlobalFunction.EditPrinterForm(Me.GridView1.GetRow(i))
                Me.GridView1.UnselectRow(i)
            End If
        Next
    End Sub
    Private Sub EditToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub


    Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewPrinter()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' The caption picks the handler. Only the three freeze captions get freeze handlers, and any
    ''' other caption becomes a rename item; the rename entry in the popup menu depends on that
    ''' fallback. Tag carries the target column to the handler.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim itmThis As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                itmThis = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                itmThis = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                itmThis = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                itmThis = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        itmThis.Tag = Column
        Return itmThis
    End Function
    ''' <summary>
    ''' Reads the column back from the menu item's Tag and pins it to the left edge of GridView1.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)


            Dim Column As GridColumn = CType(itm.Tag, GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, Column)

        End If
    End Sub
    ''' <summary>
    ''' Reads the tagged column and clears its left or right pinning.
    ''' </summary>
    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)


            Dim Column As GridColumn = CType(itm.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)

        End If
    End Sub
    ''' <summary>
    ''' Reads the tagged column and pins it to the right edge of GridView1.
    ''' </summary>
    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)


            Dim Column As GridColumn = CType(itm.Tag, GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, Column)

        End If
    End Sub

    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim itmThis = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)

        itmThis.Tag = Column
        Return itmThis
    End Function
    ''' <summary>
    ''' Acts only on column header menus. Rename, change type and add column are always added.
    ''' Remove appears only for unbound-expression columns, and format only for Date, Integer,
    ''' Decimal and Byte columns. Pinned columns get unfreeze; unpinned ones get both freeze
    ''' options. For example, a Decimal column pinned left shows rename, change type, add column,
    ''' format and unfreeze.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing

        If e.MenuType = GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = TryCast(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If Not menu.Column Is Nothing Then
                menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, menu.Column))

                Dim renameColumnName As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                renameColumnName.Tag = menu.Column
                menu.Items.Add(renameColumnName)

                menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))

                If BISGlobalFunction.IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))
                End If


                If menu.Column.ColumnType = GetType(Date) Or menu.Column.ColumnType = GetType(Integer) Or menu.Column.ColumnType = GetType(Decimal) Or menu.Column.ColumnType = GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
                End If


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
    ''' The data is reloaded after the type change, so the grid shows the rows under the changed
    ''' column.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column held in the menu item's Tag from GridView1. A Tag of Nothing is ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)


            Dim Column As GridColumn = CType(itm.Tag, GridColumn)
            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)

            End If
        End If
    End Sub


    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim itmThis As DevExpress.Utils.Menu.DXMenuItem
        itmThis = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        itmThis.Tag = Column
        Return itmThis
    End Function
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim itmThis As DevExpress.Utils.Menu.DXMenuItem
        itmThis = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        itmThis.Tag = Column
        Return itmThis
    End Function
    ''' <summary>
    ''' Passes the column held in the menu item's Tag to the shared routine that adds an unbound
    ''' column.
    ''' </summary>
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)


            Dim Column As GridColumn = CType(itm.Tag, GridColumn)

            BISGlobalFunction.AddUnboundColumn(Column)

        End If
    End Sub
    ''' <summary>
    ''' The format type follows the same column types the menu offers this item for: Date gets
    ''' DateTime, and Integer, Decimal and Byte get Numeric. For example, on a Decimal column where
    ''' the prompt returns n2, FormatType becomes Numeric and FormatString becomes n2. Both the
    ''' tagged column and the GridView1 column with the same FieldName receive the string.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn

        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)

            Dim Column As GridColumn = CType(itm.Tag, GridColumn)
            Dim defaultResult As String = BISGlobalFunction.FormatColumnResult(Column)
            Dim formatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType = GetType(Date) Then
                formatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                formatType = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = formatType

            Column.DisplayFormat.FormatString = defaultResult
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = defaultResult
        End If
    End Sub

    ''' <summary>
    ''' LayoutFolder is joined to the file name with no separator added, so any trailing path
    ''' separator must come from LayoutFolder itself.
    ''' </summary>
    ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "PrinterTabPage.xml"
        End Get
    End Property

    ''' <summary>
    ''' Passes whether multi-select is enabled, along with the view, to the shared print routine.
    ''' </summary>
    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn

    End Sub

    ''' <summary>
    ''' Prompts for a new caption. A blank or whitespace-only answer leaves the caption as it was;
    ''' otherwise the tagged column and the GridView1 column with the same FieldName both take the
    ''' new caption.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As GridColumn = CType(itm.Tag, GridColumn)
            Dim defaultResult As String = BISGlobalFunction.RenameColumnResult(Column)
            If Not defaultResult.Trim = "" Then

                Column.Caption = defaultResult
                GridView1.Columns(Column.FieldName).Caption = defaultResult
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called on every cell click. Only a left-button click with Clicks equal to 2 opens the edit
    ''' form for the focused row.
    ''' </summary>
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim obj As Object = Me.GridView1.GetFocusedRow()
                BISGlobalFunction.EditPrinterForm(obj)

            End If
        End If
    End Sub
    ''' <summary>
    ''' Holds the Printer from the last right-click that resolved one. The history menu item reads
    ''' it, and it keeps its value until the next such right-click.
    ''' </summary>
    Dim AccHis As Printer
    ''' <summary>
    ''' Converts the focused row through SQL.ConvertToObject, unlike DeleteObject, which uses
    ''' LinQDataset. The context menu opens at the click location only when a Printer was resolved.
    ''' </summary>
    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim row As Object = Me.GridView1.GetFocusedRow()
            If TypeOf row Is DataRow Then
                Dim datarowview As DataRow = CType(row, DataRow)
                AccHis = SQL.ConvertToObject(Of Printer)(datarowview)
            ElseIf TypeOf row Is DataRowView Then
                Dim datarowview As DataRowView = CType(row, DataRowView)
                AccHis = SQL.ConvertToObject(Of Printer)(datarowview.Row)
            Else
                AccHis = CType(row, Printer)
            End If

            If Not AccHis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub


    Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Every permission check on this page is made against the Printer module.
    ''' </summary>
    ReadOnly Property thisModule() As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.Printer
        End Get
    End Property

    ''' <summary>
    ''' The key path passes True, which enables the focused-row fallback in DeleteObject.
    ''' </summary>
    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    ''' <summary>
    ''' Each cell click goes to both handlers, and each one filters by mouse button itself, so one
    ''' click triggers at most one of them.
    ''' </summary>
    Private Sub GridView1_RowCellClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        Me.RowCellDoubleClick(e)
        Me.RowcellRightClick(e)
    End Sub

    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        Me.GridViewPopupMenuShowing(sender, e)
    End Sub
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(Me.GridView1, e)

    End Sub
    ''' <summary>
    ''' Key presses on the grid go to the shared routine that selects cells with the space bar.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Shows change history only when an earlier right-click has stored a Printer in AccHis.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Not AccHis Is Nothing Then
            DataLogHistory(AccHis)
        End If
    End Sub
End Class
