' Deletes receivings, payments, productions and bills of material through stored procedures, and
' saves receivings through one, inside the transaction handling of SQLFramework. Each delete
' method checks delete authorization when IsCommit is True. It then begins a transaction,
' snapshots the record as XML into OldObject and runs its procedure. Only when IsCommit is True
' does it write the audit log and commit. SaveReceivingWithSP prepares detail lines and serial
' rows in memory, bulk-inserts them with the header, runs the posting procedure, and rejects the
' whole save if any touched purchase detail is over-received. Every exception is rolled back and
' reported through OnErrorOccured, and the function then returns False, the Boolean default.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports IxroRel.XMLTransform
Imports System.Linq.Expressions


Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Declaration"

#End Region

#Region "Delete Receiving With SP (DONE Auth)"
    ''' <summary>
    ''' Deletes a Receivings2 record. With IsCommit False the authorization check, log and commit
    ''' are all skipped, so the transaction begun below is still open when True is returned.
    ''' </summary>
    Public Function DeleteReceiving2WithSP(ByVal EditedReceiving As Receivings2, ByRef OldObject As XElement,
                                          ByVal IsCommit As Boolean) As Boolean
        Dim tmpUser As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.Receiving, tmpUser) Then
                Return False
            End If
        End If

        ' Runs before any transaction starts. A record validated by another user is refused, while
        ' the user who validated it may still delete it.
        If EditedReceiving.HasValidate AndAlso EditedReceiving.ValidateBy <> _LoginUser.UserName Then
            OnErrorOccured(Me, New ErrorInfo(0, "Data sudah divalidasi", ErrorInfo.ErrorType.Critical))
            Return False
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)

            ' The snapshot is taken before the procedure runs, so OldObject holds the pre-delete
            ' state for the log and for the caller through ByRef.
            OldObject = GetOldObjectXML(EditedReceiving.ReceivingNo, EnumSource.Receiving2)

            Dim Params As New List(Of DbParameter)
            Dim P As New SqlParameter("@ReceivingNo", EditedReceiving.ReceivingNo)
            Params.Add(P)


            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteReceiving2WithSP, Params.ToArray, True)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedReceiving.ReceivingNo, EditedReceiving.ReceivingID, EnumSource.Receiving2, "Receiving",
                          Nothing, OldObject)

                Commit()
            End If
            Return True
        Catch ex As Exception
            ' The Catch has no Return, so the function yields False after the rollback and error
            ' report.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(46, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Saves a new receiving. It normalizes each detail line's unit and quantities, gathers serial
    ''' rows, bulk-inserts the rows and header, posts them with the procedure and then checks
    ''' purchase quantities. IsCommit picks whether the log entry is an Insert or an Update.
    ''' </summary>
    Public Function SaveReceivingWithSP(ByVal NewReceiving As Receiving, ByVal ReceivingDetail As List(Of ReceivingDetail),
                                         ByVal ProductSN As List(Of ProductSerialNumberInherit),
                                           ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean

        Try
            ' A transaction is begun only on this branch. With IsCommit False no transaction is
            ' started here.
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)

                InsertLog(EnumActionType.Insert, NewReceiving.ReceivingNo, NewReceiving.ReceivingID,
                          EnumSource.Receiving, "Receiving", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewReceiving.ReceivingNo, NewReceiving.ReceivingID,
                         EnumSource.Receiving, "Receiving", Nothing, OldObject)
            End If

            '<-------core process------------------------------------->
            Dim ReceiveNo As New List(Of String)
            Dim PurchaseDetailNo As New List(Of String)

            ' Products and their units are loaded once for all detail lines and then matched in
            ' memory for each line below.
            Dim ProductIDs() As String = ReceivingDetail.Select(Function(x) x.ProductNo).ToArray
            Dim Prods As List(Of Product) = SelectProductsFromSource(ProductIDs)
            Dim TmpProdUnits As List(Of ProductUnit) = SelectProductsUnitFromSource(ProductIDs)
            ProductIDs = Nothing

            Dim ReceivingSNs As New List(Of ReceivingSN)
            Dim ReceivingCombs As New List(Of ReceivingDetailCombination)

            For x = 0 To ReceivingDetail.Count - 1

                Dim SelProd As Product = Nothing

                Dim CurrRecv As ReceivingDetail = ReceivingDetail(x)

                ' Each detail's ProductNo must be among the loaded products. Otherwise SelProd is
                ' Nothing, reading its Unit throws, and the Catch rolls back.
                SelProd = Prods.Where(Function(y) y.ProductNo = CurrRecv.ProductNo).Select(Function(z) z).FirstOrDefault

                Dim SelUnit As List(Of ProductUnit) = TmpProdUnits.Where(Function(y) y.ProductNo = CurrRecv.ProductNo).
                    Select(Function(z) z).ToList

                ' Conversion is resolved in order. A blank unit takes the product's default unit
                ' with factor 1. The default unit, compared without case, gets 1. Any other unit
                ' takes the ConvertionValue of the first matching ProductUnit, or 1 when none
                ' matches.
                If CurrRecv.UnitName.Trim = "" Then '3.Kalo unit nya blank, unit default dan convvalue 1
                    CurrRecv.UnitName = SelProd.Unit
                    CurrRecv.ConvertionValue = 1
                Else
                    If CurrRecv.UnitName.ToUpper = SelProd.Unit.ToUpper Then 'convvalue 1 untuk unit default
                        CurrRecv.ConvertionValue = 1
                    Else
                        ' Unlike the default-unit test above, this match compares UnitName with
                        ' case, so "box" only matches a ProductUnit named exactly "box".
                        Dim TmpUnitConv = TmpProdUnits.Where(Function(y) y.ProductNo = CurrRecv.ProductNo AndAlso
                                                                    y.UnitName = CurrRecv.UnitName).Select(Function(z) z)
                        If TmpUnitConv.Count > 0 Then 'convvalue beasarkan yg ada di ref unit
                            CurrRecv.ConvertionValue = TmpUnitConv.ToList(0).ConvertionValue
                        Else
                            CurrRecv.ConvertionValue = 1
                        End If
                    End If
                End If

                ' Both lists keep each number once. PurchaseDetailNo drives the over-receipt check
                ' after posting.
                If ReceiveNo.Where(Function(y) y = CurrRecv.PurchaseNo).Count = 0 Then
                    ReceiveNo.Add(CurrRecv.PurchaseNo)
                End If

                If PurchaseDetailNo.Where(Function(y) y = CurrRecv.PurchaseDetailNo).Count = 0 Then
                    PurchaseDetailNo.Add(CurrRecv.PurchaseDetailNo)
                End If

                Dim RecvDet = SelectObject(Of PurchaseDetail)(DbColumns.PurchaseDetailNo, CurrRecv.PurchaseDetailNo, "")

                ' Serial rows are matched to this detail line by its ReceivingDetailNo.
                If Not ProductSN Is Nothing Then '4bila barang sn & batch kriteria diisi
                    Dim m As Integer = 1
                    ' Only serial entries whose DetailNo equals this line's ReceivingDetailNo are
                    ' attached. A ProductSN of Nothing adds no serial rows at all.
                    Dim ld = ProductSN.Where(Function(y) y.DetailNo = CurrRecv.ReceivingDetailNo).ToList

                    For i = 0 To ld.Count - 1
                        Dim sn = ld(i)
                        sn.Qty = RoundDecimal(sn.Qty, 4)
                        Dim rcvsn As New ReceivingSN
                        ' Each serial row carries the header number and the detail number, which
                        ' link it back to this line.
                        rcvsn.ReceivingNo = NewReceiving.ReceivingNo
                        rcvsn.ReceivingDetailNo = CurrRecv.ReceivingDetailNo
                        rcvsn.ProductSerialNumberNo = sn.ProductSerialNumberNo
                        rcvsn.Qty = sn.Qty
                        ReceivingSNs.Add(rcvsn)
                    Next

                End If
                CurrRecv.Qty = RoundDecimal(CurrRecv.Qty, 4)
                ' TotalQty expresses the quantity in the product's default unit. For example, Qty
                ' 2.5 in a unit with ConvertionValue 12 gives TotalQty 30, and in the default unit
                ' it equals Qty.
                CurrRecv.TotalQty = RoundDecimal(CurrRecv.Qty * CurrRecv.ConvertionValue, 4)

            Next

            '<--------------------------------------------->
            If Not ReceivingDetail Is Nothing AndAlso ReceivingDetail.Count > 0 Then
                ' Detail lines, then serial rows, then the header are inserted, all before the
                ' posting procedure runs.
                BulkInsertObject(ReceivingDetail.ToArray)
            End If

            If Not ReceivingSNs Is Nothing AndAlso ReceivingSNs.Count > 0 Then
                BulkInsertObject(ReceivingSNs.ToArray)
            End If

            If Not ReceivingCombs Is Nothing AndAlso ReceivingCombs.Count > 0 Then
                BulkInsertObject(ReceivingCombs.ToArray)
            End If

            ' The header is added through AddInsertTransactionObject after its detail and serial
            ' rows.
            AddInsertTransactionObject(NewReceiving)

            Dim Params As New List(Of DbParameter)
            Dim P As New SqlParameter("@ReceivingNo", NewReceiving.ReceivingNo)
            Params.Add(P)

            ' The procedure posts the receiving, so the quantity check below reads the raised
            ' QtyReceived.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SaveReceivingWithSP, Params.ToArray, True)

            'pengecekan
            Dim PrcDetStr As String = String.Join("','", PurchaseDetailNo.Select(Function(y) If(y, "").Replace("'", "''")).ToArray)
            ' Builds a quoted IN list, with embedded quotes doubled and Nothing treated as empty
            ' text. For example, PD1 and O'B give " IN ('PD1','O''B')".
            PrcDetStr = " IN ('" & PrcDetStr & "')"

            ' Reads every touched purchase detail in one query, after the procedure has run.
            Dim Details As List(Of PurchaseDetail) = SelectTable(Of PurchaseDetail)(DbColumns.PurchaseDetailNo & PrcDetStr, -1, "")

            For i = 0 To PurchaseDetailNo.Count - 1
                Dim CurrPrcNo = PurchaseDetailNo(i)
                ' ToList(0) throws if a number came back without a row, and the Catch turns that
                ' into a rollback.
                Dim SelPrc = Details.Where(Function(y) y.PurchaseDetailNo = CurrPrcNo).Select(Function(z) z).ToList(0)
                Dim PurchaseReceived As Decimal = 0

                SelPrc.QtyReceived = RoundDecimal(SelPrc.QtyReceived, 4)
                SelPrc.TotalQty = RoundDecimal(SelPrc.TotalQty, 4)

                ' One over-received detail rolls back the whole save, inserts included.
                ' QtyReceived 10.5 against TotalQty 10 fails, while 10 against 10 passes.
                If SelPrc.QtyReceived > SelPrc.TotalQty Then
                    RollBack()
                    OnErrorOccured(Me, New ErrorInfo(1, NewReceiving.ReceivingID & " tidak bisa disimpan karena qty yang diterima melebihi total qty",
                                                     ErrorInfo.ErrorType.Critical))
                    Return False
                End If
            Next

            ' Reached only after every touched purchase detail has passed the check.
            Commit()

            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(45, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Follows the same flow as DeleteReceiving2WithSP for Receiving records, without the check on
    ''' who validated the record.
    ''' </summary>
    Public Function DeleteReceivingWithSP(ByVal EditedReceiving As Receiving, ByRef OldObject As XElement,
                                          ByVal IsCommit As Boolean) As Boolean
        Dim tmpUser As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.Receiving, tmpUser) Then
                Return False
            End If
        End If

        Try
            BeginTransaction(_TransactionIsoLevel)

            OldObject = GetOldObjectXML(EditedReceiving.ReceivingNo, EnumSource.Receiving)

            Dim Params As New List(Of DbParameter)
            Dim P As New SqlParameter("@ReceivingNo", EditedReceiving.ReceivingNo)
            Params.Add(P)


            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteReceivingWithSP, Params.ToArray, True)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedReceiving.ReceivingNo, EditedReceiving.ReceivingID, EnumSource.Receiving, "Receiving",
                          Nothing, OldObject)

                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(46, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

#End Region

#Region "Customer Payment With SP"
    ''' <summary>
    ''' Deletes a customer payment through its procedure, with the unposting work split around the
    ''' procedure call.
    ''' </summary>
    Public Function DeleteCustomerPaymentWithSP(ByVal NewPayment As CustomerPayment, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim tmpUser As User = Nothing

        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.Pelunasan, tmpUser) Then
                Return False
            End If


            ' Queues removal of the customer log rows whose RefNo is this payment number and whose
            ' SourceNo is the customer-payment source. Quotes in the number are doubled, and
            ' Nothing becomes empty text.
            AddDeleteQuery(DbTable.CustomerLogs, DbColumns.RefNo & " = '" & If(NewPayment.CustomerPaymentNo, "").Replace("'", "''") & "' AND " & DbColumns.SourceNo & " = " & EnumSource.CustomerPayment)
        End If

        Try
            ' This transaction is begun without _TransactionIsoLevel, unlike the receiving and
            ' production methods.
            BeginTransaction()
            OldObject = GetOldObjectXML(NewPayment.CustomerPaymentNo, EnumSource.CustomerPayment)

            ' The payment is re-read with _XLOCK, so the stored row drives the unposting rather
            ' than the passed object. If no row comes back, the procedure and unposting are
            ' skipped.
            NewPayment = SelectObject(Of CustomerPayment)(DbColumns.CustomerPaymentNo, NewPayment.CustomerPaymentNo, _XLOCK)

            If Not NewPayment Is Nothing AndAlso Not NewPayment.CustomerPaymentNo Is Nothing Then
                Dim Params As New List(Of DbParameter)
                Dim P As New SqlParameter("@CustomerPaymentNo", NewPayment.CustomerPaymentNo)
                Params.Add(P)

                ' UnpostCustomerPayment is called before the procedure and returns an Action that
                ' runs only after it. Keep this order, because the work is split on either side of
                ' the delete.
                Dim Rest As System.Action = UnpostCustomerPayment(NewPayment)
                ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteCustomerPaymentWithSP, Params.ToArray, True)
                Rest()
            End If

            If IsCommit Then
                InsertLog(EnumActionType.Delete, NewPayment.CustomerPaymentNo, NewPayment.CustomerPaymentID, EnumSource.CustomerPayment, "Pelunasan", Nothing, OldObject)

                Commit()
            End If

            Return True

        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(21, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region


#Region "Supplier PAyment With SP"
    ''' <summary>
    ''' The supplier-side version of DeleteCustomerPaymentWithSP. It has no queued log-row deletion.
    ''' </summary>
    Public Function DeleteSupplierPaymentWithSP(ByVal NewPayment As SupplierPayment, ByRef Oldobject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim tmpUser As User = Nothing

        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.Pembayaran, tmpUser) Then
                Return False
            End If
        End If

        Try
            BeginTransaction()
            Oldobject = GetOldObjectXML(NewPayment.SupplierPaymentNo, EnumSource.SupplierPayment)
            NewPayment = SelectObject(Of SupplierPayment)(DbColumns.SupplierPaymentNo, NewPayment.SupplierPaymentNo, _XLOCK)

            If Not NewPayment Is Nothing AndAlso Not NewPayment.SupplierPaymentNo Is Nothing Then
                Dim Params As New List(Of DbParameter)
                Dim P As New SqlParameter("@SupplierPaymentNo", NewPayment.SupplierPaymentNo)
                Params.Add(P)

                ' As in the customer version, the returned Action is invoked only after the delete
                ' procedure has run.
                Dim Rest As System.Action = UnpostSupplierPayment(NewPayment)
                ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteSupplierPaymentWithSP, Params.ToArray, True)
                Rest()
            End If

            If IsCommit Then
                InsertLog(EnumActionType.Delete, NewPayment.SupplierPaymentNo, NewPayment.SupplierPaymentID, EnumSource.SupplierPayment, "Pembayaran", Nothing, Oldobject)
                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(21, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

#Region "Production With SP (DONE Auth)"
    ''' <summary>
    ''' UpdatedDet only provides its detail numbers. UpdatedResult and mResult are not used
    ''' here.
    ''' </summary>
    Public Function DeleteProductionWithSP(ByVal EditedProduction As Production, ByVal UpdatedDet As List(Of ProductionDetail),
                                            ByVal UpdatedResult As List(Of ProductionResult),
                                            ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement,
                                            ByVal IsCommit As Boolean) As Boolean
        ' The authorization check is made only when IsCommit is True, the same as in the other
        ' delete methods.
        Dim tmpUser As User = Nothing

        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.Production, tmpUser) Then
                Return False
            End If

        End If

        Try

            BeginTransaction(_TransactionIsoLevel)

            OldObject = GetOldObjectXML(EditedProduction.ProductionNo, EnumSource.Production)

            Dim ClsProdDetailID As String = ""
            If Not UpdatedDet Is Nothing AndAlso UpdatedDet.Count > 0 Then
                ' Detail numbers are sent as one comma-separated string. For example, 12
                ' and 15 give "12,15", and no details give "".
                Dim ClsDetailNo = UpdatedDet.Select(Function(x) x.ProductionDetailNo)

                If Not ClsDetailNo Is Nothing AndAlso ClsDetailNo.Count > 0 Then
                    ClsProdDetailID = String.Join(",", ClsDetailNo.ToArray)
                End If

            End If


            Dim Params As New List(Of DbParameter)
            Dim P As New SqlParameter("@ProductionNo", EditedProduction.ProductionNo)
            Params.Add(P)

            ' QuickCalc is read from this class, not from a parameter. IsCommit is also sent, so
            ' the procedure receives the committing mode.
            P = New SqlParameter("@QuickCalc", QuickCalc)
            Params.Add(P)

            P = New SqlParameter("@Iscommit", IsCommit)
            Params.Add(P)

            ' With no details this sends an empty string, not a null value.
            P = New SqlParameter("@UpdatedDet", ClsProdDetailID)
            Params.Add(P)

            ' PostProduction is called with -1 and mResult before the delete procedure runs. This
            ' is the only use of mResult in this method.
            PostProduction(EditedProduction.ProductionNo, -1, mResult)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteProductionWithSP, Params.ToArray, True)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedProduction.ProductionNo, EditedProduction.ProductionID, EnumSource.Production,
                          "Production", Nothing, OldObject)

                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(54, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function


#End Region

#Region "Bill Of Material With SP (DONE Auth)"
    ''' <summary>
    ''' Deletes a bill of material through its procedure, following the same transaction and log
    ''' flow as the other deletes.
    ''' </summary>
    Public Function DeleteBillOfMaterialWithSP(ByVal EditedBOM As BillOfMaterial, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim tmpUser As User = Nothing

        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.BillOfMaterial, tmpUser) Then
                Return False
            End If
            ' When committing, a bill of material still referenced by any ProductionDetail row is
            ' refused. The method returns False and raises no error, and the count is read with
            ' _NOLOCK before the transaction begins.
            Dim transCount As Double = 0
            transCount = SelectRecord("COUNT", DbTable.ProductionDetail & _NOLOCK, DbColumns.BillOfMaterialNo, DbColumns.BillOfMaterialNo, EditedBOM.BillOfMaterialNo)
            If transCount > 0 Then
                Return False
            End If
        End If

        Try

            BeginTransaction(_TransactionIsoLevel)

            ' The snapshot is taken inside the transaction and before the procedure, so the log
            ' records the pre-delete state.
            OldObject = GetOldObjectXML(EditedBOM.BillOfMaterialNo, EnumSource.BillOfMaterial)

            Dim Params As New List(Of DbParameter)
            Dim P As New SqlParameter("@BillOfMaterialNo", EditedBOM.BillOfMaterialNo)
            Params.Add(P)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteBillOfMaterialWithSP, Params.ToArray, True)

            If IsCommit Then
                ' The log is written before Commit, so the entry and the delete are committed
                ' together.
                InsertLog(EnumActionType.Delete, EditedBOM.BillOfMaterialNo, EditedBOM.BillOfMaterialID, EnumSource.BillOfMaterial,
                          "Bill of Material", Nothing, OldObject)

                Commit()
            End If
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function


#End Region

End Class

End Namespace
