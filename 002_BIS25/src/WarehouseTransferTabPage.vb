' Shows warehouse transfer records in a DevExpress grid and implements TabPageInterface, so the
' main form can drive refresh, filtering, editing, deleting, saving and printing through one
' contract. RefreshData builds a query fragment from the optional date range and binds the result
' to the grid. It then reapplies the text quick filter, and that filter updates the status-bar
' count through SetInfo. The column-header context menu builds items that carry the clicked
' GridColumn in their Tag, and every menu handler reads the column back from there. A right-click
' stores the clicked record in AccHis, which the history menu item later reads.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel.Linq
Public Class WarehouseTransferTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Opens the edit form once for each selected row. The handle array is captured before the
    ''' loop, so unselecting rows along the way does not change which rows are visited.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        Dim RowHandles() As Integer = GridView1.GetSelectedRows

        For Each RowHandle As Integer In RowHandles
            ' Group rows carry no record to edit, so they are skipped.
            If GridView1.IsGroupRow(RowHandle) Then Continue For
            EditWarehouseTransferForm(GridView1.GetRow(RowHandle))
            GridView1.UnselectRow(RowHandle)
        Next
    End Sub

    ''' <summary>
    ''' Calls made before the grid control has a window handle do nothing, so date-picker or
    ''' checkbox events raised during construction do not query the database.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            ' While the page is initializing, the status bar is left alone.
            If Not IsInitializing Then SetStatusLoading()

            Dim SQLQuery As String = ""
            ' Both ends of the range are formatted as yyyy-MM-dd and compared with >= and <=, so
            ' the range includes both picked days. PutAndOrWhere is given the current fragment
            ' together with the condition that should be joined to it.
            If DateCheckBox.Checked Then SQLQuery = PutAndOrWhere(SQLQuery, DbTable.WarehouseTransfer & "." & DbColumns.WarehouseTransferDate & " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & DbTable.WarehouseTransfer & "." & DbColumns.WarehouseTransferDate & " <= '" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
            ' The ordering is appended whether or not a date filter exists. With the checkbox
            ' cleared, the fragment is only the ORDER BY clause, and the newest transfers come
            ' first.
            SQLQuery = SQLQuery & " ORDER BY " & DbColumns.WarehouseTransferDate & " desc"
            ' Assigning a new data source replaces the rows bound earlier.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.WarehouseTransferInherit, SQLQuery, False)
            ' The text filter is reapplied, so a reload does not discard what the user typed.
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()

        End If
    End Sub
    Public Sub Filter() Implements TabPageInterface.Filter
        ' With RefreshWhenQuickFilter on, the page reloads from the database, and that reload ends
        ' in QuickFilter anyway. Otherwise only the rows already loaded are filtered.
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

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.BackColor

    End Sub
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows the view currently shows, so the number follows the
        ' quick filter.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' Permissions set toolbar visibility first. RefreshData runs before any layout work, so the
    ''' grid has columns from the bound data for RestoreLayout or RenameColumn to act on.
    ''' </summary>
    Private Sub WarehouseTransferTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The Delete button is hidden only when the delete right is None. The New and Edit buttons
        ' follow the boolean results of CanInsert and CanUpdate.
        If SQL.CanDelete(thisModule, Query.ObjectTypes.[Module]) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, Query.ObjectTypes.[Module])
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, Query.ObjectTypes.[Module])

        SetButtonBackColor()
        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        RefreshData()

        AddColumn(GridView1)
        ' A saved layout file takes precedence. The default hiding and date formatting are applied
        ' only when no such file exists.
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

    Private Sub MembersTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub MembersTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewWarehouseTransfer()
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Private Sub ToolStripCheckBox1_CheckChanged(sender As Object, e As EventArgs) Handles ToolStripCheckBox1.CheckChanged
        SelectAll()
    End Sub

    ''' <summary>
    ''' In Enter-to-search mode, only the Enter key (character 13) triggers Filter. The TextChanged
    ''' handler below covers the other mode by filtering on every text change.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(13) Then
                Filter()
            End If
        End If

    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then Filter()

    End Sub

    ''' <summary>
    ''' Checks module access and then the delete right, showing the no-access message on either
    ''' failure. IsFromKeyPress chooses which rows are deleted: the Delete key uses the selected
    ''' rows, or the focused row when nothing is selected, while the toolbar path uses the selected
    ''' rows only.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject

        If Not SQL.HasModule(thisModule, Query.ObjectTypes.[Module]) Then
            ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(thisModule, Query.ObjectTypes.[Module]) = AuthorizeType.None Then
            ShowNoAccess()
            Exit Sub
        End If

        ' An empty grid leaves nothing to delete and no prompt is shown.
        If GridView1.DataRowCount = 0 Then Exit Sub

        ' Answering No at the confirmation prompt ends the whole operation before any rows are
        ' collected.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If ShowDeletePrompt() = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Dim IsRefresh As Boolean = False
        Dim RowHandles As New List(Of Object)


        If IsFromKeyPress Then
            If GridView1.GetSelectedRows().Length > 0 Then
                For Each RowHandle As Integer In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(RowHandle) Then Continue For
                    RowHandles.Add(GridView1.GetRow(RowHandle))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then RowHandles.Add(GridView1.GetFocusedRow)
            End If

        Else
            For Each RowHandle As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(RowHandle) Then Continue For
                RowHandles.Add(GridView1.GetRow(RowHandle))
            Next
        End If


        ' Depending on how the grid was bound, a row arrives as a DataRowView, a DataRow or a
        ' WarehouseTransfer, and each form is converted to a WarehouseTransfer here.
        Dim ListOf As New List(Of WarehouseTransfer)
        For Each RowHandle As Object In RowHandles
            SetStatusLoading()
            Dim WarehouseTransferData As WarehouseTransfer = Nothing
            If TypeOf (RowHandle) Is DataRowView Then
                WarehouseTransferData = CType(RowHandle, DataRowView).Row.DataRowToObject(Of WarehouseTransfer)
            ElseIf TypeOf (RowHandle) Is DataRow Then
                WarehouseTransferData = CType(RowHandle, DataRow).DataRowToObject(Of WarehouseTransfer)
            Else
                WarehouseTransferData = CType(RowHandle, WarehouseTransfer)
            End If
            ListOf.Add(WarehouseTransferData)
        Next

        ' The stored-procedure delete runs only for a non-empty list, and the grid is reloaded
        ' only when that delete reports success.
        If ListOf IsNot Nothing AndAlso ListOf.Count > 0 Then
            If SQL.DeleteWarehouseTransferWithSP(ListOf, Nothing, True) Then IsRefresh = True
        End If

        ' The status is reset whether or not the delete succeeded.
        SetStatusReady()
        If IsRefresh Then RefreshData()

    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' IsMultiSelect is passed along with the view, so the shared save routine knows the view's
        ' selection mode.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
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

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' A single click event handles two gestures. A left double-click (Clicks = 2) opens the
    ''' editor, and a right click prepares the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' The Delete key is handled on KeyUp and takes the keyboard path, which falls back to the
    ''' focused row.
    ''' </summary>
    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

    ''' <summary>
    ''' The target column travels in the menu item's Tag. A blank or whitespace-only answer leaves
    ''' the caption unchanged.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim findItem As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim findColumn As DevExpress.XtraGrid.Columns.GridColumn = findItem.Tag

            Dim userInputCaption As String = RenameColumnResult(findColumn)
            If userInputCaption.Trim <> "" Then


                findColumn.Caption = userInputCaption

                'rename column di grid view karena layout belum di save, maka ketika refresh belum pakai xml yang baru
                GridView1.Columns(findColumn.FieldName).Caption = userInputCaption
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds a Format item whose click runs FormatColumn on the column stored in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim ItemMenu As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        ItemMenu.Tag = Column
        Return ItemMenu
    End Function
    ''' <summary>
    ''' Only column-header menus are extended. Remove is offered only for unbound expression
    ''' columns, and Format only for Date, Integer, Decimal and Byte columns. For example, a column
    ''' fixed to the left gets only the unfreeze item, while an unfixed column gets both freeze-left
    ''' and freeze-right.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim hitInfo As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If hitInfo.Column IsNot Nothing Then
                ' DxItemMenuRenameName matches none of the freeze captions, so CreateDXMenuItem
                ' wires this item to RenameHeader.
                hitInfo.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, hitInfo.Column))
                Dim ChangeColumnType As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                ChangeColumnType.Tag = hitInfo.Column
                hitInfo.Items.Add(ChangeColumnType)

                hitInfo.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, hitInfo.Column))

                If IsFieldUnboundExpression(hitInfo.Column) Then
                    hitInfo.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, hitInfo.Column))
                End If
                If hitInfo.Column.ColumnType = GetType(Date) Or hitInfo.Column.ColumnType = GetType(Integer) Or hitInfo.Column.ColumnType = GetType(Decimal) Or hitInfo.Column.ColumnType = GetType(Byte) Then
                    hitInfo.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, hitInfo.Column))
                End If


                If hitInfo.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or hitInfo.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    hitInfo.Items.Add(CreateDXMenuItem(unFreezeCaption, hitInfo.Column))

                Else
                    hitInfo.Items.Add(CreateDXMenuItem(freezeLeftCaption, hitInfo.Column))
                    hitInfo.Items.Add(CreateDXMenuItem(freezeRightCaption, hitInfo.Column))
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' After ChangeColumnTypeFunc runs on the view, the grid data is reloaded.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the tagged column from this view only, and does nothing when the Tag holds no
    ''' column.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim findItem As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim findColumn As DevExpress.XtraGrid.Columns.GridColumn = findItem.Tag

            If findColumn IsNot Nothing Then
                GridView1.Columns.Remove(findColumn)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The item's click runs RemoveField, with the column carried in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim ItemRemovefiled As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        ItemRemovefiled.Tag = Column
        Return ItemRemovefiled
    End Function
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim ItemAddcolumn As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        ItemAddcolumn.Tag = Column
        Return ItemAddcolumn
    End Function

    ''' <summary>
    ''' Passes the column that was right-clicked to the shared routine that adds unbound columns.
    ''' </summary>
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim findItem As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim findColumn As DevExpress.XtraGrid.Columns.GridColumn = findItem.Tag

            BISGlobalFunction.AddUnboundColumn(findColumn)
        End If
    End Sub

    ''' <summary>
    ''' Asks the user for a format string and picks the format type from the column's data type. For
    ''' example, a Decimal column given "n2" becomes Numeric with "n2", while any type not listed
    ''' falls back to None.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim findItem As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim findColumn As DevExpress.XtraGrid.Columns.GridColumn = findItem.Tag
            Dim ResultCaption As String = FormatColumnResult(findColumn)
            Dim DefaultFormat As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If findColumn.ColumnType = GetType(Date) Then
                DefaultFormat = DevExpress.Utils.FormatType.DateTime
            ElseIf findColumn.ColumnType = GetType(Integer) Or findColumn.ColumnType = GetType(Decimal) Or findColumn.ColumnType = GetType(Byte) Then
                DefaultFormat = DevExpress.Utils.FormatType.Numeric
            End If

            findColumn.DisplayFormat.FormatType = DefaultFormat
            findColumn.DisplayFormat.FormatString = ResultCaption
            ' The string is also set on the view's column with the same field name, so the change
            ' shows even before the layout is saved.
            GridView1.Columns(findColumn.FieldName).DisplayFormat.FormatString = ResultCaption

        End If
    End Sub
    ''' <summary>
    ''' The caption decides the handler. The three freeze captions map to their own handlers, and
    ''' any other caption produces a rename item.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim ItemMenu As DevExpress.Utils.Menu.DXMenuItem = Nothing

        Select Case Caption
            Case freezeLeftCaption
                ItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                ItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                ItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreezeColumn)
            Case Else
                ItemMenu = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        ItemMenu.Tag = Column
        Return ItemMenu
    End Function
    ''' <summary>
    ''' Freezes the column stored in the clicked item's Tag to the left edge of the view.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim findItem As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim findColumn As DevExpress.XtraGrid.Columns.GridColumn = findItem.Tag
            SetFreezeLeft(GridView1, findColumn)
        End If
    End Sub

    ''' <summary>
    ''' Releases the frozen column stored in the clicked item's Tag.
    ''' </summary>
    Private Sub unFreezeColumn(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim findItem As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim findColumn As DevExpress.XtraGrid.Columns.GridColumn = findItem.Tag
            BISGlobalFunction.UnFreeze(GridView1, findColumn)
        End If
    End Sub
    ''' <summary>
    ''' Freezes the column stored in the clicked item's Tag to the right edge of the view.
    ''' </summary>
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim findItem As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim findColumn As DevExpress.XtraGrid.Columns.GridColumn = findItem.Tag
            SetFreezeRight(GridView1, findColumn)
        End If
    End Sub

    ''' <summary>
    ''' Writes to the same file that the Load handler restores from at startup.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        Dim xmlFileName As String = LayoutName
        BISGlobalFunction.SaveLayout(GridView1, xmlFileName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        ' The checkbox state decides whether the shared routine selects or clears every row.
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub
    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn

    End Sub


    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    Public Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub
    ''' <summary>
    ''' LayoutFolder is joined directly to the file name, so it has to end with a path separator for
    ''' the file to land inside that folder.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "WarehouseTransferTabPage.xml"
        End Get
    End Property

    ''' <summary>
    ''' Despite its name, this changes no captions. It only gives the transfer-date column the
    ''' DateTime type and the configured date format, and only when that column exists.
    ''' </summary>
    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns.ColumnByFieldName(DbColumns.WarehouseTransferDate) IsNot Nothing Then
            grid.Columns(DbColumns.WarehouseTransferDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.WarehouseTransferDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If


    End Sub
    ''' <summary>
    ''' The record is taken from the focused row, which a click has already moved to the clicked
    ''' row.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim rData As Object = GridView1.GetFocusedRow
                EditWarehouseTransferForm(rData)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The focused row is converted to a WarehouseTransfer whatever its bound form, and the context
    ''' menu opens only when that conversion yields a record.
    ''' </summary>
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim rData As Object = GridView1.GetFocusedRow
            If TypeOf rData Is DataRow Then
                Dim r As DataRow = CType(rData, DataRow)
                AccHis = SQL.ConvertToObject(Of WarehouseTransfer)(r)

            ElseIf TypeOf rData Is DataRowView Then
                Dim r As DataRowView = CType(rData, DataRowView)
                AccHis = SQL.ConvertToObject(Of WarehouseTransfer)(r.Row)
            Else
                AccHis = CType(rData, WarehouseTransfer)
            End If

            If AccHis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If

        End If

    End Sub

    Public Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub
    ''' <summary>
    ''' The module key used by every permission check on this page.
    ''' </summary>
    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.MutasiGudang
        End Get
    End Property


    ''' <summary>
    ''' Holds the record from the most recent right-click and keeps it until the next right-click
    ''' replaces it.
    ''' </summary>
    Private AccHis As WarehouseTransfer

    ''' <summary>
    ''' Hands key events to SelectCellBySpace, which works on GridView1.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub


    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' Each change to a picker reloads at once. With the date checkbox cleared, the query still
    ''' runs but without a date condition.
    ''' </summary>
    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    ''' <summary>
    ''' The pickers are enabled only while the date filter is active, and the grid is reloaded so
    ''' the new filter state takes effect.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked

        RefreshData()
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' The history view opens only after a right-click has stored a record.
        If AccHis IsNot Nothing Then
            DataLogHistory(AccHis)
        End If
    End Sub

End Class
