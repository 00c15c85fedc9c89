' Saves and deletes delivery orders, deletes sales quotations, and saves customer down payments.
' Each method stages rows and log entries through the inherited framework, then runs a stored
' procedure keyed on the document number. For a DO save, the details are first normalized
' (numbers, units, quantities) and stock-checked per product, serial and combination. Bulk inserts
' and a rebuilt customer log are then queued, and PostDO and ApplyDOSources are called with 1
' before the procedure; the DO delete calls them with -1. In the save methods IsCommit chooses
' whether a transaction is opened and whether the log records an insert or an update; in the
' delete methods it gates the reference and permission checks, the delete log and the commit.
' Failures are reported through OnErrorOccured and the method returns False.
Imports System.Transactions
Imports BIS.DbConfig
Imports BIS.SecurityAccessControl
Imports BIS.CalculationMethods
Imports IxroRel
Imports System.Windows.Forms
Imports BIS.CarbonMethod
Imports BIS.CarbonQuery

Namespace AlriVio
Partial Public Class Query
	Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "SP"

#Region "Penjualan"

#Region "DP Penjualan"


#End Region

    ''' <summary>
    ''' Normalizes NewDO's details in place, then checks stock for them. It then queues inserts for
    ''' details, serial rows, combination rows, the header and a customer log before posting and
    ''' running the stored procedure. It returns True after Commit, or False after RollBack when a
    ''' stock check fails. In the Catch it raises error 53 and falls out without a Return, so the
    ''' result is False.
    ''' </summary>
    Public Function SaveDOWithSP(ByVal NewDO As DeliveryOrder, ByVal DODetails As List(Of DeliveryOrderDetail), ByVal DOSN As List(Of ProductSerialNumberInherit), Combinations As List(Of DeliveryOrderDetailCombination), ByRef OldObject As Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then

        End If


        Try
            If IsCommit Then
                ' Only the insert path begins a transaction here, using the class isolation level;
                ' the update path opens none in this method.
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewDO.DeliveryOrderNo, NewDO.DeliveryOrderID, EnumSource.DeliveryOrder, "DO", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewDO.DeliveryOrderNo, NewDO.DeliveryOrderID, EnumSource.DeliveryOrder, "DO", Nothing, OldObject)
            End If

            Dim Descs As New List(Of String)
            Dim i As Integer = 1
            Dim DOSNItems As New List(Of String)
            ' Desc collects the readable text stored in the customer log: the shipment name, one
            ' line per detail with its serial numbers and sales order, and finally the DO note.
            Dim Desc As String = "Delivery "
            If NewDO.ShipmentNo IsNot Nothing Then
                Dim Shipment As Shipment = SelectObject(Of Shipment)(DbColumns.ShipmentNo, NewDO.ShipmentNo)
                If Shipment IsNot Nothing Then
                    Desc &= "DiShipping Via : " & Shipment.ShipmentName
                End If
            End If
            If DODetails.Count > 0 AndAlso DODetails IsNot Nothing Then
                Desc &= vbCrLf & "Dengan Detail : "
            End If

            ' Products and product units for all detail product numbers are loaded once, then
            ' filtered in memory per detail rather than queried per row.
            Dim Products As String() = (From DetailItem In DODetails Select DetailItem.ProductNo).ToArray
            Dim SelectedProducts As List(Of Product) = SelectProductsFromSource(Products)
            Dim SelectedProductsUnit As List(Of ProductUnit) = SelectProductsUnitFromSource(Products)
            Products = Nothing


            ' These lists gather rows across every detail so they can be bulk inserted after the
            ' loop; SalesOrderNos holds combination rows.
            Dim SerialNos As New List(Of DeliveryOrderSN)
            Dim SalesOrderNos As New List(Of DeliveryOrderDetailCombination)
            For j = 0 To DODetails.Count - 1
                With DODetails(j)
                    ' A blank detail number becomes "<DO number>-<i>", skipping numbers any detail
                    ' in the list already has. Example: DO "D1" with details "D1-1" and "D1-3"
                    ' already numbered: the first blank one tries D1-1 (taken) and gets D1-2, the
                    ' next tries D1-3 (taken) and gets D1-4.
                    If .DeliveryOrderDetailNo Is Nothing OrElse .DeliveryOrderDetailNo = "" Then
                        Do
                            Dim DeliveryDetailNo As String = String.Concat(NewDO.DeliveryOrderNo, "-", i.ToString)
                            Dim ExistedDeliveryNo = From DODetail In DODetails Where DODetail.DeliveryOrderDetailNo = DeliveryDetailNo Select DODetail
                            If ExistedDeliveryNo.Count > 0 Then
                                i += 1
                            Else
                                .DeliveryOrderDetailNo = DeliveryDetailNo
                                i += 1
                                Exit Do
                            End If
                        Loop
                    End If

                    Dim DO_SelectedProducts = From Product In SelectedProducts Where Product.ProductNo = .ProductNo Select Product

                    ' P stays Nothing if the product number is not among the loaded products; the
                    ' unit logic below reads P.Unit, so such a detail raises an exception and ends
                    ' in the Catch rollback.
                    Dim P As Product = Nothing
                    If DO_SelectedProducts IsNot Nothing AndAlso DO_SelectedProducts.Count > 0 Then
                        P = DO_SelectedProducts(0)
                    End If

                    Dim Product_Unit = (From Unit In SelectedProductsUnit Where Unit.ProductNo = .ProductNo Select Unit).ToList
                    ' A blank unit, or one equal to the product's base unit ignoring case, gets
                    ' conversion 1. Another unit takes its ConvertionValue from the product unit
                    ' list by exact name. An unknown unit is replaced by the base unit with
                    ' conversion 1.
                    If .UnitName.Trim = "" Then
                        .UnitName = P.Unit
                        .ConvertionValue = 1
                    Else
                        If .UnitName.ToUpper = P.Unit.ToUpper Then
                            .ConvertionValue = 1
                        Else
                            Dim SelectedUnit = From Unit In Product_Unit Where Unit.UnitName = .UnitName Select Unit
                            If SelectedUnit.Count > 0 Then
                                .ConvertionValue = SelectedUnit.ToList.Item(0).ConvertionValue
                            Else
                                .UnitName = P.Unit
                                .ConvertionValue = 1
                            End If
                        End If
                    End If

                    ' TotalQty is the quantity in base units, rounded to four decimals. Example:
                    ' Qty 2.5 in a unit with ConvertionValue 12 gives TotalQty 30.
                    .Qty = RoundDecimal(.Qty, 4)
                    .TotalQty = .ConvertionValue * .Qty
                    .TotalQty = RoundDecimal(.TotalQty, 4)
                    ' The stock test uses the sum over all details with the same product, so
                    ' several lines of one product are checked together.
                    Dim TotalQty As Decimal = (From DODetail In DODetails Where DODetail.ProductNo = .ProductNo).Sum(Function(QueryNo) QueryNo.TotalQty)
                    TotalQty = RoundDecimal(TotalQty, 4)
                    ' Returning here happens before any bulk insert is queued, since those run
                    ' only after the loop.
                    If Not PassQtyMinus(P, TotalQty) Then
                        RollBack()
                        OnErrorOccured(Me, New ErrorInfo(1, "DO " & NewDO.DeliveryOrderID & " tidak bisa disimpan karena stok sudah 0", ErrorInfo.ErrorType.Critical))
                        Return False
                    End If

                    ' QtyInvoice and QtyReturn are recomputed from existing sales and sales return
                    ' detail rows that reference this detail number, so a re-saved detail carries
                    ' the quantities already invoiced or returned.
                    .QtyInvoice = RoundDecimal(SelectRecord("Sum", DbTable.SalesDetail, DbColumns.TotalQty, DbColumns.DeliveryOrderDetailNo, .DeliveryOrderDetailNo), 4)
                    .QtyReturn = RoundDecimal(SelectRecord("Sum", DbTable.SalesReturnDetail, DbColumns.TotalQty, DbColumns.DeliveryOrderDetailNo, .DeliveryOrderDetailNo), 4)

                    Desc &= vbCrLf & "Nama Product : " & .ProductName & " Jumlah Qty : " & .TotalQty.ToString(MySettings.CurrencyFormat)
                    If .UnitName.Trim <> "" AndAlso .UnitName IsNot Nothing Then
                        Desc &= " " & .UnitName
                    End If
                    If .SalesOrderNo IsNot Nothing AndAlso .SalesOrderNo.Trim <> "" Then
                        If .SalesOrderNo.Trim <> "" Then
                            Desc &= " Dengan Sales Order No : " & .SalesOrderNo
                        End If
                    End If


                    Dim [DO] As SalesOrderDetail = Nothing
                    ' Serial rows are matched to the detail by DetailNo, so the detail number must
                    ' already be assigned above. Resetting i only restarts the number search for
                    ' later blank details at 1; the existence check still skips numbers already
                    ' used.
                    If DOSN IsNot Nothing Then
                        i = 1
                        Dim DetailSNs As List(Of ProductSerialNumberInherit) = (From D In DOSN Where D.DetailNo = .DeliveryOrderDetailNo Select D).ToList
                        For k = 0 To DetailSNs.Count - 1
                            Dim SN As ProductSerialNumberInherit = DetailSNs(k)

                            SN.Qty = RoundDecimal(SN.Qty, 4)


                            ' Each matching serial becomes a DeliveryOrderSN row tied to this
                            ' detail and DO, copying the serial's Qty, QtyReturn and QtyInvoice.
                            Dim DOSN_S As New DeliveryOrderSN
                            DOSN_S.DeliveryOrderDetailNo = .DeliveryOrderDetailNo
                            DOSN_S.DeliveryOrderNo = NewDO.DeliveryOrderNo
                            DOSN_S.Qty = SN.Qty
                            DOSN_S.QtyReturn = SN.QtyReturn
                            DOSN_S.QtyInvoice = SN.QtyInvoice
                            Dim Qty As Decimal = RoundDecimal(SN.Qty * .ConvertionValue, 4)

                            Dim Serial As ProductSerialNumber = SelectObject(Of ProductSerialNumber)(DbColumns.ProductSerialNumberID, SN.ProductSerialNumberID)
                            If Serial IsNot Nothing Then
                                DOSN_S.ProductSerialNumberNo = Serial.ProductSerialNumberNo
                                ' A serial's stock is checked against the total of every DOSN
                                ' entry with the same serial ID, across all details. When the
                                ' serial ID is not found, the row is still added but has no serial
                                ' number and gets no check.
                                Dim stok As Decimal = (From D In DOSN Where D.ProductSerialNumberID = SN.ProductSerialNumberID Select D).Sum(Function(T) T.Qty)
                                stok = RoundDecimal(stok, 4)
                                If Not PassQtyMinus(Serial, stok) Then
                                    RollBack()
                                    OnErrorOccured(Me, New ErrorInfo(1, "DO " & NewDO.DeliveryOrderID & " tidak bisa disimpan karena stok sudah 0", ErrorInfo.ErrorType.Critical))
                                    Return False
                                End If
                            Else
                            End If
                            SerialNos.Add(DOSN_S)
                            If DOSN_S.ProductSerialNumberNo IsNot Nothing Then
                                Desc &= " Dengan SN : " & DOSN_S.ProductSerialNumberNo
                            End If
                        Next
                    End If
                    'Save combination
                    If Combinations IsNot Nothing Then
                        ' Combination rows of this detail get the DO number. Each is checked
                        ' against the total quantity for its CombinationNo over all combinations
                        ' passed in, then collected for insertion.
                        Dim CombinationItems As List(Of DeliveryOrderDetailCombination) = (From Combin In Combinations Where Combin.DeliveryOrderDetailNo = .DeliveryOrderDetailNo Select Combin).ToList
                        For k = 0 To CombinationItems.Count - 1
                            With CombinationItems(k)
                                .Qty = RoundDecimal(.Qty, 4)
                                .DeliveryOrderNo = NewDO.DeliveryOrderNo
                                Dim Qty As Decimal = (From Comb In Combinations Where Comb.CombinationNo = .CombinationNo).Sum(Function(F) F.Qty)
                                Qty = RoundDecimal(Qty, 4)
                                If Not PassQtyMinus(.CombinationNo, Qty) Then
                                    RollBack()
                                    OnErrorOccured(Me, New ErrorInfo(1, "DO " & NewDO.DeliveryOrderID & " tidak bisa disimpan karena stok sudah 0", ErrorInfo.ErrorType.Critical))
                                    Return False
                                End If
                                SalesOrderNos.Add(CombinationItems(k))
                            End With
                        Next
                    End If

                End With
            Next


            ' Inserts are queued only once every detail has passed its checks: details first, then
            ' serial rows, then combination rows, then the DO header.
            If DODetails IsNot Nothing AndAlso DODetails.Count > 0 Then
                BulkInsertObject(DODetails.ToArray)
            End If
            If SerialNos IsNot Nothing AndAlso SerialNos.Count > 0 Then
                BulkInsertObject(SerialNos.ToArray)
            End If
            If SalesOrderNos IsNot Nothing AndAlso SalesOrderNos.Count > 0 Then
                BulkInsertObject(SalesOrderNos.ToArray)
            End If

            AddInsertTransactionObject(NewDO)

            If NewDO.Description IsNot Nothing Then
                Desc &= vbCrLf & "Catatan : " & NewDO.Description
            End If
            ' With IsCommit a new customer log is added. Otherwise the log rows for this DO number
            ' and the DO source are deleted first, so an edited DO keeps a single entry; single
            ' quotes in the number are doubled to keep the SQL literal intact.
            If IsCommit Then
                Dim CustomerLog As CustomerLog = InsertCustomerLog(NewDO.CustomerNo, NewDO.DeliveryOrderNo, NewDO.DeliveryOrderID, NewDO.DeliveryDate, EnumSource.DeliveryOrder, Desc)
                AddInsertTransactionObject(CustomerLog)
            Else
                Dim CustomerLog As CustomerLog = InsertCustomerLog(NewDO.CustomerNo, NewDO.DeliveryOrderNo, NewDO.DeliveryOrderID, NewDO.DeliveryDate, EnumSource.DeliveryOrder, Desc)

                AddDeleteQuery(DbTable.CustomerLogs, DbColumns.RefNo & " = '" & Replace(NewDO.DeliveryOrderNo, "'", "''") & "' AND " & DbColumns.SourceNo & " = " & EnumSource.DeliveryOrder)

                AddInsertTransactionObject(CustomerLog)
            End If

            Dim Parameters As New List(Of Common.DbParameter)
            Dim DOParam = New SqlClient.SqlParameter("@DONo", NewDO.DeliveryOrderNo)

            Parameters.Add(DOParam)

            ' PostDO and ApplyDOSources get 1 here and -1 in DeleteDOWithSP. The stored procedure
            ' then runs with the DO number as its only parameter.
            PostDO(NewDO.DeliveryOrderNo, 1, Nothing)
            ApplyDOSources(NewDO.DeliveryOrderNo, 1)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SaveDOWithSP, Parameters.ToArray, True)
            Commit()
            Return True
        Catch ex As Exception
            ' Any exception ends here, including one from a detail whose product was not loaded.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(53, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' When IsCommit, refuses to delete a DO referenced by sales or sales return details, or when
    ''' the delete authorization check fails. In all calls it refuses a DO validated by a user other
    ''' than the logged-in one. It then reverses postings with -1 and runs the delete procedure; the
    ''' log and Commit happen only with IsCommit. Error 54 on exceptions, and the result is then
    ''' False.
    ''' </summary>
    Public Function DeleteDOWithSP(EditedDO As DeliveryOrder, ByRef OldObject As Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        Dim CurUser As User = Nothing
        If IsCommit Then
            Dim SalesCount As Double = 0
            ' SelectRecord returns the count of rows whose DO number matches; any count above zero
            ' blocks the delete.
            SalesCount = SelectRecord("Count", DbTable.SalesDetail & _NOLOCK, DbColumns.DeliveryOrderNo, DbColumns.DeliveryOrderNo, EditedDO.DeliveryOrderNo)
            If SalesCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "DO " & EditedDO.DeliveryOrderID & " tidak bisa dihapus karena terdapat di menu Penjualan", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            SalesCount = SelectRecord("Count", DbTable.SalesReturnDetail & _NOLOCK, DbColumns.DeliveryOrderNo, DbColumns.DeliveryOrderNo, EditedDO.DeliveryOrderNo)
            If SalesCount > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "DO " & EditedDO.DeliveryOrderID & " tidak bisa dihapus karena terdapat di menu Retur jual", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            If Not CheckDeleteAuthorization(ModuleItemTypes.DOPenjualan, CurUser) Then
                Return False
            End If
        End If

        ' This check runs whatever IsCommit is; a DO validated by the current user can still be
        ' deleted.
        If EditedDO.HasValidate AndAlso EditedDO.ValidateBy <> _LoginUser.UserName Then
            OnErrorOccured(Me, New ErrorInfo(0, "Data sudah divalidasi", ErrorInfo.ErrorType.Critical))
            Return False
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            ' OldObject is read after the transaction begins and before any deletion, so the
            ' delete log holds the state from before removal.
            OldObject = GetOldObjectXML(EditedDO.DeliveryOrderNo, EnumSource.DeliveryOrder)

            Dim Parameters As New List(Of Common.DbParameter)
            Dim DOParam = New SqlClient.SqlParameter("@DONo", EditedDO.DeliveryOrderNo)


            Parameters.Add(DOParam)
            ' The -1 reverses what SaveDOWithSP applied with 1, and it runs before the stored
            ' procedure removes the rows.
            PostDO(EditedDO.DeliveryOrderNo, -1, Nothing)
            ApplyDOSources(EditedDO.DeliveryOrderNo, -1)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteDOWithSP, Parameters.ToArray, True)

            ' Without IsCommit the transaction begun above is left uncommitted when the method
            ' returns.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedDO.DeliveryOrderNo, EditedDO.DeliveryOrderID, EnumSource.DeliveryOrder, "DO", Nothing, OldObject)
                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(54, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as the DO delete: when IsCommit, a quotation referenced by sales order details,
    ''' or a failed authorization check, blocks the delete. There is no posting reversal, only the
    ''' stored procedure. Error 48 on exceptions.
    ''' </summary>
    Public Function DeleteSalesQuoatationWithSP(EditedPO As SalesQuotation, ByRef OldObject As Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        Dim CurUser As User = Nothing
        If IsCommit Then
            Dim Count As Double = 0
            Count = SelectRecord("Count", DbTable.SalesOrderDetail & _NOLOCK, DbColumns.SalesQuotationNo, DbColumns.SalesQuotationNo, EditedPO.SalesQuotationNo)
            If Count > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Penawaran Penjualan " & EditedPO.SalesQuotationID & " tidak bisa dihapus karena terdapat di menu SO", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            If Not CheckDeleteAuthorization(ModuleItemTypes.SalesQuotation, CurUser) Then
                Return False
            End If
        End If

        If EditedPO.HasValidate AndAlso EditedPO.ValidateBy <> _LoginUser.UserName Then
            OnErrorOccured(Me, New ErrorInfo(0, "Data sudah divalidasi", ErrorInfo.ErrorType.Critical))
            Return False
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            ' As in the DO delete, the old state is captured before the procedure runs so the
            ' delete log can store it.
            OldObject = GetOldObjectXML(EditedPO.SalesQuotationNo, EnumSource.SalesQuotation)

            Dim Parameters As New List(Of Common.DbParameter)
            Dim SQParam = New SqlClient.SqlParameter("@SalesQuotationNo", EditedPO.SalesQuotationNo)

            Parameters.Add(SQParam)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteSalesQuoatationWithSP, Parameters.ToArray, True)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedPO.SalesQuotationNo, EditedPO.SalesQuotationID, EnumSource.SalesQuotation, "Sales Quotation", Nothing, OldObject)
                Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(48, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

#End Region

#Region "Down Payment Customer"
    ''' <summary>
    ''' Recomputes the remaining down payment and queues the DP record and a customer log. It then
    ''' posts the down payment, runs the stored procedure and commits. Error 51 on exceptions, and
    ''' the result is then False.
    ''' </summary>
    Public Function SaveCustomerDPWithSP(NewCustomerDP As CustomerDownPayment, ByRef OldObject As Xml.Linq.XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then

        End If

        Try
            If IsCommit Then
                ' Unlike SaveDOWithSP, the transaction here is begun without passing an isolation
                ' level.
                BeginTransaction()
                InsertLog(EnumActionType.Insert, NewCustomerDP.CustomerDownPaymentNo, NewCustomerDP.CustomerDownPaymentID, EnumSource.SalesDP, "DP Jual", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewCustomerDP.CustomerDownPaymentNo, NewCustomerDP.CustomerDownPaymentID, EnumSource.SalesDP, "DP Jual", Nothing, OldObject)
            End If

            ' The customer is read with the _XLOCK option passed in, inside the open transaction.
            Dim ExistedCustomer = SelectObject(Of Customer)(DbColumns.CustomerNo, NewCustomerDP.CustomerNo, _XLOCK)
            Dim Descs As New List(Of String)

            NewCustomerDP.TotalDP = RoundDecimal(NewCustomerDP.TotalDP, 4)
            NewCustomerDP.DPLeft = RoundDecimal(NewCustomerDP.DPLeft, 4)

            ' DPLeft is TotalDP minus amounts already taken in sales down payments and used in
            ' customer payments. Example: TotalDP 1000, taken 200, used 300 gives DPLeft 500. A
            ' voided cheque leaves nothing available, so DPLeft is zero.
            If Not NewCustomerDP.IsChequeVoid Then
                Dim i As Integer = 1
                Dim SumAmountTaked As Double = SelectRecord("Sum", DbTable.SalesDownPayment, DbColumns.DPInput, DbColumns.CustomerDownPaymentNo, NewCustomerDP.CustomerDownPaymentNo)

                Dim SumAmountUsed As Double = SelectRecord("Sum", DbTable.CustomerPaymentDP, DbColumns.DPInput, DbColumns.CustomerDownPaymentNo, NewCustomerDP.CustomerDownPaymentNo)

                NewCustomerDP.DPLeft = RoundDecimal(NewCustomerDP.TotalDP - SumAmountUsed - SumAmountTaked, 4)
            Else
                NewCustomerDP.DPLeft = Decimal.Zero
            End If

            ' The record is queued after DPLeft is set, so the stored value is the recomputed one,
            ' not the caller's.
            AddInsertTransactionObject(NewCustomerDP)

            ' The log text starts with the currency value and the amount in the configured format,
            ' then adds the cheque number and the note when present.
            Dim Desc As String = "memberi DP senilai " & NewCustomerDP.CurrencyConvertion & NewCustomerDP.TotalDP.ToString(MySettings.CurrencyFormat)

            ' ChequeNo may be Nothing; it is trimmed and added to the text only when present.
            If NewCustomerDP.ChequeNo IsNot Nothing AndAlso NewCustomerDP.ChequeNo.Trim <> "" Then

                Desc &= " dengan check No" & NewCustomerDP.ChequeNo
            End If
            If NewCustomerDP.Description IsNot Nothing Then

                Desc &= vbCrLf & "catatan " & NewCustomerDP.Description
            End If

            ' Same log pattern as the DO save: a plain insert with IsCommit, otherwise the earlier
            ' log rows for this DP number and source are deleted before the new one is added.
            If IsCommit Then

                Dim CustomerLog As CustomerLog = InsertCustomerLog(NewCustomerDP.CustomerNo, NewCustomerDP.CustomerDownPaymentNo, NewCustomerDP.CustomerDownPaymentID, NewCustomerDP.DownPaymentDate, EnumSource.SalesDP, Desc)
                AddInsertTransactionObject(CustomerLog)
            Else
                Dim CustomerLog As CustomerLog = InsertCustomerLog(NewCustomerDP.CustomerNo, NewCustomerDP.CustomerDownPaymentNo, NewCustomerDP.CustomerDownPaymentID, NewCustomerDP.DownPaymentDate, EnumSource.SalesDP, Desc)

                AddDeleteQuery(DbTable.CustomerLogs, DbColumns.RefNo & " = '" & Replace(NewCustomerDP.CustomerDownPaymentNo, "'", "''") & "' AND " & DbColumns.SourceNo & " = " & EnumSource.SalesDP)

                AddInsertTransactionObject(CustomerLog)

            End If

            Dim Parameters As New List(Of Common.DbParameter)
            Dim CustomerDPNoParam = New SqlClient.SqlParameter("@CustomerDPNo", NewCustomerDP.CustomerDownPaymentNo)

            Parameters.Add(CustomerDPNoParam)
            ' The down payment is posted with the flags True and 1 before the stored procedure
            ' receives the DP number.
            PostDownPayment(NewCustomerDP, True, 1)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SaveCustomerDPWithSP, Parameters.ToArray, True)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(51, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

#End Region

#End Region

End Class
End Namespace
