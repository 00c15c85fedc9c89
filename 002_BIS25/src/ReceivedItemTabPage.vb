' Shows received-item records in a DevExpress grid and lets the user refresh, filter, create,
' edit, delete, print, save the layout, copy rows to the import form and open history views.
' RefreshData builds a SQL criteria string from the login role's supplier restriction and the
' optional date range, binds the result, then calls QuickFilter, which reapplies the text filter
' and calls SetInfo to update the status-bar count. Column header menus are built in
' GridViewPopupMenuShowing through the CreateDXMenuItem factories. Each factory stores the target
' column in the menu item's Tag, and the handlers read it back from there. AccHis carries the last
' right-clicked row to the two history menu handlers.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraGrid.Columns
Imports IxroRel.Linq.LinQDataset

Public Class ReceivedItemTabPage : Implements TabPageInterface
    ''' <summary>
    ''' Set only by RowcellRightClick and read by the two history menu handlers, so those handlers
    ''' do nothing until a row has been right-clicked. RefreshData does not clear it.
    ''' </summary>
    Dim AccHis As ReceivedItem = Nothing
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Calls that arrive before the grid control has a window handle do nothing, such as
        ' value-change events raised before the form is shown.
        If GridControl1.IsHandleCreated Then
            ' The status bar is left alone while IsInitializing is set, and the same guard is used
            ' for the ready status below.
            If Not IsInitializing Then SetStatusLoading()
            ' Stays empty when the role's supplier filter method is neither FilterByDetails nor
            ' FilterByCategory, so every supplier's rows are loaded.
            Dim Criteria As String = ""
            If GlobalModule.SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
                Criteria = " where " & GlobalModule.SQL.SupplierIn
            ElseIf GlobalModule.SQL.LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
                Criteria = " where " & GlobalModule.SQL.SupplierTypeIn
            End If
            ' Both dates are formatted as yyyy-MM-dd, so the time part is dropped, and both bounds
            ' are inclusive through >= and <=. When the checkbox is off, the picker values are
            ' ignored entirely.
            If DateCheckBox.Checked Then
                Criteria = GlobalModule.PutAndOrWhere(Criteria, DbTable.ReceivedItem & "." & DbColumns.ReceivedDate & " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & DbTable.ReceivedItem & "." & DbColumns.ReceivedDate & " <= '" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")
            End If
            ' ORDER BY is appended after every condition so that it ends the clause, and the
            ' newest received dates come first.
            Criteria = Criteria & " ORDER BY " & DbColumns.ReceivedDate & " desc"
            GridControl1.DataSource = GlobalModule.SQL.SelectInherit(EnumSelectInheritType.ReceivedItemInherit, Criteria, False)
            ' Reapplied after every rebind so the text in the filter box still narrows the new
            ' data and the count in the status bar matches it.
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' The multi-select flag is passed along so the shared save routine can work either on the
        ' selected rows or on the whole view.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub ReceivedItemTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Both focus and activation refresh the status bar, so it shows this tab's row count whenever
    ''' the tab comes to the front.
    ''' </summary>
    Private Sub ReceivedItemTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        SetInfo()
    End Sub

    Private Sub ReceivedItemTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The Delete button is hidden only when CanDelete returns None. New and Edit take their
        ' visibility directly from the CanInsert and CanUpdate results.
        If GlobalModule.SQL.CanDelete(Me.thisModule, ObjectTypes.ReceivedItem) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = GlobalModule.SQL.CanInsert(Me.thisModule, ObjectTypes.ReceivedItem)
        EditToolStripButton.Visible = GlobalModule.SQL.CanUpdate(Me.thisModule, ObjectTypes.ReceivedItem)
        SetButtonBackColor()
        BIS25.GlobalModule.SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)
        CopyToToolStripButton.Image = GetSysImage(SysFileName.CopyTo)
        ' Data is bound before the layout is restored so that the grid has columns for the layout
        ' to apply to. RenameColumn runs after the restore, so its date formats only fill in what
        ' the layout left unformatted.
        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file takes precedence; without one, DefaultHideColumn is used, and it
        ' does nothing on this page.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else : DefaultHideColumn(GridView1)
        End If
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub

    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        Dim thisModule As ModuleItemTypes
        thisModule = Me.thisModule

        ' Two separate checks come first, module access and then delete authority. Failing either
        ' shows the no-access message before anything else happens.
        If Not GlobalModule.SQL.HasModule(thisModule, ObjectTypes.ReceivedItem) Then
            ShowNoAccess()
            Exit Sub
        End If
        If GlobalModule.SQL.CanDelete(thisModule, ObjectTypes.ReceivedItem) = AuthorizeType.None Then
            ShowNoAccess()
            Exit Sub
        End If


        ' An empty grid returns silently, without a prompt.
        If GridView1.DataRowCount = 0 Then Exit Sub

        ' The prompt appears only when a row is selected or focused. With neither, the method goes
        ' on with an empty list, skips the delete call and does not refresh.
        If GridView1.SelectedRowsCount > 0 Or Not GridView1.GetFocusedRow Is Nothing Then
            If ShowDeletePrompt() = MsgBoxResult.No Then Exit Sub
        End If

        Dim success As Boolean = False

        Dim SelectedObject As New List(Of Object)

        ' Pressing the Delete key uses the selected rows and falls back to the focused row when
        ' nothing is selected. The toolbar button uses only the selected rows. Group rows are
        ' skipped in both paths.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each rowHandle As Integer In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(rowHandle) Then
                        Continue For
                    End If
                    SelectedObject.Add(GridView1.GetRow(rowHandle))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then SelectedObject.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each rowHandle As Integer In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(rowHandle) Then
                    SelectedObject.Add(GridView1.GetRow(rowHandle))
                End If
            Next
        End If

        Dim theObj As ReceivedItem
        Dim listobj As New List(Of ReceivedItem)
        ' A grid row may be a DataRowView, a DataRow or already a ReceivedItem, depending on what
        ' SelectInherit bound. The first two are converted with DataRowToObject.
        For Each selected In SelectedObject
            If Not IsInitializing Then SetStatusLoading()
            theObj = Nothing
            If TypeOf selected Is DataRowView Then
                theObj = DataRowToObject(Of ReceivedItem)(CType(selected, DataRowView).Row)
            ElseIf TypeOf selected Is DataRow Then
                theObj = DataRowToObject(Of ReceivedItem)(CType(selected, DataRow))
            Else
                theObj = CType(selected, ReceivedItem)
            End If
            listobj.Add(theObj)
        Next
        If Not listobj Is Nothing AndAlso listobj.Count > 0 Then
            ' All chosen items go to DeleteRIWithSP in one call. The grid is reloaded only when
            ' that call returns True, so a failed delete leaves the current rows on screen.
            If GlobalModule.SQL.DeleteRIWithSP(listobj, Nothing, True) Then
                success = True
            End If
        End If
        ' Runs whether or not the delete succeeded, unlike the loading status above.
        SetStatusReady()
        If success Then
            RefreshData()
        End If
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' When RefreshWhenQuickFilter is set, the data is reloaded from the database, and that
        ' reload applies the text filter itself. Otherwise only the rows already loaded are
        ' filtered.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If

    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(Me.GridView1, Me.FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        Mainform.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows the view currently shows after filtering, so the count
        ' follows the quick filter.
        Mainform.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' With PressEnterToSearch set, only the Enter key filters. Otherwise the TextChanged
        ' handler below filters on every edit, so exactly one of the two handlers acts for a given
        ' setting.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(Keys.Enter) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub ToolStripCheckBox1_CheckChanged(sender As Object, e As EventArgs) Handles ToolStripCheckBox1.CheckChanged
        SelectAll()
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        ' Opens one edit form for each selected non-group row and unselects each row after its
        ' form has been opened.
        For Each rowHandle As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(rowHandle) Then
                Continue For
            End If
            EditReceivedItemsForm(GridView1.GetRow(rowHandle))
            GridView1.UnselectRow(rowHandle)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewReceivedItem()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' Shows the received-item history of the row last right-clicked.
        If Not AccHis Is Nothing Then
            DataRIHistory(AccHis)
        End If
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub
    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both handlers receive every click and check the mouse button themselves, so at most one
        ' of them acts on a given click.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub


    Public Sub AddColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' The caption decides the handler. Any caption other than the three freeze captions, such as
    ''' the rename caption, goes to RenameHeader. The column is stored in Tag because the shared
    ''' handlers get only the menu item as sender.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim item As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf Me.freezeLeft))
            Case GlobalModule.freezeRightCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf Me.freezeRight))
            Case GlobalModule.unFreezeCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf Me.unFreeze))
            Case Else
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf Me.RenameHeader))
        End Select
        item.Tag = Column
        Return item
    End Function
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        ' Senders that are not DXMenuItem are ignored. The target column comes from the Tag set
        ' when the menu item was created.
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = CType(menuItem.Tag, GridColumn)
            SetFreezeLeft(GridView1, col)

        End If
    End Sub
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = CType(menuItem.Tag, GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, col)

        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = CType(menuItem.Tag, GridColumn)
            SetFreezeRight(GridView1, col)

        End If
    End Sub
    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf Me.FormatColumn))
        item.Tag = Column
        Return item
    End Function

    Public Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only column header menus are extended, and only when the menu refers to a column. Items
        ' are added in this order: rename, change type, add column, remove field for
        ' unbound-expression columns, format for date and number columns, and then either unfreeze
        ' or both freeze options.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then

            Dim view1 As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)

            If Not view1.Column Is Nothing Then

                view1.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, view1.Column))
                Dim item As DevExpress.Utils.Menu.DXMenuItem
                ' This item is created directly rather than through a factory and points at
                ' ChangeColumnTypeHeader.
                item = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                item.Tag = view1.Column
                view1.Items.Add(item)

                view1.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, view1.Column))

                If IsFieldUnboundExpression(view1.Column) Then
                    view1.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, view1.Column))
                End If
                ' Formatting is offered only for DateTime, Int32, Decimal and Byte columns, which
                ' are the same types FormatColumn maps to a format type.
                If view1.Column.ColumnType Is GetType(DateTime) Or view1.Column.ColumnType Is GetType(Int32) Or view1.Column.ColumnType Is GetType(Decimal) Or view1.Column.ColumnType Is GetType(Byte) Then
                    view1.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, view1.Column))
                End If

                ' A column fixed to the left or right gets only Unfreeze. An unfixed column gets
                ' both freeze options.
                If view1.Column.Fixed = FixedStyle.Left Or view1.Column.Fixed = FixedStyle.Right Then
                    view1.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, view1.Column))
                Else
                    view1.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, view1.Column))
                    view1.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, view1.Column))
                End If

            End If

        End If
    End Sub
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ' The grid is reloaded after the column type changes so the values are read again.
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = CType(menuItem.Tag, GridColumn)
            If Not col Is Nothing Then
                ' A Tag without a column leaves the grid unchanged.
                GridView1.Columns.Remove(col)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        ' This item is wired to RemoveField, not to RemoveUnboundColumn.
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        item.Tag = Column
        Return item
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf Me.AddUnboundColumn))
        item.Tag = Column
        Return item
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = CType(menuItem.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(col)
        End If
    End Sub

    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = CType(menuItem.Tag, GridColumn)
            Dim Result As String
            Dim frmt As DevExpress.Utils.FormatType
            ' FormatColumnResult supplies the format string, and the column type picks the format
            ' type. For example, a Decimal column gets Numeric, a DateTime column gets DateTime,
            ' and any other type gets None.
            Result = FormatColumnResult(col)
            frmt = DevExpress.Utils.FormatType.None
            If col.ColumnType Is GetType(DateTime) Then
                frmt = DevExpress.Utils.FormatType.DateTime
            ElseIf col.ColumnType Is GetType(Int32) Or col.ColumnType Is GetType(Decimal) Or col.ColumnType Is GetType(Byte) Then
                frmt = DevExpress.Utils.FormatType.Numeric
            Else
            End If

            col.DisplayFormat.FormatType = frmt
            col.DisplayFormat.FormatString = Result
            ' Looks the column up again by FieldName in GridView1, so the string is also set on
            ' the grid's own column of that name.
            GridView1.Columns(col.FieldName).DisplayFormat.FormatString = Result

        End If
    End Sub
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The same path is used when the layout is saved and when it is restored on load.
            Return GlobalModule.LayoutFolder & "ReceivedItemTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub RenameColumn(grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn

        ' Despite its name, this method only sets date display formats. It touches ReceivedDate
        ' and ValidateOn only when the column exists and still has FormatType None, so a format
        ' from a restored layout or set by the user is kept.
        If Not grid.Columns(DbColumns.ReceivedDate) Is Nothing Then
            If grid.Columns(DbColumns.ReceivedDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.ReceivedDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.ReceivedDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
        If Not grid.Columns(DbColumns.ValidateOn) Is Nothing Then
            If grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.ValidateOn).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
    End Sub

    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf (sender) Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As GridColumn = CType(menuItem.Tag, GridColumn)
            Dim Result As String
            Result = BISGlobalFunction.RenameColumnResult(col)
            ' A blank or whitespace-only answer leaves the caption unchanged.
            If Not (Result.Trim = "") Then
                col.Caption = Result
                GridView1.Columns(col.FieldName).Caption = Result
            End If
        End If

    End Sub

    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        ' A left double-click opens the edit form for the focused row.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If (e.Clicks = 2) Then
                Dim selected As Object
                selected = GridView1.GetFocusedRow
                EditReceivedItemsForm(selected)
            End If
        End If
    End Sub
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        ' The focused row is converted to a ReceivedItem and kept in AccHis for the history menu
        ' items. When there is no focused row, AccHis becomes Nothing and no menu is shown. The
        ' menu opens at the click location relative to the grid control.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim xObj As Object = GridView1.GetFocusedRow
            If TypeOf xObj Is DataRow Then
                Dim thisDataRow As DataRow = CType(xObj, DataRow)
                AccHis = GlobalModule.SQL.ConvertToObject(Of ReceivedItem)(thisDataRow)

            ElseIf TypeOf xObj Is DataRowView Then
                Dim thisDataRowView As DataRowView = CType(xObj, DataRowView)
                AccHis = GlobalModule.SQL.ConvertToObject(Of ReceivedItem)(thisDataRowView.Row)
            Else
                AccHis = CType(xObj, ReceivedItem)

            End If

            If Not AccHis Is Nothing Then
                Me.ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub

    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        ' The checkbox state decides whether every row is selected or cleared.
        MainForm.SelectAll(ToolStripCheckBox1.Checked, GridView1)
    End Sub

    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.ReceivedItemTab
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        ' Space-key selection is handed to the shared grid routine on every key press.
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        ' Every date change reloads the data, even when the date checkbox is off. In that case
        ' RefreshData ignores the dates and loads the same rows again.
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' The pickers are enabled only while the date filter is on, and the data is reloaded so
        ' the range is applied or removed at once.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Not AccHis Is Nothing Then
            DataLogHistory(AccHis)
        End If
    End Sub

    Private Sub CopyToToolStripButton_Click(sender As Object, e As EventArgs) Handles CopyToToolStripButton.Click
        ' Only selected non-group rows are copied, each converted to a ReceivedItem with
        ' ConvertToObject. The selection is cleared only when the import dialog returns OK, and
        ' the dialog is disposed either way.
        If GridView1.SelectedRowsCount = 0 Then Exit Sub

        Dim selectedObj As New List(Of Object)
        For Each rowHandle As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(rowHandle) Then
                Continue For
            End If
            Dim obj As Object = GridView1.GetRow(rowHandle)
            If TypeOf obj Is DataRow Then
                Dim thisDataRow As DataRow = CType(obj, DataRow)
                selectedObj.Add(GlobalModule.SQL.ConvertToObject(Of ReceivedItem)(thisDataRow))
            ElseIf TypeOf obj Is DataRowView Then
                Dim thisDataRowView As DataRowView = CType(obj, DataRowView)
                selectedObj.Add(GlobalModule.SQL.ConvertToObject(Of ReceivedItem)(thisDataRowView.Row))
            Else
                selectedObj.Add(CType(obj, ReceivedItem))
            End If
        Next

        Dim im As New ImportForm2
        im.SelectedObject = selectedObj
        im.ImportType = ImportForm2.Type.ReceivedItem
        If im.ShowDialog() = DialogResult.OK Then
            GridView1.ClearSelection()
        End If
        im.Dispose()
    End Sub
End Class
