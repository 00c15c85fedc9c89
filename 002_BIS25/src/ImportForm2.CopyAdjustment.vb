' Copies selected adjustments or purchases, with their child rows, from the database read through
' SQL into a target database written through Sql2. The target is either a database picked from
' DatabaseComboBox or a LocalDB target. Both copy routines follow the same order: check the
' target, point and open Sql2, copy SQL's login settings onto it, read each record tree from SQL,
' and save it with a stored-procedure call on Sql2. The first failed save stops the loop. After at
' least one successful save, DetachLocalDBTarget runs and the form closes with OK. Any exception
' closes Sql2, attempts the detach and shows the full exception text.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Partial Public Class ImportForm2
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Copy"

#Region "Adjustment"

    ''' <summary>
    ''' Only Adjustment items in _SelectedObject are copied, and other types are filtered out. All
    ''' their rows are fetched in two batched queries and then matched to each adjustment in memory.
    ''' </summary>
    Public Sub CopyAdjustment()
        ' The variable add is reused: here it means nothing is selected, and later it means a
        ' server database is the target.
        Dim add As Boolean = _SelectedObject Is Nothing
        If add Then Return
        Dim lstAdjustment As List(Of Adjustment) = _SelectedObject.OfType(Of Adjustment)().ToList()
        ' ToList never yields Nothing, so the Count = 0 test is the real guard against a selection
        ' holding no adjustments.
        If lstAdjustment Is Nothing OrElse lstAdjustment.Count = 0 Then Return
        Dim blIsSuccess As Boolean = False

        ' The database-choice check and the same-server check apply only to a server target; a
        ' LocalDB target skips both.
        add = Not LocalDBRadioButton.Checked
        If add Then
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical, MessageboxTitle)
                DatabaseComboBox.Focus()
                Exit Sub
            End If
            ' Copying into the same server and database the form is reading from is refused here,
            ' before the target connection is opened.
            If CurrentServer = ServerNameVTextbox.Text AndAlso CurrentDatabase = DatabaseComboBox.Text Then
                MessageBox.ShowImportFailedWarning()
                Exit Sub
            End If
        End If
        Try
            ' The busy cursor and PleaseWaitLabel set here are reset on the failed-save exit, on
            ' the no-success path and in the Catch.
            SetStatusLoading()
            Me.Cursor = Cursors.WaitCursor
            PleaseWaitLabel.Visible = True

            ' For a LocalDB target the connection string is left unchanged here; otherwise the
            ' text "master" in CS is replaced by the chosen database name.
            If LocalDBRadioButton.Checked = False Then
                Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            End If
            Sql2.LogUser = SQL.LogUser
            Sql2.LoginUser = SQL.LoginUser
            Sql2.Open()
            ' LoginRoleOtherSetting is copied only after Open, while the two user values are
            ' copied before it.
            Sql2.LoginRoleOtherSetting = SQL.LoginRoleOtherSetting

            ' Apostrophes are doubled so each number fits a quoted SQL literal: numbers A1 and B'2
            ' become A1 and B''2, and the join plus the format's outer quotes yields
            ' IN('A1','B''2').
            Dim lstAdjustmentNo = lstAdjustment.Select(Function(x) Replace(x.AdjustmentNo, "'", "''"))
            Dim inAdjNo As String = String.Join("','", lstAdjustmentNo.ToArray)
            Dim sqlAdjustment As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.Adjustment, DbColumns.AdjustmentNo, inAdjNo)
            Dim sqlDetail As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.AdjustmentDetail, DbColumns.AdjustmentNo, inAdjNo)
            Dim sqlDetailCombination As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.AdjustmentDetailCombination, DbColumns.AdjustmentNo, inAdjNo)
            Dim sqlSN As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.AdjustmentSN, DbColumns.AdjustmentNo, inAdjNo)
            Dim sqlVoucher As String = String.Format("Select * from {0} where {1} IN('{2}'); ", DbTable.AdjustmentDetailVoucher, DbColumns.AdjustmentNo, inAdjNo)
            ' The five SELECTs go as one batch; rows of all five types come back in one List(Of
            ' Object) and are separated by OfType below.
            Dim lstTable As List(Of Object) = SQL.SelectTable(Of Adjustment, AdjustmentDetail, AdjustmentDetailCombination, AdjustmentSN, AdjustmentDetailVoucher)(sqlAdjustment & sqlDetail & sqlDetailCombination & sqlSN & sqlVoucher)
            Dim lstAdjustment2 As List(Of Adjustment) = lstTable.OfType(Of Adjustment).ToList
            Dim lstAdjustmentDetail2 As List(Of AdjustmentDetail) = lstTable.OfType(Of AdjustmentDetail).ToList
            Dim lstAdjustmentDetailCombination2 As List(Of AdjustmentDetailCombination) = lstTable.OfType(Of AdjustmentDetailCombination).ToList
            Dim lstAdjustmentSN2 As List(Of AdjustmentSN) = lstTable.OfType(Of AdjustmentSN).ToList
            Dim lstAdjustmentVoucher2 As List(Of AdjustmentDetailVoucher) = lstTable.OfType(Of AdjustmentDetailVoucher).ToList

            Dim lstSN As New List(Of ProductSerialNumber)
            Dim lstVoucher As New List(Of Voucher)

            ' The serial number and voucher master rows are queried only when at least one
            ' AdjustmentSN or AdjustmentDetailVoucher row exists.
            If (lstAdjustmentSN2 IsNot Nothing AndAlso lstAdjustmentSN2.Count > 0) OrElse (lstAdjustmentVoucher2 IsNot Nothing AndAlso lstAdjustmentVoucher2.Count > 0) Then

                Dim stringSN As String = ""
                Dim stringVoucher As String = ""
                If lstAdjustmentSN2 IsNot Nothing AndAlso lstAdjustmentSN2.Count > 0 Then
                    Dim lstString = lstAdjustmentSN2.Select(Function(x) Replace(x.ProductSerialNumberNo, "'", "''"))
                    stringSN = String.Join("','", lstString.ToArray)
                Else
                    ' With no serial rows, stringSN is "''" so the IN list is never empty; the
                    ' formatted clause reads IN ('''').
                    stringSN = "''"
                End If
                If lstAdjustmentVoucher2 IsNot Nothing AndAlso lstAdjustmentVoucher2.Count > 0 Then
                    ' VoucherNo values are joined as they are, with no apostrophe doubling, and
                    ' the format supplies the outer quotes.
                    Dim lstInt = lstAdjustmentVoucher2.Select(Function(x) x.VoucherNo)
                    stringVoucher = String.Join("','", lstInt.ToArray)
                Else
                    stringVoucher = "''"
                End If

                Dim sqlVoucher2 As String = String.Format("Select * from {0} where {1} IN ('{2}') ; ", DbTable.Voucher, DbColumns.VoucherNo, stringVoucher)
                Dim sqlPSN As String = String.Format("Select * from {0} where {1} IN ('{2}') ; ", DbTable.ProductSerialNumber, DbColumns.ProductSerialNumberNo, stringSN)


                ' These source rows are used only to look up the IDs for matching serial numbers
                ' and voucher numbers.
                Dim lstTable2 As List(Of Object) = SQL.SelectTable(Of Voucher, ProductSerialNumber)(sqlVoucher2 & sqlPSN)
                lstSN = lstTable2.OfType(Of ProductSerialNumber).ToList
                lstVoucher = lstTable2.OfType(Of Voucher).ToList
            End If

            ' The loop walks the original selection, so a selected adjustment that no longer
            ' exists in the source is skipped without a message.
            For Each objAdj As Adjustment In lstAdjustment
                If Not objAdj Is Nothing Then
                    SetStatusLoading()

                    Dim adjustmentToSave As New Adjustment

                    Dim detail As New List(Of AdjustmentDetail)
                    Dim productserial As New List(Of ProductSerialNumberInherit)
                    Dim detailcomb As New List(Of AdjustmentDetailCombination)
                    Dim voucherList As New List(Of VoucherInherit)

                    ' Matching is by AdjustmentNo, and with duplicate numbers the first row read
                    ' wins.
                    Dim foundAdjustment = (From x In lstAdjustment2 Where x.AdjustmentNo = objAdj.AdjustmentNo Select x).FirstOrDefault
                    If Not foundAdjustment Is Nothing Then
                        ' The saved header is the row just read from the source, not the selected
                        ' object, so current database values are copied.
                        adjustmentToSave = foundAdjustment
                        Dim adjustmentDetails = (From x In lstAdjustmentDetail2 Where x.AdjustmentNo = objAdj.AdjustmentNo Select x).ToList
                        If adjustmentDetails IsNot Nothing Then
                            For Each objDetail As AdjustmentDetail In adjustmentDetails

                                ' Child rows are matched by AdjustmentDetailNo alone, across all
                                ' adjustments loaded in the batch.
                                Dim SQLProductSN = (From x In lstAdjustmentSN2 Where x.AdjustmentDetailNo = objDetail.AdjustmentDetailNo Select x).ToList
                                Dim SQLCombination = (From x In lstAdjustmentDetailCombination2 Where x.AdjustmentDetailNo = objDetail.AdjustmentDetailNo Select x).ToList
                                Dim detailVouchers = (From x In lstAdjustmentVoucher2 Where x.AdjustmentDetailNo = objDetail.AdjustmentDetailNo Select x).ToList
                                If SQLProductSN IsNot Nothing AndAlso SQLProductSN.Count > 0 Then
                                    For Each objSN As AdjustmentSN In SQLProductSN
                                        Dim psn As New ProductSerialNumberInherit
                                        ' A serial number with no row in ProductSerialNumber is
                                        ' not copied: GoTo ABC jumps to Next. A matched one takes
                                        ' the source ProductSerialNumberID.
                                        Dim matchedSerials = (From ps In lstSN Where ps.ProductSerialNumberNo = objSN.ProductSerialNumberNo Select ps)
                                        If matchedSerials IsNot Nothing AndAlso matchedSerials.Count > 0 Then
                                            psn.ProductSerialNumberID = matchedSerials(0).ProductSerialNumberID
                                        Else
                                            GoTo ABC
                                        End If
                                        ' RefNo is the source adjustment number, because
                                        ' adjustmentToSave is the source row.
                                        psn.RefNo = adjustmentToSave.AdjustmentNo
                                        psn.DetailNo = objDetail.AdjustmentDetailNo
                                        psn.ProductSerialNumberNo = objSN.ProductSerialNumberNo
                                        psn.Qty = objSN.Qty
                                        productserial.Add(psn)
ABC:
                                    Next

                                End If
                                If detailVouchers IsNot Nothing AndAlso detailVouchers.Count > 0 Then

                                    For Each objVoucher2 As AdjustmentDetailVoucher In detailVouchers
                                        Dim vchr As New VoucherInherit
                                        ' Vouchers follow the same rule as serial numbers: without
                                        ' a matching Voucher row, GoTo XYZ skips the entry, and a
                                        ' matched one takes its VoucherID.
                                        Dim matchedVouchers = (From v In lstVoucher Where v.VoucherNo = objVoucher2.VoucherNo Select v)
                                        If matchedVouchers IsNot Nothing AndAlso matchedVouchers.Count > 0 Then
                                            vchr.VoucherID = matchedVouchers(0).VoucherID
                                        Else
                                            GoTo XYZ
                                        End If
                                        vchr.RefNo = adjustmentToSave.AdjustmentNo
                                        vchr.Detailno = objDetail.AdjustmentDetailNo
                                        vchr.VoucherNo = objVoucher2.VoucherNo
                                        voucherList.Add(vchr)
XYZ:
                                    Next

                                End If

                                If SQLCombination IsNot Nothing AndAlso SQLCombination.Count > 0 Then
                                    ' Combination rows are passed to the save as they were read,
                                    ' without any lookup.
                                    detailcomb.AddRange(SQLCombination)
                                End If
                            Next
                        End If
                        ' Details are added even when the list is empty, so a header without
                        ' details is still saved.
                        detail.AddRange(adjustmentDetails)

                        ' On the first failed save the routine stops, and adjustments saved
                        ' earlier in this loop stay in the target. The warning names the
                        ' AdjustmentID of the selected object.
                        If Not Sql2.SaveAdjustmentWithSP(adjustmentToSave, detail, productserial, voucherList, New List(Of RefProcess), detailcomb, Nothing, True, True, True) Then
                            SetStatusReady()
                            MessageBox.ShowCopyFailedWarning(objAdj.AdjustmentID)
                            Me.Cursor = Cursors.Default
                            PleaseWaitLabel.Visible = False
                            Exit Sub
                        Else
                            blIsSuccess = True
                        End If
                    End If
                End If
            Next

            Sql2.Close()
            ' blIsSuccess turns True only after at least one save. If no selected adjustment was
            ' found in the source, the form stays open and shows no message.
            If blIsSuccess Then
                ' The detach runs before the success message, so a LocalDB target is released
                ' before the form closes.
                DetachLocalDBTarget()
                SetStatusReady()
                MessageBox.ShowCopySuccess()
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Me.Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
            End If
            SetStatusReady()
        Catch ex As Exception
            ' Any failure while reading, matching or saving ends here, and the full exception text
            ' is shown.
            Sql2.Close()
            DetachLocalDBTarget()
            SetStatusReady()
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical, MessageboxTitle)
        End Try
    End Sub

    ''' <summary>
    ''' Does something only for a LocalDB target. It repoints Sql2 at the LocalDB instance with no
    ''' database named, then takes LocalDBTargetName offline and detaches it. Errors are swallowed,
    ''' so this cleanup never replaces the outcome already reached.
    ''' </summary>
    Private Sub DetachLocalDBTarget()
        If LocalDBRadioButton.Checked = True Then
            Try
                Sql2.ConnectionString = "Server=(localdb)\MSSQLLocalDB;Integrated Security=true;"
                ' ROLLBACK IMMEDIATE rolls back open transactions and drops other sessions, so the
                ' database has no connections when sp_detach_db runs.
                Sql2.ExecuteNonQuery(CommandType.Text, "alter database " & LocalDBTargetName & " set offline with rollback immediate", Nothing, True)
                Sql2.ExecuteNonQuery(CommandType.Text, "sys.sp_detach_db  " & LocalDBTargetName, Nothing, True)
            Catch ex As Exception

            End Try
        End If
    End Sub
#End Region

#Region "Purchase"

    ''' <summary>
    ''' Unlike CopyAdjustment, nothing guards against an empty _SelectedPurchase, and rows are read
    ''' with separate queries for each purchase and each detail.
    ''' </summary>
    Public Sub CopyPurchases()
        Dim blIsSuccess As Boolean = False

        If LocalDBRadioButton.Checked = False Then
            If DatabaseComboBox.SelectedIndex <= -1 Then
                MsgBox("Database harap dipilih.", MsgBoxStyle.Critical, MessageboxTitle)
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

            If LocalDBRadioButton.Checked = False Then
                Sql2.ConnectionString = CS.Replace("master", DatabaseComboBox.Text)
            End If
            Sql2.LogUser = SQL.LogUser
            Sql2.LoginUser = SQL.LoginUser
            Sql2.Open()
            Sql2.LoginRoleOtherSetting = SQL.LoginRoleOtherSetting

            For Each objPurchase As Purchase In _SelectedPurchase
                SetStatusLoading()
                Dim details As New List(Of PurchaseDetail)
                Dim serialnumbers As New List(Of ProductSerialNumberInherit)
                Dim downpayments As New List(Of PurchaseDownPayment)
                Dim expenses As New List(Of PurchaseExpense)
                Dim vouchers As New List(Of VoucherInherit)
                Dim supplierdownpayments As New List(Of SupplierDownPayment)

                Dim purchaseToSave As New Purchase
                ' Each purchase is reloaded from the source by PurchaseNo; a selected purchase
                ' that is not found is skipped without a message.
                Dim oldpurchase = SQL.SelectObject(Of Purchase)(DbColumns.PurchaseNo, objPurchase.PurchaseNo, "")
                If Not oldpurchase Is Nothing Then
                    purchaseToSave = oldpurchase

                    ' The purchase number is written into the WHERE text with apostrophes doubled;
                    ' the arguments -1 and "" are passed as they stand.
                    Dim olddetails = SQL.SelectTable(Of PurchaseDetail)(DbColumns.PurchaseNo & "='" & Replace(objPurchase.PurchaseNo, "'", "''") & "'", -1, "")
                    For Each objdetail As PurchaseDetail In olddetails
                        Dim objproduct = SQL.SelectObject(Of Product)(DbColumns.ProductNo, objdetail.ProductNo, "")
                        If Not objproduct Is Nothing Then
                            ' The product's control type decides which child rows are read.
                            ' ExpControl and SNControl both read serial numbers by detail number,
                            ' and Voucher reads vouchers. Other types and products that are not
                            ' found add nothing.
                            If objproduct.ProductControlTypeNo = EnumProductControlType.ExpControl Or objproduct.ProductControlTypeNo = EnumProductControlType.SNControl Then
                                Dim psn = SQL.SelectSerialNumberBySIDetailNo(objdetail.PurchaseDetailNo)
                                If Not psn Is Nothing Then
                                    serialnumbers.AddRange(psn)
                                End If
                            ElseIf objproduct.ProductControlTypeNo = EnumProductControlType.Voucher Then
                                Dim siVouchers = SQL.SelectVoucherBySIDetailNo(objdetail.PurchaseDetailNo)
                                If Not siVouchers Is Nothing Then
                                    vouchers.AddRange(siVouchers)
                                End If
                            End If
                        End If
                    Next
                    details.AddRange(olddetails)

                    Dim olddownpayments = SQL.SelectTable(Of PurchaseDownPayment)(DbColumns.PurchaseNo & "='" & Replace(objPurchase.PurchaseNo, "'", "''") & "'", -1, "")
                    For Each objdownpayment In olddownpayments
                        ' For each down payment, its SupplierDownPayment row is also copied when
                        ' it exists in the source.
                        Dim supplierdp = SQL.SelectObject(Of SupplierDownPayment)(DbColumns.SupplierDownPaymentNo, objdownpayment.SupplierDownPaymentNo, "")
                        If Not supplierdp Is Nothing Then
                            supplierdownpayments.Add(supplierdp)
                        End If
                        ' PurchaseNo is set to the number of the purchase being saved, which is
                        ' the source number since purchaseToSave is the source row.
                        objdownpayment.PurchaseNo = purchaseToSave.PurchaseNo
                    Next
                    downpayments.AddRange(olddownpayments)

                    Dim oldexpenses = SQL.SelectTable(Of PurchaseExpense)(DbColumns.PurchaseNo & "='" & Replace(objPurchase.PurchaseNo, "'", "''") & "'", -1, "")
                    expenses.AddRange(oldexpenses)

                    ' The save receives an empty combination list, because purchase combinations
                    ' are not read from the source here.
                    Dim detailcomb As New List(Of PurchaseDetailCombination)
                    ' The same failure rule applies as for adjustments: the first False stops the
                    ' loop and keeps the purchases already saved.
                    If Not Sql2.SavePurchaseWithSP(purchaseToSave, details, serialnumbers, vouchers, downpayments, Nothing, expenses, True, supplierdownpayments, detailcomb, New List(Of RefProcess), Nothing, True) Then
                        SetStatusReady()
                        MessageBox.ShowCopyFailedWarning(objPurchase.PurchaseID)
                        Me.Cursor = Cursors.Default
                        PleaseWaitLabel.Visible = False
                        Exit Sub
                    Else
                        blIsSuccess = True
                    End If
                End If
            Next
            Sql2.Close()
            ' Success needs at least one saved purchase; otherwise only the cursor and label are
            ' reset, and the form stays open.
            If blIsSuccess Then
                DetachLocalDBTarget()
                SetStatusReady()
                MessageBox.ShowCopySuccess()
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Me.Cursor = Cursors.Default
                PleaseWaitLabel.Visible = False
            End If
            SetStatusReady()
        Catch ex As Exception
            ' The Catch mirrors CopyAdjustment's: it closes Sql2, attempts the LocalDB detach,
            ' resets the UI and shows the whole exception.
            Sql2.Close()
            DetachLocalDBTarget()
            SetStatusReady()
            Me.Cursor = Cursors.Default
            PleaseWaitLabel.Visible = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical, MessageboxTitle)
        End Try
    End Sub

#End Region

#End Region


End Class
