' Copies selected sales, journal vouchers and sales quotations from the database the form reads
' through GlobalModule.SQL into a second connection, Sql2, which targets either a database picked
' on a server or the local database option. All three methods follow the same order: validate the
' target choice, open Sql2 with the user settings copied from SQL, load each selected document and
' its child rows from the source, save it through Sql2, then close Sql2. Sales are loaded with
' several queries per document, while journals and quotations are loaded in one batched
' multi-statement query and matched in memory by number. A local Boolean records whether any save
' succeeded, and only then are DetachLocalDBTarget, the success message and the OK dialog result
' reached.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel

Partial Public Class ImportForm2
    Inherits DevExpress.XtraEditors.XtraForm


    ''' <summary>
    ''' Copies every sale in _SelectedSales, gathering its details, serial numbers, vouchers, down
    ''' payments and installments from the source before one save call per sale.
    ''' </summary>
    Sub CopySales()
        ' Becomes True after the first successful save and stays True, so a run with some failed
        ' sales still ends with the success message and an OK result.
        Dim [resume] As Boolean = False
        ' When the local database option is checked, both the database selection check and the
        ' same-target check are skipped.
        If Not LocalDBRadioButton.Checked Then
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical + vbOKOnly, MessageboxTitle)
                DatabaseComboBox.Focus()
                Exit Sub
            End If
            ' Unless the local file is the target, copying into the same server and database the
            ' form is reading from is refused, before any status or cursor change.
            If CurrentServer = ServerNameVTextbox.Text AndAlso CurrentDatabase = DatabaseComboBox.Text Then
                MessageBox.ShowImportFailedWarning()
                Exit Sub
            End If
        End If

        Try
            SetStatusLoading()
            Me.Cursor = Cursors.WaitCursor
            PleaseWaitLabel.Visible = True
            If Not LocalDBRadioButton.Checked Then
                ' The text of CS has each occurrence of "master" replaced by the selected database
                ' name, and that becomes Sql2's connection string; with the local option, Sql2
                ' keeps the connection string it already has.
                Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            End If
            ' The log and login users come from the source connection before Open, while
            ' LoginRoleOtherSetting is copied only after Open, in the same order in all three copy
            ' methods.
            Sql2.LogUser = SQL.LogUser
            Sql2.LoginUser = SQL.LoginUser
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = SQL.LoginRoleOtherSetting

            For Each iSales In _SelectedSales
                SetStatusLoading()
                Dim SalesDetailList As New List(Of SalesDetail)
                Dim SalesSerialNumberList As New List(Of ProductSerialNumberInherit)
                Dim SalesDownPaymentList As New List(Of SalesDownPayment)
                Dim SalesInstallmentList As New List(Of SalesInstallment)
                Dim CreditNoteList As New List(Of VoucherInherit)
                Dim CustomerDownPaymentList As New List(Of CustomerDownPayment)

                Dim oExistSales As New Sales
                ' A selected sale not found in the source by its SalesNo is skipped without a
                ' message and never sets [resume].
                Dim oExistSales1 = GlobalModule.SQL.SelectObject(Of Sales)(DbColumns.SalesNo, iSales.SalesNo)
                If oExistSales1 IsNot Nothing Then
                    oExistSales = oExistSales1
                    ' Quotes inside the number are doubled for the filter text, so a SalesNo of
                    ' O'1 produces the condition ='O''1'.
                    Dim SalesDetail = GlobalModule.SQL.SelectTable(Of SalesDetail)(DbColumns.SalesNo & "='" & Replace(iSales.SalesNo, "'", "''") & "'")

                    For Each iSalesDetail In SalesDetail
                        Dim sProduct = GlobalModule.SQL.SelectObject(Of Product)(DbColumns.ProductNo, iSalesDetail.ProductNo)
                        If sProduct IsNot Nothing Then
                            ' Expiry-controlled and serial-number-controlled products add serial
                            ' numbers, and voucher products add vouchers to the credit note list.
                            ' Details of other product types, or whose product is not found, add
                            ' nothing extra but are still copied at the AddRange below.
                            If sProduct.ProductControlTypeNo = EnumProductControlType.ExpControl Or sProduct.ProductControlTypeNo = EnumProductControlType.SNControl Then
                                Dim SerialNumber = GlobalModule.SQL.SelectSerialNumberBySIDetailNo(iSalesDetail.SalesDetailNo)
                                If SerialNumber IsNot Nothing Then
                                    SalesSerialNumberList.AddRange(SerialNumber)
                                End If
                            ElseIf sProduct.ProductControlTypeNo = EnumProductControlType.Voucher Then

                                Dim oVouchers = GlobalModule.SQL.SelectVoucherBySIDetailNo(iSalesDetail.SalesDetailNo)
                                If oVouchers IsNot Nothing Then
                                    CreditNoteList.AddRange(oVouchers)
                                End If

                            End If
                        End If


                    Next
                    ' The lists are created fresh for each sale, so rows gathered for one sale are
                    ' never passed with the next.
                    SalesDetailList.AddRange(SalesDetail)
                    '======================================DP Start
                    Dim oSalesDownPayment = GlobalModule.SQL.SelectTable(Of SalesDownPayment)(DbColumns.SalesNo & "='" & Replace(iSales.SalesNo, "'", "''") & "'")
                    ' Each down payment also brings its customer down payment record; when that
                    ' record is missing, the down payment row itself is still copied.
                    For Each iDownPayment In oSalesDownPayment
                        Dim oCustomerDP = GlobalModule.SQL.SelectObject(Of CustomerDownPayment)(DbColumns.CustomerDownPaymentNo, iDownPayment.CustomerDownPaymentNo)
                        If oCustomerDP IsNot Nothing Then
                            CustomerDownPaymentList.Add(oCustomerDP)
                        End If
                        ' The down payment is tied to the SalesNo of the sale object loaded from
                        ' the source, which is the object passed to the save call.
                        iDownPayment.SalesNo = oExistSales.SalesNo
                    Next
                    SalesDownPaymentList.AddRange(oSalesDownPayment)
                    '======================================DP End
                    '======================================Installment Start
                    Dim oSalesInstallment = GlobalModule.SQL.SelectTable(Of SalesInstallment)(DbColumns.SalesNo & "='" & Replace(iSales.SalesNo, "'", "''") & "'")
                    ' Installments need no lookups of their own and are copied as loaded.
                    SalesInstallmentList.AddRange(oSalesInstallment)
                    '======================================Installment End
                    '======================================Combination
                    Dim SalesDetailCombinationList As New List(Of SalesDetailCombination)
                    ' Everything for one sale goes to the target in a single SaveSalesWithSP call;
                    ' the combination and RefProcess lists are passed empty and the other optional
                    ' arguments as Nothing.
                    If Sql2.SaveSalesWithSP(oExistSales, SalesDetailList, SalesSerialNumberList, CreditNoteList, SalesDownPaymentList, SalesInstallmentList, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, CustomerDownPaymentList, SalesDetailCombinationList, New List(Of RefProcess), Nothing, True) = False Then
                        SetStatusReady()
                        ' A failed save shows a warning naming that sale's ID and the loop
                        ' continues with the next sale rather than stopping.
                        MessageBox.ShowCopyFailedWarning(iSales.SalesID)
                        Me.Cursor = Cursors.Default
                        PleaseWaitLabel.Visible = False
                    Else
                        [resume] = True
                    End If
                End If
            Next
            Sql2.Close()
            ' Without any successful save (empty selection, every sale missing from the source, or
            ' every save failing) the form stays open with the cursor and label reset.
            If [resume] Then
                DetachLocalDBTarget()
                SetStatusReady()
                MessageBox.ShowCopySuccess()
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Else
                Me.Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
            End If
            ' Runs on both branches, including after Close on the success path.
            SetStatusReady()
        Catch ex As Exception
            ' Any exception, including one from Open, closes Sql2, calls DetachLocalDBTarget and
            ' shows the full exception text, leaving the form open.
            Sql2.Close()
            DetachLocalDBTarget()
            SetStatusReady()
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, vbCritical, MessageboxTitle)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the journal vouchers among _SelectedObject, loading all their headers, details and
    ''' images in one round trip before saving each voucher.
    ''' </summary>
    Sub CopyJournal()
        ' With no selection or no journal vouchers in it, the method returns before any validation
        ' and without any message.
        If _SelectedObject Is Nothing Then Exit Sub
        Dim listJournalVoucher = _SelectedObject.OfType(Of JournalVoucher)().ToList
        If listJournalVoucher Is Nothing OrElse listJournalVoucher.Count = 0 Then Exit Sub
        Dim [resume] As Boolean = False
        If Not LocalDBRadioButton.Checked Then
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical + vbOKOnly, MessageboxTitle)
                DatabaseComboBox.Focus()
                Exit Sub
            End If
            If CurrentServer = ServerNameVTextbox.Text AndAlso CurrentDatabase = DatabaseComboBox.Text Then
                MessageBox.ShowImportFailedWarning()
                Exit Sub
            End If
        End If
        Try
            SetStatusLoading()
            Me.Cursor = Cursors.WaitCursor
            PleaseWaitLabel.Visible = True
            If Not LocalDBRadioButton.Checked Then
                Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            End If
            Sql2.LogUser = SQL.LogUser
            Sql2.LoginUser = SQL.LoginUser
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = SQL.LoginRoleOtherSetting

            ' Numbers are quote-escaped and joined so they fit inside IN('...'): JV1 and JV'2 give
            ' the text JV1','JV''2, which becomes IN('JV1','JV''2').
            Dim JournalVoucherNumbers = listJournalVoucher.Select(Function(z) Replace(z.JournalVoucherNo, "'", "''"))
            Dim JournalVoucherString = String.Join("','", JournalVoucherNumbers.ToArray)

            Dim f1 As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.JournalVoucher, DbColumns.JournalVoucherNo, JournalVoucherString)
            Dim f2 As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.JournalVoucherDetail, DbColumns.JournalVoucherNo, JournalVoucherString)
            Dim f3 As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.JournalVoucherImage, DbColumns.JournalVoucherNo, JournalVoucherString)

            ' The three SELECT statements run as one batch, and the returned mixed collection is
            ' split by type into headers, details and images below.
            Dim oJoinedQuery = GlobalModule.SQL.SelectTable(Of JournalVoucher, JournalVoucherDetail, JournalVoucherImage)($"{f1}{f2}{f3}")
            Dim objJournalVouchers As List(Of JournalVoucher) = oJoinedQuery.OfType(Of JournalVoucher)().ToList
            Dim objJournalVoucherDetails As List(Of JournalVoucherDetail) = oJoinedQuery.OfType(Of JournalVoucherDetail)().ToList
            Dim objJournalVoucherImages As List(Of JournalVoucherImage) = oJoinedQuery.OfType(Of JournalVoucherImage)().ToList
            For Each vJournal In listJournalVoucher
                If vJournal Is Nothing Then Continue For
                SetStatusLoading()
                Dim oExistJournal As New JournalVoucher
                Dim oJournalVoucherDetails As New List(Of JournalVoucherDetail)
                ' Matching is done in memory by JournalVoucherNo; a voucher missing from the
                ' loaded headers is skipped silently, and with duplicate numbers the first header
                ' wins.
                Dim oJournalVoucher = (From z In objJournalVouchers
                                       Where vJournal.JournalVoucherNo = z.JournalVoucherNo
                                       Select z).FirstOrDefault()
                If oJournalVoucher IsNot Nothing Then
                    oExistJournal = oJournalVoucher
                    ' Details and images are filtered by the same number, so each save receives
                    ' only its own voucher's rows.
                    Dim oJournalVoucherDetail = (From z In objJournalVoucherDetails
                                                 Where vJournal.JournalVoucherNo = z.JournalVoucherNo
                                                 Select z).ToList()
                    oJournalVoucherDetails.AddRange(oJournalVoucherDetail)
                    Dim oJournalVoucherImage = (From z In objJournalVoucherImages
                                                 Where vJournal.JournalVoucherNo = z.JournalVoucherNo
                                                 Select z).ToList()

                    ' Each voucher is saved separately with its details and images, so one failed
                    ' save does not prevent later vouchers from being saved.
                    If Sql2.SaveJournalVoucher(oExistJournal, oJournalVoucherDetails, oJournalVoucherImage, Nothing, True, True, True) = False Then
                        SetStatusReady()
                        MessageBox.ShowCopyFailedWarning(vJournal.JournalVoucherID)
                        Me.Cursor = Cursors.Default
                        PleaseWaitLabel.Visible = False
                    Else
                        [resume] = True
                    End If
                End If
            Next
            Sql2.Close()
            ' As in CopySales, a single successful voucher is enough for the success path to close
            ' the form with OK.
            If [resume] Then
                DetachLocalDBTarget()
                SetStatusReady()
                MessageBox.ShowCopySuccess()
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Else
                Me.Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
            End If
            SetStatusReady()
        Catch ex As Exception
            ' The cleanup matches CopySales: close, DetachLocalDBTarget, reset status and cursor,
            ' then show the exception.
            Sql2.Close()
            DetachLocalDBTarget()
            SetStatusReady()
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, vbCritical, MessageboxTitle)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the sales quotations among _SelectedObject, loading headers and details in one batch
    ''' and saving each quotation with its details.
    ''' </summary>
    Sub CopySalesQuotation()
        If _SelectedObject Is Nothing Then Exit Sub
        Dim listSalesQuotation = _SelectedObject.OfType(Of SalesQuotation)().ToList
        ' Returns silently when there is no selection or it contains no sales quotations, before
        ' the target is checked.
        If listSalesQuotation Is Nothing OrElse listSalesQuotation.Count = 0 Then Exit Sub
        Dim [resume] As Boolean = False
        If Not LocalDBRadioButton.Checked Then
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical + vbOKOnly, MessageboxTitle)
                DatabaseComboBox.Focus()
                Exit Sub
            End If
            If CurrentServer = ServerNameVTextbox.Text AndAlso CurrentDatabase = DatabaseComboBox.Text Then
                MessageBox.ShowImportFailedWarning()
                Exit Sub
            End If
        End If
        Try
            SetStatusLoading()
            Me.Cursor = Cursors.WaitCursor
            PleaseWaitLabel.Visible = True
            If Not LocalDBRadioButton.Checked Then
                Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            End If
            Sql2.LogUser = SQL.LogUser
            Sql2.LoginUser = SQL.LoginUser
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = SQL.LoginRoleOtherSetting

            ' Uses the same escaping and joining as CopyJournal, so a number such as SQ'1 appears
            ' as 'SQ''1' inside the IN list.
            Dim SalesQuotationNumbers = listSalesQuotation.Select(Function(z) Replace(z.SalesQuotationNo, "'", "''"))
            Dim SalesQuotationString = String.Join("','", SalesQuotationNumbers.ToArray)

            Dim f1 As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.SalesQuotation, DbColumns.SalesQuotationNo, SalesQuotationString)
            Dim f2 As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.SalesQuotationDetail, DbColumns.SalesQuotationNo, SalesQuotationString)

            ' Two statements run in one batch and the result is split into headers and details by
            ' type.
            Dim oJoinedQuery = GlobalModule.SQL.SelectTable(Of SalesQuotation, SalesQuotationDetail)($"{f1}{f2}")
            Dim objSalesQuotations As List(Of SalesQuotation) = oJoinedQuery.OfType(Of SalesQuotation)().ToList
            Dim objSalesQuotationDetails As List(Of SalesQuotationDetail) = oJoinedQuery.OfType(Of SalesQuotationDetail)().ToList
            For Each vSales In listSalesQuotation
                If vSales Is Nothing Then Continue For
                SetStatusLoading()
                Dim oExistSales As New SalesQuotation
                Dim oSalesQuotationDetails As New List(Of SalesQuotationDetail)

                ' A quotation missing from the loaded headers is skipped and leaves [resume]
                ' unchanged.
                Dim oSalesQuotation = (From z In objSalesQuotations
                                      Where vSales.SalesQuotationNo = z.SalesQuotationNo
                                      Select z).FirstOrDefault()
                If oSalesQuotation IsNot Nothing Then
                    oExistSales = oSalesQuotation
                    Dim oSalesQuotationDetail = (From z In objSalesQuotationDetails
                                                Where vSales.SalesQuotationNo = z.SalesQuotationNo
                                                Select z).ToList()
                    oSalesQuotationDetails.AddRange(oSalesQuotationDetail)

                    ' A failed save warns with that quotation's ID and continues; any success sets
                    ' [resume].
                    If Sql2.SaveSalesQuotationWithSp(oExistSales, oSalesQuotationDetails, Nothing, True) = False Then
                        SetStatusReady()
                        MessageBox.ShowCopyFailedWarning(vSales.SalesQuotationID)
                        Me.Cursor = Cursors.Default
                        PleaseWaitLabel.Visible = False
                    Else
                        [resume] = True
                    End If
                End If
            Next
            Sql2.Close()
            ' Success path is identical to the other copy methods: DetachLocalDBTarget, success
            ' message, OK result and close.
            If [resume] Then
                DetachLocalDBTarget()
                SetStatusReady()
                MessageBox.ShowCopySuccess()
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Else
                Me.Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
            End If
            SetStatusReady()
        Catch ex As Exception
            ' An exception anywhere in the block leads to the same cleanup and exception message
            ' as the other two methods.
            Sql2.Close()
            DetachLocalDBTarget()
            SetStatusReady()
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, vbCritical, MessageboxTitle)
        End Try
    End Sub

End Class
