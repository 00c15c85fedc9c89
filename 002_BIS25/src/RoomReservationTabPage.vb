' Lists room reservations in a DevExpress grid, optionally limited to a start-date range, and lets
' the user create, edit, delete or cancel them and view their change history. RefreshData loads
' the rows and then reapplies the text quick filter. Filter chooses between a full reload and that
' in-memory filter. The toolbar, keyboard and right-click paths all turn grid rows (DataRow,
' DataRowView or an object already in the grid) into RoomReservation objects before passing them
' to the SQL layer. A right-click stores its row in CategoryHis, which the context-menu items for
' cancel and history then act on.
Imports IxroRel
Imports IxroRel.Linq.LinQDataset
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class RoomReservationTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Reservation captured from the focused row on the last right-click. It is set only in
    ''' RowcellRightClick and read by the cancel and history context-menu items, so those items act
    ''' on that row even if the selection changes afterwards.
    ''' </summary>
    Dim CategoryHis As RoomReservation = Nothing

#Region "Toolstrip"

    ''' <summary>
    ''' Reloads the grid from the database. The whole body is skipped until the grid's handle
    ''' exists, and Load calls this method again once the control is built.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            ' The status bar is left alone during initialization; otherwise it shows loading until
            ' the reload finishes.
            If Not IsInitializing Then
                SetStatusLoading()
            End If
            Dim wheretext As String = ""
            ' The upper bound is the day after Until and is exclusive, so the whole Until day is
            ' included: From on day 1 and Until on day 5 gives StartedOn >= day 1 and StartedOn <
            ' day 6. When the checkbox is off, no date condition is added and every reservation is
            ' loaded.
            If DateCheckBox.Checked Then
                wheretext = PutAndOrWhere(wheretext, DbTable.RoomReservations & "." & DbColumns.StartedOn & " >='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' And " & DbTable.RoomReservations & "." & DbColumns.StartedOn & " < '" & UntilDateTimePicker.Value.AddDays(1).ToString("yyyy-MM-dd") & "'")
            End If
            ' The sort is appended after any condition, so newest starts come first whether or not
            ' a date range is applied.
            wheretext += " ORDER BY " & DbColumns.StartedOn & " desc"
            GridControl1.DataSource = SQL.SelectTable(Of RoomReservation)(wheretext, -1, "")

            ' The text filter is reapplied to the new data source so that a reload keeps the
            ' user's current filter text.
            QuickFilter()
            If Not IsInitializing Then
                SetStatusReady()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closing the page disposes it, so a closed page is not reused.
    ''' </summary>
    Private Sub BrandTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub BrandTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' A user setting decides whether filtering reloads from the database or only filters the rows
    ''' already loaded.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    ''' <summary>
    ''' Filters the loaded rows by the text box and then updates the count shown in the status bar.
    ''' </summary>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts only the data rows the view currently shows, so after a quick filter
        ' it reports the filtered count, not the total.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch on, filtering runs only when Enter is pressed; TextChanged below
    ''' handles the other case.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(Keys.Enter) Then
                Filter()
            End If
        End If

    End Sub

    ''' <summary>
    ''' With PressEnterToSearch off, every text change filters at once. Together with the KeyPress
    ''' handler, each edit triggers exactly one of the two paths.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As Object, e As EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

#End Region

#Region "UI Event"

    ''' <summary>
    ''' Shows or hides toolbar buttons by permission, then loads the data, then applies the saved or
    ''' the default grid setup. Data is loaded before the layout is restored so that the grid
    ''' already has its rows when column settings are applied.
    ''' </summary>
    Private Sub AreaTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Delete is hidden only when the permission is DontHave, while New and Edit follow the
        ' boolean permission checks directly.
        If SQL.CanDelete(thisModule, ObjectTypes.Form) = AuthorizeType.DontHave Then
            DeleteToolStripButton.Visible = False
        End If

        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.Form)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.Form)

        SetFormIcon(Me)
        SaveLayoutToolStripButton.Image = GetSysImage(SysFileName.SaveLayout)

        SetButtonBackColor()

        RefreshData()
        AddColumn(GridView1)
        ' A saved layout file takes precedence. The default hidden columns and date formats apply
        ' only when no layout has been saved yet.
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

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Deletes the chosen reservations in one SQL call. IsFromKeyPress selects the row source: the
    ''' Delete key falls back to the focused row when nothing is selected, while the toolbar button
    ''' uses only the selected rows.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        Dim thisModule As Query.ModuleItemTypes = Me.thisModule
        ' A missing module and a DontHave delete right both end with the same no-access message,
        ' and nothing is deleted.
        If Not SQL.HasModule(thisModule, ObjectTypes.Form) Then
            MessageBox.ShowNoAccess()
        ElseIf SQL.CanDelete(thisModule, ObjectTypes.Form) = AuthorizeType.DontHave Then
            MessageBox.ShowNoAccess()
        Else
            If GridView1.DataRowCount = 0 Then
                Exit Sub
            End If
            ' The confirmation appears only when there is a selection or a focused row. Otherwise
            ' the method goes on with an empty list, deletes nothing and does not reload.
            If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then

                If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
            Dim IsUpdated As Boolean = False
            Dim Rowindices As New List(Of Object)
            If IsFromKeyPress Then
                If GridView1.GetSelectedRows.Length > 0 Then
                    For Each r As Integer In GridView1.GetSelectedRows
                        ' Group header rows have no reservation behind them, so they are skipped.
                        If GridView1.IsGroupRow(r) Then

                        Else
                            Rowindices.Add(GridView1.GetRow(r))
                        End If
                    Next
                Else
                    If GridView1.GetFocusedRow IsNot Nothing Then Rowindices.Add(GridView1.GetFocusedRow)
                End If
            Else
                For Each r As Integer In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(r) Then

                    Else
                        Rowindices.Add(GridView1.GetRow(r))
                    End If
                Next
            End If

            Dim itemlist As List(Of RoomReservation) = New List(Of RoomReservation)
            For Each obj In Rowindices
                SetStatusLoading()
                'convert model based on current Selected row
                Dim item As RoomReservation = Nothing
                ' Grid rows can be a DataRowView, a DataRow or an object that is already a
                ' RoomReservation. The first two are mapped to the model, and the last is used as
                ' it is.
                If TypeOf obj Is DataRowView Then
                    item = DirectCast(obj, DataRowView).Row.DataRowToObject(Of RoomReservation)()
                ElseIf TypeOf obj Is DataRow Then
                    item = DirectCast(obj, DataRow).DataRowToObject(Of RoomReservation)()
                Else
                    item = obj
                End If
                itemlist.Add(item)
            Next
            If IsNothing(itemlist) OrElse itemlist.Count <= 0 Then

            Else
                ' The whole list goes to the stored-procedure delete in one call. The grid reloads
                ' only when that call reports success.
                If SQL.DeleteRoomReservationWithSP(itemlist, Nothing, True) Then IsUpdated = True
            End If


            ' The status is reset to ready even when nothing was deleted.
            SetStatusReady()
            If IsUpdated Then RefreshData()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Opens an edit form for each selected non-group row and unselects the row afterwards. The
    ''' indices are taken before the loop starts, so unselecting rows does not change which rows get
    ''' processed.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected

        Dim selectedrows() As Integer = GridView1.GetSelectedRows
        For Each r As Integer In selectedrows
            If GridView1.IsGroupRow(r) Then
                Continue For
            End If
            EditRoomReservationForm(GridView1.GetRow(r))
            GridView1.UnselectRow(r)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateNewRoomReservation()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    ''' <summary>
    ''' Marks one reservation as cancelled by the current user at the current time and saves it. A
    ''' reservation that is already cancelled returns at once, so cancelling it again has no effect.
    ''' </summary>
    Sub SaveCancel(ByVal editobj As RoomReservation)
        If editobj.CancelReservation Then
            Exit Sub
        End If
        Dim oldobj = SQL.SelectObject(Of RoomReservation)(DbColumns.RoomReservationNo, editobj.RoomReservationNo, "")

        ' The clone is taken before the cancel fields are set, so oldobj keeps the values from
        ' before the cancellation and is passed to the save as the old state.
        oldobj = IxroRel.Objects.Reflection.Clone(editobj)

        editobj.CancelReservation = True
        editobj.CancelBy = SQL.LoginUser.UserName
        editobj.CancelOn = Now

        Dim IsUpdated As Boolean = False
        If SQL.SaveCancelRoomReservation(editobj, Nothing, oldobj) Then
            IsUpdated = True
        End If

        ' On success the page's DialogResult is set to OK. On failure a save-failed message is
        ' shown.
        If IsUpdated Then
            DialogResult = DialogResult.OK
        Else
            MessageBox.ShowSaveFailed()
        End If

    End Sub

    ''' <summary>
    ''' Asks for confirmation once, then cancels each selected non-group row separately. Each row is
    ''' unselected only after SaveCancel has been called for it.
    ''' </summary>
    Private Sub CancelReservationToolStripButton_Click(sender As Object, e As EventArgs) Handles CancelReservationToolStripButton.Click
        If MessageBox.ShowCancelRoomReservationWarning() = MsgBoxResult.Yes Then
            For Each r As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(r) Then
                    Continue For
                End If
                Dim obj As Object = GridView1.GetRow(r)
                Dim editobj As RoomReservation = New RoomReservation
                If TypeOf obj Is DataRow Then
                    Dim dtr As DataRow = CType(obj, DataRow)
                    editobj = SQL.ConvertToObject(Of RoomReservation)(dtr)
                ElseIf TypeOf obj Is DataRowView Then
                    Dim dtrv As DataRowView = CType(obj, DataRowView)
                    editobj = SQL.ConvertToObject(Of RoomReservation)(dtrv.Row)
                Else
                    editobj = obj
                End If
                If editobj IsNot Nothing Then
                    SaveCancel(editobj)
                    GridView1.UnselectRow(r)
                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' Cancels only the reservation captured by the last right-click. Nothing happens if no row was
    ''' captured.
    ''' </summary>
    Private Sub CancelReservasiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CancelReservasiToolStripMenuItem.Click
        If MessageBox.ShowCancelRoomReservationWarning() = MsgBoxResult.Yes Then
            If CategoryHis IsNot Nothing Then
                SaveCancel(CategoryHis)
            End If
        End If
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

#End Region

#Region "Grid Event"

    Private Sub GridView1_PopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' Every cell click goes to both handlers. Each one checks the mouse button and click count
    ''' itself, so only the matching one acts.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    ''' <summary>
    ''' The Delete key takes the keyboard path, which can fall back to the focused row.
    ''' </summary>
    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            DeleteObject(True)
        End If
    End Sub

#End Region


#Region "User Defined"

    ''' <summary>
    ''' Left empty, so this page adds no extra columns when it loads.
    ''' </summary>
    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    'creatr menu for rename and freeze
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        ' The caption picks the handler. Any caption other than the three freeze captions gets
        ' RenameHeader, which is how the rename item is built. The column is stored in Tag, and
        ' each handler reads it back from there.
        Dim item As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreeze)
            Case Else
                item = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        item.Tag = Column
        Return item
    End Function

    ''' <summary>
    ''' The freeze and unfreeze handlers read the target column from the menu item's Tag and ignore
    ''' any other sender.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            SetFreezeLeft(GridView1, column)
        End If
    End Sub

    Private Sub unFreeze(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            BISGlobalFunction.UnFreeze(GridView1, column)
        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            SetFreezeRight(GridView1, column)
        End If
    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim itemformat As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        itemformat.Tag = Column
        Return itemformat
    End Function

    ''' <summary>
    ''' Builds the extra items for column-header menus only. Rename, change type and add column are
    ''' always added. Remove appears only for unbound-expression columns, and format appears only
    ''' for DateTime, Integer, Decimal or Byte columns.
    ''' </summary>
    Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim hitInfo As DevExpress.XtraGrid.Menu.GridViewColumnMenu = e.Menu
            If hitInfo.Column IsNot Nothing Then
                hitInfo.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, hitInfo.Column))
                Dim itemchange As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                itemchange.Tag = hitInfo.Column
                hitInfo.Items.Add(itemchange)
                hitInfo.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, hitInfo.Column))
                If IsFieldUnboundExpression(hitInfo.Column) Then
                    hitInfo.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, hitInfo.Column))
                End If
                If hitInfo.Column.ColumnType Is GetType(DateTime) Or hitInfo.Column.ColumnType Is GetType(Integer) Or hitInfo.Column.ColumnType Is GetType(Decimal) Or hitInfo.Column.ColumnType Is GetType(Byte) Then
                    hitInfo.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, hitInfo.Column))
                End If
                ' A column fixed to either side is offered only unfreeze. Any other column is
                ' offered freezing to the left and to the right.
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
    ''' Reloads the data after the column type changes so that the rows are shown again under the
    ''' new type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column stored in the menu item's Tag from GridView1. A menu item without a
    ''' column does nothing.
    ''' </summary>
    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            If column Is Nothing = False Then
                GridView1.Columns.Remove(column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim itemchange As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        itemchange.Tag = Column
        Return itemchange
    End Function

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim itemadd As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        itemadd.Tag = Column
        Return itemadd
    End Function

    Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            BISGlobalFunction.AddUnboundColumn(column)
        End If
    End Sub

    ''' <summary>
    ''' Applies the format string the user chose. The format type follows the same column types that
    ''' the popup menu checks: DateTime becomes a date format, and Integer, Decimal and Byte become
    ''' numeric. Any other type keeps FormatType.None.
    ''' </summary>
    Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            Dim result As String = FormatColumnResult(column)
            Dim formenum As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If column.ColumnType Is GetType(DateTime) Then
                formenum = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType Is GetType(Integer) Or column.ColumnType Is GetType(Decimal) Or column.ColumnType Is GetType(Byte) Then
                formenum = DevExpress.Utils.FormatType.Numeric
            End If
            column.DisplayFormat.FormatType = formenum
            column.DisplayFormat.FormatString = result
            ' The string is also set on the column with the same field name in GridView1, not only
            ' on the column taken from the menu item.
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = result

        End If
    End Sub

#End Region

#Region "Implemented Methods"

    ''' <summary>
    ''' Layout file shared by Load, which restores it, and SaveLayout, which writes it.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "RoomReservationTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' Sets date display formats instead of captions. StartedOn and FinishedOn use the long
    ''' date-time format, and CancelOn uses the date-only format. Columns that are missing from the
    ''' grid are skipped.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(DbColumns.StartedOn) IsNot Nothing Then
            grid.Columns(DbColumns.StartedOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.StartedOn).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.LongDateTimeFormat
        End If
        If grid.Columns(DbColumns.FinishedOn) IsNot Nothing Then
            grid.Columns(DbColumns.FinishedOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.FinishedOn).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.LongDateTimeFormat
        End If
        If grid.Columns(DbColumns.CancelOn) IsNot Nothing Then
            grid.Columns(DbColumns.CancelOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(DbColumns.CancelOn).DisplayFormat.FormatString = ZENTAVIO.AlriVio.MySettings.DateFormat
        End If
    End Sub

    ''' <summary>
    ''' A blank or whitespace-only answer leaves the caption unchanged. Otherwise the caption is set
    ''' on the tagged column and on GridView1's column with the same field name.
    ''' </summary>
    Public Sub RenameHeader(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menu As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = menu.Tag
            Dim result As String = RenameColumnResult(column)
            If result.Trim <> "" Then
                column.Caption = result
                GridView1.Columns(column.FieldName).Caption = result
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs from RowCellClick and acts only on a left double-click, opening the focused row in the
    ''' edit form.
    ''' </summary>
    Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim obj As Object = GridView1.GetFocusedRow
                EditRoomReservationForm(obj)
            End If
        End If
    End Sub
    ''' <summary>
    ''' On a right-click, maps the focused row to a RoomReservation in the same way as the cancel
    ''' path, stores it in CategoryHis and shows the context menu at the click point. No menu
    ''' appears when the conversion gives Nothing.
    ''' </summary>
    Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim obj As Object = GridView1.GetFocusedRow
            If TypeOf obj Is DataRow Then
                Dim dtr As DataRow = obj
                CategoryHis = SQL.ConvertToObject(Of RoomReservation)(dtr)
            ElseIf TypeOf obj Is DataRowView Then
                Dim dtr As DataRowView = obj
                CategoryHis = SQL.ConvertToObject(Of RoomReservation)(dtr.Row)
            Else
                CategoryHis = obj
            End If
            If CategoryHis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If


        End If
    End Sub

    Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)
    End Sub

    ''' <summary>
    ''' Module identity used for every permission check on this page.
    ''' </summary>
    Public ReadOnly Property thisModule As Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return Query.ModuleItemTypes.RoomReservation
        End Get
    End Property

    Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    ''' <summary>
    ''' Passes key-down events to the space-to-select handling for the checkbox selector column.
    ''' </summary>
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

#End Region


    ''' <summary>
    ''' Every change to either date picker reloads from the database at once.
    ''' </summary>
    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    ''' <summary>
    ''' The pickers can be edited only while the date filter is on. Toggling the checkbox reloads
    ''' the data with or without the range.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    ''' <summary>
    ''' Shows the change log of the reservation captured by the last right-click.
    ''' </summary>
    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If CategoryHis IsNot Nothing Then
            DataLogHistory(CategoryHis)
        End If
    End Sub
End Class
