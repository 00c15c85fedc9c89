' Bank reconciliation screen: the user picks a KasBank account, the grid lists its account
' history, and ticking the Clear box on rows updates three running totals. The grid shows either
' only unreconciled entries or all entries for the reconciliation date. Load binds the accounts,
' builds the fixed grid columns and calls SetData. The account combo, the two radio buttons and
' the date picker then call SetData again to reload. Save walks the bound list and sets or removes
' the reconciled date on each changed history row and on the source document it points to. It
' hands them all to SQL.SaveReconciled in one call, and it only acts while Status is Add or Edit.
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraBars
Imports IxroRel.Control
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors
Imports System.Xml.Serialization
Imports DevExpress.Utils
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.AccountHistoryInherit

Public Class ReconciledForm

    Property EditedObject As OtherPayment
    ''' <summary>
    ''' Save checks these values: only Add and Edit let the Save and Next buttons write anything,
    ''' while View and None make both buttons do nothing.
    ''' </summary>
    Enum StatusForm
        Add
        Edit
        View
        None
    End Enum


    ''' <summary>
    ''' Paints the three buttons with the main theme color and sets opacity from a percentage
    ''' setting, e.g. a Transparancy of 80 gives Opacity 0.8.
    ''' </summary>
    Sub SetbuttonBackColor()

        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
        NextButton.BackColor = MainForm.ThemeColor


    End Sub

    ''' <summary>
    ''' Starts at None, so Save stays inert until something sets Status to Add or Edit.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Carries the new status value; raised by the Status setter.
    ''' </summary>
    Public Event StatusFormChanged(sender As Object, e As StatusForm)


    Public Property Status As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires only on a real change and before _State is stored, so a handler
            ' reading Status during the event still sees the old value and must use the event
            ' argument instead.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value

        End Set
    End Property
    Private IsFormLoad As Boolean = False
    ''' <summary>
    ''' Disposes the form as soon as it closes, so the same instance cannot be shown again.
    ''' </summary>
    Private Sub CustomerForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub RefreshForm()

    End Sub

    Private Sub CustomerForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = System.Windows.Forms.DialogResult.OK Then
            RefreshForm()
        End If

    End Sub

    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As ReconciledForm.StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Rekonsiliasi"
        Else
            Me.Text = "Rekonsiliasi"
        End If

    End Sub

    ''' <summary>
    ''' Reloads the grid from the database for the selected account and the current radio and date
    ''' choices. While the grid has no window handle it returns without loading, which is why Load
    ''' calls it again after building the columns.
    ''' </summary>
    Private Sub SetData()
        If GridControl1.IsHandleCreated = True Then
            ' The status bar shows loading/ready only when the application is not initializing.
            If IsInitializing = False Then
                GlobalModule.SetStatusLoading()
            End If
            ' Keeps the grid from generating its own columns from the bound objects, so only the
            ' columns from CreateColumns appear.
            GridView1.OptionsBehavior.AutoPopulateColumns = False
            ' With no account selected the grid is emptied; ClearField uses this by resetting the
            ' combo.
            If BankAccountNoMultiColumnComboBox.SelectedValue IsNot Nothing Then
                Dim bankacct = CType(BankAccountNoMultiColumnComboBox.SelectedItem, Account)
                ' Unreconciled mode passes no dates, so the date picker does not affect it. The
                ' other mode passes the picker's date as both bounds, loading the entries of that
                ' single day.
                If ShowUnReconRadioButton.Checked Then
                    Dim ah = SQL.SelectAccountHistoryInheritByAccountNoAndDate(Nothing, Nothing, BankAccountNoMultiColumnComboBox.SelectedValue.ToString, False, False)
                    GridControl1.DataSource = ah
                Else
                    Dim ah = SQL.SelectAccountHistoryInheritByAccountNoAndDate(ReconDateTimePicker.Value.Date, ReconDateTimePicker.Value.Date, BankAccountNoMultiColumnComboBox.SelectedValue.ToString, Nothing, False)
                    GridControl1.DataSource = ah
                End If

            Else
                GridControl1.DataSource = Nothing
            End If
            If IsInitializing = False Then
                GlobalModule.SetStatusReady()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the nine fixed columns in display order 1 to 9 and binds each to a field of the
    ''' history row. The format lines below look columns up by the same field names, so they must
    ''' run after the columns are added.
    ''' </summary>
    Public Shared Sub CreateColumns(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView)
        Dim col As GridColumn

        col = New GridColumn
        col.VisibleIndex = 1
        col.Caption = "Tanggal"
        col.FieldName = DbColumns.RefDate
        grid.Columns.Add(col)

        col = New GridColumn
        col.VisibleIndex = 2
        col.Caption = "No Invoice"
        col.FieldName = DbColumns.RefID
        grid.Columns.Add(col)

        col = New GridColumn
        col.VisibleIndex = 3
        col.Caption = "No Cek"
        col.FieldName = DbColumns.ChequeNo
        grid.Columns.Add(col)


        col = New GridColumn
        col.VisibleIndex = 4
        col.Caption = "Sumber"
        col.FieldName = DbColumns.SourceName
        grid.Columns.Add(col)

        col = New GridColumn
        col.VisibleIndex = 5
        col.Caption = "Rate"
        col.FieldName = DbColumns.Rate
        grid.Columns.Add(col)

        col = New GridColumn
        col.VisibleIndex = 6
        col.Caption = "Debit"
        col.FieldName = DbColumns.Debit
        grid.Columns.Add(col)

        col = New GridColumn
        col.VisibleIndex = 7
        col.Caption = "Credit"
        col.FieldName = DbColumns.Credit
        grid.Columns.Add(col)

        col = New GridColumn
        col.VisibleIndex = 8
        col.Caption = "Clear"
        col.FieldName = DbColumns.Clear
        grid.Columns.Add(col)

        col = New GridColumn
        col.VisibleIndex = 9
        col.Caption = "Rekonsil"
        col.FieldName = DbColumns.ReconciledDate
        grid.Columns.Add(col)

        ' Rate, Debit and Credit use the shared decimal format, and both dates use the user's date
        ' format setting.
        grid.Columns(DbColumns.Rate).DisplayFormat.FormatType = FormatType.Numeric
        grid.Columns(DbColumns.Rate).DisplayFormat.FormatString = GlobalModule.DecimalFormat
        grid.Columns(DbColumns.Debit).DisplayFormat.FormatType = FormatType.Numeric
        grid.Columns(DbColumns.Debit).DisplayFormat.FormatString = GlobalModule.DecimalFormat
        grid.Columns(DbColumns.Credit).DisplayFormat.FormatType = FormatType.Numeric
        grid.Columns(DbColumns.Credit).DisplayFormat.FormatString = GlobalModule.DecimalFormat

        grid.Columns(DbColumns.ReconciledDate).DisplayFormat.FormatType = FormatType.DateTime
        grid.Columns(DbColumns.ReconciledDate).DisplayFormat.FormatString = MySettings.DateFormat


        grid.Columns(DbColumns.RefDate).DisplayFormat.FormatType = FormatType.DateTime
        grid.Columns(DbColumns.RefDate).DisplayFormat.FormatString = MySettings.DateFormat


    End Sub


    ''' <summary>
    ''' Order matters here. The account list is bound first, then the columns are built, then
    ''' SetData fills the grid, and only then are the saved list-view settings applied to the
    ''' existing columns.
    ''' </summary>
    Private Sub SupplierPaymentQForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then GlobalModule.SetStatusLoading()
        SetbuttonBackColor()
        GlobalModule.SetFormIcon(Me)


        ' Binding can raise SelectedIndexChanged; SetData ignores calls made before the grid has a
        ' handle, and the explicit SetData call below does the first real load.
        Binding.BindAccountToComboBox(BankAccountNoMultiColumnComboBox, EnumAccountType.KasBank)

        ' The totals start at zero and afterwards change only per tick in CellValueChanged, so
        ' they show the net effect of ticks made since loading.
        TotalReconcilMultiTypeTextBox.Text = "0"

        GridView1.OptionsBehavior.AutoPopulateColumns = False

        CreateColumns(GridView1)
        SetData()

        MainForm.ApplyListViewSetting(GridView1)

        IsFormLoad = True
        If Not IsInitializing Then GlobalModule.SetStatusReady()
    End Sub

    Private Sub CloseButton_Click(sender As System.Object, e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    Private Sub SaveButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveButton.Click
        Call Save(False)
    End Sub

    ''' <summary>
    ''' Persists the user's Clear ticks as reconciliation dates. IsNext selects between closing
    ''' afterwards and offering to continue with another account.
    ''' </summary>
    Private Sub Save(IsNext As Boolean)
        If (_State <> StatusForm.View) And (_State <> StatusForm.None) Then
            ' Expects the List(Of AccountHistoryInherit) that SetData bound; the Clear ticks are
            ' read from these same objects.
            Dim ahs = CType(GridView1.DataSource, List(Of AccountHistoryInherit))

            ' Holds pairs in the order source document, then history row. A row is added only when
            ' its Clear tick disagrees with its ReconciledDate, so rows that have not changed are
            ' not resent.
            Dim objs As New List(Of Object)
            For Each ahinh In ahs
                Dim ah = CType(ahinh, AccountHistoryInherit)
                ' Each source type follows one pattern. A row reconciled earlier but now unticked
                ' loses its date on both the document and the history row. An unreconciled row
                ' that is now ticked gets the picker's date on both, so ticking an undated row
                ' with the picker on some day saves that day twice. If the document lookup returns
                ' Nothing, the row is skipped.
                If ah.SourceNo = ZENTAVIO.AlriVio.Query.EnumSource.SupplierDownPayment Then
                    Dim spdp = SQL.SelectObject(Of SupplierDownPayment)(DbColumns.SupplierDownPaymentNo, ah.RefNo, "")
                    If spdp IsNot Nothing Then
                        Dim spdpnew = spdp
                        If ah.ReconciledDate IsNot Nothing AndAlso ah.Clear = False Then
                            spdpnew.ReconciledDate = Nothing
                            ah.ReconciledDate = Nothing
                            objs.Add(spdpnew)
                            objs.Add(ah)
                        ElseIf ah.ReconciledDate Is Nothing AndAlso ah.Clear = True Then
                            spdpnew.ReconciledDate = ReconDateTimePicker.Value.Date
                            ah.ReconciledDate = spdpnew.ReconciledDate
                            objs.Add(spdpnew)
                            objs.Add(ah)
                        End If
                    End If
                ElseIf ah.SourceNo = ZENTAVIO.AlriVio.Query.EnumSource.CustomerDownPayment Then
                    Dim cdpd = SQL.SelectObject(Of CustomerDownPayment)(DbColumns.CustomerDownPaymentNo, ah.RefNo, "")
                    If cdpd IsNot Nothing Then
                        Dim cdpdnew = cdpd
                        If ah.ReconciledDate IsNot Nothing AndAlso ah.Clear = False Then
                            cdpdnew.ReconciledDate = Nothing
                            ah.ReconciledDate = Nothing
                            objs.Add(cdpdnew)
                            objs.Add(ah)
                        ElseIf ah.ReconciledDate Is Nothing AndAlso ah.Clear = True Then
                            cdpdnew.ReconciledDate = ReconDateTimePicker.Value.Date
                            ah.ReconciledDate = cdpdnew.ReconciledDate
                            objs.Add(cdpdnew)
                            objs.Add(ah)
                        End If
                    End If
                ElseIf ah.SourceNo = ZENTAVIO.AlriVio.Query.EnumSource.SupplierPayment Then
                    Dim pp = SQL.SelectObject(Of SupplierPayment)(DbColumns.SupplierPaymentNo, ah.RefNo, "")
                    If pp IsNot Nothing Then
                        Dim ppnew = pp
                        If ah.ReconciledDate IsNot Nothing AndAlso ah.Clear = False Then
                            ppnew.ReconciledDate = Nothing
                            ah.ReconciledDate = Nothing
                            objs.Add(ppnew)
                            objs.Add(ah)
                        ElseIf ah.ReconciledDate Is Nothing AndAlso ah.Clear = True Then
                            ppnew.ReconciledDate = ReconDateTimePicker.Value.Date
                            ah.ReconciledDate = ppnew.ReconciledDate
                            objs.Add(ppnew)
                            objs.Add(ah)
                        End If
                    End If
                ElseIf ah.SourceNo = ZENTAVIO.AlriVio.Query.EnumSource.CustomerPayment Then
                    Dim ppt = SQL.SelectObject(Of CustomerPayment)(DbColumns.CustomerPaymentNo, ah.RefNo, "")
                    If ppt IsNot Nothing Then
                        Dim pptnew = ppt
                        If ah.ReconciledDate IsNot Nothing AndAlso ah.Clear = False Then
                            pptnew.ReconciledDate = Nothing
                            ah.ReconciledDate = Nothing
                            objs.Add(pptnew)
                            objs.Add(ah)
                        ElseIf ah.ReconciledDate Is Nothing AndAlso ah.Clear = True Then
                            pptnew.ReconciledDate = ReconDateTimePicker.Value.Date
                            ah.ReconciledDate = pptnew.ReconciledDate
                            objs.Add(pptnew)
                            objs.Add(ah)
                        End If
                    End If
                ElseIf ah.SourceNo = ZENTAVIO.AlriVio.Query.EnumSource.OtherPayment Then
                    Dim op = SQL.SelectObject(Of OtherPayment)(DbColumns.OtherPaymentNo, ah.RefNo, "")
                    If op IsNot Nothing Then
                        Dim opnew = op
                        If ah.ReconciledDate IsNot Nothing AndAlso ah.Clear = False Then
                            opnew.ReconciledDate = Nothing
                            ah.ReconciledDate = Nothing
                            objs.Add(opnew)
                            objs.Add(ah)
                        ElseIf ah.ReconciledDate Is Nothing AndAlso ah.Clear = True Then
                            opnew.ReconciledDate = ReconDateTimePicker.Value.Date
                            ah.ReconciledDate = opnew.ReconciledDate
                            objs.Add(opnew)
                            objs.Add(ah)
                        End If
                    End If

                ElseIf ah.SourceNo = ZENTAVIO.AlriVio.Query.EnumSource.OtherDeposit Then
                    Dim odp = SQL.SelectObject(Of OtherDeposit)(DbColumns.OtherDepositNo, ah.RefNo, "")
                    If odp IsNot Nothing Then
                        Dim odpnew = odp
                        If ah.ReconciledDate IsNot Nothing AndAlso ah.Clear = False Then
                            odpnew.ReconciledDate = Nothing
                            ah.ReconciledDate = Nothing
                            objs.Add(odpnew)
                            objs.Add(ah)
                        ElseIf ah.ReconciledDate Is Nothing AndAlso ah.Clear = True Then
                            odpnew.ReconciledDate = ReconDateTimePicker.Value.Date
                            ah.ReconciledDate = odpnew.ReconciledDate
                            objs.Add(odpnew)
                            objs.Add(ah)
                        End If
                    End If
                ElseIf ah.SourceNo = ZENTAVIO.AlriVio.Query.EnumSource.JournalVoucher Then
                    ' Journal voucher rows are matched by JournalVoucherDetailNo rather than
                    ' RefNo, so the date lands on the single detail line, not the whole voucher.
                    Dim jvd = SQL.SelectObject(Of JournalVoucherDetail)(DbColumns.JournalVoucherDetailNo, ah.JournalVoucherDetailNo, "")
                    If jvd IsNot Nothing Then
                        Dim jvdnew = jvd
                        If ah.ReconciledDate IsNot Nothing AndAlso ah.Clear = False Then
                            jvdnew.ReconciledDate = Nothing
                            ah.ReconciledDate = Nothing
                            objs.Add(jvdnew)
                            objs.Add(ah)
                        ElseIf ah.ReconciledDate Is Nothing AndAlso ah.Clear = True Then
                            jvdnew.ReconciledDate = ReconDateTimePicker.Value.Date
                            ah.ReconciledDate = jvdnew.ReconciledDate
                            objs.Add(jvdnew)
                            objs.Add(ah)
                        End If
                    End If
                ElseIf ah.SourceNo = ZENTAVIO.AlriVio.Query.EnumSource.Sales Then
                    Dim sl = SQL.SelectObject(Of Sales)(DbColumns.SalesNo, ah.RefNo, "")
                    If sl IsNot Nothing Then
                        Dim slnew = sl
                        If ah.ReconciledDate IsNot Nothing AndAlso ah.Clear = False Then
                            slnew.ReconciledDate = Nothing
                            ah.ReconciledDate = Nothing
                            objs.Add(slnew)
                            objs.Add(ah)
                        ElseIf ah.ReconciledDate Is Nothing AndAlso ah.Clear = True Then
                            slnew.ReconciledDate = ReconDateTimePicker.Value.Date
                            ah.ReconciledDate = slnew.ReconciledDate
                            objs.Add(slnew)
                            objs.Add(ah)
                        End If
                    End If
                ElseIf ah.SourceNo = ZENTAVIO.AlriVio.Query.EnumSource.Purchase Then
                    Dim pc = SQL.SelectObject(Of Purchase)(DbColumns.PurchaseNo, ah.RefNo, "")
                    If pc IsNot Nothing Then
                        Dim pcnew = pc
                        If ah.ReconciledDate IsNot Nothing AndAlso ah.Clear = False Then
                            pcnew.ReconciledDate = Nothing
                            ah.ReconciledDate = Nothing
                            objs.Add(pcnew)
                            objs.Add(ah)
                        ElseIf ah.ReconciledDate Is Nothing AndAlso ah.Clear = True Then
                            pcnew.ReconciledDate = ReconDateTimePicker.Value.Date
                            ah.ReconciledDate = pcnew.ReconciledDate
                            objs.Add(pcnew)
                            objs.Add(ah)
                        End If
                    End If
                End If

            Next

            ' Everything goes to SaveReconciled in one call with the picker date. On success a log
            ' entry names the bank by the combo's display text; on failure the form stays open
            ' with the ticks still in the grid.
            If SQL.SaveReconciled(objs, ReconDateTimePicker.Value.Date) Then
                SQL.InsertLog(ZENTAVIO.AlriVio.Query.EnumActionType.Reconciled, Nothing, Nothing, Nothing, "Rekonsiliasi dari bank " & BankAccountNoMultiColumnComboBox.Text, Nothing, Nothing)
                ' Save closes with OK. Save and Continue asks the user and, on Yes, resets the
                ' fields instead of closing.
                If IsNext = False Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
                        ClearField()
                    Else
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                End If
            Else
                MessageBox.ShowSaveFailed()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Setting SelectedIndex to -1 raises SelectedIndexChanged, whose SetData call then empties the
    ''' grid. The three totals go back to "0" so the next account's ticks start from zero.
    ''' </summary>
    Private Sub ClearField()
        BankAccountNoMultiColumnComboBox.SelectedIndex = -1
        ShowUnReconRadioButton.Checked = True
        TotalClearLabel.Text = "0"
        TotalOutstandingLabel.Text = "0"
        TotalReconcilMultiTypeTextBox.Text = "0"
    End Sub


    Private Sub BankAccountNoMultiColumnComboBox_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles BankAccountNoMultiColumnComboBox.SelectedIndexChanged

        SetData()
    End Sub

    Private Sub ShowUnReconRadioButton_CheckedChanged(sender As Object, e As System.EventArgs) Handles ShowUnReconRadioButton.CheckedChanged
        SetData()
    End Sub

    ''' <summary>
    ''' Only the show-all mode filters by date, so a date change reloads just in that mode.
    ''' </summary>
    Private Sub ReconDateTimePicker_ValueChanged(sender As Object, e As System.EventArgs) Handles ReconDateTimePicker.ValueChanged
        If ShowAllRadioButton.Checked Then SetData()
    End Sub

    ''' <summary>
    ''' The guard skips the reload when this button becomes unchecked, since ShowUnRecon's handler
    ''' already reloads on that switch.
    ''' </summary>
    Private Sub ShowAllRadioButton_CheckedChanged(sender As Object, e As System.EventArgs) Handles ShowAllRadioButton.CheckedChanged
        If ShowAllRadioButton.Checked Then SetData()
    End Sub

    ''' <summary>
    ''' A left double-click on any cell opens the source document of the focused row.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            If e.Clicks = 2 Then celldoubleclick()
        End If
    End Sub

    ''' <summary>
    ''' Loads the focused row's source document by RefNo and opens its edit form. Sales and Purchase
    ''' rows have no case here, so nothing opens for them. Unlike Save, the journal voucher case
    ''' loads the whole voucher by JournalVoucherNo.
    ''' </summary>
    Sub celldoubleclick()


        Dim row = GridView1.GetFocusedRow
        Dim ah As AccountHistory = CType(row, AccountHistory)
        If ah IsNot Nothing Then
            Select Case ah.SourceNo
                Case ZENTAVIO.AlriVio.Query.EnumSource.OtherPayment
                    Dim form As OtherPayment = SQL.SelectObject(Of OtherPayment)(DbColumns.OtherPaymentNo, ah.RefNo, "")
                    BISGlobalFunction.EditOtherPaymentForm(form)

                Case ZENTAVIO.AlriVio.Query.EnumSource.SupplierPayment
                    Dim form As SupplierPayment = SQL.SelectObject(Of SupplierPayment)(DbColumns.SupplierPaymentNo, ah.RefNo, "")
                    BISGlobalFunction.EditSupplierPaymentForm(form)

                Case ZENTAVIO.AlriVio.Query.EnumSource.SupplierDownPayment
                    Dim form As SupplierDownPayment = SQL.SelectObject(Of SupplierDownPayment)(DbColumns.SupplierDownPaymentNo, ah.RefNo, "")
                    BISGlobalFunction.EditSupplierDownPaymentForm(form)

                Case ZENTAVIO.AlriVio.Query.EnumSource.OtherDeposit
                    Dim form As OtherDeposit = SQL.SelectObject(Of OtherDeposit)(DbColumns.OtherDepositNo, ah.RefNo, "")
                    BISGlobalFunction.EditOtherDepopsitForm(form)

                Case ZENTAVIO.AlriVio.Query.EnumSource.JournalVoucher
                    Dim form As JournalVoucher = SQL.SelectObject(Of JournalVoucher)(DbColumns.JournalVoucherNo, ah.RefNo, "")
                    BISGlobalFunction.EditJournalVoucherForm(form)

                Case ZENTAVIO.AlriVio.Query.EnumSource.CustomerPayment
                    Dim form As CustomerPayment = SQL.SelectObject(Of CustomerPayment)(DbColumns.CustomerPaymentNo, ah.RefNo, "")
                    BISGlobalFunction.EditCustomerPaymentForm(form)

                Case ZENTAVIO.AlriVio.Query.EnumSource.CustomerDownPayment
                    Dim form As CustomerDownPayment = SQL.SelectObject(Of CustomerDownPayment)(DbColumns.CustomerDownPaymentNo, ah.RefNo, "")
                    BISGlobalFunction.EditCustomerDownPaymentForm(form)

            End Select
        End If



    End Sub

    ''' <summary>
    ''' Keeps the three totals in step with each Clear tick by applying the row's Debit and Credit
    ''' to the current label values. Ticking a row with Debit 100 and Credit 0 turns a Clear total
    ''' of 0 into -100, Outstanding into 100 and the reconcile total into -100. Unticking the same
    ''' row adds the amounts back, giving 0 again.
    ''' </summary>
    Private Sub GridView1_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridView1.CellValueChanged

        If e.Column.FieldName = ZENTAVIO.AlriVio.DbColumns.Clear Then
            ' Refreshes the row first so the value read below is the newly ticked state.
            GridView1.RefreshRow(e.RowHandle)
            Dim row As Object = DirectCast(sender, GridView).GetRow(e.RowHandle)
            If row IsNot Nothing Then
                Dim ah As ZENTAVIO.AlriVio.AccountHistoryInherit = Nothing
                ' Accepts a DataRow, a DataRowView or the history object itself, so the totals
                ' work whatever kind of source the grid is bound to.
                If TypeOf row Is DataRow Then
                    ah = SQL.ConvertToObject(Of ZENTAVIO.AlriVio.AccountHistoryInherit)(CType(row, DataRow))
                ElseIf TypeOf row Is DataRowView Then
                    ah = SQL.ConvertToObject(Of ZENTAVIO.AlriVio.AccountHistoryInherit)(CType(row, DataRowView).Row)
                Else
                    ah = CType(row, ZENTAVIO.AlriVio.AccountHistoryInherit)
                End If
                If ah.Clear Then
                    ' CDec parses the label's current text, so the accounting format must give
                    ' text that CDec can read back in the current culture.
                    TotalClearLabel.Text = (CDec(TotalClearLabel.Text) - ah.Debit + ah.Credit).ToString(MySettings.AccountingFormat)
                    TotalOutstandingLabel.Text = (CDec(TotalOutstandingLabel.Text) + ah.Debit - ah.Credit).ToString(MySettings.AccountingFormat)
                    TotalReconcilMultiTypeTextBox.Text = (CDec(TotalReconcilMultiTypeTextBox.Text) - ah.Debit + ah.Credit).ToString(MySettings.AccountingFormat)
                Else
                    TotalClearLabel.Text = (CDec(TotalClearLabel.Text) + ah.Debit - ah.Credit).ToString(MySettings.AccountingFormat)
                    TotalOutstandingLabel.Text = (CDec(TotalOutstandingLabel.Text) - ah.Debit + ah.Credit).ToString(MySettings.AccountingFormat)
                    TotalReconcilMultiTypeTextBox.Text = (CDec(TotalReconcilMultiTypeTextBox.Text) + ah.Debit - ah.Credit).ToString(MySettings.AccountingFormat)

                End If

            End If

        End If
    End Sub


    ''' <summary>
    ''' The grid is editable only while the Clear column is focused, so users can change the tick
    ''' but no other field.
    ''' </summary>
    Private Sub GridView1_FocusedColumnChanged(sender As Object, e As FocusedColumnChangedEventArgs) Handles GridView1.FocusedColumnChanged
        If e.FocusedColumn.FieldName = ZENTAVIO.AlriVio.DbColumns.Clear Then
            GridView1.OptionsBehavior.Editable = True
        Else
            GridView1.OptionsBehavior.Editable = False

        End If
    End Sub

    ''' <summary>
    ''' Commits the row edit as soon as the checkbox starts changing, so the new Clear value reaches
    ''' the bound object and CellValueChanged sees it without the user leaving the row.
    ''' </summary>
    Private Sub GridView1_CellValueChanging(sender As Object, e As CellValueChangedEventArgs) Handles GridView1.CellValueChanging
        If e.Column.FieldName = ZENTAVIO.AlriVio.DbColumns.Clear Then
            GridView1.UpdateCurrentRow()
        End If
    End Sub

    ''' <summary>
    ''' Same save as the Save button, but asks whether to continue instead of closing.
    ''' </summary>
    Private Sub NextButton_Click(sender As System.Object, e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub
End Class
