' Shows the ledger of one account of type KasBank in a DevExpress grid tab and opens the source
' document behind a row on double-click. Load binds the account combo box, builds the fixed
' columns, restores or defaults the layout, applies formats and then calls RefreshData. Later
' changes to the account, the date check box, either date picker or the refresh button all reload
' through RefreshData. RefreshData keeps the chosen account's rows, computes running balances and
' totals, binds the table and ends by reapplying the quick filter. CustomDrawCell blanks zero
' amounts while cells are drawn.
Imports ZENTAVIO.AlriVio
Imports IxroRel.AdoNetOOP
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq
Imports IxroRel
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils.Menu
Imports DevExpress.Utils

''' <summary>
''' Implements TabPageInterface, so interface members this page does not use are left empty or
''' return Nothing, and calls to them through the interface have no effect here.
''' </summary>
Public Class BankBookTabPage : Implements TabPageInterface
    Dim IsFormLoad As Boolean = False

    ''' <summary>
    ''' Writes the four totals into one label, each formatted with MySettings.CurrencyFormat;
    ''' RefreshData passes opening plus debit minus credit as the closing value, and zeros when no
    ''' account is chosen.
    ''' </summary>
    Private Sub SetSaldoLabel(ByVal SaldoAwal As Decimal, ByVal SaldoAkhir As Decimal, ByVal Debit As Decimal, ByVal Credit As Decimal)
        SaldoLabel.Text = "Saldo Awal = " + SaldoAwal.ToString(MySettings.CurrencyFormat) + _
        "  Debit = " + Debit.ToString(MySettings.CurrencyFormat) + _
        "  Credit = " + Credit.ToString(MySettings.CurrencyFormat) + _
        "  Saldo Akhir =" + SaldoAkhir.ToString(MySettings.CurrencyFormat)
    End Sub

    ''' <summary>
    ''' The RefreshWhenQuickFilter setting chooses between a full reload and a grid-only filter; the
    ''' reload path still ends in QuickFilter because RefreshData calls it last, so both paths leave
    ''' the text box filter applied.
    ''' </summary>
    Public Sub Filter() Implements TabPageInterface.Filter
        If mysettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Private Sub MembersTabPage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    ''' <summary>
    ''' Focus and activation both rewrite the shared MainForm status labels, so they show this tab's
    ''' row count instead of the last tab's.
    ''' </summary>
    Private Sub MembersTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub

    Private Sub MembersTabPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Binding comes first because RefreshData matches every row's account number against this
        ' combo box's SelectedValue.
        Binding.BindAccountToComboBox(BankAccountNoMultiColumnComboBox, EnumAccountType.KasBank)

        SetFormIcon(Me)
        ' Defaults the range start to the first day of the current month; the assignment raises
        ' ValueChanged and so also passes through RefreshData.
        FromDateTimePicker.Value = New Date(Today.Year, Today.Month, 1)
        SetButtonBackColor()
        SetSaldoLabel(0, 0, 0, 0)
        ' Columns are created before the layout is restored so that the saved layout has columns
        ' to apply to.
        AddColumn(GridView1)

        ' A layout file written by SaveLayout wins; DefaultHideColumn is the fallback and is
        ' empty, so without a file all added columns stay visible.
        If My.Computer.FileSystem.FileExists(LayoutName) Then
            RestoreLayout(GridView1, LayoutName)
        Else
            DefaultHideColumn(GridView1)
        End If
        ' Runs after the restore, so the date and number formats from settings replace any formats
        ' stored in the layout file.
        RenameColumn(GridView1)
        GridView1.OptionsBehavior.Editable = False
        MainForm.ApplyListViewSetting(GridView1)

        GridView1.OptionsSelection.MultiSelect = False
        GridView1.OptionsView.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.VisibleAlways
        GridView1.OptionsLayout.Columns.StoreAllOptions = True
        GridView1.OptionsSelection.ShowCheckBoxSelectorInGroupRow = DevExpress.Utils.DefaultBoolean.True

        ' Data is loaded only after every grid option above is set.
        RefreshData()

        GridView1.Appearance.OddRow.BackColor = TabpageOddRowBackColor
        GridView1.OptionsMenu.ShowConditionalFormattingItem = True

        IsFormLoad = True
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If mysettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub MemberTypeMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not mysettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' RefreshData reads DateCheckBox.Checked itself, so the reload already uses the new state even
    ''' though the pickers are enabled or disabled afterwards.
    ''' </summary>
    Private Sub DateCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateCheckBox.CheckedChanged
        RefreshData()
        FromDateTimePicker.Enabled = DateCheckBox.Checked
        ToDateTimePicker.Enabled = DateCheckBox.Checked
    End Sub

    Private Sub FromDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub ToDateTimePicker_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToDateTimePicker.ValueChanged
        RefreshData()
    End Sub

    Private Sub BankAccountNoMultiColumnComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BankAccountNoMultiColumnComboBox.SelectedIndexChanged
        RefreshData()
    End Sub

    ''' <summary>
    ''' One RowCellClick handler serves both double-click and right-click; each callee checks the
    ''' button and click count itself.
    ''' </summary>
    Private Sub GridView1_RowCellClick(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        RowCellDoubleClick(e)
        RowcellRightClick(e)
    End Sub

    Private Sub GridView1_CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        CustomDrawCell(sender, e)
    End Sub

    ''' <summary>
    ''' AutoPopulateColumns is turned off so the grid shows only these columns, whatever columns the
    ''' bound DataTable has (for example AccountNo is never shown).
    ''' </summary>
    Public Sub AddColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.AddColumn
        grid.OptionsBehavior.AutoPopulateColumns = False
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 1, .Caption = "Tanggal", .FieldName = ZENTAVIO.AlriVio.DbColumns.RefDate, .Name = ZENTAVIO.AlriVio.DbColumns.RefDate})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 2, .Caption = "No Invoice", .FieldName = ZENTAVIO.AlriVio.DbColumns.RefID, .Name = ZENTAVIO.AlriVio.DbColumns.RefID})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 3, .Caption = "No Cek", .FieldName = ZENTAVIO.AlriVio.DbColumns.ChequeNo, .Name = ZENTAVIO.AlriVio.DbColumns.ChequeNo})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 4, .Caption = "Sumber", .FieldName = ZENTAVIO.AlriVio.DbColumns.SourceName, .Name = ZENTAVIO.AlriVio.DbColumns.SourceName})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 5, .Caption = "Debit", .FieldName = ZENTAVIO.AlriVio.DbColumns.Debit, .Name = ZENTAVIO.AlriVio.DbColumns.Debit})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 6, .Caption = "Credit", .FieldName = ZENTAVIO.AlriVio.DbColumns.Credit, .Name = ZENTAVIO.AlriVio.DbColumns.Credit})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 7, .Caption = "Saldo", .FieldName = ZENTAVIO.AlriVio.DbColumns.Balance, .Name = ZENTAVIO.AlriVio.DbColumns.Balance})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 8, .Caption = "Rekonsil", .FieldName = ZENTAVIO.AlriVio.DbColumns.ReconciledDate, .Name = ZENTAVIO.AlriVio.DbColumns.ReconciledDate})
        grid.Columns.Add(New GridColumn With {.VisibleIndex = 1, .Caption = "Keterangan", .FieldName = ZENTAVIO.AlriVio.DbColumns.Description, .Name = ZENTAVIO.AlriVio.DbColumns.Description})
        ' Adds a footer sum to Debit and Credit; with a CurrencyFormat of N2 the format string
        ' becomes {0:N2}, so a column totalling 1234.5 shows SUM = 1,234.50.
        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.Debit) IsNot Nothing Then
            Dim fdebit As String = "{0:" + mysettings.CurrencyFormat + "}"
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.Debit).Summary.Add(DevExpress.Data.SummaryItemType.Sum, ZENTAVIO.AlriVio.DbColumns.Debit, "SUM = " + fdebit)
        End If
        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.Credit) IsNot Nothing Then
            Dim fcredit As String = "{0:" + mysettings.CurrencyFormat + "}"
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.Credit).Summary.Add(DevExpress.Data.SummaryItemType.Sum, ZENTAVIO.AlriVio.DbColumns.Credit, "SUM = " + fcredit)
        End If
    End Sub

    Public Function CreateDXMenuItem(ByVal Caption As String, ByVal Column As GridColumn) As DXMenuItem Implements TabPageInterface.CreateDXMenuItem
        Return Nothing
    End Function

    Public Sub CreateNew() Implements TabPageInterface.CreateNew

    End Sub

    ''' <summary>
    ''' Converts whatever object the grid row holds (DataRow, DataRowView or AccountHistory) to
    ''' AccountHistory, then blanks display text only, leaving the underlying values, sums and
    ''' sorting unchanged.
    ''' </summary>
    Public Sub CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Implements TabPageInterface.CustomDrawCell
        Dim grid As GridView = CType(sender, GridView)
        ' Group rows and other special rows have negative handles and no data object, so they are
        ' drawn unchanged.
        If e.RowHandle >= 0 Then
            Dim row As Object = grid.GetRow(e.RowHandle)
            If row IsNot Nothing Then
                Dim tr As AccountHistory = Nothing
                If TypeOf (row) Is DataRow Then
                    tr = SQL.ConvertToObject(Of AccountHistory)(CType(row, DataRow))
                ElseIf TypeOf (row) Is DataRowView Then
                    tr = SQL.ConvertToObject(Of AccountHistory)(CType(row, DataRowView).Row)
                Else
                    tr = CType(row, AccountHistory)

                End If
                ' Rows with SourceNo 0 show no date; Debit and Credit cells holding 0 are blanked
                ' so a row shows only the side that has an amount, e.g. debit 500 and credit 0
                ' shows only 500.
                If e.Column.FieldName = ZENTAVIO.AlriVio.DbColumns.RefDate Then
                    If tr.SourceNo = 0 Then
                        e.DisplayText = ""
                    End If
                End If
                If e.Column.FieldName = ZENTAVIO.AlriVio.DbColumns.Credit Then
                    If tr.Credit = 0 Then
                        e.DisplayText = ""
                    End If
                End If
                If e.Column.FieldName = ZENTAVIO.AlriVio.DbColumns.Debit Then
                    If tr.Debit = 0 Then
                        e.DisplayText = ""
                    End If
                End If
            End If
        End If

    End Sub

    Public Sub CustomSummaryCalculate(ByVal e As DevExpress.Data.CustomSummaryEventArgs) Implements TabPageInterface.CustomSummaryCalculate

    End Sub

    Public Sub DefaultHideColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.DefaultHideColumn

    End Sub

    Public Sub DeleteObject(ByVal IsFromKeyPress As Boolean) Implements TabPageInterface.DeleteObject
    End Sub

    Public Sub EditSelected() Implements TabPageInterface.EditSelected

    End Sub

    ''' <summary>
    ''' The column travels in the menu item's Tag so FormatColumn can find which column was clicked.
    ''' </summary>
    Public Function CreateDXMenuItemFormat(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemFormat
        Dim I As New DXMenuItem(Caption, AddressOf FormatColumn)
        I.Tag = Column
        Return I
    End Function

    ''' <summary>
    ''' The format string comes from FormatColumnResult; the format type follows the column's data
    ''' type, and any other type, such as String or Double, gets FormatType.None.
    ''' </summary>
    Public Sub FormatColumn(sender As Object, e As EventArgs) Implements TabPageInterface.FormatColumn
        Dim FormatText As String
        If TypeOf sender Is DXMenuItem Then
            Dim dxitem As DXMenuItem = CType(sender, DXMenuItem)
            Dim column As DevExpress.XtraGrid.Columns.GridColumn = dxitem.Tag
            FormatText = FormatColumnResult(column)
            Dim x As DevExpress.Utils.FormatType = DevExpress.Utils.FormatType.None
            If column.ColumnType = GetType(DateTime) Then
                x = DevExpress.Utils.FormatType.DateTime
            ElseIf column.ColumnType = GetType(Int32) Or column.ColumnType = GetType(Decimal) Or column.ColumnType = GetType(Byte) Then
                x = DevExpress.Utils.FormatType.Numeric
            End If
            column.DisplayFormat.FormatType = x
            column.DisplayFormat.FormatString = FormatText
            ' Also writes the string to the GridView1 column with the same FieldName, which
            ' matters when the menu's column belongs to another view of the same data.
            GridView1.Columns(column.FieldName).DisplayFormat.FormatString = FormatText
        End If
    End Sub

    Public Sub GridViewPopupMenuShowing(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.PopupMenuShowingEventArgs) Implements TabPageInterface.GridViewPopupMenuShowing


    End Sub

    Private Sub ChangeColumnTypeHeader(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.ChangeColumnTypeHeader
    End Sub

    ''' <summary>
    ''' The same path is read by Load and written by SaveLayout, so a saved layout is restored on
    ''' the next load.
    ''' </summary>
    Public ReadOnly Property LayoutName() As String Implements TabPageInterface.LayoutName
        Get
            Return LayoutFolder + "BankBookTabPage.xml"
        End Get
    End Property

    Public Sub Print() Implements TabPageInterface.Print
        BISGlobalFunction.Print(GridView1, GridView1.IsMultiSelect)

    End Sub

    ''' <summary>
    ''' Sets display formats, not captions: dates use DateFormat, Debit and Credit use
    ''' CurrencyFormat, and Balance uses AccountingFormat; each column is looked up first, so a
    ''' missing one is skipped.
    ''' </summary>
    Public Sub RenameColumn(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) Implements TabPageInterface.RenameColumn
        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.RefDate) IsNot Nothing Then
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.RefDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.RefDate).DisplayFormat.FormatString = mysettings.DateFormat
        End If
        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.Debit) IsNot Nothing Then
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.Debit).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.Debit).DisplayFormat.FormatString = mysettings.CurrencyFormat
        End If
        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.Credit) IsNot Nothing Then
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.Credit).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.Credit).DisplayFormat.FormatString = mysettings.CurrencyFormat
        End If
        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.Balance) IsNot Nothing Then
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.Balance).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.Balance).DisplayFormat.FormatString = mysettings.AccountingFormat

        End If
        If grid.Columns(ZENTAVIO.AlriVio.DbColumns.ReconciledDate) IsNot Nothing Then
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.ReconciledDate).DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
            grid.Columns(ZENTAVIO.AlriVio.DbColumns.ReconciledDate).DisplayFormat.FormatString = mysettings.DateFormat

        End If
    End Sub

    Public Sub RenameHeader(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.RenameHeader

    End Sub

    ''' <summary>
    ''' Acts only on a left-button click with a click count of 2, and opens the document for the
    ''' focused row, which the click has already focused.
    ''' </summary>
    Public Sub RowCellDoubleClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowCellDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso e.Clicks = 2 Then
            Dim row As Object = GridView1.GetFocusedRow
            Dim acchistory As AccountHistory = row
            If acchistory IsNot Nothing Then
                ' Each source type is looked up by its own key column using the row's RefNo, then
                ' passed to that type's edit form; any other SourceNo, including 0, does nothing.
                Select Case acchistory.SourceNo
                    Case EnumSource.OtherPayment
                        Dim op As ZENTAVIO.OtherPayment = sql.SelectObject(Of OtherPayment)(DbColumns.OtherPaymentNo, acchistory.RefNo, "")
                        EditOtherPaymentForm(op)
                    Case EnumSource.SupplierPayment
                        Dim sp As ZENTAVIO.SupplierPayment = sql.SelectObject(Of ZENTAVIO.SupplierPayment)(DbColumns.SupplierPaymentNo, acchistory.RefNo, "")
                        EditSupplierPaymentForm(sp)
                    Case EnumSource.PurchaseDP
                        Dim sdp As ZENTAVIO.SupplierDownPayment = sql.SelectObject(Of ZENTAVIO.SupplierDownPayment)(DbColumns.SupplierDownPaymentNo, acchistory.RefNo, "")
                        EditSupplierDownPaymentForm(sdp)
                    Case EnumSource.OtherDeposit
                        Dim sdp As ZENTAVIO.OtherDeposit = sql.SelectObject(Of ZENTAVIO.OtherDeposit)(DbColumns.OtherDepositNo, acchistory.RefNo, "")
                        EditOtherDepopsitForm(sdp)
                    Case EnumSource.JournalVoucher
                        Dim sdp As ZENTAVIO.JournalVoucher = sql.SelectObject(Of ZENTAVIO.JournalVoucher)(DbColumns.JournalVoucherNo, acchistory.RefNo, "")
                        EditJournalVoucherForm(sdp)
                    Case EnumSource.CustomerPayment
                        Dim sdp As ZENTAVIO.CustomerPayment = sql.SelectObject(Of ZENTAVIO.CustomerPayment)(DbColumns.CustomerPaymentNo, acchistory.RefNo, "")
                        EditCustomerPaymentForm(sdp)
                    Case EnumSource.SalesDP
                        Dim sdp As ZENTAVIO.CustomerDownPayment = sql.SelectObject(Of ZENTAVIO.CustomerDownPayment)(DbColumns.CustomerDownPaymentNo, acchistory.RefNo, "")
                        EditCustomerDownPaymentForm(sdp)

                End Select

            End If
        End If
    End Sub

    Public Sub RowcellRightClick(ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Implements TabPageInterface.RowcellRightClick

    End Sub

    Public Sub RowStyle(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Implements TabPageInterface.RowStyle
    End Sub

    ''' <summary>
    ''' Save and Print pass IsMultiSelect, which Load turns off, so the whole grid is handed over.
    ''' </summary>
    Public Sub Save() Implements TabPageInterface.Save
        BISGlobalFunction.Save(GridView1, GridView1.IsMultiSelect)
    End Sub

    Public Sub SaveLayout() Implements TabPageInterface.SaveLayout
        BISGlobalFunction.SaveLayout(GridView1, LayoutName)
    End Sub

    Public Sub SelectAll() Implements TabPageInterface.SelectAll

    End Sub
    Public ReadOnly Property thisModule As ZENTAVIO.AlriVio.Query.ModuleItemTypes Implements TabPageInterface.thisModule
        Get
            Return Nothing
        End Get
    End Property

    Private Sub GridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles GridView1.KeyDown
        GridviewCheckBoxSelectorColumnName(e)
    End Sub

    Sub GridviewCheckBoxSelectorColumnName(ByVal e As KeyEventArgs) Implements TabPageInterface.GridviewCheckBoxSelectorColumnName
        SelectCellBySpace(GridView1, e)
    End Sub

    Public Sub AddUnboundColumn(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.AddUnboundColumn

    End Sub

    Public Function CreateDXMenuItemAddColumn(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemAddColumn

        Return Nothing
    End Function

    Public Function CreateDXMenuItemRemoveField(ByVal Caption As String, ByVal Column As DevExpress.XtraGrid.Columns.GridColumn) As DevExpress.Utils.Menu.DXMenuItem Implements TabPageInterface.CreateDXMenuItemRemoveField

        Return Nothing
    End Function

    Public Sub RemoveUnboundColumn(ByVal sender As System.Object, ByVal e As System.EventArgs) Implements TabPageInterface.RemoveUnboundColumn

    End Sub

    Private Sub ToolStripTextBox1_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox1.TextChanged
        If Not mysettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    ''' <summary>
    ''' Applies the text box filter to the grid's current data without reloading, then updates the
    ''' status bar count to the rows that remain.
    ''' </summary>
    Public Sub QuickFilter() Implements TabPageInterface.QuickFilter
        MainForm.QuickFilter(GridView1, ToolStripTextBox1.Text)
        SetInfo()
    End Sub

    Public Sub SetInfo() Implements TabPageInterface.SetInfo
        MainForm.InfoToolStripStatusLabel.Text = ""
        ' DataRowCount counts the data rows left after grid filtering, so the count drops as the
        ' quick filter narrows the list.
        MainForm.CountToolStripStatusLabel.Text = "Count: " & GridView1.DataRowCount
    End Sub

    Public Sub SetButtonBackColor() Implements TabPageInterface.SetButtonBackColor
        VToolStrip1.BackColor = MainForm.ThemeColor
    End Sub
    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        RefreshData()
    End Sub
    ''' <summary>
    ''' Loads the chosen bank account's history, as AccountHistoryTabPage does for one account. With the
    ''' date filter on, rows before the start date make the opening balance and only the range is
    ''' listed; each row's Saldo is the running balance (debit adds, credit subtracts).
    ''' </summary>
    Public Sub RefreshData() Implements TabPageInterface.RefreshData
        ' Date picker events can fire before the grid control has a handle; such calls return
        ' without loading anything.
        If Not GridControl1.IsHandleCreated Then Exit Sub
        GridView1.OptionsBehavior.AutoPopulateColumns = False
        ' With no account chosen the grid is cleared and the label shows all zeros, since every
        ' row would fail the account match below.
        If BankAccountNoMultiColumnComboBox.SelectedValue Is Nothing OrElse BankAccountNoMultiColumnComboBox.SelectedValue.ToString = "" Then
            GridControl1.DataSource = Nothing
            SetSaldoLabel(0, 0, 0, 0)
            Exit Sub
        End If
        ' Status bar updates are skipped while IsInitializing is set.
        If Not IsInitializing Then SetStatusLoading()

        ' Loads account history for all accounts sorted by date ascending; the running balance
        ' below depends on that order, and the account is filtered in the loop, not in the query.
        Dim result As DataTable = SQL.SelectInherit(EnumSelectInheritType.AccountHistoryInherit, " ORDER BY " & DbColumns.RefDate & " ASC", False)
        ' A failed query yields an empty table, so the loop does nothing and the label shows
        ' zeros.
        If result Is Nothing Then result = New DataTable

        Dim SaldoAwal, Debit, Credit As Decimal
        ' Adds the Balance column when the query result lacks it so running balances have a place
        ' to go.
        If Not result.Columns.Contains(DbColumns.Balance) Then result.Columns.Add(DbColumns.Balance, GetType(Decimal))
        ' Select() returns a separate array of rows, which is why rows can be removed from the
        ' table inside this loop.
        For Each row As DataRow In result.Select()
            ' Only the chosen account, and with the date filter on, nothing after the end date.
            If row(DbColumns.AccountNo).ToString <> BankAccountNoMultiColumnComboBox.SelectedValue.ToString OrElse
               (DateCheckBox.Checked AndAlso CDate(row(DbColumns.RefDate)).Date > ToDateTimePicker.Value.Date) Then
                result.Rows.Remove(row)
                Continue For
            End If
            ' A null debit or credit counts as 0, so a row with one side empty still adds to the
            ' totals.
            Dim d As Decimal = If(IsDBNull(row(DbColumns.Debit)), 0D, CDec(row(DbColumns.Debit)))
            Dim c As Decimal = If(IsDBNull(row(DbColumns.Credit)), 0D, CDec(row(DbColumns.Credit)))
            ' With the date filter on, earlier rows only build the opening balance. Example: from
            ' Mar 1 to Mar 31 with rows Feb 10 debit 500, Feb 20 credit 200, Mar 5 debit 100, Mar
            ' 10 credit 50 and Apr 2 debit 70 gives an opening 300; Apr 2 was already dropped
            ' above.
            If DateCheckBox.Checked AndAlso CDate(row(DbColumns.RefDate)).Date < FromDateTimePicker.Value.Date Then
                SaldoAwal += d - c
                result.Rows.Remove(row)
                Continue For
            End If
            Debit += d
            Credit += c
            ' The running balance starts from the opening balance, so in that example Mar 5 shows
            ' 400 and Mar 10 shows 350; with the date filter off the opening balance stays 0.
            row(DbColumns.Balance) = SaldoAwal + Debit - Credit
        Next
        GridControl1.DataSource = result
        ' The label gets the totals of the listed rows only; for the example it shows opening 300,
        ' debit 100, credit 50 and closing 350.
        SetSaldoLabel(SaldoAwal, SaldoAwal + Debit - Credit, Debit, Credit)

        ' Reapplies the text box filter after every reload so the new data stays filtered the same
        ' way.
        QuickFilter()
        If Not IsInitializing Then SetStatusReady()
    End Sub
End Class
