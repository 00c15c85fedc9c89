' Shows salesman attendance records in a DevExpress grid. Rows are loaded by a SQL filter built
' from the logged-in user and an optional date range, and then narrowed in memory by the
' quick-filter text box. Load sets toolbar buttons from the user's permissions, queries the data,
' restores any saved layout and then applies default date formats. Delete, edit, create, save and
' print go to shared helpers. The column header menu adds items whose handlers read their target
' column from the menu item's Tag. A right-click stores the focused record in AccHis, which the
' history menu item reads later, so the right-click must happen first.
Imports System.Collections.Generic
Imports System.Xml.Linq
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.Linq
Imports System.Windows.Forms
Imports DevExpress.XtraGrid
Imports DevExpress.Utils
Public Class SalesmanAttendencesTabPage
    Implements TabPageInterface

#Region "Field"

    ''' <summary>
    ''' Holds the record that was last right-clicked, converted to SalesmanAttendence. It stays
    ''' Nothing until the first right-click on a row, and it is not cleared when the grid is
    ''' refreshed.
    ''' </summary>
    Dim AccHis As SalesmanAttendence = Nothing

#End Region

#Region "Method"

    '_______________Method sub here________________
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' The query only runs once the grid's handle exists, so checkbox or date-picker events
        ' raised before then skip the database call.
        If Not GridControl1.IsHandleCreated Then Exit Sub
        ' Uses the same IsInitializing condition as the SetStatusReady call at the end, so the
        ' loading and ready states stay paired.
        If Not IsInitializing Then GlobalModule.SetStatusLoading()

        ' An empty filter means no WHERE clause, so every attendance row is returned before
        ' sorting.
        Dim New_Filter As String = ""


        ' Salesman logins see only their own rows. If UserRefNo is Nothing, no salesman condition
        ' is added.
        If GlobalModule.SQL.LoginUser.UserSourceNo = EnumUserSourceNo.Salesman Then
            If GlobalModule.SQL.LoginUser.UserRefNo IsNot Nothing Then
                ' Single quotes are doubled so the value stays inside its SQL literal; for
                ' example, O'Neil becomes O''Neil.
                New_Filter = " Where " & DbTable.SalesmanAttendences & "." & DbColumns.SalesmanNo & "='" & GlobalModule.SQL.LoginUser.UserRefNo.Replace("'", "''") & "'"
            End If
        End If

        ' Both ends of the range are inclusive. The column is cast to Date so the time part is
        ' ignored, and a visit late in the evening of the Until day still matches. If From is
        ' later than Until, no row matches.
        If DateCheckBox.Checked = True Then

            ' The fixed yyyy-MM-dd pattern keeps the literal the same whatever the machine's
            ' regional settings are. PutAndOrWhere joins this condition to any salesman condition
            ' already in New_Filter.
            New_Filter = GlobalModule.PutAndOrWhere(New_Filter, " cast (" & DbColumns.StartVisitDate & " as Date ) >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' AND cast (" & DbColumns.StartVisitDate & " as Date )<='" & UntilDateTimePicker.Value.ToString("yyyy-MM-dd") & "'")

        End If

        ' ORDER BY is appended after all conditions because SQL needs it at the end. Newest visits
        ' come first.
        New_Filter &= " ORDER BY " & DbColumns.StartVisitDate & " desc"

        ' The new data source replaces the old one. QuickFilter then reapplies the text-box filter
        ' to the fresh rows and updates the count label.
        GridControl1.DataSource = GlobalModule.SQL.SelectInherit(EnumSelectInheritType.SalesmanAttendanceInherit, New_Filter, False)
        QuickFilter()

        If Not IsInitializing Then GlobalModule.SetStatusReady()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    Private Sub MembersTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub MembersTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' With RefreshWhenQuickFilter set, every filter request queries the database again.
        ' Otherwise only the in-memory grid filter is applied.
        If MySettings.RefreshWhenQuickFilter Then RefreshData() Else QuickFilter()
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows left after filtering, so the label follows the quick
        ' filter.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        ' KeyPress and TextChanged split on PressEnterToSearch. When it is on, only Enter filters;
        ' when it is off, every text change filters.
        If MySettings.PressEnterToSearch AndAlso e.KeyChar = ControlChars.Cr Then Filter()
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FilterMultiTypeTextBox.KeyUp
        ' Pressing Delete in the filter box deletes grid rows, not text. It takes the key-press
        ' path, which falls back to the focused row when nothing is selected.
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub

    Private Sub FilterMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then Filter()
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Private Sub SupplierTabPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The delete button is hidden only when the result is No; any other authorization leaves
        ' it visible.
        If SQL.CanDelete(thisModule, ObjectTypes.Data) = AuthorizeType.No Then
            DeleteToolStripButton.Visible = False
        End If

        ' Insert and update permissions drive the visibility of the New and Edit buttons directly.
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Data)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Data)

        GlobalModule.SetFormIcon(Me)
        SetButtonBackColor()
        SaveLayoutToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.SaveLayout)


        ' Data is loaded first so the grid has its columns before the layout is restored and the
        ' date formats are set.
        RefreshData()
        ' AddColumn is empty on this page, so this call adds nothing.
        AddColumn(GridView1)
        ' A saved layout file overrides the default column hiding. DefaultHideColumn is empty
        ' here, so without a file every column stays visible.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            BISGlobalFunction.RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If

        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)
        ' This runs after the layout is restored. RenameColumn only touches columns whose format
        ' type is None, so any format restored from the layout is kept.
        RenameColumn(GridView1)

        BISGlobalFunction.setDefaultGridview(GridView1)
    End Sub

    ''' <summary>
    ''' Checks module access and delete permission, asks for confirmation, gathers rows, converts
    ''' them to SalesmanAttendence objects and deletes them in one stored-procedure call. The grid
    ''' is requeried only when that call succeeds.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        Dim t As ModuleItemTypes = thisModule
        If Not SQL.HasModule(t, ObjectTypes.Data) Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If


        If SQL.CanDelete(t, ObjectTypes.Data) = AuthorizeType.No Then
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' An empty grid returns silently, before any prompt is shown.
        If (GridView1.DataRowCount = 0) Then Exit Sub
        ' The prompt appears only when something is selected or focused. Answering No stops the
        ' delete before any row is collected.
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then Exit Sub
        End If


        Dim isSuccess As Boolean = False
        Dim SelectedList As List(Of Object) = New List(Of Object)

        ' The keyboard path uses the selected rows and falls back to the focused row when none are
        ' selected. The button path below uses selected rows only.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows().Length > 0 Then
                For Each i As Integer In GridView1.GetSelectedRows()
                    ' Group rows are skipped because their handles do not point to data records.
                    If GridView1.IsGroupRow(i) Then
                    Else
                        SelectedList.Add(GridView1.GetRow(i))
                    End If
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then SelectedList.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each i As Integer In GridView1.GetSelectedRows()
                If Not GridView1.IsGroupRow(i) Then
                    SelectedList.Add(GridView1.GetRow(i))
                End If
            Next
        End If

        Dim ListSelected As List(Of SalesmanAttendence) = New List(Of SalesmanAttendence)
        For Each i As Object In SelectedList
            GlobalModule.SetStatusLoading()
            Dim m As SalesmanAttendence = Nothing
            ' Grid rows may be a DataRowView, a DataRow or already a SalesmanAttendence object.
            ' Each is turned into an object so the stored procedure gets one element type.
            If TypeOf i Is System.Data.DataRowView Then
                m = LinQDataset.DataRowToObject(Of SalesmanAttendence)(CType(i, System.Data.DataRowView).Row)
            ElseIf TypeOf i Is System.Data.DataRow Then
                m = LinQDataset.DataRowToObject(Of SalesmanAttendence)(CType(i, System.Data.DataRow))
            Else
                m = i
            End If
            ListSelected.Add(m)
        Next

        ' The stored procedure is not called when the collected list is empty.
        If ListSelected IsNot Nothing AndAlso ListSelected.Count > 0 Then
            If SQL.DeleteSalesmanAttendanceWithSP(ListSelected, Nothing, True) Then
                isSuccess = True
            End If
        End If

        ' Ready status is restored whether the delete succeeded or failed. Only success triggers a
        ' requery, so a failed delete leaves the grid as it was.
        GlobalModule.SetStatusReady()
        If isSuccess Then
            RefreshData()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Opens one edit form for each selected non-group row and unselects each row after its form is
    ''' opened. A row that is only focused, with nothing selected, opens nothing.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each i As Integer In GridView1.GetSelectedRows()
            If GridView1.IsGroupRow(i) Then
            Else
                BISGlobalFunction.EditSalesmanAttendencesForm(GridView1.GetRow(i))
                GridView1.UnselectRow(i)
            End If
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    ''' <summary>
    ''' Declared Shadows so this member hides a CreateNew with the same name in the base type.
    ''' </summary>
    Public Shadows Sub CreateNew() Implements TabPageInterface.CreateNew
        BISGlobalFunction.CreateNewSalesmanAttendence()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        ' Passes the grid's multi-select mode along with the grid to the shared save helper.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateCheckBox.CheckedChanged
        ' The pickers can be used only while the date filter is on. Turning it off requeries
        ' without the date condition.
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromDateTimePicker.ValueChanged
        ' Every change of either picker runs a new query.
        RefreshData()
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView1_RowCellClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Both handlers receive every cell click. Each checks the mouse button, so at most one of
        ' them acts.
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        ' Handles the Delete key inside the grid the same way as in the filter box.
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub

    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
    End Sub

    ''' <summary>
    ''' Only the three freeze captions get their own handlers. Any other caption, including the
    ''' rename caption, gets RenameHeader. The column is stored in Tag so the handler knows which
    ''' column was clicked.
    ''' </summary>
    Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim Ret As DevExpress.Utils.Menu.DXMenuItem = Nothing

        Select Case Caption
            Case GlobalModule.freezeLeftCaption
                Ret = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case GlobalModule.freezeRightCaption
                Ret = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case GlobalModule.unFreezeCaption
                Ret = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                Ret = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        Ret.Tag = Column
        CreateDXMenuItem = Ret
    End Function

    ''' <summary>
    ''' Each freeze handler ignores senders that are not menu items and acts on the column stored in
    ''' the item's Tag.
    ''' </summary>
    Private Sub freezeLeft(ByVal sender As Object, ByVal e As EventArgs)
        If (TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem) Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(itm.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            BISGlobalFunction.SetFreezeLeft(GridView1, column)
        End If
    End Sub
    Private Sub unFreeze(ByVal sender As Object, ByVal e As EventArgs)
        If (TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem) Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(itm.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            BISGlobalFunction.UnFreeze(GridView1, column)
        End If
    End Sub
    Private Sub freezeRight(ByVal sender As Object, ByVal e As EventArgs)
        If (TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem) Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(itm.Tag, DevExpress.XtraGrid.Columns.GridColumn)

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
    ''' Builds the Format menu item and stores its column in Tag for FormatColumn.
    ''' </summary>
    Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim Ret As DevExpress.Utils.Menu.DXMenuItem

        Ret = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)

        Ret.Tag = Column
        Return Ret
    End Function

    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        ' Only header menus for a real column are extended. Menus for rows, the group panel or
        ' empty header space are left unchanged.
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim menu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If menu.Column IsNot Nothing Then
                menu.Items.Add(CreateDXMenuItem(GlobalModule.DxItemMenuRenameName, menu.Column))
                Dim changeTypeItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                changeTypeItem.Tag = menu.Column
                menu.Items.Add(changeTypeItem)
                menu.Items.Add(CreateDXMenuItemAddColumn(GlobalModule.DXItmeAddColumnName, menu.Column))
                ' The remove item is offered only for columns that the helper reports as unbound
                ' expressions.
                If BISGlobalFunction.IsFieldUnboundExpression(menu.Column) Then
                    menu.Items.Add(CreateDXMenuItemRemoveField(GlobalModule.DXItemRemoveUnboundColumnName, menu.Column))
                End If
                ' Formatting is offered only for Date, Integer, Decimal and Byte columns, matching
                ' the types that FormatColumn maps to a format type.
                If menu.Column.ColumnType Is GetType(Date) Or menu.Column.ColumnType Is GetType(Integer) Or menu.Column.ColumnType Is GetType(Decimal) Or menu.Column.ColumnType Is GetType(Byte) Then
                    menu.Items.Add(CreateDXMenuItemFormat(GlobalModule.DxitemMenuFormatName, menu.Column))
                End If
                ' A column fixed on either side gets only Unfreeze; an unfixed column gets both
                ' Freeze Left and Freeze Right.
                If menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left Or menu.Column.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Right Then
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.unFreezeCaption, menu.Column))
                Else
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeLeftCaption, menu.Column))
                    menu.Items.Add(CreateDXMenuItem(GlobalModule.freezeRightCaption, menu.Column))
                End If
            End If
        End If
    End Sub

    Private Sub ChangeColumnTypeHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        ' The data is queried again after the column type changes.
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column stored in the menu item's Tag from GridView1. It exits when the sender is
    ''' not a menu item or no column was stored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If Not (TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem) Then Exit Sub

        Dim itm As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
        Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(itm.Tag, DevExpress.XtraGrid.Columns.GridColumn)

        If column Is Nothing Then Exit Sub
        GridView1.Columns.Remove(column)
    End Sub

    Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim Ret As DevExpress.Utils.Menu.DXMenuItem

        Ret = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)

        Ret.Tag = Column
        Return Ret
    End Function

    ''' <summary>
    ''' Builds the add-column menu item; its handler receives the header column through Tag.
    ''' </summary>
    Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim Ret As DevExpress.Utils.Menu.DXMenuItem

        Ret = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)

        Ret.Tag = Column
        Return Ret
    End Function

    Public Sub AddUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = CType(itm.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            ' Only the clicked column is passed to the helper, not the grid.
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub

    Public Sub FormatColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(itm.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            Dim Res As String = BISGlobalFunction.FormatColumnResult(Column)

            ' The format type follows the column's data type: Date gives DateTime, the three
            ' numeric types give Numeric, and anything else stays None.
            Dim colFormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType Is GetType(Date) Then
                colFormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                colFormatType = DevExpress.Utils.FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = colFormatType
            Column.DisplayFormat.FormatString = Res

            ' The format string is also written through GridView1's column with the same field
            ' name.
            GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = Res
        End If
    End Sub


    ''' <summary>
    ''' The same path is used by Load for restoring the layout and by SaveLayout for writing it.
    ''' </summary>
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "SalesmanAttendencesTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    ''' <summary>
    ''' Despite its name, this only sets default display formats on the three visit-date columns.
    ''' Columns missing from the grid are skipped, and a column that already has a format type keeps
    ''' its format.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(DbColumns.StartVisitDate) IsNot Nothing Then
            If grid.Columns(DbColumns.StartVisitDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.StartVisitDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.StartVisitDate).DisplayFormat.FormatString = MySettings.LongDateFormat
            End If
        End If
        If grid.Columns(DbColumns.EndVisitDate) IsNot Nothing Then
            If grid.Columns(DbColumns.EndVisitDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.EndVisitDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.EndVisitDate).DisplayFormat.FormatString = MySettings.LongDateFormat
            End If
        End If
        If grid.Columns(DbColumns.ExpectedNextVisitDate) IsNot Nothing Then
            If grid.Columns(DbColumns.ExpectedNextVisitDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.ExpectedNextVisitDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                ' The expected next visit uses the short DateFormat, while the start and end visit
                ' columns use LongDateFormat.
                grid.Columns(DbColumns.ExpectedNextVisitDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
    End Sub
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim itm As DevExpress.Utils.Menu.DXMenuItem = TryCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(itm.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            Dim res As String = BISGlobalFunction.RenameColumnResult(Column)
            ' A blank or whitespace-only answer leaves the caption unchanged.
            If Not res.Trim = "" Then
                Column.Caption = res
                GridView1.Columns(Column.FieldName).Caption = res
            End If
        End If
    End Sub

    ''' <summary>
    ''' A left double-click opens the edit form for the focused row, which is the row just clicked.
    ''' </summary>
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim row As Object = GridView1.GetFocusedRow
                BISGlobalFunction.EditSalesmanAttendencesForm(row)
            End If
        End If
    End Sub

    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim row As Object = Me.GridView1.GetFocusedRow
            If TypeOf row Is System.Data.DataRow Then
                ' Converts whatever the grid returns into a SalesmanAttendence, the same way
                ' DeleteObject does. If the focused row is Nothing, neither type test matches, the
                ' CType gives Nothing and no menu is shown.
                AccHis = SQL.ConvertToObject(Of SalesmanAttendence)(DirectCast(row, System.Data.DataRow))
            ElseIf TypeOf row Is System.Data.DataRowView Then
                AccHis = SQL.ConvertToObject(Of SalesmanAttendence)(DirectCast(row, System.Data.DataRowView).Row)
            Else
                AccHis = CType(row, SalesmanAttendence)
            End If

            If AccHis IsNot Nothing Then
                ' The context menu opens at the click location relative to GridControl1.
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If

        End If
    End Sub

    Public Sub RowStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    ''' <summary>
    ''' Writes the current grid layout to LayoutName; Load restores it the next time the page opens.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' This module value drives the permission checks in Load and DeleteObject.
    ''' </summary>
    Public Shadows ReadOnly Property thisModule() As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.SalesmanAttendence
        End Get
    End Property

    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyDown
        ' Key presses in the grid are passed to the shared helper that toggles row selection with
        ' the space key.
        GridviewCheckBoxSelectorColumnName(e)

    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistoryUbahToolStripMenuItem.Click

        ' Shows data-log history only for a record captured by an earlier right-click on a row.
        If AccHis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(AccHis)
        End If

    End Sub

#End Region

End Class
