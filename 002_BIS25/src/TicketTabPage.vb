' Shows tickets in a DevExpress grid and drives the ticket actions from its toolbar and context
' menu. RefreshData builds a WHERE/ORDER BY clause from the date range and the service-work-order
' option and loads rows through SQL.SelectInherit. It then relabels in-process tickets and narrows
' the rows in memory by the selected status or read radio button before binding them. A
' right-click stores the focused ticket in AccHis, and the close, respond, service-work-order and
' history menu handlers all act on that stored ticket, so they depend on RowcellRightClick having
' run first. Column header menu items carry their GridColumn in Tag, and each click handler reads
' it back from there.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraGrid.Columns
Imports ZENTAVIO

Public Class TicketTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' Set only by RowcellRightClick from the focused row. It stays Nothing until a data row is
    ''' right-clicked, and every context-menu handler below returns early while it is Nothing. It
    ''' keeps the last right-clicked ticket after later refreshes, including any status relabelling
    ''' done in RefreshData.
    ''' </summary>
    Dim AccHis As ZENTAVIO.Ticket = Nothing

    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return ModuleItemTypes.Ticket
        End Get
    End Property

    ''' <summary>
    ''' Does nothing until the grid's handle exists, so CheckedChanged or ValueChanged events raised
    ''' before the control is created do not query the database. The server query handles the date
    ''' and work-order conditions, and the status and read filters are applied afterwards to the
    ''' loaded DataTable.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            ' The loading and ready status is left alone while IsInitializing is set, and the same
            ' check guards SetStatusReady at the end.
            If Not IsInitializing Then SetStatusLoading()
            Dim DataTable As DataTable
            Dim refresh As String = ""
            ' Refresh Date
            If DateCheckBox.Checked Then
                ' The lower bound is the From date at midnight, formatted with the long date-time
                ' format. The upper bound appends " 23:59:59" to the date format so the whole
                ' Until day is included. For example, From and Until both on the same day cover
                ' that day from 00:00:00 through 23:59:59.
                refresh = " Where " & DbColumns.TicketDate &
                            " >= '" & FromDateTimePicker.Value.Date.ToString(MySettings.LongDateTimeFormat) &
                            "' AND " &
                            DbColumns.TicketDate &
                            " <= '" & UntilDateTimePicker.Value.Date.ToString(MySettings.DateFormat & " 23:59:59") & "'"
            End If

            ' This option keeps only tickets that are not closed and that no service work order
            ' references yet. The work-order ticket numbers are joined into a quoted list, with
            ' embedded quotes doubled. Tickets A1 and B'2 give isi = "A1','B''2", which becomes
            ' NOT IN ('A1','B''2'). With no work orders, isi stays empty and the clause is NOT IN
            ' ('').
            If BelumJadiSWORadioButton.Checked Then
                Dim LstData = SQL.SelectTable(Of ServiceWorkOrder)(DbColumns.TicketNo & " IS NOT NULL", -1, "")
                Dim isi As String = ""
                If LstData IsNot Nothing AndAlso LstData.Count > 0 Then
                    isi = String.Join("','", LstData.Select(Function(p) p.TicketNo.Replace("'", "''")).ToArray)
                End If

                ' A non-empty refresh means the date clause already opened the WHERE, so the new
                ' conditions are joined with AND. Otherwise this clause must start the WHERE
                ' itself.
                If refresh.Trim <> "" Then
                    refresh &= " AND " & DbTable.Ticket & "." & DbColumns.TicketStatusNo & " <> " & Query.EnumTicketStatus.Close & " AND " & DbTable.Ticket & "." & DbColumns.TicketNo & " NOT IN ('" & isi & "')"
                Else
                    refresh &= " Where " & DbTable.Ticket & "." & DbColumns.TicketStatusNo & " <> " & Query.EnumTicketStatus.Close & " AND " & DbTable.Ticket & "." & DbColumns.TicketNo & " NOT IN ('" & isi & "')"
                End If
            End If

            ' The ORDER BY is always appended, even when no WHERE was built, so refresh is never
            ' empty when passed to SelectInherit.
            refresh &= " ORDER BY " & DbColumns.TicketDate & " DESC , " & DbColumns.Isread & "," & DbColumns.PriorityNo & "," & DbColumns.TicketNo

            DataTable = SQL.SelectInherit(EnumSelectInheritType.TicketInherit, refresh, False)

            ' Tickets flagged IsProcess > 0 and still Open, Response or Reply are shown as
            ' OnProcess by editing the loaded rows. This must run before the in-memory status
            ' filter below, so the OnProcess button finds these rows and the Response button no
            ' longer does. Null IsProcess leaves the row unchanged.
            For Each dr As DataRow In DataTable.Rows
                If dr(DbColumns.IsProcess) IsNot Nothing AndAlso dr(DbColumns.IsProcess) IsNot DBNull.Value AndAlso CInt(dr(DbColumns.IsProcess)) > 0 Then
                    If CInt(dr(DbColumns.TicketStatusNo)) = EnumTicketStatus.Open Or CInt(dr(DbColumns.TicketStatusNo)) = EnumTicketStatus.Response Or CInt(dr(DbColumns.TicketStatusNo)) = EnumTicketStatus.Reply Then
                        dr(DbColumns.TicketStatusNo) = EnumTicketStatus.OnProcess
                        dr(DbColumns.TicketStatusName) = "On Proses"
                    End If
                End If
            Next

            ' Bound now so that with All (or no status button) checked, the full loaded table is
            ' what the grid shows.
            GridControl1.DataSource = DataTable

            ' Each expression below uses DataTable.Select syntax on the loaded rows, not SQL. Open
            ' matches every status except Close, so it also includes OnProcess rows. Response
            ' covers both the Reply and Response statuses.
            refresh = ""
            If OpenRadioButton.Checked Then
                refresh = DbColumns.TicketStatusNo & " <> " & EnumTicketStatus.Close
            ElseIf ResponseRadioButton.Checked Then
                refresh = DbColumns.TicketStatusNo & " IN ( " & EnumTicketStatus.Reply & "," & EnumTicketStatus.Response & ")"
            ElseIf OnProcessRadioButton.Checked Then
                refresh = DbColumns.TicketStatusNo & " = " & EnumTicketStatus.OnProcess
            ElseIf CloseRadioButton.Checked Then
                refresh = DbColumns.TicketStatusNo & " = " & EnumTicketStatus.Close
            ElseIf IsReadRadioButton.Checked Then
                refresh = DbColumns.Isread & " = 1"
            ElseIf NotReadRadioButton.Checked Then
                refresh = DbColumns.Isread & " = 0"
            End If
            Dim Sort As String = DbColumns.Isread & "," & DbColumns.PriorityNo & "," & DbColumns.TicketDate & " DESC , " & DbColumns.TicketNo

            If refresh.Trim <> "" Then

                ' The Clone keeps the schema with no rows, so an empty match still binds a table
                ' with the same columns. CopyToDataTable is only called on a non-empty array
                ' because it throws when the source has no rows.
                Dim dtResult As DataTable = DataTable.Clone
                Dim sorted As DataRow() = DataTable.Select(refresh)
                If sorted IsNot Nothing AndAlso sorted.Count > 0 Then
                    dtResult = sorted.CopyToDataTable
                End If
                GridControl1.DataSource = dtResult
            End If

            ' Reapplies the text box filter to the newly bound data and updates the row count in
            ' the status bar.
            QuickFilter()
            If Not IsInitializing Then SetStatusReady()
        End If
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Disposes the page when its form closes.
    ''' </summary>
    Private Sub MembersTabPage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    ''' <summary>
    ''' Both focus and activation refresh the status-bar count for this page.
    ''' </summary>
    Private Sub MembersTabPage_GotFocus(sender As Object, e As EventArgs) Handles MyBase.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' Depending on the setting, filtering either reloads from the database, which also ends in
    ''' QuickFilter, or only filters the rows already loaded.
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
    ''' DataRowCount counts the rows the view currently shows after filtering, so the count follows
    ''' the text filter.
    ''' </summary>
    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch on, only Enter triggers filtering. With it off, TextChanged filters
    ''' on every keystroke, which can mean a reload per keystroke when RefreshWhenQuickFilter is
    ''' also set.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch AndAlso e.KeyChar = ControlChars.Cr Then
            Filter()
        End If
    End Sub
    ''' <summary>
    ''' Delete pressed in the filter box calls the same key-press deletion path as Delete on the
    ''' grid.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyUp(sender As Object, e As KeyEventArgs) Handles FilterMultiTypeTextBox.KeyUp
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub
    Private Sub FilterMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub SelectAllCheckbox_CheckChanged(sender As System.Object, e As System.EventArgs) Handles SelectAllCheckbox.CheckChanged
        SelectAll()
    End Sub

    ''' <summary>
    ''' Permissions are applied first. RefreshData runs before the layout steps so the grid has its
    ''' bound columns when a saved layout is restored or defaults are applied. RenameColumn runs
    ''' after RestoreLayout so it only fills formats the layout left unset.
    ''' </summary>
    Private Sub SupplierTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The respond and close menu items are enabled per user rights. The work-order item is
        ' shown only when the user has the module and insert rights, although RowcellRightClick
        ' later sets its Visible flag again by ticket status.
        ResponToolStripMenuItem.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.ResponseTicket, ObjectTypes.User)
        CloseToolStripMenuItem.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.CloseTicket, ObjectTypes.User)
        If SQL.HasModule(ModuleItemTypes.ServiceWorkOrder, ObjectTypes.User) Then
            BuatServiceWorkOrderToolStripMenuItem.Visible = SQL.CanInsert(ModuleItemTypes.ServiceWorkOrder, ObjectTypes.User)
        Else
            BuatServiceWorkOrderToolStripMenuItem.Visible = False
        End If

        ' The delete button needs Full delete authority. DeleteObject itself rejects only None, so
        ' the Delete key path still runs with other authority levels.
        If Not SQL.CanDelete(thisModule, ObjectTypes.User) = AuthorizeType.Full Then
            DeleteToolStripButton.Visible = False
        End If
        NewToolStripButton.Visible = SQL.CanInsert(thisModule, ObjectTypes.User)
        EditToolStripButton.Visible = SQL.CanUpdate(thisModule, ObjectTypes.User)

        SetFormIcon(Me)
        SetButtonBackColor()

        SaveLayoutToolStripButton.Image = GlobalModule.GetSysImage(SysFileName.SaveLayout)

        RefreshData()
        AddColumn(GridView1)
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

    ''' <summary>
    ''' Checks module access and delete authority, then collects rows, converts them to Ticket
    ''' objects and deletes them in one DeleteTicketWithSP call. The grid is reloaded only when that
    ''' call returns True. An empty grid returns silently without any prompt.
    ''' </summary>
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        If Not SQL.HasModule(thisModule, ObjectTypes.User) Then
            MessageBox.ShowNoAccess()
        ElseIf SQL.CanDelete(thisModule, ObjectTypes.User) = AuthorizeType.None Then
            MessageBox.ShowNoAccess()
        ElseIf GridView1.DataRowCount = 0 Then
            Exit Sub
        Else
            ' The confirmation is asked only when there is a selection or a focused row. Answering
            ' No aborts before anything is collected.
            If (GridView1.SelectedRowsCount > 0) Or (GridView1.GetFocusedRow IsNot Nothing) Then
                If MessageBox.ShowDeletePrompt() = MsgBoxResult.No Then Exit Sub
            End If
            Dim IsDeleted As Boolean = False
            Dim SelectedRows As New List(Of Object)
            ' For a key press, selected non-group rows are used, or the focused row when nothing
            ' is selected. For the toolbar button, only selected non-group rows count, so pressing
            ' the button with no selection deletes nothing and IsDeleted stays False.
            If IsFromKeyPress Then
                If GridView1.GetSelectedRows.Length > 0 Then
                    For Each i As Integer In GridView1.GetSelectedRows
                        If GridView1.IsGroupRow(i) Then Continue For
                        SelectedRows.Add(GridView1.GetRow(i))
                    Next
                Else
                    If GridView1.GetFocusedRow IsNot Nothing Then SelectedRows.Add(GridView1.GetFocusedRow)
                End If
            Else
                For Each i As Integer In GridView1.GetSelectedRows
                    If Not GridView1.IsGroupRow(i) Then
                        SelectedRows.Add(GridView1.GetRow(i))
                    End If
                Next
            End If

            Dim ListTicket As New List(Of Ticket)
            For Each row In SelectedRows

                SetStatusLoading()
                Dim Ticket As Ticket = Nothing

                ' A grid row may be a DataRowView (DataTable binding), a bare DataRow, or already
                ' a ticket object, which is assigned as is.
                If TypeOf row Is DataRowView Then
                    Ticket = DataRowToObject(Of Ticket)(DirectCast(row, DataRowView).Row)
                ElseIf TypeOf row Is DataRow Then
                    Ticket = DataRowToObject(Of Ticket)(row)
                Else
                    Ticket = row
                End If

                ListTicket.Add(Ticket)

            Next

            ' An empty list skips the database call, leaving IsDeleted False so no refresh
            ' happens.
            If ListTicket IsNot Nothing AndAlso ListTicket.Count > 0 Then


                If SQL.DeleteTicketWithSP(ListTicket, Nothing, True) Then IsDeleted = True


            End If

            SetStatusReady()
            If IsDeleted Then RefreshData()
        End If
    End Sub

    Private Sub DeleteToolStripButton_Click(sender As Object, e As EventArgs) Handles DeleteToolStripButton.Click
        DeleteObject(False)
    End Sub
    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub

    ''' <summary>
    ''' Opens one edit form per selected data row, skipping group rows, and unselects each row after
    ''' its form is opened.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each i As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(i) Then Continue For
            EditTicketForm(GridView1.GetRow(i))
            GridView1.UnselectRow(i)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(sender As Object, e As EventArgs) Handles EditToolStripButton.Click
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateTicket()
    End Sub
    Private Sub NewToolStripButton_Click(sender As Object, e As EventArgs) Handles NewToolStripButton.Click
        CreateNew()
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs)
    End Sub

    Private Sub HistoryPointToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Passes the view's multi-select flag through to the shared save routine; Print does the same.
    ''' </summary>
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    Private Sub SaveToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveToolStripButton.Click
        Save()
    End Sub

    Private Sub OpenToolStripButton_Click(sender As System.Object, e As System.EventArgs)
    End Sub

    Private Sub HistoryJualToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
    End Sub

    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs)
    End Sub

    Private Sub PenyesuaianPointToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
    End Sub

    Private Sub HistoryUndianToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Acts on the ticket from the last right-click and only when it is not already closed. After
    ''' the Yes/No prompt, the grid reloads only when SQL.CloseTicket reports success.
    ''' </summary>
    Private Sub CloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseToolStripMenuItem.Click
        If AccHis Is Nothing Then Exit Sub
        If AccHis.TicketStatusNo <> EnumTicketStatus.Close Then
            If MsgBox("Apakah Anda Mau Melakuakan Close Pada Ticket Ini?", MsgBoxStyle.YesNo, MessageboxTitle) = MsgBoxResult.No Then Exit Sub

            Dim ReturnValue As Boolean = False
            ReturnValue = SQL.CloseTicket(AccHis)
            If ReturnValue Then
                RefreshData()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reloads the ticket by TicketNo so the read flags are set on current data rather than on the
    ''' stored grid row. ReadBy and ReadOn are replaced together when either is missing, so an
    ''' existing pair is kept. The response form opens with AccHis whether or not the read update
    ''' succeeded.
    ''' </summary>
    Private Sub ResponToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles ResponToolStripMenuItem.Click
        If AccHis IsNot Nothing Then

            Dim ModelData = SQL.SelectObject(Of ZENTAVIO.Ticket)("TicketNo", AccHis.TicketNo)
            Dim Success As Boolean = False


            If ModelData.ReadBy Is Nothing OrElse Not ModelData.ReadOn.HasValue Then
                ModelData.ReadBy = SQL.LoginUser.UserName
                ModelData.ReadOn = Now()
            End If
            ModelData.IsRead = True

            Success = SQL.UpdateTicketIsRead(ModelData)
            If Success Then RefreshData()

            CreateNewTicketRespon(AccHis)

        End If
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
    End Sub

    ''' <summary>
    ''' Every status and read button shares this handler. Switching from one button to another
    ''' raises CheckedChanged on both, so RefreshData runs once for each. All adds no in-memory
    ''' filter.
    ''' </summary>
    Private Sub AllRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles AllRadioButton.CheckedChanged, OpenRadioButton.CheckedChanged, ResponseRadioButton.CheckedChanged, IsReadRadioButton.CheckedChanged, NotReadRadioButton.CheckedChanged, OnProcessRadioButton.CheckedChanged, CloseRadioButton.CheckedChanged
        RefreshData()
    End Sub

    ''' <summary>
    ''' Repeats the Close/OnProcess guard that RowcellRightClick uses to hide this item, so a
    ''' relabelled in-process ticket cannot start a second work order.
    ''' </summary>
    Private Sub BuatServiceWorkOrderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BuatServiceWorkOrderToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            If AccHis.TicketStatusNo = EnumTicketStatus.Close Or AccHis.TicketStatusNo = EnumTicketStatus.OnProcess Then Exit Sub
            CreateNewServiceWorkOrder(AccHis)
        End If
    End Sub

    Private Sub PrintToolStripButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripButton.Click
        Print()
    End Sub

    Private Sub SaveLayoutToolStripButton_Click(sender As Object, e As EventArgs) Handles SaveLayoutToolStripButton.Click
        SaveLayout()
    End Sub

    Private Sub GridView1_PopupMenuShowing(sender As System.Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Handles GridView1.PopupMenuShowing
        GridViewPopupMenuShowing(sender, e)
    End Sub

    ''' <summary>
    ''' One click event feeds both handlers. Each one checks the button and click count itself, so a
    ''' left double-click edits and a right click opens the context menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As System.Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub

    ''' <summary>
    ''' The menu item's Tag holds the column. A blank result from the rename dialog leaves the
    ''' caption unchanged.
    ''' </summary>
    Public Sub RenameHeader(sender As Object, e As System.EventArgs) Implements TabPageInterface.RenameHeader
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(menuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim ColumnName As String = RenameColumnResult(Column)
            If ColumnName.Trim <> "" Then
                Column.Caption = ColumnName
                GridView1.Columns.Item(Column.FieldName).Caption = ColumnName
            End If
        End If
    End Sub

    ''' <summary>
    ''' Binds the item to FormatColumn and stores the column in Tag so the handler knows which
    ''' column to format.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim menuItem As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        menuItem.Tag = Column
        Return menuItem
    End Function


    ''' <summary>
    ''' Builds the header menu only for column menus with a column. Rename, Change Column Type and
    ''' Add Column are always added. Remove appears only for unbound-expression columns, and Format
    ''' only for the four types FormatColumn maps. A pinned column gets Unfreeze; otherwise both
    ''' freeze directions are offered.
    ''' </summary>
    Public Sub GridViewPopupMenuShowing(sender As System.Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
        If e.MenuType = DevExpress.XtraGrid.Views.Grid.GridMenuType.Column Then
            Dim columnMenu As DevExpress.XtraGrid.Menu.GridViewColumnMenu = CType(e.Menu, DevExpress.XtraGrid.Menu.GridViewColumnMenu)
            If Not columnMenu.Column Is Nothing Then
                columnMenu.Items.Add(CreateDXMenuItem(DxItemMenuRenameName, columnMenu.Column))
                Dim ChangeColType As New DevExpress.Utils.Menu.DXMenuItem("Change Column Type", AddressOf ChangeColumnTypeHeader)
                ChangeColType.Tag = columnMenu.Column
                columnMenu.Items.Add(ChangeColType)

                columnMenu.Items.Add(CreateDXMenuItemAddColumn(DXItmeAddColumnName, columnMenu.Column))
                If IsFieldUnboundExpression(columnMenu.Column) Then
                    columnMenu.Items.Add(CreateDXMenuItemRemoveField(DXItemRemoveUnboundColumnName, columnMenu.Column))
                End If
                ' This type list must match the mapping in FormatColumn, or Format would be
                ' offered for columns it cannot give a format type.
                If columnMenu.Column.ColumnType = GetType(DateTime) Or columnMenu.Column.ColumnType = GetType(Integer) Or columnMenu.Column.ColumnType = GetType(Decimal) Or columnMenu.Column.ColumnType = GetType(Byte) Then
                    columnMenu.Items.Add(CreateDXMenuItemFormat(DxitemMenuFormatName, columnMenu.Column))
                End If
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
    ''' After changing the column type, the data is reloaded so the grid rebinds with the new type.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        ChangeColumnTypeFunc(GridView1, sender)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Removes the column carried in the menu item's Tag; a Nothing Tag is ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(menuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            If Not Column Is Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim menuItem As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        menuItem.Tag = Column
        Return menuItem
    End Function

    ''' <summary>
    ''' Binds the item to AddUnboundColumn with the clicked column in Tag.
    ''' </summary>
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim menuItem As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        menuItem.Tag = Column
        Return menuItem
    End Function

    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(menuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            BISGlobalFunction.AddUnboundColumn(Column)

        End If
    End Sub

    ''' <summary>
    ''' DateTime columns get the DateTime format type; Integer, Decimal and Byte get Numeric;
    ''' anything else gets None. The dialog's format string is written without checking, both on the
    ''' column and on the column with the same FieldName in GridView1.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(menuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            Dim FormatResult As String = FormatColumnResult(Column)
            Dim FormatType As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If Column.ColumnType = GetType(DateTime) Then
                FormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf Column.ColumnType = GetType(Integer) Or Column.ColumnType = GetType(Decimal) Or Column.ColumnType = GetType(Byte) Then
                FormatType = DevExpress.Utils.FormatType.Numeric
            End If
            Column.DisplayFormat.FormatType = FormatType
            Column.DisplayFormat.FormatString = FormatResult
            GridView1.Columns.Item(Column.FieldName).DisplayFormat.FormatString = FormatResult
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on caption: the three freeze captions get their own handlers, and any other
    ''' caption, including the rename caption, falls to Case Else and gets RenameHeader.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = Nothing
        Select Case Caption
            Case freezeLeftCaption
                menuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeLeft)
            Case freezeRightCaption
                menuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf freezeRight)
            Case unFreezeCaption
                menuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf unFreezeClick)
            Case Else
                menuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RenameHeader)
        End Select
        menuItem.Tag = Column
        Return menuItem
    End Function

    ''' <summary>
    ''' freezeLeft, unFreezeClick and freezeRight read the column from Tag and pin or unpin it in
    ''' GridView1.
    ''' </summary>
    Private Sub freezeLeft(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(menuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            SetFreezeLeft(GridView1, Column)

        End If
    End Sub
    Private Sub unFreezeClick(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(menuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)

            UnFreeze(GridView1, Column)

        End If
    End Sub

    Private Sub freezeRight(sender As Object, e As EventArgs)
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = CType(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = CType(menuItem.Tag, DevExpress.XtraGrid.Columns.GridColumn)
            SetFreezeRight(GridView1, Column)
        End If
    End Sub

    ''' <summary>
    ''' Writes the layout to LayoutName, the same file Load restores from.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout


        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll

        MainForm.SelectAll(SelectAllCheckbox.Checked, GridView1)

    End Sub

    Public Sub Print() Implements TabPageInterface.Print

        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)

    End Sub

    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn

    End Sub

    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub


    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate


    End Sub

    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    ''' <summary>
    ''' The file name is appended to LayoutFolder by plain concatenation, with no separator added
    ''' here.
    ''' </summary>
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get

            Return LayoutFolder & "TicketTabPage.xml"

        End Get
    End Property

    ''' <summary>
    ''' Despite its name, this only sets display formats on date columns. It touches a format only
    ''' when none is set, so formats from a restored layout or the Format menu survive. TicketDate
    ''' gets the long date-time format, while ExpiredDate and ReadOn get the date-only format.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If (grid.Columns(DbColumns.TicketDate) IsNot Nothing) Then
            If grid.Columns.Item(DbColumns.TicketDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.TicketDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns.Item(DbColumns.TicketDate).DisplayFormat.FormatString = MySettings.LongDateTimeFormat
            End If
        End If

        If (grid.Columns(DbColumns.ExpiredDate) IsNot Nothing) Then
            If grid.Columns.Item(DbColumns.ExpiredDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.ExpiredDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns.Item(DbColumns.ExpiredDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If


        If (grid.Columns(DbColumns.ReadOn) IsNot Nothing) Then
            If grid.Columns.Item(DbColumns.ReadOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns.Item(DbColumns.ReadOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns.Item(DbColumns.ReadOn).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If
        ' CloseOn is formatted through the shared helper with the long date-time format instead of
        ' the inline checks above.
        BISGlobalFunction.FormatGridColumn(grid, DbColumns.CloseOn, DevExpress.Utils.FormatType.DateTime, MySettings.LongDateTimeFormat, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Reached from RowCellClick, so the Clicks = 2 test is what separates a double-click from a
    ''' single click. The focused row is passed to the edit form.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim RowObj As Object = GridView1.GetFocusedRow()
                EditTicketForm(RowObj)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts the focused row to a ticket and stores it in AccHis for the context-menu handlers.
    ''' The work-order item is hidden for Close or OnProcess tickets, including rows relabelled
    ''' OnProcess during RefreshData. The menu opens at the click location relative to the grid
    ''' control.
    ''' </summary>
    Public Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim RowObj As Object = GridView1.GetFocusedRow()
            If TypeOf RowObj Is DataRow Then
                Dim row As DataRow = CType(RowObj, DataRow)
                AccHis = SQL.ConvertToObject(Of Ticket)(row)
            ElseIf TypeOf RowObj Is DataRowView Then
                Dim rowView As DataRowView = CType(RowObj, DataRowView)
                AccHis = SQL.ConvertToObject(Of Ticket)(rowView.Row)
            Else
                AccHis = RowObj
            End If

            ' When conversion yields Nothing, no menu is shown and the handlers that check AccHis
            ' do nothing.
            If AccHis IsNot Nothing Then
                If AccHis.TicketStatusNo = EnumTicketStatus.Close Or AccHis.TicketStatusNo = EnumTicketStatus.OnProcess Then
                    BuatServiceWorkOrderToolStripMenuItem.Visible = False
                Else
                    BuatServiceWorkOrderToolStripMenuItem.Visible = True
                End If
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If

        End If
    End Sub


    ''' <summary>
    ''' Only rows with non-negative handles are styled. A row is bold when ResponseIsRead is False,
    ''' or, failing that, when Isread is False. For example, ResponseIsRead True and Isread False
    ''' gives bold, while both DBNull gives regular. Rows bound as ticket objects leave row Nothing
    ''' and keep the default font.
    ''' </summary>
    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
        If e.RowHandle >= 0 Then

            Dim View As DevExpress.XtraGrid.Views.Grid.GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
            Dim RowObj As Object = View.GetRow(e.RowHandle)
            Dim row As DataRow = Nothing
            If TypeOf RowObj Is DataRowView Then
                row = CType(RowObj, DataRowView).Row
            ElseIf TypeOf RowObj Is DataRow Then
                row = CType(RowObj, DataRow)
            ElseIf TypeOf RowObj Is ZENTAVIO.Ticket Then


            End If
            If row IsNot Nothing Then
                If row(DbColumns.ResponseIsRead) IsNot Nothing AndAlso row(DbColumns.ResponseIsRead) IsNot DBNull.Value AndAlso CBool(row(DbColumns.ResponseIsRead)) = False Then
                    e.Appearance.Font = CellFont(e.Appearance.Font, FontStyle.Bold)
                Else
                    e.Appearance.Font = CellFont(e.Appearance.Font, FontStyle.Regular)

                    If row(DbColumns.Isread) IsNot Nothing AndAlso row(DbColumns.Isread) IsNot DBNull.Value AndAlso CBool(row(DbColumns.Isread)) = False Then

                        e.Appearance.Font = CellFont(e.Appearance.Font, FontStyle.Bold)


                    Else
                        e.Appearance.Font = CellFont(e.Appearance.Font, FontStyle.Regular)
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub GridView1_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        RowStyle(sender, e)
    End Sub

    ''' <summary>
    ''' Passes key presses to the shared helper that selects the current cell with the space bar; it
    ''' is wired through GridView1.KeyDown.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' The pickers are only editable while the date filter is on. The reload applies or drops the
    ''' date clause.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        UntilDateTimePicker.Enabled = DateCheckBox.Checked
        RefreshData()
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub BelumJadiSWORadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles BelumJadiSWORadioButton.CheckedChanged
        RefreshData()
    End Sub

    Private Sub HistoryTicketToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryTicketToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            DataTicketHistory(AccHis)
        End If
    End Sub

    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click

        If AccHis IsNot Nothing Then
            BISGlobalFunction.DataLogHistory(AccHis)
        End If
    End Sub
End Class
