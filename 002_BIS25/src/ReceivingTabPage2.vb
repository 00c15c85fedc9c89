' Lists receiving records in a DevExpress grid and routes toolbar buttons, grid mouse and key
' events, and column-header menu items into the TabPageInterface members. RefreshData loads the
' rows through SQL.SelectInherit, with an optional inclusive shipping-date range and newest-first
' order, then reapplies the quick text filter and updates the status-bar count. Grid rows may
' arrive as DataRow, DataRowView or Receivings2, so edit, delete, right-click and copy-to each
' turn them into Receivings2 before handing them on. Each header menu item carries its target
' column in Tag, which the shared handlers read back. The Acchis field keeps the last
' right-clicked record so the context menu's history entry knows which record to show.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Linq

Public Class ReceivingTabPage2
    Implements TabPageInterface
    ''' <summary>
    ''' Opens the edit form once for each selected data row, skipping group rows, and unselects each
    ''' row after its edit call returns; with no selection nothing happens.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        Dim SelectedItem() As Integer = GridView1.GetSelectedRows
        For Each item In SelectedItem
            If GridView1.IsGroupRow(item) Then Continue For
            EditReceivingForm2(GridView1.GetRow(item))
            GridView1.UnselectRow(item)
        Next
    End Sub

    ''' <summary>
    ''' Does nothing until the grid control has a window handle, so calls that arrive before the
    ''' control exists, for example from the date pickers or the checkbox, are ignored and Load's
    ''' own call does the first load.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            ' The loading and ready status messages are shown only outside initialization.
            If Not IsInitializing Then
                SetStatusLoading()
            End If

            Dim OriginalWhereClause As String = ""
            ' Only the date part of each picker is used and both bounds are inclusive, so the time
            ' of day shown in a picker has no effect on which rows match.
            If DateCheckBox.Checked = True Then
                OriginalWhereClause = PutAndOrWhere(OriginalWhereClause, DbTable.Receiving2 & "." & DbColumns.ShippingDate & " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & DbTable.Receiving2 & "." & DbColumns.ShippingDate & " <= '" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
            End If
            ' The ordering is appended whether or not a range was added, so with the date filter
            ' off the clause passed on holds only the ORDER BY part.
            OriginalWhereClause &= " ORDER BY " & DbColumns.ShippingDate & " desc"
            ' Replaces the whole data source, so any selection or focus on the old rows is lost.
            GridControl1.DataSource = SQL.SelectInherit(EnumSelectInheritType.ReceivingView2, OriginalWhereClause, False)

            ' The text filter is reapplied to the fresh rows, and QuickFilter also refreshes the
            ' count in the status bar.
            QuickFilter()


            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' The second argument passes on whether the grid allows multiple selection.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor()

    End Sub

    Private Sub ShippingTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Focus and activation both refresh the status bar, so it shows this page's count again when
    ''' the user returns to it.
    ''' </summary>
    Private Sub ShippingInTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' RefreshWhenQuickFilter chooses between a full requery, which ends with QuickFilter
        ' itself, and filtering only the rows already loaded.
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
    ''' DataRowCount counts the data rows left after filtering, so the count follows the quick
    ''' filter.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub ShippingTabPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The delete button is hidden only when CanDelete returns AuthorizeType.None, while the
        ' new and edit buttons take their visibility directly from the insert and update checks.
        If SQL.CanDelete(thisModule, ObjectTypes.Receivings2) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Receivings2)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Receivings2)


        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        CopyToToolStripButton.Image = GetSysImage(SysFileName.CopyTo)
        SetFormIcon(Me)
        ' Data is loaded before any layout work, because RenameColumn looks columns up by field
        ' name and can only format columns the data source has already created.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file, when present, replaces both DefaultHideColumn and RenameColumn, so
        ' column visibility and date formats then come from the file.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
            RenameColumn(GridView1)
        End If
        ' The list-view and tool-strip settings are applied after either layout path, so they sit
        ' on top of whatever the layout set.
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)

        setDefaultGridview(GridView1)

    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewReceiving2()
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

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch on, filtering waits for the Enter key (character 13); otherwise
        ' the TextChanged handler below filters on every edit, so only one of the two paths runs
        ' for a given setting.
        If MySettings.PressEnterToSearch = True Then
            If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then Filter()
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If MySettings.PressEnterToSearch = False Then Filter()
    End Sub
    ''' <summary>
    ''' Checks module access and then delete rights, and each failure shows the no-access message
    ''' and stops. An empty grid returns silently. The prompt appears only when a row is selected or
    ''' focused, and answering No stops before anything is deleted.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        Dim moduleItem As ModuleItemTypes = thisModule
        If SQL.HasModule(moduleItem, ObjectTypes.Receivings2) = False Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If SQL.CanDelete(moduleItem, ObjectTypes.Receivings2) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If GridView1.DataRowCount = 0 Then Exit Sub
        Dim CountSelectedRow As Integer = GridView1.SelectedRowsCount
        If CountSelectedRow > 0 Or GridView1.GetFocusedRow Is Nothing = False Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Dim Confirmed As Boolean = False
        Dim tempListObject As New List(Of Object)
        ' The Delete-key path falls back to the focused row when no rows are selected, while the
        ' toolbar path collects only selected rows; in both paths group rows are skipped.
        If IsFromKeyPress = True Then
            If GridView1.GetSelectedRows.Length > 0 Then
                Dim SelectedItem() As Integer = GridView1.GetSelectedRows
                For Each Item In SelectedItem
                    If GridView1.IsGroupRow(Item) Then Continue For
                    tempListObject.Add(GridView1.GetRow(Item))
                Next
            ElseIf GridView1.GetFocusedRow IsNot Nothing Then
                tempListObject.Add(GridView1.GetFocusedRow)
            End If
        Else
            Dim SelectedItem() As Integer = GridView1.GetSelectedRows
            For Each item In SelectedItem
                If GridView1.IsGroupRow(item) Then Continue For
                tempListObject.Add(GridView1.GetRow(item))
            Next
        End If
        Dim daftarReceiving As New List(Of Receivings2)
        ' Each row object becomes a Receivings2: a DataRowView through its underlying Row, a
        ' DataRow directly, and any other object by a cast.
        For Each ObjectInTempObject As Object In tempListObject
            If IsInitializing = False Then
                SetStatusLoading()
            End If
            Dim xdaftarReceiving As Receivings2 = Nothing
            If TypeOf ObjectInTempObject Is DataRowView Then
                xdaftarReceiving = LinQDataset.DataRowToObject(Of Receivings2)(CType(ObjectInTempObject, DataRowView).Row)
            ElseIf TypeOf ObjectInTempObject Is DataRow Then
                xdaftarReceiving = LinQDataset.DataRowToObject(Of Receivings2)(CType(ObjectInTempObject, DataRow))
            Else
                xdaftarReceiving = CType(ObjectInTempObject, Receivings2)
            End If
            daftarReceiving.Add(xdaftarReceiving)
        Next
        ' The whole list goes to DeleteReceiving2WithSP in one call; only a True result sets
        ' Confirmed and triggers the reload, while the status returns to ready either way.
        If Not daftarReceiving Is Nothing AndAlso daftarReceiving.Count > 0 Then
            If SQL.DeleteReceiving2WithSP(daftarReceiving, Nothing, True) Then
                Confirmed = True
            End If
        End If

        SetStatusReady()
        If Confirmed Then RefreshData()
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
    ''' Both handlers receive every cell click and each checks the mouse button itself: a left
    ''' double-click opens the editor, and a right click opens the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' Passes True so that deleting from the keyboard can use the focused row when nothing is
        ' selected.
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub

    ''' <summary>
    ''' Adds no extra columns for this page.
    ''' </summary>
    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' The caption picks the handler: the three freeze and unfreeze captions get their own
    ''' handlers, and any other caption, such as the rename caption, falls through to RenameHeader.
    ''' The column goes into Tag so the handler knows which column to act on.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                menuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeLeft))
            Case freezeRightCaption
                menuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf freezeRight))
            Case unFreezeCaption
                menuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf unFreezeColumn))
            Case Else
                menuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        End Select
        menuItem.Tag = Column
        Return menuItem
    End Function
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        ' Senders that are not DXMenuItem are ignored; the column comes back out of the Tag set
        ' when the item was created.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Col As DevExpress.XtraGrid.Columns.GridColumn = CType(DxMenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            SetFreezeLeft(GridView1, Col)
        End If
    End Sub
    Private Sub unFreezeColumn(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Col As DevExpress.XtraGrid.Columns.GridColumn = CType(DxMenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Col)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Col As DevExpress.XtraGrid.Columns.GridColumn = CType(DxMenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            SetFreezeRight(GridView1, Col)
        End If
    End Sub
    ''' <summary>
    ''' This page draws cells, computes summaries, hides default columns and styles rows with no
    ''' custom behavior.
    ''' </summary>
    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        ' Wires the item to FormatColumn and stores the column in Tag.
        Dim menuItem As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        menuItem.Tag = Column
        Return menuItem
    End Function

    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Adds items only to column-header menus that belong to a column. For example, a Decimal
        ' column that is not fixed gets rename, change type, add column, format, freeze left and
        ' freeze right, six items in all.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim column As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If column.Column IsNot Nothing Then
                column.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, column.Column))
                Dim menuItem As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", New EventHandler(AddressOf ChangeColumnTypeHeader))
                menuItem.Tag = column.Column
                column.Items.Add(menuItem)
                column.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, column.Column))
                ' The remove item is offered only for columns that IsFieldUnboundExpression
                ' accepts.
                If IsFieldUnboundExpression(column.Column) Then
                    column.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, column.Column))
                End If
                ' These four types match the checks in FormatColumn, where Date becomes DateTime
                ' and the other three become Numeric, so the format item appears only where a
                ' format type can be set.
                If column.Column.ColumnType Is GetType(Date) Or column.Column.ColumnType Is GetType(System.Int32) Or column.Column.ColumnType Is GetType(Decimal) Or column.Column.ColumnType Is GetType(Byte) Then
                    column.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, column.Column))
                End If

                ' A column fixed on either side offers only unfreeze; an unfixed column offers
                ' both freeze directions.
                If column.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or column.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    column.Items.Add(CreateDXMenuItem(unFreezeCaption, column.Column))
                Else
                    column.Items.Add(CreateDXMenuItem(freezeLeftCaption, column.Column))
                    column.Items.Add(CreateDXMenuItem(freezeRightCaption, column.Column))
                End If

            End If
        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ' Reloads the data after the type change so the grid shows rows under the changed column.
        ChangeColumnTypeFunc(GridView1, sender)
        refreshdata()
    End Sub
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        ' Removes the column named in Tag from GridView1, and does nothing when Tag is empty.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Col As DevExpress.XtraGrid.Columns.GridColumn = CType(DxMenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            If Not Col Is Nothing Then
                GridView1.Columns.Remove(Col)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        ' Wires the item to RemoveField and stores the column in Tag.
        Dim menuItem As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        menuItem.Tag = Column
        Return menuItem
    End Function
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        ' Wires the item to AddUnboundColumn and stores the column in Tag, and that column is
        ' passed on to BISGlobalFunction.AddUnboundColumn.
        Dim menuItem As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        menuItem.Tag = Column
        Return menuItem
    End Function
    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Col As DevExpress.XtraGrid.Columns.GridColumn = CType(DxMenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(Col)
        End If
    End Sub

    Public Sub FormatColumn(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Col As DevExpress.XtraGrid.Columns.GridColumn = CType(DxMenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            ' The format string comes from FormatColumnResult, and the format type comes from the
            ' column's data type. For example, a Decimal column gets FormatType.Numeric, and a
            ' type outside the four checked ones keeps FormatType.None.
            Dim format As String = BISGlobalFunction.FormatColumnResult(Col)
            Dim colFormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Col.ColumnType Is GetType(Date) Then
                colFormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Col.ColumnType Is GetType(System.Int32) Or Col.ColumnType Is GetType(Decimal) Or Col.ColumnType Is GetType(Byte) Then
                colFormatType = DevExpress.Utils.FormatType.Numeric
            End If
            Col.DisplayFormat.FormatType = colFormatType
            Col.DisplayFormat.FormatString = format
            ' The same format string is also written to the grid's column found by FieldName.
            GridView1.Columns(Col.FieldName).DisplayFormat.FormatString = format
        End If


    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The file name is appended directly to LayoutFolder with no separator added, so
            ' LayoutFolder must end with a path separator for the file to land inside that folder.
            Return GlobalModule.LayoutFolder & "ReceivingTabPage2.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    ''' <summary>
    ''' Sets display formats rather than captions: ShippingDate and ShipDate use the short
    ''' DateFormat, and ValidateOn uses LongDateFormat. Each column is skipped when the grid does
    ''' not have it.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If Not grid.Columns(DbColumns.ShippingDate) Is Nothing Then
            grid.Columns(DbColumns.ShippingDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.ShippingDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If
        If Not grid.Columns(DbColumns.ShipDate) Is Nothing Then
            grid.Columns(DbColumns.ShipDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.ShipDate).DisplayFormat.FormatString = MySettings.DateFormat
        End If
        If Not grid.Columns(DbColumns.ValidateOn) Is Nothing Then
            grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatString = MySettings.LongDateFormat
        End If
    End Sub

    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim DxMenuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Col As DevExpress.XtraGrid.Columns.GridColumn = CType(DxMenuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim result As String = RenameColumnResult(Col)
            ' A blank or whitespace-only result leaves the caption unchanged.
            If result.Trim <> "" Then
                Col.Caption = result
                GridView1.Columns(Col.FieldName).Caption = result
            End If
        End If
    End Sub

    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' Only a left-button click with a click count of 2 opens the editor, and it edits the
        ' focused row.
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        If e.Clicks = 2 Then
            Dim obj As Object = GridView1.GetFocusedRow()
            EditReceivingForm2(obj)
        End If
    End Sub
    ''' <summary>
    ''' Holds the record most recently right-clicked. It is set in RowcellRightClick and read by the
    ''' history menu item, and it stays set after the menu closes.
    ''' </summary>
    Dim Acchis As Receivings2
    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim obj As Object = GridView1.GetFocusedRow()

            ' Uses the same three row shapes as delete and copy-to, and the context menu is shown
            ' only when a record comes out of the conversion.
            If TypeOf obj Is DataRow Then
                Dim dr As DataRow = CType(obj, DataRow)
                Acchis = SQL.ConvertToObject(Of Receivings2)(dr)
            ElseIf TypeOf obj Is DataRowView Then
                Dim drv As DataRowView = CType(obj, DataRowView)
                Acchis = SQL.ConvertToObject(Of Receivings2)(drv.Row)
            Else
                Acchis = CType(obj, Receivings2)
            End If
            If Not Acchis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)

            End If

        End If
    End Sub

    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        ' Passes the checkbox state so that checking it selects all rows and unchecking clears the
        ' selection, as decided by MainForm.SelectAll.
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Used for the permission checks in Load and DeleteObject.
    ''' </summary>
    Public ReadOnly Property thisModule As BISFramework.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.Receivings2
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Key-down events reach SelectCellBySpace, which handles space-key selection in the grid.
        SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        ' Each picker change requeries; the pickers are disabled while the date filter is off, so
        ' the user can't change them then.
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' The pickers follow the checkbox, and the requery then applies or drops the date range.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        ' Shows the history of the record kept from the last right click, and nothing when no
        ' record has been right-clicked yet.
        If Acchis IsNot Nothing Then
            DataLogHistory(Acchis)
        End If

    End Sub

    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        ' Returns when nothing is selected; otherwise the selected data rows, without group rows,
        ' are turned into Receivings2 and handed to ImportForm2 as Receiving2 items.
        If GridView1.SelectedRowsCount = 0 Then Exit Sub
        Dim tempListObject As New List(Of Object)
        For Each SelectedItem In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(SelectedItem) Then Continue For
            Dim rowObject = GridView1.GetRow(SelectedItem)
            If TypeOf (rowObject) Is DataRow Then
                Dim row As DataRow = CType(rowObject, DataRow)
                tempListObject.Add(SQL.ConvertToObject(Of Receivings2)(row))
            ElseIf TypeOf (rowObject) Is DataRowView Then
                Dim rowview As DataRowView = CType(rowObject, DataRowView)
                tempListObject.Add(SQL.ConvertToObject(Of Receivings2)(rowview.Row))
            Else
                tempListObject.Add(CType(rowObject, Receivings2))
            End If
        Next
        Dim importform As New ImportForm2
        importform.SelectedObject = tempListObject
        importform.ImportType = ImportForm2.Type.Receiving2
        ' The selection is cleared only when the dialog returns OK, so a cancelled copy keeps the
        ' rows selected.
        If importform.ShowDialog = Windows.Forms.DialogResult.OK Then
            GridView1.ClearSelection()
        End If
    End Sub
End Class
