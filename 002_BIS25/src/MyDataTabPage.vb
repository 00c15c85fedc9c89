' Shows the tickets linked to the logged-in user in a DevExpress grid and lets the user view,
' respond to, close, delete, print and save them. RefreshData builds the list in stages. First a
' SQL filter from the date range and the not-yet-SWO option loads candidate tickets. These are
' narrowed in memory to tickets sent to or from the user, either directly or through a department
' the user belongs to. The remaining ticket numbers drive a second query, whose rows are
' relabelled, filtered by the status radio buttons and bound. Row clicks convert the focused row
' to a Ticket and keep it in AccHis, which the context-menu handlers then act on.
Imports System.ComponentModel
Imports IxroRel.Control
Imports IxroRel.Linq
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.AdoNetOOP
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns

Public Class MyDataTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Holds the ticket from the row last double-clicked or right-clicked. The Respon, Close,
    ''' history and change-log menu items act on it, and nothing here clears it when the grid
    ''' reloads.
    ''' </summary>
    Dim AccHis As Ticket = Nothing
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Called from Load, from every filter control's change event and after successful updates or
    ''' deletes. The status radio buttons only change the in-memory filter at the end, but every
    ''' call still reruns all the ticket queries.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Radio, check box and date picker change events can fire while InitializeComponent sets
        ' their start values. Until the grid has a window handle, those calls return before any
        ' query runs.
        If Me.GridControl1.IsHandleCreated = False Then Exit Sub
        ' The loading and ready status calls are paired, and both are skipped while IsInitializing
        ' is set.
        If IsInitializing = False Then SetStatusLoading()
        ' Stops the grid from generating a column for every field of each new DataTable. The
        ' visible columns are the ones AddColumn creates, which the Load handler adds only after
        ' its first RefreshData.
        GridView1.OptionsBehavior.AutoPopulateColumns = False

        Dim strFilter As String = ""
        Dim strFilterDate As String = ""
        ' The start is the picker date at midnight and the end uses a fixed 23:59:59 time, so both
        ' whole days are kept. Picking day D1 to day D2 keeps tickets from D1 00:00:00 up to D2
        ' 23:59:59.
        If Me.DateCheckBox.Checked = True Then
            strFilterDate = DbColumns.TicketDate + " >= '" + Me.FromDateTimePicker.Value.Date.ToString(MySettings.LongDateTimeFormat) + "' AND " + DbColumns.TicketDate + " <= '" + Me.UntilDateTimePicker.Value.Date.ToString(MySettings.DateFormat + " 23:59:59") + "'"
        End If


        ' The not-yet-SWO option keeps tickets whose status number is not 3 and whose number is
        ' not used by any service work order.
        If Me.BelumJadiSWORadioButton.Checked = True Then
            Dim strListNoTicket As String = ""
            Dim listSWO As List(Of ServiceWorkOrder) = SQL.SelectTable(Of ServiceWorkOrder)(DbColumns.TicketNo + " IS NOT NULL")
            If listSWO IsNot Nothing AndAlso listSWO.Count > 0 Then
                ' Single quotes inside a number are doubled so the number stays inside its SQL
                ' literal. Joining with ',' and wrapping in quotes on the next statement turns
                ' numbers A and B into NOT IN ('A','B').
                strListNoTicket = String.Join("','", listSWO.Select(Function(p) If(p.TicketNo, "").Replace("'", "''")).ToArray)
            End If

            strFilter = DbTable.Ticket & "." & DbColumns.TicketStatusNo & " <> " & 3 & " AND " & DbTable.Ticket & "." & DbColumns.TicketNo & " NOT IN ('" & strListNoTicket & "')"
        End If


        ' When both filters exist they are joined with AND. Otherwise whichever one is present is
        ' used alone, and with neither the filter string stays empty.
        If strFilterDate.Trim <> "" Then
            If strFilter.Trim <> "" Then
                strFilter += " AND " & strFilterDate
            Else
                strFilter = strFilterDate
            End If
        End If


        Dim listTicket As List(Of Ticket) = SQL.SelectTable(Of Ticket)(strFilter)

        ' TicketTo and TicketDepartmentDetail are fetched by the login user name.
        ' TicketDepartmentTo is loaded without a filter argument and is narrowed per ticket
        ' through the user's department rows below.
        Dim UserName As String = SQL.LoginUser.UserName
        Dim listTicketTo As List(Of TicketTo) = SQL.SelectTable(Of TicketTo)(DbColumns.ToUserName, UserName)
        Dim listTicketDeptTo As List(Of TicketDepartmentTo) = SQL.SelectTable(Of TicketDepartmentTo)
        Dim listTicketDeptDetail As List(Of TicketDepartmentDetail) = SQL.SelectTable(Of TicketDepartmentDetail)(DbColumns.UserName, UserName)

        Dim listTicketFilter As List(Of Ticket) = New List(Of Ticket)
        Dim listTicketDeptFilter As List(Of Ticket) = New List(Of Ticket)
        ' For each candidate ticket, records separately whether it is addressed to the user
        ' directly and whether it is addressed to a department the user belongs to. Both queries
        ' run over the in-memory lists once per ticket, so the work grows with tickets times link
        ' rows.
        For Each objTicket As Ticket In listTicket


            Dim TicketToQuery = From w In listTicketTo
                                Where w.TicketNo = objTicket.TicketNo
                                Select w

            If TicketToQuery.Count > 0 Then listTicketFilter.Add(objTicket)


            ' A Group Join followed by From over the group acts as an inner join. A department row
            ' of the user counts only if some TicketDepartmentTo row for that department names
            ' this ticket.
            Dim TicketDept = From w In listTicketDeptDetail
                             Group Join q In listTicketDeptTo On w.TicketDepartmentNo Equals q.ToTicketDepartmentNo
                             Into grp1 = Group
                             From u In grp1
                             Where u.TicketNo = objTicket.TicketNo
                             Select w


            If TicketDept.Count > 0 Then listTicketDeptFilter.Add(objTicket)

        Next

        ' Drops department matches already in the direct list, so a ticket addressed to both the
        ' user and the user's department appears once, in its direct position.
        listTicketDeptFilter = listTicketDeptFilter.Where(Function(p) listTicketFilter.Select(Function(q) q.TicketNo).Contains(p.TicketNo) = False).ToList

        If listTicketDeptFilter.Count > 0 Then listTicketFilter.AddRange(listTicketDeptFilter)


        ' The second pass does the same for the sender side: tickets sent by the user and tickets
        ' sent from a department the user belongs to. It reuses the same department membership
        ' rows.
        Dim listTicketFrom As List(Of TicketFromUser) = SQL.SelectTable(Of TicketFromUser)(DbColumns.FromUserName, UserName)
        Dim listTicketDeptFromuser As List(Of TicketFromDepartment) = SQL.SelectTable(Of TicketFromDepartment)

        Dim listTicketFrommFilter As List(Of Ticket) = New List(Of Ticket)
        Dim listTicketDeptFromuserFilter As List(Of Ticket) = New List(Of Ticket)

        For Each objTicket As Ticket In listTicket


            Dim Ticketfrom = From w In listTicketFrom
                             Where w.TicketNo = objTicket.TicketNo
                             Select w

            If Ticketfrom.Count > 0 Then listTicketFrommFilter.Add(objTicket)


            Dim TicketDeptfrom = From w In listTicketDeptDetail
                                 Group Join q In listTicketDeptFromuser On w.TicketDepartmentNo Equals q.FromTicketDepartmentNo
                                 Into grp1 = Group
                                 From u In grp1
                                 Where u.TicketNo = objTicket.TicketNo
                                 Select w


            If TicketDeptfrom.Count > 0 Then listTicketDeptFromuserFilter.Add(objTicket)

        Next


        ' Follows the same rule as the receiving side: direct sender matches come first, and
        ' department sender matches are added only if not already present.
        listTicketDeptFromuserFilter = listTicketDeptFromuserFilter.Where(Function(p) listTicketFrommFilter.Select(Function(q) q.TicketNo).Contains(p.TicketNo) = False).ToList

        listTicketFrommFilter.AddRange(listTicketDeptFromuserFilter)

        ' Sender matches already in the receiver list are removed before appending. A ticket where
        ' the user is on both sides is therefore listed once, under the receiver part.
        listTicketFrommFilter = listTicketFrommFilter.Where(Function(p) listTicketFilter.Select(Function(q) q.TicketNo).Contains(p.TicketNo) = False).ToList

        listTicketFilter.AddRange(listTicketFrommFilter)

        Dim strTicketNo As String = ""

        ' Quotes are doubled as for the SWO list. The numbers become the IN list of a second query
        ' that reloads the tickets through SelectInherit instead of binding the Ticket objects
        ' already loaded.
        Dim ie As IEnumerable(Of String) = listTicketFilter.Select(Function(p) If(p.TicketNo, "").Replace("'", "''"))
        strTicketNo = String.Join("','", ie.ToArray)


        ' Rows come back ordered by Isread, then PriorityNo, then newest TicketDate first, with
        ' TicketNo breaking ties.
        Dim QueryFilter As String = " where " + DbTable.Ticket + "." + DbColumns.TicketNo + " IN ('" + strTicketNo + "') ORDER BY " + DbColumns.Isread + "," + DbColumns.PriorityNo + "," + DbColumns.TicketDate + " DESC," + DbTable.Ticket + "." + DbColumns.TicketNo

        Dim dt As DataTable = SQL.SelectInherit(EnumSelectInheritType.TicketInherit, QueryFilter, False)

        ' Rows with IsProcess above zero and status Open, Replied or Respon are relabelled as on process in this
        ' in-memory table only; nothing here writes the change back. This must run before the
        ' status filter below, so these rows match the OnProcess choice and drop out of the Open
        ' Dan Reply set.
        For Each row As DataRow In dt.Rows
            If row(DbColumns.IsProcess) IsNot Nothing AndAlso row(DbColumns.IsProcess) IsNot DBNull.Value AndAlso CInt(row(DbColumns.IsProcess)) > 0 Then
                If CInt(row(DbColumns.TicketStatusNo)) = EnumTicketStatus.Open Or CInt(row(DbColumns.TicketStatusNo)) = EnumTicketStatus.Replied Or CInt(row(DbColumns.TicketStatusNo)) = EnumTicketStatus.Respon Then
                    row(DbColumns.TicketStatusNo) = EnumTicketStatus.OnProses
                    row(DbColumns.TicketStatusName) = " On Proses"
                End If
            End If
        Next

        ' The full table is bound first. It stays bound when the All or not-yet-SWO option is
        ' chosen, because neither sets a status filter below.
        GridControl1.DataSource = dt
        ' strFilter is reused for a DataTable.Select expression, so the SQL filter built above
        ' must be cleared before it.
        strFilter = ""
        Dim strSorting As String = DbColumns.Isread + "," + DbColumns.PriorityNo + "," + DbColumns.TicketDate + " DESC , " + DbColumns.TicketNo

        ' These expressions use DataTable.Select syntax, not SQL. They test the in-memory
        ' TicketStatusNo values, including the relabelling done above, so the literal numbers 1, 4
        ' and 2 see the changed values.
        If OpenResponRadioButton.Checked = True Then
            strFilter = DbColumns.TicketStatusNo & " IN ( " & 1 & "," & 4 & "," & 2 & ")"
        ElseIf Me.OnProcessRadioButton.Checked = True Then
            strFilter = DbColumns.TicketStatusNo & " = " & EnumTicketStatus.OnProses
        ElseIf Me.CloseRadioButton.Checked = True Then
            strFilter = DbColumns.TicketStatusNo & " = " & EnumTicketStatus.Close
        ElseIf Me.IsReadRadioButton.Checked = True Then
            ' The IsRead and NotRead choices look only at the stored read flag, whatever the
            ' status.
            strFilter = DbColumns.Isread + " = 1"
        ElseIf Me.NotReadRadioButton.Checked = True Then
            strFilter = DbColumns.Isread + " = 0"
        End If

        Dim listDr As List(Of DataRow) = New List(Of DataRow)

        If strFilter.Trim <> "" Then
            ' When nothing matches, the clone (same schema, no rows) is bound, because
            ' CopyToDataTable throws on an empty row set. The grid then shows an empty list
            ' instead of keeping the unfiltered table.
            Dim dtClone As DataTable = dt.Clone

            Dim arrDr As DataRow() = dt.Select(strFilter)
            If arrDr IsNot Nothing AndAlso arrDr.Count > 0 Then dtClone = arrDr.CopyToDataTable

            Me.GridControl1.DataSource = dtClone

        End If


        ' Reapplies the text box quick filter after every reload, so the typed search survives and
        ' the status bar count reflects only the rows left.
        GridControl1.RefreshDataSource()

        QuickFilter()
        If IsInitializing = False Then SetStatusReady()
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor

    End Sub

    Private Sub MembersTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Focus and activation both rewrite the shared status bar labels, so they describe this page
    ''' after a tab switch.
    ''' </summary>
    Private Sub MembersTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        SetInfo()
    End Sub

    ''' <summary>
    ''' Either reruns the full query or only reapplies the grid filter, depending on the
    ''' RefreshWhenQuickFilter setting.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter = True Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' Filtering happens in the grid view through MainForm, so no data is reloaded.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows the view shows after filtering, so the count follows
        ' both the status filter and the quick filter.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If MySettings.PressEnterToSearch = True Then Filter()
    End Sub

    Private Sub FilterMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If MySettings.PressEnterToSearch = False Then Filter()
    End Sub



    Private Sub SelectAllCheckbox_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Order matters here. RefreshData binds data first and AddColumn then creates the columns.
    ''' RenameColumn must come after AddColumn because it looks columns up by field name and skips
    ''' any it cannot find. The fixed options set after ApplyListViewSetting take effect over
    ''' anything it set for the same properties.
    ''' </summary>
    Private Sub SupplierTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim RespontoId As OtherModuleItemTypes = OtherModuleItemTypes.MyRespontiket
        Dim CloseIdId As OtherModuleItemTypes = OtherModuleItemTypes.MyCloseTicket

        ' The Respon and Close menu items are enabled only when the user has the matching
        ' other-module right. Their click handlers do not check that right again.
        ResponToolStripMenuItem.Enabled = SQL.HasOtherModule(RespontoId, ObjectTypes.User)
        CloseToolStripMenuItem.Enabled = SQL.HasOtherModule(CloseIdId, ObjectTypes.User)
        SetFormIcon(Me)
        SetButtonBackColor()
        RefreshData()
        AddColumn(GridView1)
        RenameColumn(GridView1)
        MainForm.ApplyListViewSetting(GridView1)
        GridView1.OptionsBehavior.Editable = False
        GridView1.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect
        GridView1.OptionsSelection.MultiSelect = True
        GridView1.OptionsView.GroupFooterShowMode = GroupFooterShowMode.VisibleAlways
        GridView1.OptionsLayout.Columns.StoreAllOptions = True
        GridView1.OptionsSelection.ShowCheckBoxSelectorInGroupRow = False
        GridView1.Appearance.OddRow.BackColor = TabpageOddRowBackColor
    End Sub

    ''' <summary>
    ''' Gathers the chosen rows, converts each to a Ticket and deletes them all in one
    ''' stored-procedure call. The grid reloads only when that call reports success.
    ''' </summary>
    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
        ' An empty list ends the call with no prompt. The prompt appears only when there is a
        ' checked or focused row, and a No answer ends the call.
        If GridView1.DataRowCount = 0 Then Exit Sub
        If GridView1.SelectedRowsCount > 0 Or GridView1.GetFocusedRow IsNot Nothing Then
            If MessageBox.ShowDeletePrompt = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Dim IsAnySuccess As Boolean = False
        Dim listSelectedRow As List(Of Object) = New List(Of Object)
        ' From the Delete key, the checked rows are used, or the focused row when none is checked.
        ' From the button, only checked rows count. Group row handles are skipped in both paths.
        If IsFromKeyPress = True Then
            If GridView1.GetSelectedRows.Length > 0 Then
                For Each rowHandle As Integer In GridView1.GetSelectedRows
                    If GridView1.IsGroupRow(rowHandle) Then Continue For
                    listSelectedRow.Add(GridView1.GetRow(rowHandle))
                Next
            Else
                If GridView1.GetFocusedRow IsNot Nothing Then listSelectedRow.Add(GridView1.GetFocusedRow)
            End If
        Else
            For Each rowHandle As Integer In GridView1.GetSelectedRows
                If GridView1.IsGroupRow(rowHandle) = False Then listSelectedRow.Add(GridView1.GetRow(rowHandle))
            Next
        End If

        Dim listObj As List(Of Ticket) = New List(Of Ticket)


        For Each SelectedRow As Object In listSelectedRow
            If IsInitializing = False Then SetStatusLoading()

            ' A grid row can be a DataRowView from a bound DataTable, a DataRow or a Ticket. The
            ' first two are mapped to a Ticket, and anything else is cast directly.
            Dim obj As Ticket = Nothing
            If TypeOf (SelectedRow) Is DataRowView Then
                obj = LinQDataset.DataRowToObject(Of Ticket)(CType(SelectedRow, DataRowView).Row)
            ElseIf TypeOf (SelectedRow) Is DataRow Then
                obj = LinQDataset.DataRowToObject(Of Ticket)(CType(SelectedRow, DataRow))
            Else
                obj = CType(SelectedRow, Ticket)
            End If

            listObj.Add(obj)
        Next


        If listObj IsNot Nothing AndAlso listObj.Count > 0 Then
            If SQL.DeleteTicketWithSP(listObj, Nothing, True) = True Then IsAnySuccess = True
        End If


        SetStatusReady()
        ' The status returns to ready even when nothing was deleted.
        If IsAnySuccess = True Then RefreshData()
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DeleteObject(False)
    End Sub

    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefreshData()
    End Sub

    ''' <summary>
    ''' Opens the edit form for each checked data row in turn and unchecks the row afterwards. The
    ''' loop walks the handle array taken before the first uncheck.
    ''' </summary>
    Public Sub EditSelected() Implements TabPageInterface.EditSelected
        For Each rowHandle As Integer In GridView1.GetSelectedRows
            If GridView1.IsGroupRow(rowHandle) Then Continue For
            EditTicketForm(GridView1.GetRow(rowHandle))
            GridView1.UnselectRow(rowHandle)
        Next
    End Sub

    Private Sub EditToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        EditSelected()
    End Sub

    Public Sub CreateNew() Implements TabPageInterface.CreateNew
        CreateTicket()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CreateNew()
    End Sub

    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    ''' <summary>
    ''' The ticket is reloaded by number, so the read fields come from the database rather than the
    ''' grid copy in AccHis. ReadBy and ReadOn are both set to the current user and time when either
    ''' is missing, and IsRead is set in every case. The response form opens whether or not the
    ''' update succeeded.
    ''' </summary>
    Private Sub ResponToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResponToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            Dim objTicket As Ticket = SQL.SelectObject(Of Ticket)(DbColumns.TicketNo, AccHis.TicketNo)
            Dim IsSuccess As Boolean = False
            If objTicket.ReadBy Is Nothing Or objTicket.ReadOn Is Nothing Then
                objTicket.ReadBy = SQL.LoginUser.UserName
                objTicket.ReadOn = Now()
            End If
            objTicket.IsRead = True
            IsSuccess = SQL.UpdateTicketIsRead(objTicket)
            If IsSuccess = True Then
                RefreshData()
            End If
            CreateNewTicketRespon(AccHis)
        End If
    End Sub

    ''' <summary>
    ''' A ticket whose AccHis status is already Closed gets no prompt and no action. Otherwise the
    ''' user confirms, and the grid reloads only when CloseTicket succeeds. AccHis comes from the
    ''' grid row, so its status is the possibly relabelled one.
    ''' </summary>
    Private Sub CloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            If AccHis.TicketStatusNo <> EnumTicketStatus.Closed Then
                If MsgBox("Apakah Anda Mau Melakuakan Close Pada Ticket Ini?", vbYesNo, MessageboxTitle) = MsgBoxResult.No Then Exit Sub

                Dim IsSuccess As Boolean = False

                IsSuccess = SQL.CloseTicket(AccHis)


                If IsSuccess = True Then
                    RefreshData()
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Each radio change reruns the whole RefreshData, including the database queries.
    ''' </summary>
    Private Sub OpenResponRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles OpenResponRadioButton.CheckedChanged
        RefreshData()
    End Sub

    Private Sub AllRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles AllRadioButton.CheckedChanged, OnProcessRadioButton.CheckedChanged, CloseRadioButton.CheckedChanged, IsReadRadioButton.CheckedChanged, NotReadRadioButton.CheckedChanged, BelumJadiSWORadioButton.CheckedChanged
        RefreshData()
    End Sub

    ''' <summary>
    ''' With PressEnterToSearch off, every keystroke filters. With it on, only Enter filters, which
    ''' the KeyPress handler below takes care of.
    ''' </summary>
    Private Sub TicketIDMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If MySettings.PressEnterToSearch = False Then Filter()
    End Sub

    Private Sub TicketIDMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch = True AndAlso e.KeyChar = ChrW(Keys.Enter) Then Filter()
    End Sub

    ''' <summary>
    ''' The Delete key in the filter box runs the same delete path as the grid's Delete key,
    ''' including the prompt.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyUp(sender As Object, e As KeyEventArgs) Handles FilterMultiTypeTextBox.KeyUp
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub

    ''' <summary>
    ''' Every cell click goes to both handlers. Each one checks the mouse button, and the
    ''' double-click handler also requires Clicks = 2.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles GridView1.KeyUp
        If e.KeyCode = Keys.Delete Then DeleteObject(True)
    End Sub
    Private Sub GridView1_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        RowStyle(sender, e)
    End Sub
    ''' <summary>
    ''' Columns 0 to 13 get fixed positions, and Close By and Close On are only marked visible. Each
    ''' FieldName has to match a column name returned by SelectInherit for the column to show
    ''' values.
    ''' </summary>
    Public Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 0, .Caption = "No Ticket", .FieldName = DbColumns.TicketID})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 1, .Caption = "No SWO", .FieldName = DbColumns.ServiceWorkOrderID})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 2, .Caption = "Nama Pelanggan", .FieldName = DbColumns.CustomerName})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 3, .Caption = "Tanggal Ticket", .FieldName = DbColumns.TicketDate})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 4, .Caption = "Status Ticket", .FieldName = DbColumns.TicketStatusName})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 5, .Caption = "Kategori Ticket", .FieldName = DbColumns.TicketCategoryName})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 6, .Caption = "Subject Ticket", .FieldName = DbColumns.TicketSubject})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 7, .Caption = "Pesan Ticket", .FieldName = DbColumns.TicketMessage})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 8, .Caption = "Masa Berlaku Ticket", .FieldName = DbColumns.TicketDays})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 9, .Caption = "Berlaku Sampai", .FieldName = DbColumns.ExpiredDate})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 10, .Caption = "Di Baca", .FieldName = DbColumns.Isread})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 11, .Caption = "Dibaca Oleh", .FieldName = DbColumns.ReadBy})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 12, .Caption = "Di Baca Pada", .FieldName = DbColumns.ReadOn})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 13, .Caption = "Prioritas", .FieldName = DbColumns.PriorityName})
        grid.Columns.Add(New GridColumn With {.Visible = True, .Caption = "Close By", .FieldName = DbColumns.CloseBy})
        grid.Columns.Add(New GridColumn With {.Visible = True, .Caption = "Close On", .FieldName = DbColumns.CloseOn})

    End Sub

    ''' <summary>
    ''' The column travels in the menu item's Tag to the click handler, the same pattern used by the
    ''' other menu item factories below.
    ''' </summary>
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RenameHeader))
        menuItem.Tag = Column
        Return menuItem
    End Function

    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate
    End Sub

    Public Sub DefaultHideColumn(Grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Function CreateDXMenuItemFormat(Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf FormatColumn))
        menuItem.Tag = Column
        Return menuItem
    End Function

    ''' <summary>
    ''' The format string comes from BISGlobalFunction.FormatColumnResult. The format type depends
    ''' on the column type: DateTime for Date, Numeric for Integer, Decimal or Byte, and None
    ''' otherwise. A string column therefore gets the string but no format type.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim ObjMenu As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim clm As GridColumn
            clm = CType(ObjMenu.Tag, GridColumn)
            Dim result As String = BISGlobalFunction.FormatColumnResult(clm)

            Dim formatTypenya As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If clm.ColumnType Is GetType(Date) Then
                formatTypenya = DevExpress.Utils.FormatType.DateTime
            ElseIf clm.ColumnType Is GetType(Integer) Or clm.ColumnType Is GetType(Decimal) Or clm.ColumnType Is GetType(Byte) Then
                formatTypenya = DevExpress.Utils.FormatType.Numeric
            End If


            clm.DisplayFormat.FormatType = formatTypenya

            clm.DisplayFormat.FormatString = result
            GridView1.Columns(clm.FieldName).DisplayFormat.FormatString = result
        End If
    End Sub

    Public Sub GridViewPopupMenuShowing(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing


    End Sub

    ''' <summary>
    ''' After the column type helper runs, the page reloads its data from the database.
    ''' </summary>
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
        BISGlobalFunction.ChangeColumnTypeFunc(GridView1, sender)
        Me.RefreshData()
    End Sub
    ''' <summary>
    ''' Removes the column carried in the menu item's Tag from GridView1. Senders of any other type
    ''' are ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim ObjMenu As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim objColumn As GridColumn = DirectCast(ObjMenu.Tag, GridColumn)
            If objColumn IsNot Nothing Then GridView1.Columns.Remove(objColumn)
        End If
    End Sub
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf RemoveField))
        menuItem.Tag = Column
        Return menuItem
    End Function
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim menuItem As DevExpress.Utils.Menu.DXMenuItem = New DevExpress.Utils.Menu.DXMenuItem(Caption, New EventHandler(AddressOf AddUnboundColumn))
        menuItem.Tag = Column
        Return menuItem
    End Function
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim ObjMenu As DevExpress.Utils.Menu.DXMenuItem = DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
            Dim objColumn As GridColumn = DirectCast(ObjMenu.Tag, GridColumn)
            BISGlobalFunction.AddUnboundColumn(objColumn)
        End If
    End Sub
    ''' <summary>
    ''' LayoutFolder is joined without a separator, so it must already end with one for the file to
    ''' go inside it.
    ''' </summary>
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder + "MyDataTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub
    ''' <summary>
    ''' A format is set only on columns that exist and still have no format type, so a format from a
    ''' saved layout or from FormatColumn is not overwritten. TicketDate and CloseOn use the long
    ''' date-time format; ExpiredDate and ReadOn use the date-only format.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(DbColumns.TicketDate) IsNot Nothing Then
            If grid.Columns(DbColumns.TicketDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.TicketDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.TicketDate).DisplayFormat.FormatString = MySettings.LongDateTimeFormat
            End If
        End If

        If grid.Columns(DbColumns.ExpiredDate) IsNot Nothing Then
            If grid.Columns(DbColumns.ExpiredDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.ExpiredDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.ExpiredDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If

        If grid.Columns(DbColumns.ReadOn) IsNot Nothing Then
            If grid.Columns(DbColumns.ReadOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.None Then
                grid.Columns(DbColumns.ReadOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.ReadOn).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        End If


        BISGlobalFunction.FormatGridColumn(grid, DbColumns.CloseOn, DevExpress.Utils.FormatType.DateTime, MySettings.LongDateTimeFormat)


    End Sub

    Public Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader

    End Sub

    ''' <summary>
    ''' On a left double click, the focused row is converted to a Ticket, kept in AccHis for the
    ''' menu items and shown read-only in a modal TicketForm. The conversion uses
    ''' SQL.ConvertToObject, whereas DeleteObject uses LinQDataset.DataRowToObject.
    ''' </summary>
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then

                Dim obj As Object = GridView1.GetFocusedRow
                If TypeOf (obj) Is DataRow Then
                    Dim dr As DataRow = CType(obj, DataRow)
                    AccHis = SQL.ConvertToObject(Of Ticket)(dr)
                ElseIf TypeOf (obj) Is DataRowView Then
                    Dim dr As DataRowView = CType(obj, DataRowView)
                    AccHis = SQL.ConvertToObject(Of Ticket)(dr.Row)
                Else
                    AccHis = CType(obj, Ticket)
                End If
                If AccHis IsNot Nothing Then
                    Dim frm As TicketForm = New TicketForm
                    frm.EditedObject = AccHis
                    frm.Status = TicketForm.StatusForm.View

                    frm.ShowDialog()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A right click fills AccHis the same way and shows the context menu at the click point. If no
    ''' ticket results, no menu appears.
    ''' </summary>
    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim obj As Object = GridView1.GetFocusedRow
            If TypeOf (obj) Is DataRow Then
                Dim dr As DataRow = CType(obj, DataRow)
                AccHis = SQL.ConvertToObject(Of Ticket)(dr)
            ElseIf TypeOf (obj) Is DataRowView Then
                Dim dr As DataRowView = CType(obj, DataRowView)
                AccHis = SQL.ConvertToObject(Of Ticket)(dr.Row)
            Else
                AccHis = CType(obj, Ticket)
            End If
            If AccHis IsNot Nothing Then
                ContextMenuStrip1.Show(GridControl1, e.Location)
            End If

        End If


    End Sub

    ''' <summary>
    ''' Rows with an unread response are bold, then rows not yet read, and all others are regular. A
    ''' null or DBNull flag counts as read. Negative handles are left alone, and Ticket-object rows
    ''' keep their font because no DataRow is found.
    ''' </summary>
    Public Sub RowStyle(ByVal sender As Object, ByVal e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
        If e.RowHandle >= 0 Then
            Dim View As GridView = CType(sender, GridView)
            Dim obj As Object = View.GetRow(e.RowHandle)
            Dim dr As DataRow = Nothing
            If TypeOf obj Is DataRowView Then
                dr = CType(obj, DataRowView).Row
            ElseIf TypeOf obj Is DataRow Then
                dr = CType(obj, DataRow)
            ElseIf TypeOf obj Is Ticket Then
            End If
            If dr IsNot Nothing Then
                ' If ResponseIsRead is False, the row is bold whatever Isread holds. If
                ' ResponseIsRead is True and Isread is False, it is bold. If both are True, it is
                ' regular.
                If dr(DbColumns.ResponseIsRead) IsNot Nothing AndAlso dr(DbColumns.ResponseIsRead) IsNot DBNull.Value AndAlso CBool(dr(DbColumns.ResponseIsRead)) = False Then
                    e.Appearance.Font = CellFont(e.Appearance.Font, FontStyle.Bold)
                Else
                    e.Appearance.Font = CellFont(e.Appearance.Font, FontStyle.Regular)
                    If dr(DbColumns.Isread) IsNot Nothing AndAlso dr(DbColumns.Isread) IsNot DBNull.Value AndAlso CBool(dr(DbColumns.Isread)) = False Then
                        e.Appearance.Font = CellFont(e.Appearance.Font, FontStyle.Bold)
                    Else
                        e.Appearance.Font = CellFont(e.Appearance.Font, FontStyle.Regular)
                    End If
                End If

            End If
        End If

    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll
    End Sub

    Public ReadOnly Property thisModule As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
        End Get
    End Property

    ''' <summary>
    ''' Passes the key to BISGlobalFunction.SelectCellBySpace, which handles checkbox selection from
    ''' the keyboard; GridView1_KeyDown calls this for every key.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    ''' <summary>
    ''' The pickers are enabled only while the date filter is on, and the refresh applies or drops
    ''' the date range at once.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        Me.FromDateTimePicker.Enabled = Me.DateCheckBox.Checked
        Me.UntilDateTimePicker.Enabled = Me.DateCheckBox.Checked
        RefreshData()
    End Sub

    ''' <summary>
    ''' Picker changes trigger a refresh even while the check box is clear, in which case the list
    ''' is reloaded without a date range.
    ''' </summary>
    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub
    Private Sub UntilDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles UntilDateTimePicker.ValueChanged
        Me.RefreshData()
    End Sub

    ''' <summary>
    ''' Both history menu items act on AccHis, the ticket from the last double-click or right-click,
    ''' and do nothing when it is empty.
    ''' </summary>
    Private Sub TicketHistoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TicketHistoryToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            DataTicketHistory(AccHis)
        End If
    End Sub


    Private Sub HistoryUbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryUbahToolStripMenuItem.Click
        If AccHis IsNot Nothing Then
            DataLogHistory(AccHis)
        End If
    End Sub


End Class
