' Shows a read-only grid of history records in one of three modes chosen by Type: service work
' orders for one customer, status changes of one ticket, or status changes of one service work
' order. The mode and its key (CustomerData, Ticket or SWO) must be set before the form loads,
' because Load builds the columns for the mode, restores that mode's saved layout and only then
' calls RefreshData. RefreshData builds a WHERE clause for the mode, hands it to the shared SQL
' helper to fill the grid, and reapplies the quick filter, which also updates the row count in the
' main form's status bar. The date checkbox and pickers only narrow the customer mode and are
' hidden in the other two. Double-clicking a row in ticket mode opens the related ticket response
' or work order.
Imports IxroRel
Imports IxroRel.Control
Imports IxroRel.AdoNetOOP
Imports IxroRel.Printing
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.DbTable
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Public Class HistoryServiceWorkOrderTabPage
    Implements TabPageInterface

    ''' <summary>
    ''' The mode is read by AddColumn, RenameColumn, LayoutName, RefreshData and Load. Its member
    ''' names also become part of the layout file name through ToString in LayoutName.
    ''' </summary>
    Public Enum HistoryType As Byte
        Customer = 1
        Ticket = 2
        ServiceWorkOrder = 3
    End Enum
    ''' <summary>
    ''' Customer number matched against the work order table's CustomerNo in Customer mode; it is
    ''' set through CustomerData.
    ''' </summary>
    Private _CustomerDataNo As String
    ''' <summary>
    ''' Defaults to Customer, so a page opened without setting Type shows a customer's work orders.
    ''' Changing it after Load leaves the columns and layout of the old mode in place while
    ''' RefreshData queries for the new one.
    ''' </summary>
    Private _type As HistoryType = HistoryType.Customer
    Public ReadOnly ThisModule As ModuleItemTypes = ModuleItemTypes.ServiceWorkOrderHistory
    ''' <summary>
    ''' Used only in ServiceWorkOrder mode. While it is Nothing, RefreshData runs no query and the
    ''' grid keeps its previous data source.
    ''' </summary>
    Public Property SWO As ZENTAVIO.ServiceWorkOrder
    ''' <summary>
    ''' Used only in Ticket mode, with the same Nothing behaviour as SWO.
    ''' </summary>
    Public Property Ticket As ZENTAVIO.Ticket
    Public Property Type() As HistoryType
        Get
            Return _type
        End Get
        Set(ByVal value As HistoryType)
            _type = value
        End Set
    End Property

    Public Property CustomerData() As String
        Get
            Return _CustomerDataNo
        End Get
        Set(ByVal value As String)
            _CustomerDataNo = value
        End Set
    End Property
    ''' <summary>
    ''' Does nothing at all until the grid has a window handle, so calls made before the control
    ''' exists are ignored. The loading and ready status calls are skipped while IsInitializing is
    ''' set, but the query and the filter still run.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If GridControl1.IsHandleCreated Then
            If Not IsInitializing Then GlobalModule.SetStatusLoading()
            Dim where As String = ""
            If _type = HistoryType.Customer Then
                ' Single quotes are doubled before the value is placed in the SQL literal; for
                ' example a customer number AB'1 becomes 'AB''1'. The date range is inclusive at
                ' both ends and uses only the date part of each picker, so a From later than To
                ' matches no rows.
                where = " WHERE " & DbTable.ServiceWorkOrder & "." & DbColumns.CustomerNo & "='" & Replace(_CustomerDataNo, "'", "''") & "'"
                If DateCheckBox.Checked Then
                    where &= " AND " & DbColumns.ServiceWorkOrderDate & ">='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' AND " & DbColumns.ServiceWorkOrderDate & "<='" & ToDateTimePicker.Value.ToString("yyyy-MM-dd") & "'"
                End If
                ' Customer mode adds no ORDER BY, so row order is whatever the view returns.
                GridControl1.DataSource = GlobalModule.SQL.SelectInherit(EnumSelectInheritType.ServiceWorkOrderHistoryView, where, False)
            ElseIf _type = HistoryType.Ticket Then
                If Not Ticket Is Nothing Then
                    ' Rows are ordered by ticket number and then creation time, so the ticket's
                    ' changes read oldest first.
                    where = " WHERE " & DbColumns.TicketNo & "='" & Replace(_Ticket.TicketNo, "'", "''") & "'"
                    where &= " ORDER BY " & DbColumns.TicketNo & "," & DbColumns.CreatedOn

                    GridControl1.DataSource = GlobalModule.SQL.SelectInherit(EnumSelectInheritType.TicketHistoryView, where, False)
                End If
            ElseIf _type = HistoryType.ServiceWorkOrder Then
                If Not _SWO Is Nothing Then
                    ' Same quoting and ordering as the ticket branch, keyed by the work order
                    ' number and read from the confirmation view.
                    where = " WHERE " & DbColumns.ServiceWorkOrderNo & "='" & Replace(_SWO.ServiceWorkOrderNo, "'", "''") & "'"
                    where &= " ORDER BY " & DbColumns.ServiceWorkOrderNo & "," & DbColumns.CreatedOn

                    GridControl1.DataSource = GlobalModule.SQL.SelectInherit(EnumSelectInheritType.ServiceWorkOrderConfirmationInherit, where, False)
                End If
            End If
            ' Runs in every mode, even when no query was made, so the text filter and the status
            ' bar count always reflect the current grid contents.
            QuickFilter()
            If Not IsInitializing Then GlobalModule.SetStatusReady()
        End If
    End Sub

    Private Sub HistoryTabPage_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The page disposes itself when closed, so no instance is reused after closing.
        Me.Dispose()
    End Sub

    Private Sub HistoryTabPage_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        ' The status bar is shared by all pages, so it is rewritten whenever this page gains focus
        ' to show this grid's count.
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Public Sub Filter() Implements TabPageInterface.Filter
        ' With RefreshWhenQuickFilter on, data is reloaded from the database, and RefreshData then
        ' calls QuickFilter itself; otherwise only the already loaded rows are filtered.
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        ' The filter text is applied to the rows already bound to GridView1, then the count is
        ' updated to match.
        MainForm.QuickFilter(GridView1, FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts only data rows left after filtering, not group rows; for example 10
        ' loaded rows with a filter matching 3 show "Count: 3".
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' With PressEnterToSearch on, only the Enter key (character 13) starts a search. The
        ' TextChanged handler below covers the setting being off, so exactly one of the two acts
        ' for a given setting.
        If MySettings.PressEnterToSearch Then
            If e.KeyChar = Chr(13) Then
                Filter()
            End If
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs)
        ' With PressEnterToSearch off, every text change filters immediately.
        If Not MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor

    End Sub

    ''' <summary>
    ''' Order matters here: the date controls are hidden first, the mode's columns are added before
    ''' the saved layout is restored, date formats are applied after the restore, and data is loaded
    ''' last into the configured grid.
    ''' </summary>
    Private Sub HistoryTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetFormIcon(Me)
        SetButtonBackColor()
        ' Hiding these controls also stops reloads in these modes, because their change handlers
        ' below act only while the control is visible.
        If _type = HistoryType.Ticket Or _type = HistoryType.ServiceWorkOrder Then
            DateCheckBox.Visible = False
            FromDateTimePicker.Visible = False
            ToDateTimePicker.Visible = False
        End If
        AddColumn(GridView1)
        ' LayoutName differs per history type, so each mode restores only a layout saved in that
        ' mode.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If

        MainForm.ApplyListViewSetting(GridView1)

        ' Runs after the layout restore, so the date formats from MySettings replace any formats
        ' stored in a saved layout.
        RenameColumn(GridView1)
        GridView1.OptionsBehavior.Editable = False
        GridView1.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.True
        GridView1.OptionsView.GroupFooterShowMode = GroupFooterShowMode.VisibleAlways
        ' StoreAllOptions makes SaveLayout keep every column option, not only position and width,
        ' for the next RestoreLayout.
        GridView1.OptionsLayout.Columns.StoreAllOptions = True
        RefreshData()
        GridView1.Appearance.OddRow.BackColor = TabpageOddRowBackColor
        GridView1.OptionsMenu.ShowConditionalFormattingItem = True
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs)
        RefreshData()
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DateCheckBox.CheckedChanged
        ' The query reads Checked directly, so the reload happens before the pickers are enabled
        ' or disabled without changing its result.
        If DateCheckBox.Visible Then
            RefreshData()
            FromDateTimePicker.Enabled = DateCheckBox.Checked
            ToDateTimePicker.Enabled = DateCheckBox.Checked
        End If
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles FromDateTimePicker.ValueChanged
        ' Each change of a visible picker reloads the grid, even in Customer mode when the date
        ' checkbox is off and the dates are not used.
        If FromDateTimePicker.Visible Then
            RefreshData()
        End If
    End Sub

    Private Sub ToDateTimePicker_ValueChanged(sender As Object, e As EventArgs) Handles ToDateTimePicker.ValueChanged
        If ToDateTimePicker.Visible Then
            RefreshData()
        End If
    End Sub
    ''' <summary>
    ''' Columns are looked up later by field name (RenameColumn, FormatColumn), so each FieldName
    ''' must match a column name returned by the ticket history view. They appear in the order they
    ''' are added.
    ''' </summary>
    Public Sub CreateTicketHistoryColumn(grid As GridView)
        Dim col As GridColumn
        col = New GridColumn
        col.Visible = True
        col.Caption = "No Ticket"
        col.FieldName = DbColumns.TicketID
        grid.Columns.Add(col)


        col = New GridColumn
        col.Visible = True
        col.Caption = "Sumber"
        col.FieldName = DbColumns.SourceName
        grid.Columns.Add(col)


        col = New GridColumn
        col.Visible = True
        col.Caption = "No Sumber"
        col.FieldName = DbColumns.RefID
        grid.Columns.Add(col)


        col = New GridColumn
        col.Visible = True
        col.Caption = "Tanggal Sumber"
        col.FieldName = DbColumns.RefDate
        grid.Columns.Add(col)


        col = New GridColumn
        col.Visible = True
        col.Caption = "Pesan"
        col.FieldName = DbColumns.TicketMessage
        grid.Columns.Add(col)

        col = New GridColumn
        col.Visible = True
        col.Caption = "Teknisi"
        col.FieldName = DbColumns.TechnicianName
        grid.Columns.Add(col)


        col = New GridColumn
        col.Visible = True
        col.Caption = "Dari Status"
        col.FieldName = DbColumns.FromStatusName
        grid.Columns.Add(col)


        col = New GridColumn
        col.Visible = True
        col.Caption = "Ke Status"
        col.FieldName = DbColumns.ToStatusName
        grid.Columns.Add(col)


        col = New GridColumn
        col.Visible = True
        col.Caption = "Di Setujui Oleh"
        col.FieldName = DbColumns.ApprovedBy
        grid.Columns.Add(col)

        col = New GridColumn
        col.Visible = True
        col.Caption = "Di Buat Oleh"
        col.FieldName = DbColumns.CreatedBy
        grid.Columns.Add(col)


        col = New GridColumn
        col.Visible = True
        col.Caption = "Di Buat Tanggal"
        col.FieldName = DbColumns.CreatedOn
        grid.Columns.Add(col)
    End Sub
    ''' <summary>
    ''' Same pattern as the ticket columns, for rows of the confirmation view, which also carry a
    ''' ticket number column.
    ''' </summary>
    Public Sub CreateServiceWorkOrderHistoryColumn(grid As GridView)
        Dim col As GridColumn
        col = New GridColumn
        col.Visible = True
        col.Caption = "No Service Work Order"
        col.FieldName = DbColumns.ServiceWorkOrderID
        grid.Columns.Add(col)


        col = New GridColumn
        col.Visible = True
        col.Caption = "Sumber"
        col.FieldName = DbColumns.SourceName
        grid.Columns.Add(col)


        col = New GridColumn
        col.Visible = True
        col.Caption = "No Sumber"
        col.FieldName = DbColumns.RefID
        grid.Columns.Add(col)


        col = New GridColumn
        col.Visible = True
        col.Caption = "Tanggal Sumber"
        col.FieldName = DbColumns.RefDate
        grid.Columns.Add(col)


        col = New GridColumn
        col.Visible = True
        col.Caption = "Keterangan"
        col.FieldName = DbColumns.Keterangan
        grid.Columns.Add(col)

        col = New GridColumn
        col.Visible = True
        col.Caption = "Teknisi"
        col.FieldName = DbColumns.TechnicianName
        grid.Columns.Add(col)


        col = New GridColumn
        col.Visible = True
        col.Caption = "Dari Status"
        col.FieldName = DbColumns.FromStatusName
        grid.Columns.Add(col)


        col = New GridColumn
        col.Visible = True
        col.Caption = "Ke Status"
        col.FieldName = DbColumns.ToStatusName
        grid.Columns.Add(col)


        col = New GridColumn
        col.Visible = True
        col.Caption = "Di Setujui Oleh"
        col.FieldName = DbColumns.ApprovedBy
        grid.Columns.Add(col)

        col = New GridColumn
        col.Visible = True
        col.Caption = "No Ticket"
        col.FieldName = DbColumns.TicketID
        grid.Columns.Add(col)


        col = New GridColumn
        col.Visible = True
        col.Caption = "Di Buat Oleh"
        col.FieldName = DbColumns.CreatedBy
        grid.Columns.Add(col)


        col = New GridColumn
        col.Visible = True
        col.Caption = "Di Buat Tanggal"
        col.FieldName = DbColumns.CreatedOn
        grid.Columns.Add(col)
    End Sub
    ''' <summary>
    ''' In Customer mode, each column gets a VisibleIndex from 1 to 10, which makes it visible in
    ''' that order, and its Name equals its field name. A HistoryType outside the three members adds
    ''' no columns.
    ''' </summary>
    Public Sub AddColumn(grid As GridView) Implements TabPageInterface.AddColumn
        Dim col As GridColumn
        If _type = HistoryType.Customer Then
            col = New GridColumn
            col.VisibleIndex = 1
            col.Caption = "No Servis Work Order"
            col.FieldName = DbColumns.ServiceWorkOrderID
            col.Name = DbColumns.ServiceWorkOrderID
            grid.Columns.Add(col)


            col = New GridColumn
            col.VisibleIndex = 2
            col.Caption = "Tanggal"
            col.FieldName = DbColumns.ServiceWorkOrderDate
            col.Name = DbColumns.ServiceWorkOrderDate
            grid.Columns.Add(col)


            col = New GridColumn
            col.VisibleIndex = 3
            col.Caption = "Nama Pelanggan"
            col.FieldName = DbColumns.CustomerName
            col.Name = DbColumns.CustomerName
            grid.Columns.Add(col)


            col = New GridColumn
            col.VisibleIndex = 4
            col.Caption = "Title"
            col.FieldName = DbColumns.ServiceWorkOrderTitle
            col.Name = DbColumns.ServiceWorkOrderTitle
            grid.Columns.Add(col)


            col = New GridColumn
            col.VisibleIndex = 5
            col.Caption = "Product"
            col.FieldName = DbColumns.ProductName
            col.Name = DbColumns.ProductName
            grid.Columns.Add(col)


            col = New GridColumn
            col.VisibleIndex = 6
            col.Caption = "Serial Number"
            col.FieldName = DbColumns.ProductSerialNumberID
            col.Name = DbColumns.ProductSerialNumberID
            grid.Columns.Add(col)


            col = New GridColumn
            col.VisibleIndex = 7
            col.Caption = "No Faktur"
            col.FieldName = DbColumns.SalesID
            col.Name = DbColumns.SalesID
            grid.Columns.Add(col)


            col = New GridColumn
            col.VisibleIndex = 8
            col.Caption = "Tanggal Faktur"
            col.FieldName = DbColumns.SalesDate
            col.Name = DbColumns.SalesDate
            grid.Columns.Add(col)


            col = New GridColumn
            col.VisibleIndex = 9
            col.Caption = "Keterangan"
            col.FieldName = DbColumns.Remarks
            col.Name = DbColumns.Remarks
            grid.Columns.Add(col)


            col = New GridColumn
            col.VisibleIndex = 10
            col.Caption = "Keterangan Terakhir"
            col.FieldName = DbColumns.LastRemarks
            col.Name = DbColumns.LastRemarks
            grid.Columns.Add(col)
        ElseIf _type = HistoryType.Ticket Then
            CreateTicketHistoryColumn(grid)
        ElseIf _type = HistoryType.ServiceWorkOrder Then
            CreateServiceWorkOrderHistoryColumn(grid)
        End If
    End Sub
    ''' <summary>
    ''' The target column travels in the item's Tag, so the click handler can find it from the menu
    ''' item passed as sender.
    ''' </summary>
    Public Function CreateDXMenuItem(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Dim item As DXMenuItem
        item = New DXMenuItem(Caption, AddressOf RenameHeader)
        item.Tag = Column
        Return item
    End Function
    Public Sub CreateNew() Implements TabPageInterface.CreateNew

    End Sub
    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell

    End Sub
    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    Public Sub DefaultHideColumn(grid As GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub
    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject

    End Sub
    Public Sub EditSelected() Implements TabPageInterface.EditSelected

    End Sub
    ''' <summary>
    ''' Like CreateDXMenuItem, but the click goes to FormatColumn, which reads the column back from
    ''' Tag.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim item As DXMenuItem
        item = New DXMenuItem(Caption, AddressOf FormatColumn)
        item.Tag = Column
        Return item
    End Function
    ''' <summary>
    ''' Takes the column from the clicked menu item's Tag, gets the format string from
    ''' FormatColumnResult and assigns it with a format type that matches the column's data type.
    ''' </summary>
    Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        Dim format As String
        Dim colFormatType As DevExpress.Utils.FormatType
        Dim menuitem As DXMenuItem
        Dim col As GridColumn

        If TypeOf sender Is DXMenuItem Then
            menuitem = sender
            col = menuitem.Tag
            format = FormatColumnResult(col)
            colFormatType = DevExpress.Utils.FormatType.None

            ' Date columns get DateTime and
            ' Integer, Decimal or Byte columns get Numeric. Every other type, including Double and
            ' Long, stays None, so numeric format strings do not apply to them.
            If col.ColumnType Is GetType(Date) Then
                colFormatType = DevExpress.Utils.FormatType.DateTime
            ElseIf col.ColumnType Is GetType(Integer) Or col.ColumnType Is GetType(Decimal) Or col.ColumnType Is GetType(Byte) Then
                colFormatType = DevExpress.Utils.FormatType.Numeric
            End If

            col.DisplayFormat.FormatType = colFormatType
            col.DisplayFormat.FormatString = format

            ' Sets the same format string on the GridView1 column with this field name, which is
            ' the same object when the tagged column belongs to GridView1.
            GridView1.Columns(col.FieldName).DisplayFormat.FormatString = format
        End If

    End Sub

    Public Sub GridViewPopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing

    End Sub

    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader

    End Sub
    ''' <summary>
    ''' Removes the column carried in the menu item's Tag from GridView1; a Tag of Nothing is
    ''' ignored.
    ''' </summary>
    Private Sub RemoveUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        Dim menuItem As DXMenuItem
        Dim col As GridColumn
        If TypeOf sender Is DXMenuItem Then
            menuItem = sender
            col = menuItem.Tag
            If Not col Is Nothing Then
                GridView1.Columns.Remove(col)
            End If
        End If
    End Sub

    Public Function CreateDXMenuItemRemoveField(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim item As DXMenuItem
        item = New DXMenuItem(Caption, AddressOf RemoveField)
        item.Tag = Column
        Return item
    End Function
    ''' <summary>
    ''' The column in Tag is handed to the shared AddUnboundColumn helper when the item is clicked.
    ''' </summary>
    Public Function CreateDXMenuItemAddColumn(Caption As String, Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        Dim item As DXMenuItem
        item = New DXMenuItem(Caption, AddressOf AddUnboundColumn)
        item.Tag = Column
        Return item
    End Function

    Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DXMenuItem Then
            Dim menuItem As DXMenuItem
            Dim col As GridColumn
            menuItem = sender
            col = menuItem.Tag
            BISGlobalFunction.AddUnboundColumn(col)
        End If
    End Sub
    Public ReadOnly Property LayoutName As String Implements TabPageInterface.LayoutName
        Get
            ' One file under LayoutFolder holds the saved layout for each history type.
            If _type = HistoryType.Customer Then
                Return LayoutFolder & "HistoryServiceWorkOrderTabPage.xml"
            End If
            ' Enum ToString gives the member name, so Ticket mode uses
            ' HistoryServiceWorkOrderTabPageTicket.xml and ServiceWorkOrder mode uses
            ' HistoryServiceWorkOrderTabPageServiceWorkOrder.xml. Customer mode keeps the
            ' unsuffixed name above.
            Return LayoutFolder & "HistoryServiceWorkOrderTabPage" & _type.ToString() & ".xml"

        End Get
    End Property
    Public Sub Print() Implements TabPageInterface.Print

    End Sub
    ''' <summary>
    ''' Only sets date display formats for the mode's date columns. Each lookup is checked for
    ''' Nothing, so a column missing from the grid is skipped. Creation timestamps get the long
    ''' date-time format and other dates the short date format.
    ''' </summary>
    Public Sub RenameColumn(grid As GridView) Implements TabPageInterface.RenameColumn
        If _type = HistoryType.Customer Then
            If Not grid.Columns(DbColumns.ServiceWorkOrderDate) Is Nothing Then
                grid.Columns(DbColumns.ServiceWorkOrderDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.ServiceWorkOrderDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
            If Not grid.Columns(DbColumns.SalesDate) Is Nothing Then
                grid.Columns(DbColumns.SalesDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.SalesDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
        ElseIf _type = HistoryType.Ticket Then
            If Not grid.Columns(DbColumns.RefDate) Is Nothing Then
                grid.Columns(DbColumns.RefDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.RefDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
            If Not grid.Columns(DbColumns.CreatedOn) Is Nothing Then
                grid.Columns(DbColumns.CreatedOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.CreatedOn).DisplayFormat.FormatString = MySettings.LongDateTimeFormat
            End If
        ElseIf _type = HistoryType.ServiceWorkOrder Then
            If Not grid.Columns(DbColumns.RefDate) Is Nothing Then
                grid.Columns(DbColumns.RefDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.RefDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
            If Not grid.Columns(DbColumns.CreatedOn) Is Nothing Then
                grid.Columns(DbColumns.CreatedOn).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.CreatedOn).DisplayFormat.FormatString = MySettings.LongDateTimeFormat
            End If
        End If

    End Sub

    Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader

    End Sub

    ''' <summary>
    ''' Acts only in Ticket mode, on a left-button double click. The focused row can be a
    ''' DataRowView or a plain DataRow depending on the data source; any other object leaves row as
    ''' Nothing and nothing happens.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Clicks >= 2 Then
                If _type = HistoryType.Ticket Then
                    Dim obj As Object = GridView1.GetFocusedRow
                    Dim row As DataRow = Nothing
                    If TypeOf obj Is DataRowView Then
                        row = CType(obj, DataRowView).Row
                    ElseIf TypeOf obj Is DataRow Then
                        row = CType(obj, DataRow)
                    End If
                    If Not row Is Nothing Then
                        ' Rows with no SourceNo or no RefNo are ignored, even for a ticket
                        ' response, which does not use RefNo.
                        If row.IsNull(DbColumns.SourceNo) Then Exit Sub
                        If row.IsNull(DbColumns.RefNo) Then Exit Sub

                        ' SourceNo is compared as a number parsed from its text. TicketRespon opens a
                        ' response for the row's TicketNo, and ServiceWorkOrder opens the work order named by
                        ' RefNo. Any other value does nothing.
                        If CDbl(row(DbColumns.SourceNo).ToString) = EnumSource.TicketRespon Then
                            ' The ticket is loaded again by the row's TicketNo rather than taken
                            ' from the Ticket property.
                            Dim tick As ZENTAVIO.Ticket = SQL.SelectObject(Of ZENTAVIO.Ticket)(DbColumns.TicketNo, row(DbColumns.TicketNo), "")
                            CreateNewTicketRespon(tick)
                        ElseIf CDbl(row(DbColumns.SourceNo).ToString) = EnumSource.ServiceWorkOrder Then
                            ' RefNo holds the work order number here and is matched against
                            ' ServiceWorkOrderNo.
                            Dim obj2 As ZENTAVIO.ServiceWorkOrder = SQL.SelectObject(Of ZENTAVIO.ServiceWorkOrder)(DbColumns.ServiceWorkOrderNo, row(DbColumns.RefNo), "")
                            EditServiceWorkOrder(obj2)
                        ElseIf CDbl(row(DbColumns.SourceNo).ToString) = EnumSource.TechnicianFieldReport Then
                        End If
                    End If
                End If

            End If
        End If
    End Sub
    Sub RowcellRightClick(e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick

    End Sub
    Public Sub RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle

    End Sub
    Public Sub Save() Implements TabPageInterface.Save
        ' Passes whether multi-select is on, so the shared save routine can tell how rows are
        ' selected in this grid.
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        ' Writes to the same mode-specific file that Load checks for, so each mode keeps its own
        ' layout.
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll

    End Sub

    Public ReadOnly Property thisModuleType As ModuleItemTypes Implements TabPageInterface.thisModule
        Get
        End Get
    End Property
    Public Sub GridviewCheckBoxSelectorColumnName(e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        BISGlobalFunction.SelectCellBySpace(GridView1, e)
    End Sub

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        ' On every key press, the grid first handles space-bar cell selection and then checks for
        ' a copy shortcut.
        GridviewCheckBoxSelectorColumnName(e)
        BISGlobalFunction.CheckCopyGridview(sender, e)

    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick

    End Sub
End Class
