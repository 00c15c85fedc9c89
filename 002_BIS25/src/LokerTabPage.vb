' Lists Loker records in a DevExpress grid and lets the user filter, create, edit, delete, print
' and save the grid layout. The rows come from SQL.SelectInherit with the LokerView type. On load,
' permission checks decide which toolbar buttons are visible, then data is loaded and a saved XML
' layout is restored if one exists. Filter, QuickFilter and SetInfo form one chain: a reload or a
' text-only filter, followed by a count update in the main form's status bar. Column-header menu
' items carry their target GridColumn in Tag for the handlers to read back. A right-click stores
' the clicked row as a Loker in AccHis, which the history menu item uses later.
Imports System.Data.SqlClient

Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports BIS.Core
Imports BIS.Core.Utils.Debug
Imports BIS.Core.Utils.FileHelper
Imports BIS.Core.Utils.StringOps
Imports BIS.Core.Global
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.Stable
Imports ZENTAVIO.AlriVio.Global
Imports IxroRel
Imports IxroRel.Linq

Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Menu
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Views.Base

Public Class LokerTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Loker built from the row under the most recent right-click, and the input of the history
    ''' menu item. It is Nothing until the first right-click and keeps its value after the context
    ''' menu closes.
    ''' </summary>
    Private AccHis As Loker

    ''' <summary>
    ''' Does nothing at all while GridControl1 has no window handle, so no data is bound and no
    ''' filter is applied in that case.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            ' Status-bar messages are suppressed while IsInitializing is set, here and after the
            ' rebind.
            If Not IsInitializing Then SetStatusLoading()
            ' Replaces the grid's whole data source with a fresh query result, so edits not yet
            ' saved in the view are not kept.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.LokerView, "", False)

            ' Reapplies the current filter text to the newly bound rows and updates the status-bar
            ' count through SetInfo.
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Disposes the page as soon as its form closes.
    ''' </summary>
    Private Sub RoomTabPage_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    ''' <summary>
    ''' Refreshes the status bar whenever this page gets focus or is activated, so it shows this
    ''' page's count after a tab switch.
    ''' </summary>
    Private Sub RoomTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' MySettings.RefreshWhenQuickFilter chooses between reloading from the database, which also
    ''' reapplies the filter, and filtering only the rows already loaded.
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
    ''' The info label is cleared and the count comes from DataRowCount, which counts the data rows
    ''' left after filtering. For example, 40 loaded rows narrowed to 3 show "Count: 3".
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch on, filtering runs only when Enter is pressed. The TextChanged
    ''' handler below covers the opposite setting, so each setting triggers filtering from exactly
    ''' one handler.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch off, every text change filters at once.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Delete is hidden when CanDelete returns 0, while New and Edit take their visibility directly
    ''' from CanInsert and CanUpdate. Data is loaded before the layout step, so the columns of the
    ''' bound data exist when a saved layout is applied to them.
    ''' </summary>
    Private Sub CategoryTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If SQL.CanDelete(thisModule, ObjectTypes.Form) = 0 Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Form)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Form)
        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        SetButtonBackColor()

        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file takes priority; otherwise DefaultHideColumn and RenameColumn run,
        ' and both are empty on this page.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            bisGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If

        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)

        ' Runs last, after the layout and list settings have been applied.
        setDefaultGridview(GridView1)

    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' IsFromKeyPress decides which rows are deleted. From the Delete key, the selected rows are
    ''' used, or the focused row when nothing is selected. From the toolbar button, only the
    ''' selected rows are used.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' Both the module-access check and the delete right must pass; either failure shows the
        ' no-access message and deletes nothing.
        If Not SQL.HasModule(thisModule, ObjectTypes.Form) Then
            ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.Form) = 0 Then
            ShowNoAccess()
            Exit Sub
        End If

        ' An empty view exits quietly, without a prompt.
        If GridView1.DataRowCount = 0 Then Exit Sub

        ' The confirmation appears only when a row is selected or focused; answering No cancels
        ' the whole delete.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow() IsNot Nothing Then
            If ShowDeletePrompt() = vbNo Then
                Exit Sub
            End If
        End If

        Dim HasDeleted As Boolean = False
        Dim objs As New List(Of Object)
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i As Integer In GridView1.GetSelectedRows
                    ' Group rows have no data object behind them, so they are skipped.
                    If GridView1.IsGroupRow(i) Then
                        Continue For
                    End If
                    objs.Add(GridView1.GetRow(i))
                Next
            Else
                If GridView1.GetFocusedRow() IsNot Nothing Then objs.Add(GridView1.GetFocusedRow())
            End If
        Else
            For Each i As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(i) Then
                    Continue For
                End If
                objs.Add(GridView1.GetRow(i))
            Next
        End If

        Dim classObjs As New List(Of Loker)
        ' Each grid row may be a DataRowView, a DataRow or a Loker object; the first two are
        ' mapped with DataRowToObject and anything else is assigned directly to obj.
        For Each objx In objs
            ' The loading status is set once per collected row, not just once.
            If Not IsInitializing Then SetStatusLoading()

            Dim obj As Loker = Nothing
            If TypeOf objx Is DataRowView Then
                obj = DataRowToObject(Of Loker)(CType(objx, DataRowView).Row)
            ElseIf TypeOf objx Is DataRow Then
                obj = DataRowToObject(Of Loker)(CType(objx, DataRow))
            Else
                obj = objx
            End If

            classObjs.Add(obj)

        Next

        ' classObjs is never Nothing here, so only the count matters. The stored procedure is
        ' skipped when nothing was collected, for example after a button press with a focused row
        ' but no selection.
        If classObjs IsNot Nothing AndAlso classObjs.Count > 0 Then
            ' All collected rows are passed in one call, and the grid reloads only when that call
            ' reports success.
            If SQL.DeleteLokerWithSP(classObjs, Nothing, True) Then
                HasDeleted = True
            End If
        End If

        ' Resets the status even while IsInitializing is set, unlike RefreshData.
        SetStatusReady()
        If HasDeleted Then
            RefreshData()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    ''' <summary>
    ''' GetSelectedRows is evaluated once when the loop starts, so unselecting each row after
    ''' opening its editor does not disturb the iteration. Each non-group selected row gets its own
    ''' edit form.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then Continue For
            EditLokerForm(GridView1.GetRow(i))
            GridView1.UnselectRow(i)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewLoker()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Both handlers see every cell click, but each acts only on its own button: left double-click
    ''' or right click.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' Delete is handled on KeyUp and passes True, so a focused row without a selection can still
    ''' be deleted. KeyDown is used separately for space-bar selection.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub

    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' The caption picks the click handler: the three freeze captions get their own handlers, and
    ''' any other caption, such as the rename caption, falls through to RenameHeader. The target
    ''' column is kept in Tag for that handler.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim item As DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                item = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                item = New DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                item = New DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                item = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' Ignores senders that are not DXMenuItem, then reads the target column from the item's Tag.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)

            setFreezeLeft(GridView1, Column)
        End If
    End Sub

    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)

            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub

    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)

            setFreezeRight(GridView1, Column)
        End If
    End Sub

    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub


    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item As New DXMenuItem(Caption, AddressOf FormatColumn)
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' Items are added only to column-header menus that have a column. For example, a Decimal
    ''' column that is not frozen gets six items: rename, change type, add column, format, freeze
    ''' left and freeze right. A Left- or Right-fixed column gets a single unfreeze item instead of
    ''' the two freeze items.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim column As GridViewColumnMenu = CType(e.Menu, GridViewColumnMenu)
            If column.Column IsNot Nothing Then
                column.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, column.Column))
                Dim item As New DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                item.Tag = column.Column
                column.Items.Add(item)

                column.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, column.Column))
                ' The remove item is offered only for columns that IsFieldUnboundExpression
                ' accepts.
                If IsFieldUnboundExpression(column.Column) Then
                    column.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, column.Column))
                End If

                ' Formatting is offered only for Date, Integer, Decimal and Byte, the same types
                ' that FormatColumn maps to a FormatType.
                If (column.Column.ColumnType Is GetType(Date) Or column.Column.ColumnType Is GetType(Integer) Or column.Column.ColumnType Is GetType(Decimal) Or column.Column.ColumnType Is GetType(Byte)) Then
                    column.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, column.Column))
                End If

                If column.Column.Fixed = FixedStyle.Left Or column.Column.Fixed = FixedStyle.Right Then
                    column.Items.Add(CreateDXMenuItem(unFreezeCaption, column.Column))
                Else
                    column.Items.Add(CreateDXMenuItem(freezeLeftCaption, column.Column))
                    column.Items.Add(CreateDXMenuItem(freezeRightCaption, column.Column))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The data is reloaded after the type change so the grid rebinds with the changed column.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the tagged column from GridView1's column collection; a Tag that is not a column
    ''' leaves the grid unchanged.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)

            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The item built here is wired to RemoveField.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As New DXMenuItem(Caption, AddressOf RemoveField)
        item.Tag = Column
        Return item
    End Function


    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        item.Tag = Column
        Return item
    End Function


    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)

            bisGlobalFunction.AddUnboundColumn(Column)

        End If
    End Sub
    ''' <summary>
    ''' Date columns get DateTime formatting, and Integer, Decimal and Byte columns get Numeric
    ''' formatting. Any other type keeps FormatType None while still receiving the format string.
    ''' </summary>
    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)

            Dim Format As String = FormatColumnResult(Column)
            Dim fmtType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType Is GetType(Date) Then
                fmtType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                fmtType = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = fmtType
            Column.DisplayFormat.FormatString = Format

            ' Also writes the format string to the column that GridView1 finds under the same
            ' FieldName.
            GridView1.Columns.Item(Column.FieldName).DisplayFormat.FormatString = Format
        End If
    End Sub

    ''' <summary>
    ''' LayoutFolder is joined to the file name with no separator added, so it must already end in
    ''' one. For example, "Layouts\" gives "Layouts\LokerTabPage.xml". SaveLayout writes this file
    ''' and Load reads it.
    ''' </summary>
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "LokerTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        bisGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
    End Sub

    ''' <summary>
    ''' An empty or whitespace-only answer leaves the caption unchanged. Otherwise both the tagged
    ''' column and the column looked up by FieldName are renamed.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, GridColumn)

            Dim result As String = RenameColumnResult(Column)
            If result.Trim <> "" Then
                Column.Caption = result
                GridView1.Columns.Item(Column.FieldName).Caption = result
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a left-button double-click opens the editor, and it opens for the focused row.
    ''' </summary>
    Public Sub RowCellDoubleClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim obj As Object = GridView1.GetFocusedRow

                EditLokerForm(obj)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The focused row is converted to Loker in the same three ways as in DeleteObject, but with
    ''' SQL.ConvertToObject. The context menu opens at the click location on GridControl1 only when
    ''' a Loker was obtained; otherwise AccHis becomes Nothing and the history item does nothing.
    ''' </summary>
    Public Sub RowcellRightClick(ByVal e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim obj As Object = GridView1.GetFocusedRow

            If TypeOf obj Is DataRow Then
                Dim r = CType(obj, DataRow)
                AccHis = SQL.ConvertToObject(Of Loker)(r)
            ElseIf TypeOf obj Is DataRowView Then
                Dim rv = CType(obj, DataRowView)
                AccHis = SQL.ConvertToObject(Of Loker)(rv.Row)
            Else
                AccHis = CType(obj, Loker)
            End If
            If AccHis Is Nothing Then
                Return
            Else
                Me.ContextMenuStrip1.Show(GridControl1, e.Location)

            End If
        End If
    End Sub

    Public Sub RowStyle(ByVal sender As Object, ByVal e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    ''' <summary>
    ''' Writes to LayoutName, the file that Load checks on the next opening.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    ''' <summary>
    ''' Passes the checkbox's current state, so unchecking it clears the selection through the same
    ''' call.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' The module key used by every permission check on this page.
    ''' </summary>
    Public ReadOnly Property thisModule() As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.Loker
        End Get
    End Property
    ''' <summary>
    ''' Forwards key-down events so the space bar can toggle the selector cell of the current row.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Shows the change history of the last right-clicked row and does nothing before any
    ''' right-click.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis Is Nothing Then Exit Sub
        DataLogHistory(AccHis)
    End Sub

End Class
