' A tab-page form that lists journal history rows in a grid, in one of five modes chosen by
' HistoryType: one account's history, the rows for a reference number, the rows for an "other"
' number, the list returned by SQL.SelectUnbalanceAccount, or the leaf accounts whose balance
' differs from their summed history. The caller sets HistoryType and the matching Account, RefNo
' or OtherNo before the form loads. Load uses them to pick the title and build the columns, then
' calls RefreshData. Every later date or filter change goes back through RefreshData, which
' re-queries, binds the grid and re-applies the quick-filter text. A double-click on a row opens
' the editor of the document that produced it.
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel
Imports IxroRel.XtraGridUtils

Partial Public Class AccountHistoryTabPage
    Implements TabPageInterface
    ''' <summary>
    ''' Needed in Account mode, where Load reads AccountName and RefreshData reads AccountNo; if it
    ''' is left Nothing in that mode, both of those reads throw.
    ''' </summary>
    Private _Account As ZENTAVIO.Account
    ''' <summary>
    ''' Used only in Ref mode, as the value matched against the RefNo column.
    ''' </summary>
    Private _RefNo As String
    ''' <summary>
    ''' Used only in Other mode, as the value matched against the OtherNo column.
    ''' </summary>
    Private _OtherNo As String
    ''' <summary>
    ''' Account is the default, so a caller that sets only Account gets that account's history.
    ''' </summary>
    Private _Type As HistoryTypes = HistoryTypes.Account
    ''' <summary>
    ''' Shown as the window text only in Ref mode, so set it before the form loads.
    ''' </summary>
    Private _Title As String = "History Jurnal"
    ''' <summary>
    ''' The numeric values are kept in a Byte; the mode decides the query, the columns, the title
    ''' and whether the date filter is usable.
    ''' </summary>
    Public Enum HistoryTypes As Byte
        Account = 0
        Ref = 1
        Other = 2
        Balancing = 3
        AccountBalancing = 4
    End Enum
#Region "Property"
    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal value As String)
            _Title = value
        End Set
    End Property
    Public Property OtherNo() As String
        Get
            Return _OtherNo
        End Get
        Set(ByVal value As String)
            _OtherNo = value
        End Set
    End Property
    Public Property Account() As ZENTAVIO.Account
        Get
            Return _Account
        End Get
        Set(ByVal value As ZENTAVIO.Account)
            _Account = value
        End Set
    End Property
    ''' <summary>
    ''' Setting a reference number also turns off and hides the date filter, so a Ref listing shows
    ''' every date and the user cannot switch the date filter back on.
    ''' </summary>
    Public Property RefNo() As String
        Get
            Return _RefNo
        End Get
        Set(ByVal value As String)
            ' The field is stored before the checkbox is cleared. If clearing it raises
            ' CheckedChanged after load, the refresh that follows already uses the new number.
            _RefNo = value
            DateCheckBox.Checked = False
            FromDateTimePicker.Visible = False
            ToDateTimePicker.Visible = False
            DateCheckBox.Visible = False
        End Set
    End Property
    ''' <summary>
    ''' Read by Load, AddColumn and RenameColumn, which run once when the form loads. Changing the
    ''' mode afterwards changes the query but not the columns.
    ''' </summary>
    Public Property HistoryType() As HistoryTypes
        Get
            Return _Type
        End Get
        Set(ByVal value As HistoryTypes)
            _Type = value
        End Set
    End Property
#End Region
#Region "Main Function"
    ''' <summary>
    ''' Stays False until Load runs, so RefreshData does nothing when it is reached early through
    ''' property setters or control events.
    ''' </summary>
    Private IsFormLoad As Boolean = False
    ''' <summary>
    ''' Chooses the data source by mode. Balancing binds the SQL.SelectUnbalanceAccount result and
    ''' AccountBalancing binds CekAccountBalancing. The other three modes build a WHERE, an optional
    ''' date range and an ORDER BY, query the history, and in Account mode also total the debits and
    ''' credits.
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        If IsFormLoad = False Then
            Exit Sub
        End If
        ' The grid's window must exist before data is bound to it.
        If Not GridControl1.IsHandleCreated Then
            Exit Sub
        End If
        ' The status bar shows loading and ready only when IsInitializing is False.
        If Not IsInitializing Then
            SetStatusLoading()
        End If

        ' Kept off so binding a new source does not generate columns for every field, and the grid
        ' keeps only the columns from AddColumn or the restored layout.
        GridView1.OptionsBehavior.AutoPopulateColumns = False
        Dim filter As String = ""
        ' Hidden first, then shown again only in Account mode, where it carries the totals.
        Label2.Visible = False
        If _Type = HistoryTypes.Balancing Then
            ' When the date filter is on, only the date parts of the two pickers are passed;
            ' otherwise both bounds are Nothing.
            If DateCheckBox.Checked Then
                GridControl1.DataSource = SQL.SelectUnbalanceAccount(FromDateTimePicker.Value.Date, ToDateTimePicker.Value.Date)
            Else
                GridControl1.DataSource = SQL.SelectUnbalanceAccount(Nothing, Nothing)
            End If
        ElseIf _Type = HistoryTypes.AccountBalancing Then
            ' This mode takes no dates; Load clears and disables the date checkbox for it.
            GridControl1.DataSource = CekAccountBalancing()
        Else
            If _Type = HistoryTypes.Account Then
                ' Single quotes in the value are doubled, so AB'1 becomes 'AB''1' inside the
                ' literal. Only this mode qualifies the column with the AccountHistory table name.
                filter = " WHERE " & DbTable.AccountHistory & "." & DbColumns.AccountNo & "='" & Replace(_Account.AccountNo, "'", "''") & "'"
                Label2.Visible = True
            ElseIf _Type = HistoryTypes.Ref Then
                filter = " WHERE " & DbColumns.RefNo & "='" & Replace(_RefNo, "'", "''") & "'"
            ElseIf _Type = HistoryTypes.Other Then
                filter = " WHERE " & DbColumns.OtherNo & "='" & Replace(_OtherNo, "'", "''") & "'"
            End If
            ' The date range is appended with AND, which relies on one of the three WHERE branches
            ' above having run. Both bounds are inclusive and written as yyyy-MM-dd whatever the
            ' culture.
            If DateCheckBox.Checked Then
                filter = filter & " AND " & DbColumns.RefDate & ">='" & FromDateTimePicker.Value.ToString("yyyy-MM-dd") & "' AND " & DbColumns.RefDate & "<='" & ToDateTimePicker.Value.ToString("yyyy-MM-dd") & "'"
            End If

            ' The ORDER BY is carried in the same string passed to SelectInherit, so the rows come
            ' back oldest first.
            filter = filter & " ORDER BY " & DbColumns.RefDate & " ASC"


            Dim result As DataTable = SQL.SelectInherit(EnumSelectInheritType.AccountHistoryInherit, filter, False)
            'DEBETCREDIT
            If _Type = HistoryTypes.Account Then
                Dim s As Object
                Dim Debet As Decimal
                ' DataTable.Compute returns DBNull when no row has a debit, so the next line falls
                ' back to 0.
                s = result.Compute("SUM(" & DbColumns.Debit & ")", DbColumns.Debit & " IS NOT NULL")
                Debet = If(s IsNot DBNull.Value, s, 0)

                Dim Credit As Decimal
                s = result.Compute("SUM(" & DbColumns.Credit & ")", DbColumns.Credit & " IS NOT NULL")
                ' Credits are negated so that Saldo is simply Debet plus Credit. With debits of
                ' 500 and credits of 200, the label reads D: 500, K: -200, Saldo: 300.
                Credit = -CDec(If(s IsNot DBNull.Value, s, 0))
                Label2.Text = "D: " & Debet.ToString(MySettings.AccountingFormat) & " K: " & Credit.ToString(MySettings.AccountingFormat) & " Saldo: " & (Debet + Credit).ToString(MySettings.AccountingFormat)
            End If
            ' Bound only after the totals are worked out from the same table.
            GridControl1.DataSource = result
        End If

        ' Re-applies the filter text box to the freshly bound rows and updates the count in the
        ' status bar.
        QuickFilter()
        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub
    ''' <summary>
    ''' When RefreshWhenQuickFilter is on, a filter request re-queries the database, and RefreshData
    ''' ends by applying the quick filter anyway. Otherwise only the rows already loaded are
    ''' filtered.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub
    ''' <summary>
    ''' The text-box filtering itself is done by MainForm.QuickFilter. SetInfo then shows the new
    ''' count.
    ''' </summary>
    Sub QuickFilter() Implements TabPageInterface.QuickFilter
        BIS25.MainForm.QuickFilter(Me.GridView1, Me.FilterMultiTypeTextBox.Text)
        SetInfo()
    End Sub
    Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the rows that remain after filtering, so the count follows the quick
        ' filter.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub
    Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
    End Sub
    ''' <summary>
    ''' Disposes the form as it closes, so the same instance cannot be shown again.
    ''' </summary>
    Private Sub MembersTabPage_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Refreshes the shared status bar so it shows this tab's count when focus returns to it.
    ''' </summary>
    Private Sub MembersTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub
    ''' <summary>
    ''' Same status-bar refresh as on focus, done when the form is activated.
    ''' </summary>
    Private Sub AccountHistoryTabPage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetInfo()
    End Sub
#End Region

    ''' <summary>
    ''' IsFormLoad is set first so that RefreshData can run. The date-picker and checkbox changes
    ''' below may already reach it through their handlers, subject to its handle check. The explicit
    ''' call after the layout step runs once the columns exist.
    ''' </summary>
    Private Sub MembersTabPage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        IsFormLoad = True
        SetFormIcon(Me)
        If _Type = HistoryTypes.Account Then
            Me.Text = "Akun History " & _Account.AccountName
        ElseIf _Type = HistoryTypes.Ref Then
            Me.Text = Title
        ElseIf _Type = HistoryTypes.Balancing Then
            Me.Text = "Daftar transaksi tidak balance"
        ElseIf _Type = HistoryTypes.AccountBalancing Then
            Me.Text = "Daftar Akun tidak balance"
        End If
        ' The From date starts at the first day of the current month; on 17 March it would be 1
        ' March. The To date keeps the value from the designer.
        FromDateTimePicker.Value = New Date(Today.Year, Today.Month, 1)
        SetButtonBackColor()
        ' Balancing starts with no date range. AccountBalancing also disables the checkbox,
        ' because CekAccountBalancing takes no dates.
        If _Type = HistoryTypes.Balancing Then
            DateCheckBox.Checked = False
        ElseIf _Type = HistoryTypes.AccountBalancing Then
            DateCheckBox.Checked = False
            DateCheckBox.Enabled = False
        End If
        ' Columns are created before the saved layout is restored, so the layout applies to these
        ' columns.
        GridView1.OptionsBehavior.AutoPopulateColumns = False
        AddColumn(GridView1)
        ' A saved layout file replaces the default column visibility; without one,
        ' DefaultHideColumn is applied.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If

        ' After the data is loaded, the list view settings, display formats and default grid
        ' settings are applied in that order.
        RefreshData()
        MainForm.ApplyListViewSetting(GridView1)
        ' Sets the date and money display formats for the columns present in this mode.
        RenameColumn(GridView1)
        setDefaultGridview(GridView1)
    End Sub
    ''' <summary>
    ''' Remove Custom Added Column
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RemoveUnboundColumn(ByVal sender As Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn
        ' Only menu items are handled; the column to remove is read from the item's Tag.
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            Dim item As DevExpress.Utils.Menu.DXMenuItem = sender
            Dim Column As DevExpress.XtraGrid.Columns.GridColumn = item.Tag
            If Column IsNot Nothing Then
                GridView1.Columns.Remove(Column)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The item's click runs RemoveField with the column carried in Tag, not RemoveUnboundColumn.
    ''' </summary>
    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField
        Dim Add As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf RemoveField)
        Add.Tag = Column
        Return Add
    End Function
    ''' <summary>
    ''' Add column to grid
    ''' </summary>
    ''' <param name="Caption">Caption</param>
    ''' <param name="Column">Column Name</param>
    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn
        ' Clicking the item runs AddUnboundColumn below, which reads the column back from Tag.
        Dim Add As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf AddUnboundColumn)
        Add.Tag = Column
        Return Add
    End Function
    ''' <summary>
    ''' Passes the column stored in the menu item's Tag to BISGlobalFunction.AddUnboundColumn.
    ''' </summary>
    Public Sub AddUnboundColumn(sender As Object, e As EventArgs) Implements TabPageInterface.AddUnboundColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            With DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
                Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(.Tag, DevExpress.XtraGrid.Columns.GridColumn)
                BISGlobalFunction.AddUnboundColumn(Column)
            End With
        End If
    End Sub
#Region "Filter Event"
    ''' <summary>
    ''' In Enter-to-search mode, filtering waits until the user presses Enter.
    ''' </summary>
    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles FilterMultiTypeTextBox.KeyPress
        If MySettings.PressEnterToSearch Then
            If (e.KeyChar = ControlChars.Cr) Then
                Filter()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Without Enter-to-search, each keystroke filters. When RefreshWhenQuickFilter is also on,
    ''' each keystroke re-queries the database.
    ''' </summary>
    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FilterMultiTypeTextBox.TextChanged
        If MySettings.PressEnterToSearch = False Then
            Filter()
        End If
    End Sub
    ''' <summary>
    ''' The refresh runs before the pickers are enabled or disabled; the pickers are editable only
    ''' while the date filter is on.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateCheckBox.CheckedChanged
        RefreshData()
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
    End Sub
    ''' <summary>
    ''' Each date change re-queries. While the checkbox is off, the dates are ignored, so the same
    ''' rows come back.
    ''' </summary>
    Private Sub FromDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub
    Private Sub ToDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToDateTimePicker.ValueChanged
        RefreshData()
    End Sub
#End Region
    Private Sub FastDataListView1_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Builds one of three column sets by mode. Name and FieldName carry the same DbColumns key, so
    ''' the lookups by those keys in this class find the columns. FieldName must match the names in
    ''' the bound data.
    ''' </summary>
    Sub AddColumn(ByVal grid As GridView) Implements TabPageInterface.AddColumn
        If _Type = HistoryTypes.Balancing Then
            With grid
                ' Balancing columns are placed by VisibleIndex (1, 2, 3, 5, 6); the other modes
                ' append visible columns in the order they are added.
                .Columns.Add(New GridColumn With {
                    .VisibleIndex = 1,
                    .Caption = "Tanggal",
                    .Name = DbColumns.RefDate,
                    .FieldName = DbColumns.RefDate
                })

                .Columns.Add(New GridColumn With {
                    .VisibleIndex = 2,
                    .Caption = "Sumber",
                    .Name = DbColumns.SourceName,
                    .FieldName = DbColumns.SourceName
                })
                .Columns.Add(New GridColumn With {
                    .VisibleIndex = 3,
                    .Caption = "No Invoice",
                    .Name = DbColumns.RefID,
                    .FieldName = DbColumns.RefID
                })
                .Columns.Add(New GridColumn With {
                    .VisibleIndex = 5,
                    .Caption = "Debit",
                    .Name = DbColumns.Debit,
                    .FieldName = DbColumns.Debit
                })
                .Columns.Add(New GridColumn With {
                    .VisibleIndex = 6,
                    .Caption = "Credit",
                    .Name = DbColumns.Credit,
                    .FieldName = DbColumns.Credit
                })
            End With
        ElseIf _Type = HistoryTypes.AccountBalancing Then
            With grid
                ' In this mode the fields match properties of the Account objects that
                ' CekAccountBalancing returns. Selisih is bound to Balance, which there holds the
                ' difference.
                .Columns.Add(New GridColumn With {
                    .Visible = True,
                    .Caption = "No Akun",
                    .Name = DbColumns.AccountID,
                    .FieldName = DbColumns.AccountID
                })
                .Columns.Add(New GridColumn With {
                    .Visible = True,
                    .Caption = "Nama Akun",
                    .Name = DbColumns.AccountName,
                    .FieldName = DbColumns.AccountName
                })
                .Columns.Add(New GridColumn With {
                    .Visible = True,
                    .Caption = "Selisih",
                    .Name = DbColumns.Balance,
                    .FieldName = DbColumns.Balance
                })
                .Columns.Add(New GridColumn With {
                    .Visible = True,
                    .Caption = "Keterangan",
                    .Name = DbColumns.Description,
                    .FieldName = DbColumns.Description
                })
            End With
        Else
            With grid
                .Columns.Add(New GridColumn With {
                    .Visible = True,
                    .Caption = "Tanggal",
                    .Name = DbColumns.RefDate,
                    .FieldName = DbColumns.RefDate
                })
                .Columns.Add(New GridColumn With {
                    .Visible = True,
                    .Caption = "No Invoice",
                    .Name = DbColumns.RefID,
                    .FieldName = DbColumns.RefID
                })
                .Columns.Add(New GridColumn With {
                    .Visible = True,
                    .Caption = "No Akun",
                    .Name = DbColumns.AccountID,
                    .FieldName = DbColumns.AccountID
                })
                .Columns.Add(New GridColumn With {
                    .Visible = True,
                    .Caption = "Nama Akun",
                    .Name = DbColumns.AccountName,
                    .FieldName = DbColumns.AccountName
                })
                .Columns.Add(New GridColumn With {
                    .Visible = True,
                    .Caption = "Sumber",
                    .Name = DbColumns.SourceName,
                    .FieldName = DbColumns.SourceName
                })
                .Columns.Add(New GridColumn With {
                    .Visible = True,
                    .Caption = "Debit",
                    .Name = DbColumns.Debit,
                    .FieldName = DbColumns.Debit
                })
                .Columns.Add(New GridColumn With {
                    .Visible = True,
                    .Caption = "Credit",
                    .Name = DbColumns.Credit,
                    .FieldName = DbColumns.Credit
                })
                .Columns.Add(New GridColumn With {
                    .Visible = True,
                    .Caption = "Keterangan",
                    .Name = DbColumns.Description,
                    .FieldName = DbColumns.Description
                })
            End With
        End If


        ' Only modes with a Debit column get a footer sum. If CurrencyFormat were n2, the format
        ' would be "SUM = {0:n2}" and a total of 1500 would show as SUM = 1,500.00.
        If Not grid.Columns(DbColumns.Debit) Is Nothing Then
            Dim DebitAccountFormat As String = "{0:" & MySettings.CurrencyFormat & "}"
            grid.Columns(DbColumns.Debit).Summary.Add(DevExpress.Data.SummaryItemType.Sum, DbColumns.Debit, "SUM = " & DebitAccountFormat)
        End If


        ' Same footer sum for Credit, skipped in AccountBalancing, which has no Credit column.
        If Not grid.Columns(DbColumns.Credit) Is Nothing Then
            Dim CreditAccountFormat As String = "{0:" & MySettings.CurrencyFormat & "}"
            grid.Columns(DbColumns.Credit).Summary.Add(DevExpress.Data.SummaryItemType.Sum, DbColumns.Credit, "SUM = " & CreditAccountFormat)
        End If
    End Sub
    Public Sub CreateNew() Implements TabPageInterface.CreateNew

    End Sub
    ''' <summary>
    ''' Blanks zero amounts in the Debit and Credit cells. AccountBalancing is skipped because its
    ''' rows are Account objects, not history rows.
    ''' </summary>
    Public Sub CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
        If _Type = HistoryTypes.AccountBalancing Then
            Exit Sub
        End If
        Dim view As GridView = DirectCast(sender, GridView)
        ' Negative row handles belong to group rows and other non-data rows, which have no record
        ' to read.
        If e.RowHandle >= 0 Then
            Dim obj As Object = view.GetRow(e.RowHandle)
            Dim d As ZENTAVIO.AccountHistory = Nothing
            ' DataTable-backed rows are converted to an AccountHistory; any other row object is
            ' cast directly.
            If TypeOf obj Is DataRow Then
                d = SQL.ConvertToObject(Of ZENTAVIO.AccountHistory)(obj)
            ElseIf TypeOf obj Is DataRowView Then
                d = SQL.ConvertToObject(Of ZENTAVIO.AccountHistory)(DirectCast(obj, DataRowView).Row)
            Else
                d = obj
            End If
            ' Compared by column Name, which matches the Name given in AddColumn.
            If e.Column.Name = DbColumns.Debit Then
                If d.Debit = 0 Then
                    e.DisplayText = ""
                End If
            End If
            If e.Column.Name = DbColumns.Credit Then
                If d.Credit = 0 Then
                    e.DisplayText = ""
                End If

            End If
        End If
    End Sub

    Public Sub CustomSummaryCalculate(e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub
    Public Sub DefaultHideColumn(ByVal grid As GridView) Implements TabPageInterface.DefaultHideColumn
    End Sub

    Public Sub DeleteObject(IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
    End Sub

    Sub EditSelected() Implements TabPageInterface.EditSelected

    End Sub
    Sub GridViewPopupMenuShowing(sender As Object, e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing
    End Sub
    Private Sub ChangeColumnTypeHeader(sender As Object, e As EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
    End Sub

    ''' <summary>
    ''' One file serves every HistoryType, so a layout saved in one mode is restored in the others.
    ''' </summary>
    ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder & "AccountHistoryTabPage.xml"
        End Get
    End Property
    Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim Add As New DevExpress.Utils.Menu.DXMenuItem(Caption, AddressOf FormatColumn)
        Add.Tag = Column
        Return Add
    End Function
    ''' <summary>
    ''' Applies the format string chosen by FormatColumnResult. Date columns get the DateTime type;
    ''' Integer, Decimal and Byte columns get Numeric; any other type leaves t at the enum's zero
    ''' value.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        If TypeOf sender Is DevExpress.Utils.Menu.DXMenuItem Then
            With DirectCast(sender, DevExpress.Utils.Menu.DXMenuItem)
                Dim Column As DevExpress.XtraGrid.Columns.GridColumn = DirectCast(.Tag, DevExpress.XtraGrid.Columns.GridColumn)
                Dim Result As String = FormatColumnResult(Column)

                Dim t As DevExpress.Utils.FormatType = Nothing
                If Column.ColumnType Is GetType(Date) Then
                    t = DevExpress.Utils.FormatType.DateTime
                ElseIf Column.ColumnType Is GetType(Integer) Or Column.ColumnType Is GetType(Decimal) Or Column.ColumnType Is GetType(Byte) Then
                    t = DevExpress.Utils.FormatType.Numeric
                End If

                Column.DisplayFormat.FormatType = t
                Column.DisplayFormat.FormatString = Result
                ' The format is set a second time on the grid's column found by field name; this
                ' is the same column when the item came from this grid.
                GridView1.Columns(Column.FieldName).DisplayFormat.FormatString = Result
            End With
        End If
    End Sub
    ''' <summary>
    ''' Despite its name, it only sets display formats: dates use DateFormat, and Debit, Credit and
    ''' Balance use CurrencyFormat, for whichever of those columns exist.
    ''' </summary>
    Sub RenameColumn(ByVal grid As GridView) Implements TabPageInterface.RenameColumn
        If _Type = HistoryTypes.Balancing Then
            If grid.Columns(DbColumns.RefDate) IsNot Nothing Then
                grid.Columns(DbColumns.RefDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.RefDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
            If grid.Columns(DbColumns.Debit) IsNot Nothing Then
                grid.Columns(DbColumns.Debit).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.Debit).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If

            If grid.Columns(DbColumns.Credit) IsNot Nothing Then
                grid.Columns(DbColumns.Credit).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.Credit).DisplayFormat.FormatString = MySettings.CurrencyFormat

            End If

        Else
            If grid.Columns(DbColumns.RefDate) IsNot Nothing Then
                grid.Columns(DbColumns.RefDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                grid.Columns(DbColumns.RefDate).DisplayFormat.FormatString = MySettings.DateFormat
            End If
            If grid.Columns(DbColumns.Debit) IsNot Nothing Then
                grid.Columns(DbColumns.Debit).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.Debit).DisplayFormat.FormatString = MySettings.CurrencyFormat
            End If


            If grid.Columns(DbColumns.Credit) IsNot Nothing Then
                grid.Columns(DbColumns.Credit).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                grid.Columns(DbColumns.Credit).DisplayFormat.FormatString = MySettings.CurrencyFormat

            End If
        End If
        ' Only the AccountBalancing column set has a Balance column.
        If grid.Columns(DbColumns.Balance) IsNot Nothing Then
            grid.Columns(DbColumns.Balance).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(DbColumns.Balance).DisplayFormat.FormatString = MySettings.CurrencyFormat
        End If
    End Sub
    Sub RenameHeader(sender As Object, e As EventArgs) Implements TabPageInterface.RenameHeader

    End Sub
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub
    ''' <summary>
    ''' Writes to the same file that Load restores from.
    ''' </summary>
    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub
    Public Sub SelectAll() Implements TabPageInterface.SelectAll

    End Sub
    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Return Nothing
    End Function
    ''' <summary>
    ''' Called on every single click. It acts only on a left-button click with a click count of 2.
    ''' The focused row's SourceNo picks the editor, and its RefNo is looked up as the key of the
    ''' matching document table. For example, a row from Sales loads the Sales record whose SalesNo
    ''' equals RefNo.
    ''' </summary>
    Public Sub RowCellDoubleClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                Dim obj = GridView1.GetFocusedRow()
                Dim d As ZENTAVIO.AccountHistory = Nothing
                If TypeOf obj Is DataRowView Then
                    d = SQL.ConvertToObject(Of ZENTAVIO.AccountHistory)(CType(obj, DataRowView).Row)
                ElseIf TypeOf obj Is DataRow Then
                    d = SQL.ConvertToObject(Of ZENTAVIO.AccountHistory)(CType(obj, DataRow))
                Else
                    d = obj
                End If
                ' A row that cannot be read as a history record, such as no focused row, opens
                ' nothing.
                If Not d Is Nothing Then

                    Select Case CType(d.SourceNo, Byte)
                        Case EnumSource.Purchase
                            EditPurchaseForm(SQL.SelectObject(Of ZENTAVIO.Purchase)(DbColumns.PurchaseNo, d.RefNo, ""))
                            Exit Select
                        Case EnumSource.PurchaseRetur
                            EditPurchaseReturnForm(SQL.SelectObject(Of ZENTAVIO.PurchaseReturn)(DbColumns.PurchaseReturnNo, d.RefNo, ""))
                            Exit Select
                        Case EnumSource.SupplierPayment
                            EditSupplierPaymentForm(SQL.SelectObject(Of ZENTAVIO.SupplierPayment)(DbColumns.SupplierPaymentNo, d.RefNo, ""))
                            Exit Select
                        Case EnumSource.SupplierDownPayment
                            EditSupplierDownPaymentForm(SQL.SelectObject(Of ZENTAVIO.SupplierDownPayment)(DbColumns.SupplierDownPaymentNo, d.RefNo, ""))
                            Exit Select
                        Case EnumSource.Sales
                            EditSalesForm(SQL.SelectObject(Of ZENTAVIO.Sales)(DbColumns.SalesNo, d.RefNo, ""))
                            Exit Select
                        Case EnumSource.SalesReturn
                            EditSalesReturnForm(SQL.SelectObject(Of ZENTAVIO.SalesReturn)(DbColumns.SalesReturnNo, d.RefNo, ""))
                            Exit Select
                        Case EnumSource.CustomerPayment
                            EditCustomerPaymentForm(SQL.SelectObject(Of ZENTAVIO.CustomerPayment)(DbColumns.CustomerPaymentNo, d.RefNo, ""))
                            Exit Select
                        Case EnumSource.FixedAsset
                            EditFixedAssetForm(SQL.SelectObject(Of ZENTAVIO.FixedAsset)(DbColumns.FixedAssetNo, d.RefNo, ""))
                            Exit Select
                        Case EnumSource.CustomerDownPayment
                            EditCustomerDownPaymentForm(SQL.SelectObject(Of ZENTAVIO.CustomerDownPayment)(DbColumns.CustomerDownPaymentNo, d.RefNo, ""))
                            Exit Select
                        ' Debit and credit adjustments share one editor and one table.
                        Case EnumSource.AdjustmentDebit, EnumSource.AdjustmentCredit
                            EditAdjustmentForm(SQL.SelectObject(Of ZENTAVIO.Adjustment)(DbColumns.AdjustmentNo, d.RefNo, ""))
                            Exit Select
                        Case EnumSource.JournalVoucher
                            EditJournalVoucherForm(SQL.SelectObject(Of ZENTAVIO.JournalVoucher)(DbColumns.JournalVoucherNo, d.RefNo, ""))
                            Exit Select
                        Case EnumSource.OtherDeposit
                            EditOtherDepopsitForm(SQL.SelectObject(Of ZENTAVIO.OtherDeposit)(DbColumns.OtherDepositNo, d.RefNo, ""))
                            Exit Select
                        Case EnumSource.OtherPayment
                            EditOtherPaymentForm(SQL.SelectObject(Of ZENTAVIO.OtherPayment)(DbColumns.OtherPaymentNo, d.RefNo, ""))
                            Exit Select
                        Case EnumSource.MaterialRelease
                            EditMaterialRelease(SQL.SelectObject(Of ZENTAVIO.MaterialRelease)(DbColumns.MaterialReleaseNo, d.RefNo, ""))
                            Exit Select
                        Case EnumSource.MaterialResult
                            EditMaterialResult(SQL.SelectObject(Of ZENTAVIO.MaterialResult)(DbColumns.MaterialResultNo, d.RefNo, ""))
                    End Select
                End If
            End If
        End If
    End Sub
    Public Sub RowcellRightClick(e As RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick
    End Sub

    Sub RowStyle(sender As Object, e As RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub
    ''' <summary>
    ''' Nothing for an enum type is its zero value.
    ''' </summary>
    ReadOnly Property thisModule() As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Forwards the grid's draw event so that zero amounts are blanked.
    ''' </summary>
    Private Sub GridView1_CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        CustomDrawCell(sender, e)
    End Sub

    ''' <summary>
    ''' Both handlers receive every click. Double-click detection depends on e.Clicks, not on a
    ''' separate double-click event.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridView1.KeyUp
    End Sub

    ''' <summary>
    ''' Passes every key press in the grid to SelectCellBySpace.
    ''' </summary>
    Public Sub GridviewCheckBoxSelectorColumnName(ByVal e As System.Windows.Forms.KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub
    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub
    Private Sub GridControl1_Click(sender As Object, e As EventArgs) Handles GridControl1.Click
    End Sub
    ''' <summary>
    ''' The accounts whose balance differs from their journal history (No Akun, Nama Akun, Selisih,
    ''' Keterangan). Posting adds each history line's debit and takes its credit from the account's
    ''' Balance, and UpdateAllAccount rebuilds a leaf account's Balance as the sum of its history's
    ''' debit minus credit, so each account without children is checked against that sum. For
    ''' example, a balance of 1,000 with history debits 900 and credits 0 is listed with Selisih 100.
    ''' </summary>
    Private Function CekAccountBalancing() As Object
        ' Maps each account number to its total debit minus credit across all history. GROUP BY
        ' makes the keys unique, which ToDictionary needs.
        Dim History = SQL.Fill(CommandType.Text, "SELECT " & DbColumns.AccountNo & ", SUM(" & DbColumns.Debit & "-" & DbColumns.Credit & ") FROM " & DbTable.AccountHistory & " GROUP BY " & DbColumns.AccountNo).
            Rows.Cast(Of DataRow).ToDictionary(Function(r) r(0).ToString, Function(r) CDec(r(1)))
        Dim Result As New List(Of ZENTAVIO.Account)
        ' Only accounts whose TotalChild is 0 are checked.
        For Each akun In SQL.SelectTable(Of ZENTAVIO.Account)(DbColumns.TotalChild & " = 0", -1, "")
            Dim Saldo As Decimal = 0
            ' An account with no history keeps a total of 0, because TryGetValue leaves the
            ' default on a miss. A balance of 250 with no history is therefore listed with a
            ' difference of 250.
            History.TryGetValue(akun.AccountNo, Saldo)
            If akun.Balance <> Saldo Then
                ' A new Account object holds only the fields shown in the grid. Its Balance
                ' carries the difference, and the stored account is not changed.
                Result.Add(New ZENTAVIO.Account With {.AccountNo = akun.AccountNo, .AccountID = akun.AccountID, .AccountName = akun.AccountName, .Balance = akun.Balance - Saldo,
                           .Description = "Saldo akun " & akun.Balance.ToString(MySettings.AccountingFormat) & ", history jurnal " & Saldo.ToString(MySettings.AccountingFormat)})
            End If
        Next
        Return Result
    End Function
End Class
