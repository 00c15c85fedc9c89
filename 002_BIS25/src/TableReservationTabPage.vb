' Lists table reservations in a DevExpress grid and lets the user cancel, edit, delete, print and
' restyle them. RefreshData loads rows through SQL.SelectTable, newest first, with an optional
' inclusive date range on StartedOn, and then reapplies the text quick filter. The Load handler
' sets toolbar visibility from permissions, loads data, and then restores or defaults the grid
' layout and formats the date columns. Delete, edit and cancel act on the selected non-group rows,
' reload afterwards, and accept rows as DataRow, DataRowView or TableReservation. A right click
' stores the focused row in CategoryHis, and the context-menu items later act on that stored row.
Option Explicit On

Imports IxroRel
Imports ZENTAVIO.AlriVio.DbColumns
Imports IxroRel.AdoNetOOP
Imports IxroRel.Control
Imports IxroRel.Linq
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Public Class TableReservationTabPage
    Implements TabPageInterface

#Region "Init"
    ''' <summary>
    ''' Set only by RowcellRightClick and read by the context-menu cancel and history handlers. It
    ''' keeps the last right-clicked reservation until the next right click, so those menu items act
    ''' on that row even if focus has moved since.
    ''' </summary>
    Dim CategoryHis As ZENTAVIO.TableReservation = Nothing

    ''' <summary>
    ''' Returns without querying until the grid's handle exists, so date-picker or checkbox events
    ''' raised before then do nothing. The status bar is only switched to loading and ready when
    ''' IsInitializing is false.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then
                SetStatusLoading()
            End If

            Dim WhereHeader As String = ""

            If DateCheckBox.Checked Then
                ' Both bounds are inclusive and compare only the date part, because StartedOn is
                ' cast to Date. A reservation starting late in the evening of the Until day still
                ' matches. Without the checkbox, no date condition is added at all.
                WhereHeader = PutAndOrWhere(WhereHeader, "Cast(" & DbTable.TableReservations & "." & DbColumns.StartedOn & " AS Date) >='" + FromDateTimePicker.Value.ToString("yyyy-MM-dd") + "' And Cast(" & DbTable.TableReservations & "." & DbColumns.StartedOn & " AS Date) <= '" + UntilDateTimePicker.Value.ToString("yyyy-MM-dd") + "'")
            End If

            ' Appended whether or not a condition was added, so the text passed on may consist of
            ' the ORDER BY clause alone. Sorting StartedOn descending puts the newest reservations
            ' first.
            WhereHeader &= " ORDER BY " & StartedOn & " desc"

            ' Replacing the data source discards the grid's current rows, so the quick filter is
            ' applied again right away to keep the typed filter text in effect.
            GridControl1.DataSource = SQL.SelectTable(Of ZENTAVIO.TableReservation)(WhereHeader, -1, "")
            QuickFilter()
            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If

    End Sub

    Private Sub BrandTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    ''' <summary>
    ''' The status labels live on MainForm and are shared by every tab page, so the count is
    ''' rewritten whenever this page gets focus or is activated.
    ''' </summary>
    Private Sub BrandTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' With RefreshWhenQuickFilter set, the rows are reloaded from the database, and RefreshData
    ''' then calls QuickFilter itself. Otherwise only the rows already loaded are filtered.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            Call RefreshData()
        Else
            Call QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' SetInfo runs after the filter, so DataRowCount reports the rows that remain visible
        ' under it.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' This handler and the TextChanged handler below complement each other. With
    ''' PressEnterToSearch on, only the Enter character (code 13) filters. With it off, every text
    ''' change filters at once.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = ChrW(13) Then
                Call Filter()
            End If
        End If
    End Sub
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Call Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

#End Region

#Region "Event"
    ''' <summary>
    ''' Order matters here. Permissions and styling come first, then data is loaded, and only then
    ''' is the layout restored and the columns formatted, because those later steps look columns up
    ''' in GridView1.
    ''' </summary>
    Private Sub AreaTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' CanDelete is compared against AuthorizeType.None, while CanInsert and CanUpdate are used
        ' directly as visibility flags.
        If SQL.CanDelete(thisModule, ObjectTypes.Form) = AuthorizeType.None Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Form)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Form)

        SetFormIcon(Me)

        SetButtonBackColor()

        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        RefreshData()

        AddColumn(GridView1)
        ' A saved layout file takes precedence, and DefaultHideColumn runs only when no file
        ' exists. RenameColumn runs afterwards either way but leaves any column format the layout
        ' already set.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If

        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        MainForm.ApplyToolStripSetting(FilterMultiTypeTextBox)

        setDefaultGridview(GridView1)
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Module access and delete rights are checked first, and each failure shows the no-access
    ''' message. An empty grid returns silently before any prompt.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ObjectTypes.Form) Then
            ShowNoAccess()
            Return
        End If
        If SQL.CanDelete(thisModule, ObjectTypes.Form) = AuthorizeType.None Then
            ShowNoAccess()
            Return
        End If
        If GridView1.DataRowCount = 0 Then Return

        ' The confirmation appears only when a row is selected or focused. If neither holds, the
        ' list built below stays empty and nothing is deleted.
        If GridView1.SelectedRowsCount > 0 Or Not GridView1.GetFocusedRow Is Nothing Then
            If ShowDeletePrompt() = MsgBoxResult.No Then
                Return
            End If
        End If

        Dim hasdelete As Boolean = False
        Dim objList As New List(Of Object)

        ' The Delete key (True) falls back to the focused row when nothing is selected. The
        ' toolbar button (False) uses selected rows only, so with no selection it deletes nothing.
        ' Group rows are skipped in both paths.
        If IsFromKeyPress Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each i As Integer In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(i) Then
                        Continue For
                    End If
                    objList.Add(GridView1.GetRow(i))
                Next
            Else

                If GridView1.GetFocusedRow IsNot Nothing Then objList.Add(GridView1.GetFocusedRow)
            End If
        Else

            For Each i As Integer In GridView1.GetSelectedRows
                If Not GridView1.IsGroupRow(i) Then
                    objList.Add(GridView1.GetRow(i))
                End If
            Next
        End If

        Dim List As New List(Of ZENTAVIO.TableReservation)
        For Each obj As Object In objList
            SetStatusLoading()

            Dim temp As ZENTAVIO.TableReservation = Nothing
            ' The grid may hold table rows or reservation objects, so each entry is converted to a
            ' TableReservation. Anything that is neither DataRowView nor DataRow is cast directly.
            If TypeOf obj Is DataRowView Then
                temp = DirectCast(obj, DataRowView).Row.DataRowToObject(Of ZENTAVIO.TableReservation)()
            ElseIf TypeOf obj Is DataRow Then
                temp = DirectCast(obj, DataRow).DataRowToObject(Of ZENTAVIO.TableReservation)()
            Else
                temp = DirectCast(obj, ZENTAVIO.TableReservation)
            End If

            List.Add(temp)
        Next

        If List IsNot Nothing AndAlso List.Count > 0 Then
            ' All collected reservations go to the stored-procedure delete in one call. The grid
            ' reloads only when that call reports success.
            If SQL.DeleteTableReservationWithSP(List, Nothing, True) Then
                hasdelete = True
            End If
        End If

        ' The status was set to loading once per row in the loop above and is reset to ready only
        ' once, here.
        SetStatusReady()

        If hasdelete Then
            Call RefreshData()
        End If

    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Opens the edit form once for each selected non-group row, passing the raw grid row rather
    ''' than a converted object. Each row is then unselected.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then
                Continue For
            End If
            EditTableReservationForm(GridView1.GetRow(i))
            GridView1.UnselectRow(i)
        Next
    End Sub
    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewTableReservation()
    End Sub

    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub
    Private Sub SaveToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    ''' <summary>
    ''' A reservation that is already cancelled is left unchanged, and no message is shown.
    ''' </summary>
    Public Sub SaveCancel(editobj As ZENTAVIO.TableReservation)

        If editobj.CancelReservation Then
            Exit Sub
        End If

        Dim obj As ZENTAVIO.TableReservation = SQL.SelectObject(Of ZENTAVIO.TableReservation)(DbColumns.TableReservationNo, editobj.TableReservationNo, "")

        obj = editobj
        ' At this point obj and editobj are the same instance, so the cancel flag, user name and
        ' time set below are also present on the object passed as the first argument.
        obj.CancelReservation = True
        obj.CancelBy = SQL.LoginUser.UserName
        obj.CancelOn = Now
        Dim hasSave As Boolean = False
        If SQL.SaveCancelTableReservation(editobj, Nothing, obj) Then
            hasSave = True
        End If

        ' On success the page's DialogResult is set to OK; on failure the save-failed message is
        ' shown, once for each reservation that failed.
        If hasSave Then
            DialogResult = DialogResult.OK
        Else
            ShowSaveFailed()
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation once for the whole selection, then cancels each selected non-group row
    ''' one by one and unselects it. The grid is reloaded once after the loop.
    ''' </summary>
    Private Sub CancelReservationToolStripButton_Click(sender As Object, e As EventArgs) Handles CancelReservationToolStripButton.Click

        If GridView1.SelectedRowsCount = 0 Then Exit Sub
        If ShowCancelTableReservationWarning() = MsgBoxResult.Yes Then
            For Each i As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(i) Then Continue For

                Dim obj As Object = GridView1.GetRow(i)
                Dim objGet As New ZENTAVIO.TableReservation
                If TypeOf obj Is DataRow Then
                    Dim row As DataRow = DirectCast(obj, DataRow)
                    objGet = SQL.ConvertToObject(Of ZENTAVIO.TableReservation)(row)
                ElseIf TypeOf obj Is DataRowView Then
                    Dim row As DataRowView = DirectCast(obj, DataRowView)
                    objGet = SQL.ConvertToObject(Of ZENTAVIO.TableReservation)(row.Row)
                Else
                    objGet = DirectCast(obj, ZENTAVIO.TableReservation)
                End If
                If Not objGet Is Nothing Then
                    SaveCancel(objGet)
                    GridView1.UnselectRow(i)
                End If
            Next
            RefreshData()
        End If

    End Sub
    ''' <summary>
    ''' Acts on the reservation stored by the last right click rather than on the current selection.
    ''' </summary>
    Private Sub CancelReservasiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CancelReservasiToolStripMenuItem.Click
        If ShowCancelTableReservationWarning() = MsgBoxResult.Yes Then
            If Not CategoryHis Is Nothing Then
                SaveCancel(CategoryHis)
                RefreshData()
            End If
        End If

    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        ' The grid is reloaded after printing.
        Print()

        RefreshData()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

#Region "Gridview"
    Private Sub GridView1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub
    ''' <summary>
    ''' Both handlers receive every cell click and check the button themselves. A left double-click
    ''' opens the editor, and a right click opens the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)

        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        ' Passes True so that deleting with the keyboard can also fall back to the focused row.
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

#Region "Column"

    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn

    End Sub

    ''' <summary>
    ''' The caption selects the handler, and any caption that is not one of the three freeze
    ''' captions gets RenameHeader (for example DxItemMenuRenameName). The column is kept in Tag so
    ''' the handler knows which column was clicked.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem

        Dim menu As DXMenuItem = Nothing

        Select Case Caption
            Case freezeLeftCaption
                menu = New DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                menu = New DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                menu = New DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                menu = New DXMenuItem(Caption, AddressOf RenameHeader)
        End Select

        menu.Tag = Column
        Return menu

    End Function
    ''' <summary>
    ''' The freeze and unfreeze handlers all read the target column back from the menu item's Tag
    ''' and pass it, with GridView1, to the shared helpers.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeLeft(GridView1, Column)
        End If
    End Sub
    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.UnFreeze(GridView1, Column)
        End If
    End Sub
    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.SetFreezeRight(GridView1, Column)
        End If
    End Sub

    Public Sub CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim menu As DXMenuItem = New DXMenuItem(Caption, AddressOf FormatColumn)
        menu.Tag = Column
        Return menu
    End Function

    ''' <summary>
    ''' Only column-header menus are extended, and only when the menu belongs to a column. A Decimal
    ''' column pinned left, for example, gets rename, change type, add column, format and unfreeze,
    ''' but no freeze items.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = GridMenuType.Column Then
            Dim columnMenu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If Not columnMenu.Column Is Nothing Then
                columnMenu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, columnMenu.Column))
                Dim changeTypeItem As DXMenuItem = New DXMenuItem("Change Column Type", AddressOf TabPageInterface_ChangeColumnTypeHeader)
                changeTypeItem.Tag = columnMenu.Column
                columnMenu.Items.Add(changeTypeItem)
                columnMenu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, columnMenu.Column))
                If BISGlobalFunction.IsFieldUnboundExpression(columnMenu.Column) Then
                    columnMenu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, columnMenu.Column))
                End If
                If columnMenu.Column.ColumnType = GetType(DateTime) Or columnMenu.Column.ColumnType = GetType(Integer) Or columnMenu.Column.ColumnType = GetType(Decimal) Or columnMenu.Column.ColumnType = GetType(Byte) Then
                    columnMenu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, columnMenu.Column))
                End If
                ' A column is offered unfreeze when pinned to either side; otherwise it is offered
                ' both freeze directions.
                If columnMenu.Column.Fixed = FixedStyle.Left Or columnMenu.Column.Fixed = FixedStyle.Right Then
                    columnMenu.Items.Add(CreateDXMenuItem(unFreezeCaption, columnMenu.Column))
                Else
                    columnMenu.Items.Add(CreateDXMenuItem(freezeLeftCaption, columnMenu.Column))
                    columnMenu.Items.Add(CreateDXMenuItem(freezeRightCaption, columnMenu.Column))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' After the column type changes, the data is reloaded so the grid shows the values under the
    ''' new type.
    ''' </summary>
    Private Sub TabPageInterface_ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)

        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column from GridView1 only; the change is kept in the layout file only once
    ''' SaveLayout runs.
    ''' </summary>
    Private Sub TabPageInterface_RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim col As DevExpress.XtraGrid.Columns.GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            If Not col Is Nothing Then
                GridView1.Columns.Remove(col)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Create Menu to Remove Field
    ''' </summary>
    ''' <param name="Caption"></param>
    ''' <param name="Column"></param>
    ''' <returns></returns>
    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim menu As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        menu.Tag = Column
        Return menu
    End Function

    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim menu As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        menu.Tag = Column
        Return menu
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)
        End If
    End Sub

    ''' <summary>
    ''' The format kind follows the column type: DateTime gives DateTime, while Integer, Decimal and
    ''' Byte give Numeric. Any other type gets None. The returned format string is written both to
    ''' the column from Tag and to GridView1's column with the same FieldName.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim Result As String = BISGlobalFunction.FormatColumnResult(Column)

            Dim FormatType As FormatType = FormatType.None
            If Column.ColumnType = GetType(DateTime) Then
                FormatType = FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                FormatType = FormatType.Numeric
            End If

            Column.DisplayFormat.FormatType = FormatType
            Column.DisplayFormat.FormatString = Result

            GridView1.Columns.Item(Column.FieldName).DisplayFormat.FormatString = Result
        End If
    End Sub

    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' The folder is joined by plain concatenation, so LayoutFolder has to end with a path
            ' separator.
            Return LayoutFolder & "TableReservationTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Sets display formats for the three date columns, skipping any that are absent. Only columns
    ''' whose FormatType is still None are changed, so formats from a restored layout or from
    ''' FormatColumn survive. CancelOn uses the short DateFormat, and the other two use
    ''' LongDateTimeFormat.
    ''' </summary>
    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
        If Not grid.Columns.Item(StartedOn) Is Nothing Then
            If grid.Columns.Item(StartedOn).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns.Item(StartedOn).DisplayFormat.FormatType = FormatType.DateTime
                grid.Columns.Item(StartedOn).DisplayFormat.FormatString = MySettings.LongDateTimeFormat
            End If
        End If
        If Not grid.Columns.Item(FinishedOn) Is Nothing Then
            If grid.Columns.Item(FinishedOn).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns.Item(FinishedOn).DisplayFormat.FormatType = FormatType.DateTime
                grid.Columns.Item(FinishedOn).DisplayFormat.FormatString = MySettings.LongDateTimeFormat
            End If
        End If

        If Not grid.Columns.Item(CancelOn) Is Nothing Then
            If grid.Columns.Item(CancelOn).DisplayFormat.FormatType = FormatType.None Then
                grid.Columns.Item(CancelOn).DisplayFormat.FormatType = FormatType.DateTime
                grid.Columns.Item(CancelOn).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If

    End Sub

    Public Sub RenameHeader(ByVal sender As Object, ByVal e As EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DXMenuItem Then
            Dim item As DXMenuItem = CType(sender, DXMenuItem)
            Dim Column As GridColumn = CType(item.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            ' A blank or whitespace-only result keeps the current caption.
            Dim Result As String = BISGlobalFunction.RenameColumnResult(Column)
            If Not Result.Trim = "" Then
                Column.Caption = Result
                GridView1.Columns.Item(Column.FieldName).Caption = Result
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fires on a second left click and edits the focused row, not the row handle carried in the
    ''' event.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim obj As Object = GridView1.GetFocusedRow
                EditTableReservationForm(obj)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts the focused row into a TableReservation, stores it for the menu handlers, and shows
    ''' ContextMenuStrip1 at the click location only when the conversion yields an object.
    ''' </summary>
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = MouseButtons.Right Then
            Dim obj As Object = GridView1.GetFocusedRow
            If TypeOf obj Is DataRow Then
                Dim row As DataRow = DirectCast(obj, DataRow)
                CategoryHis = SQL.ConvertToObject(Of ZENTAVIO.TableReservation)(row)
            ElseIf TypeOf obj Is DataRowView Then
                Dim row As DataRowView = DirectCast(obj, DataRowView)
                CategoryHis = SQL.ConvertToObject(Of ZENTAVIO.TableReservation)(row.Row)
            Else
                CategoryHis = DirectCast(obj, ZENTAVIO.TableReservation)
            End If
            If Not CategoryHis Is Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If
        End If
    End Sub
    Public Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    ''' <summary>
    ''' Selection follows the checkbox state, so unchecking it goes through the same MainForm call.
    ''' </summary>
    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' This module value drives the permission checks in the Load handler and in DeleteObject.
    ''' </summary>
    Public ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ZENTAVIO.AlriVio.Query.ModuleItemTypes.frmTransaksiReservasi
        End Get
    End Property


    ''' <summary>
    ''' Forwards every grid key-down to SelectCellBySpace.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Each picker change reloads at once. RefreshData ignores the pickers unless DateCheckBox is
    ''' checked.
    ''' </summary>
    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    ''' <summary>
    ''' The pickers are enabled only while the range applies, and toggling the checkbox reloads with
    ''' or without the date condition.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    ''' <summary>
    ''' Shows the change history of the reservation stored by the last right click.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If Not CategoryHis Is Nothing Then
            DataLogHistory(CategoryHis)
        End If
    End Sub
#End Region
End Class
