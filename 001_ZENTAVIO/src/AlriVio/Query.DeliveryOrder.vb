' Deletes customer down payments and saves delivery orders inside one database transaction,
' keeping linked stock, sales, sales-order and customer balances in line. Both methods queue work
' through AddInsert/AddUpdate/AddDeleteTransactionObject and AddDeleteQuery, then write everything
' with Commit or discard it with RollBack when an exception is caught. IsCommit selects between a
' standalone call and a nested one. With IsCommit set, each method also does its own checks,
' authorization or logging around the shared body. SaveDO then handles each detail line in turn:
' unit conversion, stock check, stock movement, serial numbers and combinations, before queuing
' the header and the customer log.
Imports System.Data.SqlClient
Imports BISFramework.Base
Imports IxroRel
Imports IxroRel.BaseClass
Imports IxroRel.AdoNetOOP
Imports System.Xml.Linq
Imports ZENTAVIO.AlriVio.IErrors
Imports Newtonsoft.Json
Imports System.Web

Imports IxroRel.Extensions
Namespace AlriVio
    Partial Public Class Query
        Inherits SQLFramework
#Region "Property"
#End Region

#Region "Insert/Update"
#Region "Delivery Order"
        ''' <summary>
        ''' Removes a down payment and reverses its effects. Any amounts it supplied to customer
        ''' payments and sales are taken back, and the customer's balance and DP totals are reduced.
        ''' When IsCommit is False the validation, authorization, customer-log delete, action log
        ''' and Commit are all skipped, so only the reversal and the DP delete are queued.
        ''' </summary>
        Public Function DeleteCustomerDP(EditedDP As CustomerDownPayment, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean

            Dim User As User = Nothing

            ' The checks only run for a standalone delete. A reconciled DP is always refused, and
            ' a non-void DP is refused once any of it has been used (DPLeft differs from TotalDP).
            ' For example, TotalDP 1000 with DPLeft 700 is refused, and DPLeft 1000 passes.
            If IsCommit Then
                If EditedDP.ReconciledDate IsNot Nothing Then
                    OnErrorOccured(Me, New ErrorInfo(1, "DP " + EditedDP.CustomerDownPaymentID + " tidak bisa dihapus karena sudah di rekonsiliasi", ErrorInfo.ErrorType.Critical))
                    Return False
                Else
                    If EditedDP.IsChequeVoid = False Then
                        If EditedDP.DPLeft <> EditedDP.TotalDP Then
                            OnErrorOccured(Me, New ErrorInfo(1, "DP " + EditedDP.CustomerDownPaymentID + " tidak bisa dihapus karena sudah digunakan", ErrorInfo.ErrorType.Critical))
                            Return False
                        End If
                    End If
                End If

                ' User starts as Nothing and is passed to the authorization check. A False result
                ' ends the method before any transaction is opened.
                If CheckDeleteAuthorization(ModuleItemTypes.DPPenjualan, User) = False Then Return False

                ' Queues removal of this DP's customer-log rows. Quotes in the number are doubled,
                ' so A'B becomes A''B, and a Nothing number becomes an empty string.
                AddDeleteQuery(DbTable.CustomerLogs, DbColumns.RefNo & " = '" + If(EditedDP.CustomerDownPaymentNo, "").Replace("'", "''") + "' AND " + DbColumns.SourceNo + " = " & EnumSource.SalesDP)
            End If
            ' BeginTransaction runs in both modes, but Commit below is only called when IsCommit
            ' is True.
            Try
                BeginTransaction()

                ' The XML snapshot is taken before the DP is reloaded, so the log records the
                ' stored state rather than the caller's edited copy.
                OldObject = GetOldObjectXML(EditedDP.CustomerDownPaymentNo, EnumSource.SalesDP)
                ' The DP is re-read under _XLOCK and replaces the caller's object. Every amount
                ' used from here on is the stored value.
                EditedDP = SelectObject(Of CustomerDownPayment)(DbColumns.CustomerDownPaymentNo, EditedDP.CustomerDownPaymentNo, _XLOCK)
                ' Reads the customer row under _XLOCK before the balance update at the end of this
                ' block.
                Dim CustomerLock = SelectObject(Of Customer)(DbColumns.CustomerNo, EditedDP.CustomerNo, _XLOCK)

                ' A voided-cheque DP skips the whole reversal and is only deleted.
                If EditedDP.IsChequeVoid = False Then
                    Dim TotalSales As Double
                    Dim TotalPayment As Double
                    DeleteAccountHistory(EditedDP.CustomerDownPaymentNo)
                    ' TotalSales sums DPInput applied directly to sales rows, and TotalPayment
                    ' sums DPInput applied through customer payments. Both sums together give the
                    ' amount of this DP that was used.
                    TotalSales = SelectRecord("SUM", DbTable.SalesDownPayment, DbColumns.DPInput, DbColumns.CustomerDownPaymentNo, EditedDP.CustomerDownPaymentNo)
                    TotalPayment = SelectRecord("SUM", DbTable.CustomerPaymentDP, DbColumns.DPInput, DbColumns.CustomerDownPaymentNo, EditedDP.CustomerDownPaymentNo)
                    Dim CustomerPaymentDPs As List(Of CustomerPaymentDP) = SelectTable(Of CustomerPaymentDP)(DbColumns.CustomerDownPaymentNo + "='" + If(EditedDP.CustomerDownPaymentNo, "").Replace("'", "''") + "'")
                    If TotalPayment <> 0 Then
                        For j = 0 To CustomerPaymentDPs.Count - 1
                            Dim CPDP As CustomerPaymentDP = CustomerPaymentDPs(j)
                            CPDP.DPInput = RoundDecimal(CPDP.DPInput)
                            ' Only payment rows tied to a sale are reversed. The matching payment
                            ' detail has its TotalDP reduced by this row's rounded DPInput, and
                            ' the sale is then recalculated. Rows without a SalesNo are left
                            ' untouched.
                            If CPDP.SalesNo IsNot Nothing AndAlso CPDP.SalesNo <> "" Then
                                Dim CPD As CustomerPaymentDetail = SelectTable(Of CustomerPaymentDetail)(DbColumns.CustomerPaymentNo, DbColumns.SalesNo, CPDP.CustomerPaymentNo, CPDP.SalesNo, "")
                                If CPD IsNot Nothing Then
                                    CPD.TotalDP = RoundDecimal(CPD.TotalDP)
                                    CPD.TotalDP = CPD.TotalDP - CPDP.DPInput
                                    AddUpdateTransactionObject(CPD)
                                End If
                                RecalculateSales(CPDP.SalesNo)
                            Else
                            End If
                        Next
                    End If

                    If TotalSales <> 0 Then
                        Dim SalesDPs As List(Of SalesDownPayment) = SelectTable(Of SalesDownPayment)(DbColumns.CustomerDownPaymentNo + "='" + If(EditedDP.CustomerDownPaymentNo, "").Replace("'", "''") + "'")
                        For j = 0 To SalesDPs.Count - 1
                            Dim SalesDP As SalesDownPayment = SalesDPs(j)
                            ' The sale is recalculated with the negated DP amount, so a row with
                            ' DPInput 250 passes -250.
                            RecalculateSales(SalesDP.SalesNo, -SalesDP.DPInput)
                        Next
                    End If
                    ' Reverses the customer totals: the full TotalDP is subtracted and the used
                    ' amount is passed rounded. For example, TotalPayment 300 and TotalSales 200
                    ' pass 500.
                    UpdateBalanceAndDP(DbTable.Customer, -EditedDP.TotalDP, RoundDecimal(TotalPayment + TotalSales), DbColumns.CustomerNo, EditedDP.CustomerNo)
                End If
                AddDeleteTransactionObject(EditedDP)

                If IsCommit Then
                    ' The action log carries the pre-delete snapshot taken earlier in the
                    ' transaction.
                    InsertLog(EnumActionType.Delete, EditedDP.CustomerDownPaymentNo, EditedDP.CustomerDownPaymentID, EnumSource.SalesDP, "DP Jual", Nothing, OldObject)

                    Commit()
                End If
                Return True
            Catch ex As Exception
                ' Any exception rolls back the whole transaction and is reported as error 52, and
                ' the method returns False.
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(52, ex.Message))
            End Try
            Return False
        End Function
        ''' <summary>
        ''' Saves a delivery order and all of its detail, serial-number and combination rows, and
        ''' moves stock for each line. It also updates linked sales orders and writes a customer
        ''' log. IsCommit True logs an insert and opens its own transaction. IsCommit False logs an
        ''' update and opens none, yet Commit is still called at the end.
        ''' </summary>
        Public Function SaveDO(NewDO As DeliveryOrder, DODetails As List(Of DeliveryOrderDetail), DOSN As List(Of ProductSerialNumberInherit), Combinations As List(Of DeliveryOrderDetailCombination), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
            Try
                If IsCommit Then
                    BeginTransaction(_TransactionIsoLevel)
                    InsertLog(EnumActionType.Insert, NewDO.DeliveryOrderNo, NewDO.DeliveryOrderID, EnumSource.DeliveryOrder, "DO", Nothing, OldObject)
                Else
                    InsertLog(EnumActionType.Update, NewDO.DeliveryOrderNo, NewDO.DeliveryOrderID, EnumSource.DeliveryOrder, "DO", Nothing, OldObject)
                End If

                ' counter generates detail numbers in the form DeliveryOrderNo-n. It is also reset
                ' to 1 inside the serial-number branch, but the uniqueness loop below still skips
                ' any number already in the list.
                Dim counter As Integer = 1

                ' SONoes and SODNoes are filled by UpdateSODetail, and SONoes drives the
                ' sales-order status updates after the loop.
                Dim SONoes As New List(Of String)
                Dim SODNoes As New List(Of String)

                ' LogDescription builds up a readable summary of the shipment, each line, its
                ' serials and the notes. It becomes the customer log text.
                Dim LogDescription As String = "Delivery "

                If NewDO.ShipmentNo IsNot Nothing Then
                    Dim Shipment = SelectObject(Of Shipment)(DbColumns.ShipmentNo, NewDO.ShipmentNo)
                    If Shipment IsNot Nothing Then
                        LogDescription = LogDescription & "DiShipping Via : " & Shipment.ShipmentName
                    End If
                End If

                If DODetails.Count > 0 AndAlso DODetails IsNot Nothing Then
                    LogDescription = LogDescription + vbCrLf & "Dengan Detail : "
                End If
                For i = 0 To DODetails.Count - 1
                    Dim DODetail As DeliveryOrderDetail = DODetails(i)
                    ' Assigns the next free number that no detail in the list already uses. For
                    ' DO1, with DO1-1 taken and counter at 1, the loop skips to 2, assigns DO1-2
                    ' and leaves counter at 3.
                    If DODetail.DeliveryOrderNo Is Nothing OrElse DODetail.DeliveryOrderDetailNo = "" Then
                        While True
                            Dim NewDODetailNo = NewDO.DeliveryOrderNo & "-" & counter.ToString
                            If (From DODetail1 In DODetails
                                Where DODetail1.DeliveryOrderDetailNo = NewDODetailNo).Count > 0 Then
                                counter += 1
                            Else
                                DODetail.DeliveryOrderDetailNo = NewDODetailNo
                                counter += 1
                                Exit While
                            End If
                        End While
                    End If
                    Dim Product As Product = SelectObject(Of Product)(DbColumns.ProductNo, DODetail.ProductNo)
                    Dim Units As List(Of ProductUnit) = SelectProductUnitByProductNo(DODetail.ProductNo)
                    ' Resolves the conversion factor. A blank unit, or the product's base unit
                    ' (compared case-insensitively), gives 1. A listed alternative unit
                    ' (exact-case match) gives its ConvertionValue. Any unknown unit falls back to
                    ' the base unit with factor 1.
                    If DODetail.UnitName.Trim = "" Then
                        DODetail.UnitName = Product.Unit
                        DODetail.ConvertionValue = 1
                    Else
                        If DODetail.UnitName.ToUpper = Product.Unit.ToUpper Then
                            DODetail.ConvertionValue = 1
                        Else
                            Dim units1 = From unit2 In Units
                                         Where unit2.UnitName = DODetail.UnitName
                                         Select unit2
                            If units1.Count > 0 Then
                                DODetail.ConvertionValue = units1.ToList(0).ConvertionValue
                            Else
                                DODetail.UnitName = Product.Unit
                                DODetail.ConvertionValue = 1
                            End If
                        End If
                    End If

                    DODetail.Qty = RoundDecimal(DODetail.Qty)
                    ' TotalQty is in base units. For example, Qty 2.5 of a unit with factor 12
                    ' gives TotalQty 30.
                    DODetail.TotalQty = (DODetail.ConvertionValue * DODetail.Qty)
                    DODetail.TotalQty = RoundDecimal(DODetail.TotalQty)

                    ' The first line that fails the stock check rolls back everything queued so
                    ' far and stops the save.
                    If PassQtyMinus(Product, DODetail.TotalQty) = False Then
                        RollBack()
                        OnErrorOccured(Me, New ErrorInfo(1, "DO " & NewDO.DeliveryOrderID & " tidak bisa disimpan karena stok sudah 0", ErrorInfo.ErrorType.Critical))
                        Return False
                    End If

                    ' Invoiced and returned quantities are recomputed from sales and return
                    ' details that reference this detail number, so a re-save keeps them.
                    DODetail.QtyInvoice = RoundDecimal(SelectRecord("SUM", DbTable.SalesDetail, DbColumns.TotalQty, DbColumns.DeliveryOrderDetailNo, DODetail.DeliveryOrderDetailNo))
                    DODetail.QtyReturn = RoundDecimal(SelectRecord("SUM", DbTable.SalesReturnDetail, DbColumns.TotalQty, DbColumns.DeliveryOrderDetailNo, DODetail.DeliveryOrderDetailNo))
                    LogDescription = LogDescription & vbCrLf + "Nama Product : " + DODetail.ProductName + " Jumlah Qty : " & DODetail.TotalQty.ToString(MySettings.CurrencyFormat)
                    If DODetail.UnitName.Trim <> "" AndAlso DODetail.UnitName IsNot Nothing Then
                        LogDescription = LogDescription + " " + DODetail.UnitName
                    End If
                    If DODetail.SalesOrderNo IsNot Nothing AndAlso DODetail.SalesOrderNo.Trim <> "" Then
                        If DODetail.SalesOrderNo.Trim <> "" Then
                            LogDescription = LogDescription & " Dengan Sales Order No : " & DODetail.SalesOrderNo
                        End If
                    End If

                    Dim SalesOrderDetail As SalesOrderDetail = Nothing
                    ' A linked sales-order detail is loaded and updated with the delivered
                    ' quantity, and its order number is gathered into SONoes.
                    If DODetail.SalesOrderDetailNo IsNot Nothing AndAlso DODetail.SalesOrderDetailNo <> "" Then
                        SalesOrderDetail = SelectObject(Of SalesOrderDetail)(DbColumns.SalesOrderDetailNo, DODetail.SalesOrderDetailNo)
                        UpdateSODetail(SalesOrderDetail, DODetail.SalesOrderNo, DODetail.TotalQty, SONoes, SODNoes)
                    End If
                    ' Stock moves out of the DO line's warehouse. When a sales order is linked,
                    ' that order's warehouse is passed as the other side. Group products use the
                    ' product and warehouse counters directly, and in the linked case they also
                    ' pass the negated quantity in a later argument. Other product types move no
                    ' stock here.
                    If SalesOrderDetail Is Nothing Then
                        If Product.ProductTypeNo = EnumProductType.Inventory Then
                            UpdateMasterQty(Nothing, DODetail.WarehouseNo, DODetail.ProductNo, DODetail.TotalQty, EnumSource.DeliveryOrder)
                        ElseIf Product.ProductTypeNo = EnumProductType.Group Then
                            UpdateProductQty(DODetail.ProductNo, 0, 0, DODetail.TotalQty, 0, 0, 0, 0, 0)
                            UpdateWarehouseItem(DODetail.ProductNo, DODetail.WarehouseNo, 0, 0, DODetail.TotalQty, 0, 0, 0, 0, 0)
                        End If
                    Else
                        If Product.ProductTypeNo = EnumProductType.Inventory Then
                            UpdateMasterQty(SalesOrderDetail.WarehouseNo, DODetail.WarehouseNo, DODetail.ProductNo, DODetail.TotalQty, EnumSource.DeliveryOrder)
                        ElseIf Product.ProductTypeNo = EnumProductType.Group Then
                            UpdateProductQty(DODetail.ProductNo, 0, 0, DODetail.TotalQty, 0, 0, 0, -DODetail.TotalQty, 0)
                            UpdateWarehouseItem(DODetail.ProductNo, DODetail.WarehouseNo, 0, 0, DODetail.TotalQty, 0, 0, 0, 0, -DODetail.TotalQty)
                        End If
                    End If

                    If DOSN IsNot Nothing Then
                        counter = 1
                        ' Serial rows with a blank DetailNo match every detail in the loop, as
                        ' well as rows already tagged with this detail's number.
                        Dim NewDOSNs As List(Of ProductSerialNumberInherit) = (From DOSN1 In DOSN
                                                                               Where DOSN1.DetailNo Is Nothing OrElse DOSN1.DetailNo = "" OrElse DOSN1.DetailNo = DODetail.DeliveryOrderDetailNo
                                                                               Select DOSN1).ToList()
                        For j = 0 To NewDOSNs.Count - 1
                            Dim TempDOSN As ProductSerialNumberInherit = NewDOSNs(j)

                            TempDOSN.Qty = RoundDecimal(TempDOSN.Qty)
                            Dim NewDOSN As New DeliveryOrderSN
                            NewDOSN.DeliveryOrderDetailNo = DODetail.DeliveryOrderDetailNo
                            NewDOSN.DeliveryOrderNo = NewDO.DeliveryOrderNo

                            NewDOSN.Qty = TempDOSN.Qty
                            NewDOSN.QtyReturn = TempDOSN.QtyReturn
                            NewDOSN.QtyInvoice = TempDOSN.QtyInvoice
                            ' PQty converts the serial quantity to base units for the stock move.
                            ' The stock check and the stored serial row keep the entered quantity.
                            Dim PQty As Decimal = RoundDecimal(TempDOSN.Qty * DODetail.ConvertionValue)
                            ' The serial number is looked up by ID. Its number is copied and
                            ' checked only when that row exists. Otherwise the DO serial row is
                            ' still inserted without a number.
                            Dim OldSN = SelectObject(Of ProductSerialNumber)(DbColumns.ProductSerialNumberID, TempDOSN.ProductSerialNumberID)
                            If OldSN IsNot Nothing Then
                                NewDOSN.ProductSerialNumberNo = OldSN.ProductSerialNumberNo
                                If PassQtyMinus(OldSN, NewDOSN.Qty) = False Then
                                    RollBack()
                                    OnErrorOccured(Me, New ErrorInfo(1, "DO " & NewDO.DeliveryOrderID & " tidak bisa disimpan karena stok sudah 0", ErrorInfo.ErrorType.Critical))
                                    Return False
                                End If
                            Else
                            End If
                            AddInsertTransactionObject(NewDOSN)
                            If NewDOSN.ProductSerialNumberNo IsNot Nothing Then
                                LogDescription = LogDescription & " Dengan SN : " & NewDOSN.ProductSerialNumberNo

                            End If
                            ' As with the product move, the source warehouse is the sales-order
                            ' line's warehouse only when a sales order is linked.
                            If SalesOrderDetail Is Nothing Then
                                UpdateChildQty(Nothing, DODetail.WarehouseNo, TempDOSN.ProductSerialNumberNo, PQty, EnumSource.DeliveryOrder)
                            Else
                                UpdateChildQty(SalesOrderDetail.WarehouseNo, DODetail.WarehouseNo, TempDOSN.ProductSerialNumberNo, PQty, EnumSource.DeliveryOrder)
                            End If
                        Next
                    End If

                    If Combinations IsNot Nothing Then
                        ' Uses the same selection as serial numbers: combinations with no detail
                        ' number, or with this detail's number, are attached to this line.
                        Dim NewCombinations As List(Of DeliveryOrderDetailCombination) = (From Comb1 In Combinations
                                                                                          Where Comb1.DeliveryOrderDetailNo Is Nothing OrElse Comb1.DeliveryOrderDetailNo = "" OrElse Comb1.DeliveryOrderDetailNo = DODetail.DeliveryOrderDetailNo
                                                                                          Select Comb1).ToList()
                        For j = 0 To NewCombinations.Count - 1
                            Dim TempComb As DeliveryOrderDetailCombination = NewCombinations(j)
                            TempComb.Qty = RoundDecimal(TempComb.Qty)
                            TempComb.DeliveryOrderNo = NewDO.DeliveryOrderNo
                            If PassQtyMinus(TempComb.CombinationNo, TempComb.Qty) = False Then
                                RollBack()
                                OnErrorOccured(Me, New ErrorInfo(1, "DO " & NewDO.DeliveryOrderID & " tidak bisa disimpan karena stok sudah 0", ErrorInfo.ErrorType.Critical))
                                Return False
                            End If

                            AddInsertTransactionObject(TempComb)
                            'Update StockSNWarehouse
                            If DODetail.SalesOrderDetailNo IsNot Nothing AndAlso DODetail.SalesOrderDetailNo <> "" Then
                                ' Across two warehouses, the combination quantity is split into
                                ' two calls. The DO warehouse gets the third and seventh
                                ' arguments, and the sales-order warehouse gets the fifth. When
                                ' both lines use the same warehouse, the single call below applies
                                ' all three to that one warehouse.
                                If DODetail.WarehouseNo <> SalesOrderDetail.WarehouseNo Then
                                    UpdateCombinationQty(TempComb.CombinationNo,
                                                         DODetail.ProductNo,
                                                         -TempComb.Qty,
                                                         0,
                                                         0,
                                                         0,
                                                         TempComb.Qty,
                                                         0,
                                                         0,
                                                         0,
                                                         DODetail.WarehouseNo)

                                    UpdateCombinationQty(TempComb.CombinationNo,
                                                         DODetail.ProductNo,
                                                         0,
                                                         0,
                                                         -TempComb.Qty,
                                                         0,
                                                         0,
                                                         0,
                                                         0,
                                                         0,
                                                         SalesOrderDetail.WarehouseNo)
                                Else

                                    UpdateCombinationQty(TempComb.CombinationNo, DODetail.ProductNo, -TempComb.Qty, 0, -TempComb.Qty, 0, TempComb.Qty, 0, 0, 0, DODetail.WarehouseNo)
                                End If
                            Else
                                ' Without a sales order, only the third and seventh arguments
                                ' change, on the DO warehouse.
                                UpdateCombinationQty(TempComb.CombinationNo, DODetail.ProductNo, -TempComb.Qty, 0, 0, 0, TempComb.Qty, 0, 0, 0, DODetail.WarehouseNo)
                            End If

                        Next

                    End If

                    ' The detail row is queued after its serial and combination rows and after its
                    ' stock updates.
                    AddInsertTransactionObject(DODetail)
                Next

                ' Each sales order touched by this DO has its status updated once the line
                ' quantities are applied.
                For i = 0 To SONoes.Count - 1
                    UpdateSOStatus(SelectObject(Of SalesOrder)(DbColumns.SalesOrderNo, SONoes(i)), True)
                Next

                ' The header is queued after all its lines.
                AddInsertTransactionObject(NewDO)
                If NewDO.Description IsNot Nothing Then
                    LogDescription = LogDescription & vbCrLf & "Catatan : " & NewDO.Description
                End If

                ' A standalone save inserts the customer log. Otherwise the DO's existing log rows
                ' are deleted first, so a re-save replaces the entry instead of adding another
                ' one.
                If IsCommit Then
                    Dim CustLog = InsertCustomerLog(NewDO.CustomerNo, NewDO.DeliveryOrderNo, NewDO.DeliveryOrderID, NewDO.DeliveryDate, EnumSource.DeliveryOrder, LogDescription)
                    AddInsertTransactionObject(CustLog)
                Else
                    Dim CustLog = InsertCustomerLog(NewDO.CustomerNo, NewDO.DeliveryOrderNo, NewDO.DeliveryOrderID, NewDO.DeliveryDate, EnumSource.DeliveryOrder, LogDescription)
                    AddDeleteQuery(DbTable.CustomerLogs, DbColumns.RefNo & " = '" + If(NewDO.DeliveryOrderNo, "").Replace("'", "''") + "' AND " + DbColumns.SourceNo + " = " & EnumSource.DeliveryOrder)
                    AddInsertTransactionObject(CustLog)
                End If

                Commit()
                Return True
            Catch ex As Exception
                ' Any exception rolls back, reports error 53 with the exception message and
                ' returns False.
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(53, ex.Message))
                Return False
            End Try
        End Function

#End Region
#End Region
    End Class
End Namespace
