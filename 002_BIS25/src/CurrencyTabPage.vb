' Shows currency records in a DevExpress grid and implements the shared tab-page contract for
' loading, filtering, deleting, editing, creating, printing, saving and column customisation.
' RefreshData pulls every currency row into GridControl1 and then re-applies the filter text, so
' the status-bar count always follows a reload. Load hides toolbar buttons from the module's
' permissions, and DeleteObject checks those permissions again before it deletes anything. A
' right-click on a cell stores the focused record in AccHis, and the "set default" and history
' menu items then act on that stored record. Column-header menu items carry their target
' GridColumn in the DXMenuItem Tag, and each handler reads it back from there.
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports IxroRel.Linq
Imports DevExpress.Utils.Menu
Imports IxroRel.Control

Public Class CurrencyTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Does nothing until the grid's handle exists, so calls made before the control is created are
    ''' ignored. The status bar switches to loading and back only outside initialisation.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then SetStatusLoading()
            GridControl1.DataSource = SQL.SelectTable(Of ZENTAVIO.Currency)(Nothing)
            ' Replacing the data source drops the applied filter, so QuickFilter runs again, which
            ' also refreshes the row count.
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' The grid's multi-select mode is passed on, so the shared save routine can tell a checkbox
    ''' selection from a single focused row.
    ''' </summary>
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub CurrencyTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    ''' <summary>
    ''' Both focus and activation rewrite the status bar, so the labels show this tab's figures
    ''' whenever it comes forward.
    ''' </summary>
    Private Sub CurrencyTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' With RefreshWhenQuickFilter on, the data is reloaded from the database, and RefreshData then
    ''' filters it. Otherwise only the rows already loaded are filtered.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If (MySettings.RefreshWhenQuickFilter) Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    ''' <summary>
    ''' SetInfo runs after the filter so the count shows the rows that passed it. DataRowCount
    ''' excludes rows that the filter hides.
    ''' </summary>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' Filter runs when Enter is pressed while PressEnterToSearch is set. Other keys do not
        ' run it here.
        If MySettings.PressEnterToSearch AndAlso e.KeyChar = ControlChars.Cr Then Filter()
    End Sub

    ''' <summary>
    ''' Filters on every keystroke but leaves the count label as it is. The count changes the next
    ''' time SetInfo runs.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' RefreshData runs before AddColumn and the layout step, so the grid already has its bound
    ''' columns when a saved layout is applied or the defaults are set.
    ''' </summary>
    Private Sub CurrencyTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' CanDelete is compared as a number: only zero hides Delete, and any other value leaves it
        ' visible. The insert and update results are assigned to Visible directly.
        If SQL.CanDelete(thisModule, ObjectTypes.Main) = 0 Then DeleteToolStripButton.Visible = False
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Main)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Main)
        SetButtonBackColor()
        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file takes precedence. Without one, the default hide and rename steps run
        ' instead.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            Call DefaultHideColumn(GridView1)
            Call RenameColumn(GridView1)
        End If
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Refuses with a no-access message when the module is missing or the delete permission is
    ''' zero. It also exits at once when the grid shows no data rows.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ObjectTypes.Main) Then
            MessageBox.ShowNoAccess()
        ElseIf SQL.CanDelete(thisModule, ObjectTypes.Main) = 0 Then
            MessageBox.ShowNoAccess()
        Else
            If GridView1.DataRowCount = 0 Then Exit Sub
            ' A confirmation is asked only when rows are selected or a row is focused. If neither
            ' exists, nothing is collected below and no delete is attempted.
            If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
                If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
            End If

            Dim IsAffected As Boolean = False
            Dim ListData As New List(Of Object)
            Dim multi As Boolean
            multi = IsFromKeyPress
            Dim i As Integer
            ' Only the Delete-key path (True) falls back to the focused row when nothing is
            ' selected. The toolbar path deletes selected rows only. For example, pressing Delete
            ' with row 3 focused and no selection puts row 3 in ListData, while the toolbar button
            ' deletes nothing.
            If multi Then
                If GridView1.GetSelectedRows.Length > 0 Then
                    For Each i In GridView1.GetSelectedRows
                        ' Group rows are skipped because they carry no data record of their own.
                        If GridView1.IsGroupRow(i) Then
                        Else
                            ListData.Add(GridView1.GetRow(i))
                        End If
                    Next
                Else
                    If GridView1.GetFocusedRow IsNot Nothing Then ListData.Add(GridView1.GetFocusedRow)
                End If

            Else
                For Each i In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(i) Then
                    Else
                        ListData.Add(GridView1.GetRow(i))
                    End If
                Next
            End If

            ' The grid can hold DataRowView, DataRow or Currency objects depending on how the data
            ' source is shaped. Each item is converted to a Currency before the delete call.
            Dim Items As New List(Of ZENTAVIO.Currency)
            For Each o As Object In ListData
                If Not IsInitializing Then SetStatusLoading()
                Dim Data As ZENTAVIO.Currency = Nothing
                If TypeOf o Is DataRowView Then
                    Data = LinQDataset.DataRowToObject(Of ZENTAVIO.Currency)(CType(o, DataRowView).Row)
                ElseIf TypeOf o Is DataRow Then
                    Data = LinQDataset.DataRowToObject(Of ZENTAVIO.Currency)(CType(o, DataRow))
                Else
                    Data = CType(o, ZENTAVIO.Currency)
                End If
                Items.Add(Data)
            Next
            ' The count check keeps the delete call from running with an empty list.
            If Items IsNot Nothing AndAlso Items.Count > 0 Then
                ' Only a True result marks the grid for reloading. On False, the rows stay as they
                ' were loaded.
                If SQL.DeleteCurrencyWithSP(Items, Nothing, True) Then
                    IsAffected = True
                End If
            End If
            ' The ready status is set here even during initialisation, unlike the guarded loading
            ' status inside the loop.
            SetStatusReady()
            If (IsAffected) Then RefreshData()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' Opens each selected non-group row in the edit form, one after another, and unselects it
    ''' afterwards. The handle array is read once when the loop starts, so unselecting rows does not
    ''' disturb the iteration. With no selection, nothing opens.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then
            Else
                EditCurrencyForm(GridView1.GetRow(i))
                GridView1.UnselectRow(i)
            End If
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewCurrency()
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    ''' <summary>
    ''' Acts on AccHis, the record captured by the last right-click on a cell. It sets that record
    ''' as the default currency and reloads only if the warning is answered Yes.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles HistoryToolStripMenuItem.Click
        If MessageBox.SetDefaultCurrencyWarning(AccHis) = vbYes Then
            SQL.SetDefaultCurrecny(AccHis)
            RefreshData()
        End If
    End Sub

    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Every cell click goes to both routines, and each one checks the mouse button and click count
    ''' for itself.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' Passes True so that the delete can fall back to the focused row when nothing is selected.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub

    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' The caption picks the handler: the three freeze captions map to their own handlers, and any
    ''' other caption, including the rename caption, maps to RenameHeader. The column goes into Tag
    ''' so the handler knows which column it acts on.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim menu As DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                menu = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                menu = New DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                menu = New DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                menu = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        menu.Tag = Column
        Return menu
    End Function

    ''' <summary>
    ''' The freeze and unfreeze handlers ignore any sender that is not a DXMenuItem and take the
    ''' column from its Tag.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = item.Tag
            BISGlobalFunction.SetFreezeLeft(GridView1, Column)
        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = item.Tag
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = item.Tag
            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If
    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub


    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim menu As DXMenuItem = Nothing
        menu = New DXMenuItem(Caption, AddressOf FormatColumn)
        menu.Tag = Column
        Return menu
    End Function

    ''' <summary>
    ''' Adds items only to column-header menus that belong to a real column. Format is offered for
    ''' DateTime, Integer, Decimal and Byte columns only. Freeze options depend on the current
    ''' pinning: a column fixed Left or Right gets only Unfreeze, and an unpinned column gets both
    ''' freeze choices.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        Dim view As DevExpress.XtraGrid.Menu.GridViewColumnMenu
        If (e.MenuType = GridMenuType.Column) Then
            view = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If view.Column IsNot Nothing Then
                view.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, view.Column))
                Dim itemSub As DXMenuItem = New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                itemSub.Tag = (view.Column)
                view.Items.Add(itemSub)

                view.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, view.Column))
                ' The remove option appears only for columns that IsFieldUnboundExpression
                ' accepts.
                If IsFieldUnboundExpression(view.Column) Then
                    view.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, view.Column))
                End If

                If view.Column.ColumnType = GetType(DateTime) Or
                    view.Column.ColumnType = GetType(Integer) Or
                    view.Column.ColumnType = GetType(Decimal) Or
                    view.Column.ColumnType = GetType(Byte) Then
                    view.Items.Add(Me.CreateDXMenuItemFormat(DxitemMenuFormatName, view.Column))
                End If
                If view.Column.Fixed = FixedStyle.Left Or view.Column.Fixed = FixedStyle.Right Then
                    view.Items.Add(Me.CreateDXMenuItem(GlobalModule.unFreezeCaption, view.Column))
                Else
                    view.Items.Add(Me.CreateDXMenuItem(GlobalModule.freezeLeftCaption, view.Column))
                    view.Items.Add(Me.CreateDXMenuItem(GlobalModule.freezeRightCaption, view.Column))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the data after the type change, so the rows are displayed again under the changed
    ''' column.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column taken from the menu item's Tag from the view. If the Tag is empty,
    ''' nothing happens.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = item.Tag

            If Not Column Is Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim menu As DXMenuItem = New DXMenuItem(Caption, AddressOf RemoveField)
        menu.Tag = Column
        Return menu
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim menu As DXMenuItem = New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        menu.Tag = Column
        Return menu
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = item.Tag
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    ''' <summary>
    ''' Asks for a format string, then sets the format type from the column type: DateTime gives
    ''' DateTime; Integer, Decimal and Byte give Numeric; anything else gives None. For example, a
    ''' Decimal column gets Numeric with the returned string.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = item.Tag

            Dim Type As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None

            Dim result As String = BISGlobalFunction.FormatColumnResult(Column)

            If Column.ColumnType = GetType(DateTime) Then
                Type = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                Type = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = Type
            Column.DisplayFormat.FormatString = result
            ' Writes the same string to the view's column with the same field name, so the grid's
            ' own column entry shows it too.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = result
        End If
    End Sub

    ''' <summary>
    ''' Plain string concatenation, so LayoutFolder must end with a path separator for the file to
    ''' land inside that folder. Load reads this path and SaveLayout writes it.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "CurrencyTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
    End Sub

    ''' <summary>
    ''' A blank or whitespace-only answer leaves the caption unchanged. Otherwise both the tagged
    ''' column and the view's column with the same field name are renamed.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = item.Tag

            Dim result As String = BISGlobalFunction.RenameColumnResult(Column)

            If result.Trim <> "" Then
                Column.Caption = result
                GridView1.Columns(Column.FieldName).Caption = result
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the edit form only for a left-button double click, and uses the focused row rather
    ''' than the clicked cell's row.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim Data As Object = GridView1.GetFocusedRow
                BISGlobalFunction.EditCurrencyForm(Data)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared between RowcellRightClick, which sets it, and the two context-menu handlers, which
    ''' read it. Each right-click overwrites it.
    ''' </summary>
    Dim AccHis As ZENTAVIO.Currency = Nothing
    ''' <summary>
    ''' Converts the focused row to a Currency, whether it is a DataRow, a DataRowView or already an
    ''' object. The menu appears at the click position only if that conversion yields a record. With
    ''' no focused row, AccHis becomes Nothing and no menu is shown.
    ''' </summary>
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim obj As Object = GridView1.GetFocusedRow
            If TypeOf obj Is DataRow Then
                Dim R As DataRow = CType(obj, DataRow)
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.Currency)(R)
            ElseIf TypeOf obj Is DataRowView Then
                Dim V As DataRowView = CType(obj, DataRowView)
                AccHis = SQL.ConvertToObject(Of ZENTAVIO.Currency)(V.Row)
            Else
                AccHis = obj
            End If

            If Not AccHis Is Nothing Then ContextMenuStrip1.Show(GridControl1, CType(e, MouseEventArgs).Location)
        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    ''' <summary>
    ''' Writes to the same file that Load restores from, so the saved layout replaces the defaults
    ''' the next time the page opens.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' This value drives every permission check on this page: Load, DeleteObject and the shared
    ''' routines all receive it.
    ''' </summary>
    Public ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.Currency
        End Get
    End Property

    ''' <summary>
    ''' Each key press in the grid is passed to the shared routine that toggles selection with the
    ''' space bar.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub CurrencyTabPage_Leave(sender As Object, e As EventArgs) Handles Me.Leave

    End Sub

    ''' <summary>
    ''' Shows the change history only when a right-click has stored a record.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(AccHis)
        End If
    End Sub
End Class
