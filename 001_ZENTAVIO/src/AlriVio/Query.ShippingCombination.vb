' Records a shipment against sales orders, or undoes one, and keeps the stock, warehouse,
' serial-number, combination and shipped-quantity figures in step through queued transaction work.
' SaveShipping2 walks the shipping lines in list order and checks stock before each decrement. It
' then queues the line, serial and combination inserts with their quantity changes, inserts the
' header, rejects any sales line shipped beyond its total, refreshes each touched sales order's
' shipping status and writes one customer log per run of lines from the same sales order.
' DeleteShipping reads the stored lines back and applies the same quantity changes with opposite
' signs before deleting the rows. Both report failures through OnErrorOccured, roll back and
' return False.
Imports System.Data.SqlClient
Imports System.Data.Linq.SqlClient
Imports BIS.My.Resources
Imports CalcEngine
Imports Pelsanix.Security.RSA
Imports Pelsanix.Common
Imports System.Transactions
Imports BIS.XMLConnector
Imports Newtonsoft
Imports Newtonsoft.Json
Imports System.Xml.Serialization
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.Xml.Linq
Imports IxroRel
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework


#Region "Shipping"

    ''' <summary>
    ''' Saves a shipping header with its lines, serial numbers and combination rows as one unit of
    ''' work. IsCommit True begins a transaction and logs an insert; False logs an update and begins
    ''' no transaction here. Each line's ProductNo and SalesDetailNo are expected to resolve to
    ''' stored rows, because the product's unit and the sales detail's warehouse are read directly.
    ''' Returns True after Commit, and False when a stock or over-shipment check fails or an
    ''' exception is caught.
    ''' </summary>
    Public Function SaveShipping2(ByVal NewShipping As Shippings2, ByVal ShippingDetail As List(Of ShippingDetails2), ByVal ProductSN As List(Of ProductSerialNumberInherit), ByVal Combinations As List(Of ShippingDetailCombination), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean


        If IsCommit Then

        End If
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewShipping.ShippingNo, NewShipping.ShippingID, EnumSource.Shipping2, "Shipping", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewShipping.ShippingNo, NewShipping.ShippingID, EnumSource.Shipping2, "Shipping", Nothing, OldObject)
            End If

            Dim SalesHashSet As New List(Of String)
            Dim SalesDetailHashSet As New List(Of String)

            ' The description starts with the header fields: dates, the shipment name when
            ' ShipmentNo resolves, the driver, and the departure and arrival times. It later gains
            ' one line per shipping line and becomes the text of the customer logs.
            Dim CustomerLogDescription As String = "Shipping Date : " & NewShipping.ShippingDate.Date
            If NewShipping.ShipmentNo IsNot Nothing Then
                Dim Shipment = SelectObject(Of Shipment)(DbColumns.ShipmentNo, NewShipping.ShipmentNo, "")
                If Not Shipment Is Nothing Then
                    CustomerLogDescription += " Shipping Via : " & Shipment.ShipmentName
                End If
            End If

            CustomerLogDescription += " Ship Date : " & NewShipping.ShipDate.Date & " Nama Supir : " & NewShipping.DriverName

            If NewShipping.DepartureTime IsNot Nothing Then
                CustomerLogDescription += " Berangkat Pada : " & NewShipping.DepartureTime

            End If
            If NewShipping.ArrivalTime IsNot Nothing Then
                CustomerLogDescription += " Tiba Pada : " & NewShipping.ArrivalTime
            End If


            If ShippingDetail.Count > 0 AndAlso ShippingDetail IsNot Nothing Then
                CustomerLogDescription += vbCrLf & "Dengan Detail : "
            End If
            ' Keeps the header-only text so the description can be reset each time a new sales
            ' order's group of lines starts.
            Dim BaseCustomerLogDescription As String = CustomerLogDescription
            ' Holds the SalesNo of the previous line rather than a description; empty means no
            ' line has been processed yet.
            Dim ItemDescription As String = ""
            ' Ensures the delete of old customer logs is queued at most once per call, whichever
            ' group writes the first log.
            Dim CustomerLogsCleared As Boolean = False
            For i As Integer = 0 To ShippingDetail.Count - 1
                Dim ShippingD = ShippingDetail(i)
                ShippingD.Qty = RoundDecimal(ShippingD.Qty, 4)
                Dim Sales = SelectObject(Of Sales)(DbColumns.SalesNo, ShippingD.SalesNo, "")

                ' A customer log is written when SalesNo changes between consecutive lines, for
                ' the previous sales order's customer, using the text built so far. Lines A, A, B
                ' give a log for A's customer when B is reached and one for B after the loop.
                ' Lines A, B, A give three logs, because grouping follows list order, not distinct
                ' sales numbers.
                If ItemDescription <> "" Then
                    If ItemDescription <> ShippingD.SalesNo Then
                        Dim PrevSales = SelectObject(Of Sales)(DbColumns.SalesNo, ItemDescription, "")
                        If Not PrevSales Is Nothing Then


                            If NewShipping.Description IsNot Nothing Then
                                CustomerLogDescription &= vbCrLf & "catatan : " & NewShipping.Description
                            End If
                            If IsCommit Then
                                Dim CustomerLog = InsertCustomerLog(PrevSales.CustomerNo, NewShipping.ShippingNo, NewShipping.ShippingID, NewShipping.ShippingDate, EnumSource.Shipping, CustomerLogDescription)
                                AddInsertTransactionObject(CustomerLog)
                            Else
                                Dim CustomerLog = InsertCustomerLog(PrevSales.CustomerNo, NewShipping.ShippingNo, NewShipping.ShippingID, NewShipping.ShippingDate, EnumSource.Shipping, CustomerLogDescription)
                                ' When updating, the existing Shipping-source logs for this
                                ' shipping number are queued for deletion once, before the first
                                ' new log is inserted.
                                If Not CustomerLogsCleared Then
                                    AddDeleteQuery(DbTable.CustomerLogs, DbColumns.RefNo & " = '" & Replace(NewShipping.ShippingNo, "'", "''") & "' AND " & DbColumns.SourceNo & " = " & ModuleItemTypes.Shipping)
                                    CustomerLogsCleared = True
                                End If
                                AddInsertTransactionObject(CustomerLog)
                            End If
                        End If
                        ' Resets to the header-only text so the next group's log lists only its
                        ' own lines, even when the previous sales order was not found.
                        CustomerLogDescription = BaseCustomerLogDescription
                    End If
                End If
                Dim Product = SelectObject(Of Product)(DbColumns.ProductNo, ShippingD.ProductNo, "")

                Dim ProductUnit = SelectProductUnitByProductNo(ShippingD.ProductNo, "")
                ' Sets the factor from the line's unit to the product's base unit. A blank unit
                ' becomes the product's unit with factor 1, and the base unit matched
                ' case-insensitively gives 1. Another unit takes the ConvertionValue of the first
                ' matching product unit, and an unknown unit falls back to 1. Example: Qty 2 in a
                ' unit with ConvertionValue 12 gives TotalQty 24.
                If ShippingD.UnitName.Trim = "" Then
                    ShippingD.UnitName = Product.Unit
                    ShippingD.ConvertionValue = 1
                ElseIf ShippingD.UnitName.ToUpper = Product.Unit.ToUpper Then
                    ShippingD.ConvertionValue = 1
                Else
                    Dim ListUnit = From Unt In ProductUnit Where Unt.UnitName.ToUpper = ShippingD.UnitName.ToUpper Select Unt

                    If ListUnit.Count > 0 Then
                        ShippingD.ConvertionValue = ListUnit.ToList()(0).ConvertionValue
                    Else
                        ShippingD.ConvertionValue = 1
                    End If
                End If

                ' Stock is checked in base units before anything for this line is queued; on
                ' failure the whole call rolls back and returns False.
                If Not PassQtyMinus(Product, RoundDecimal(ShippingD.Qty * ShippingD.ConvertionValue, 4)) Then
                    RollBack()
                    OnErrorOccured(Me, New ErrorInfo(1, "Shipping No " & NewShipping.ShippingID & " tidak bisa disimpan karena stok sudah 0", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                ' Both lists act as sets: a value is added only when it is not already present, so
                ' the over-shipment check and status refresh run once per distinct number.
                Dim SalesH = From Sls In SalesHashSet Where Sls = ShippingD.SalesNo Select Sls
                If SalesH.Count = 0 Then
                    SalesHashSet.Add(ShippingD.SalesNo)
                End If

                Dim SalesDH = From Dtl In SalesDetailHashSet Where Dtl = ShippingD.SalesDetailNo Select Dtl
                If SalesDH.Count = 0 Then
                    SalesDetailHashSet.Add(ShippingD.SalesDetailNo)
                End If

                ' This base-unit quantity drives every product, warehouse and QtyShipped change
                ' for the line.
                ShippingD.TotalQty = RoundDecimal(ShippingD.Qty * ShippingD.ConvertionValue, 4)

                CustomerLogDescription &= vbCrLf & " Shipping Product : " & ShippingD.ProductName & " Jumlah Qty : " & ShippingD.TotalQty.ToString(MySettings.CurrencyFormat)
                If ShippingD.UnitName.Trim <> "" AndAlso Not ShippingD.UnitName Is Nothing Then
                    CustomerLogDescription &= " " & ShippingD.UnitName
                End If
                If Not Sales Is Nothing Then
                    CustomerLogDescription &= " Dari Sales No : " & Sales.SalesID
                End If
                Dim SalesD = SelectObject(Of SalesDetail)(DbColumns.SalesDetailNo, ShippingD.SalesDetailNo, "")

                ' Serial numbers belong to this line when their DetailNo equals its
                ' ShippingDetailNo. Each becomes a ShippingSN row and is checked against its own
                ' stock only when negative quantities are not allowed.
                If Not ProductSN Is Nothing Then
                    Dim HeaderNo As Integer = 1
                    Dim ListSN As List(Of ProductSerialNumberInherit) = (From SN In ProductSN Where SN.DetailNo = ShippingD.ShippingDetailNo Select SN).ToList
                    For j As Integer = 0 To ListSN.Count - 1
                        Dim SN2 = ListSN(j)
                        SN2.Qty = RoundDecimal(SN2.Qty, 4)
                        Dim ShippingSN As New ShippingSN
                        ShippingSN.ShippingNo = NewShipping.ShippingNo
                        ShippingSN.ShippingDetailNo = ShippingD.ShippingDetailNo
                        ShippingSN.ProductSerialNumberNo = SN2.ProductSerialNumberNo
                        ShippingSN.Qty = SN2.Qty

                        If Not _AllowQtyMinus Then
                            Dim SN = SelectObject(Of ProductSerialNumber)(DbColumns.ProductSerialNumberNo, ShippingSN.ProductSerialNumberNo, "")
                            If Not SN Is Nothing Then
                                If Not PassQtyMinus(SN, ShippingSN.Qty) Then
                                    RollBack()
                                    OnErrorOccured(Me, New ErrorInfo(1, "Shipping No " & NewShipping.ShippingID & " tidak bisa disimpan karena stok sudah 0", ErrorInfo.ErrorType.Critical))
                                    Return False
                                End If
                            End If
                        End If
                        AddInsertTransactionObject(ShippingSN)
                        If Not ShippingSN.ProductSerialNumberNo Is Nothing Then
                            CustomerLogDescription &= " Serial Number : " & ShippingSN.ProductSerialNumberNo
                        End If
                        ' With the same warehouse on the sales detail and the shipping line, only
                        ' the seventh quantity argument of that warehouse drops. Otherwise the
                        ' sales detail's warehouse gets +Qty in the third argument and -Qty in the
                        ' seventh, and the shipping warehouse gets -Qty in the third. The
                        ' product-level warehouse update below follows the same pattern.
                        If SalesD.WarehouseNo = ShippingD.WarehouseNo Then
                            UpdateProductSNWarehouse(ShippingSN.ProductSerialNumberNo, ShippingD.WarehouseNo, 0, 0, 0, 0, -ShippingSN.Qty, 0, 0, 0)

                        Else
                            UpdateProductSNWarehouse(ShippingSN.ProductSerialNumberNo, SalesD.WarehouseNo, ShippingSN.Qty, 0, 0, 0, -ShippingSN.Qty, 0, 0, 0)
                            UpdateProductSNWarehouse(ShippingSN.ProductSerialNumberNo, ShippingD.WarehouseNo, -ShippingSN.Qty, 0, 0, 0, 0, 0, 0, 0)
                        End If
                        ' The serial number's own total drops by the shipped quantity in the sixth
                        ' argument, matching the product-level update below.
                        UpdateSNQty(ShippingSN.ProductSerialNumberNo, 0, 0, 0, 0, 0, -ShippingSN.Qty, 0, 0, Nothing, Nothing)
                    Next
                End If
                ' Combination rows for this line are stamped with the shipping number and
                ' stock-checked by CombinationNo. They are then inserted, lower the combination's
                ' quantity in the line's warehouse, and raise QtyShipped on the sales detail
                ' combination row keyed by sales detail and combination.
                If Not Combinations Is Nothing Then
                    Dim ListCombination As List(Of ShippingDetailCombination) = (From Comb In Combinations Where Comb.ShippingDetailNo = ShippingD.ShippingDetailNo Select Comb).ToList
                    For j As Integer = 0 To ListCombination.Count - 1
                        Dim Comb2 = ListCombination(j)
                        Comb2.Qty = RoundDecimal(Comb2.Qty, 4)
                        Comb2.ShippingNo = NewShipping.ShippingNo
                        If Not PassQtyMinus(Comb2.CombinationNo, Comb2.Qty) Then
                            RollBack()
                            OnErrorOccured(Me, New ErrorInfo(1, "Shipping No " & NewShipping.ShippingID & " tidak bisa disimpan karena stok sudah 0", ErrorInfo.ErrorType.Critical))
                            Return False
                        End If
                        AddInsertTransactionObject(Comb2)
                        UpdateCombinationQty(Comb2.CombinationNo, ShippingD.ProductNo, 0, 0, 0, 0, 0, 0, -Comb2.Qty, 0, ShippingD.WarehouseNo, Nothing, Nothing)
                        AddIncrementUpdate(DbTable.SalesDetailCombination, DbColumns.QtyShipped, DbColumns.SalesDetailNo, DbColumns.CombinationNo, ShippingD.SalesDetailNo, Comb2.CombinationNo, Comb2.Qty)
                    Next
                End If
                ' Raises the sales detail's QtyShipped by the base-unit quantity; the check after
                ' the loop compares that figure with the sales detail's TotalQty.
                AddIncrementUpdate(DbTable.SalesDetail, DbColumns.QtyShipped, DbColumns.SalesDetailNo, ShippingD.SalesDetailNo, ShippingD.TotalQty)
                UpdateProductQty(ShippingD.ProductNo, 0, 0, 0, 0, 0, -ShippingD.TotalQty, 0, 0, Nothing, Nothing)
                If SalesD.WarehouseNo = ShippingD.WarehouseNo Then
                    UpdateWarehouseItem(ShippingD.ProductNo, ShippingD.WarehouseNo, 0, 0, 0, 0, -ShippingD.TotalQty, 0, 0, 0)
                Else
                    UpdateWarehouseItem(ShippingD.ProductNo, SalesD.WarehouseNo, ShippingD.TotalQty, 0, 0, 0, -ShippingD.TotalQty, 0, 0, 0)
                    UpdateWarehouseItem(ShippingD.ProductNo, ShippingD.WarehouseNo, -ShippingD.TotalQty, 0, 0, 0, 0, 0, 0, 0)
                End If
                ' The line is queued after its serial and combination work, and ItemDescription is
                ' set last so the next iteration can detect a change of sales order.
                AddInsertTransactionObject(ShippingD)
                ItemDescription = ShippingD.SalesNo
            Next



            ' The header is queued only after all its lines.
            AddInsertTransactionObject(NewShipping)
            ' Each distinct sales detail is read again and rejected when its shipped quantity
            ' exceeds its total, both rounded to four places. With TotalQty 10, a QtyShipped of
            ' 10.00004 rounds to 10 and passes, while 10.0001 fails.
            For i As Integer = 0 To SalesDetailHashSet.Count - 1


                Dim TmpVar = SalesDetailHashSet(i)
                Dim SalesD = SelectObject(Of SalesDetail)(DbColumns.SalesDetailNo, SalesDetailHashSet(i), "")
                Dim Balance As Decimal = Nothing
                SalesD.QtyShipped = RoundDecimal(SalesD.QtyShipped, 4)
                SalesD.TotalQty = RoundDecimal(SalesD.TotalQty, 4)
                If SalesD.QtyShipped > SalesD.TotalQty Then
                    RollBack()
                    OnErrorOccured(Me, New ErrorInfo(1, NewShipping.ShippingID & " tidak bisa disimpan karena qty yang diterima melebihi total qty", ErrorInfo.ErrorType.Critical))
                    Return False
                End If
            Next
            ' Shipping status is refreshed once per distinct sales order touched by this shipping.
            For i As Integer = 0 To SalesHashSet.Count - 1
                UpdateSalesShippingStatus(SalesHashSet(i))
            Next
            ' Writes the customer log for the last group of lines, which the loop leaves pending.
            ' On update, the old-log delete is queued first if no earlier group did so.
            If ItemDescription <> "" Then
                Dim Sales = SelectObject(Of Sales)(DbColumns.SalesNo, ItemDescription, "")
                If Not Sales Is Nothing Then
                    If Not NewShipping.Description Is Nothing Then
                        CustomerLogDescription &= vbCrLf & "catatan : " & NewShipping.Description
                    End If
                    If IsCommit Then
                        Dim CustomerLog = InsertCustomerLog(Sales.CustomerNo, NewShipping.ShippingNo, NewShipping.ShippingID, NewShipping.ShippingDate, EnumSource.Shipping, CustomerLogDescription)
                        AddInsertTransactionObject(CustomerLog)
                    Else
                        Dim CustomerLog = InsertCustomerLog(Sales.CustomerNo, NewShipping.ShippingNo, NewShipping.ShippingID, NewShipping.ShippingDate, EnumSource.Shipping, CustomerLogDescription)
                        If Not CustomerLogsCleared Then
                            AddDeleteQuery(DbTable.CustomerLogs, DbColumns.RefNo & " = '" & Replace(NewShipping.ShippingNo, "'", "''") & "' AND " & DbColumns.SourceNo & " = " & ModuleItemTypes.Shipping)
                            CustomerLogsCleared = True
                        End If
                        AddInsertTransactionObject(CustomerLog)
                    End If
                End If
            End If

            ' Commit runs for both values of IsCommit.
            Commit()
            Return True
        Catch ex As Exception
            ' Any exception rolls back, reports error 45 and falls through to return False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(45, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Reverses a stored shipping by giving each line's product, warehouse and serial-number
    ''' quantities the opposite of the changes SaveShipping2 applied, and lowering QtyShipped on the
    ''' sales detail. The serial, line and header rows are then deleted and sales shipping statuses
    ''' refreshed. OldObject receives the XML snapshot of the shipping before deletion. Returns
    ''' False when authorization fails or an exception is caught.
    ''' </summary>
    Public Function DeleteShipping(ByVal EditedShipping As Shipping, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean

        ' Only a committing call checks delete authorization; a refused call returns before any
        ' transaction starts.
        If IsCommit Then

            If Not CheckDeleteAuthorization(ModuleItemTypes.Shipping, Nothing) Then
                Return False
            End If
            ' Queued before the transaction begins. It removes the customer logs recorded under
            ' the Shipping source for this shipping number.
            AddDeleteQuery(DbTable.CustomerLogs, DbColumns.RefNo & " = '" & Replace(EditedShipping.ShippingNo, "'", "''") & "' AND " & DbColumns.SourceNo & " = " & EnumSource.Shipping)

        End If

        Try
            ' Unlike SaveShipping2, a transaction is begun whatever IsCommit is.
            BeginTransaction(_TransactionIsoLevel)
            OldObject = GetOldObjectXML(EditedShipping.ShippingNo, EnumSource.Shipping)
            Dim SalesHashSet As New List(Of String)
            ' Lines are read from the database rather than passed in.
            Dim ListShippingD = SelectTable(Of ShippingDetail)(DbColumns.ShippingNo & "='" & Replace(EditedShipping.ShippingNo, "'", "''") & "'", -1, "")
            For i As Integer = 0 To ListShippingD.Count - 1
                Dim ShippingD = ListShippingD(i)
                ShippingD.Qty = RoundDecimal(ShippingD.Qty, 4)
                ' TotalQty is recomputed from the stored Qty and ConvertionValue, so Qty 2 with
                ' ConvertionValue 12 restores 24 base units.
                ShippingD.TotalQty = RoundDecimal(ShippingD.Qty * ShippingD.ConvertionValue, 4)

                ' SalesNo is added without a duplicate check, so a sales order with several lines
                ' on this shipping has its status refreshed once per line.
                SalesHashSet.Add(ShippingD.SalesNo)
                UpdateProductQty(ShippingD.ProductNo, 0, 0, 0, 0, 0, ShippingD.TotalQty, 0, 0, Nothing, Nothing)
                Dim SalesD = SelectObject(Of SalesDetail)(DbColumns.SalesDetailNo, ShippingD.SalesDetailNo, "")
                ' Mirrors the save path with signs flipped. The same warehouse gets the quantity
                ' back in the seventh argument. With different warehouses, the sales detail's
                ' warehouse loses it in the third argument and regains it in the seventh, and the
                ' shipping warehouse regains it in the third.
                If SalesD.WarehouseNo = ShippingD.WarehouseNo Then
                    UpdateWarehouseItem(ShippingD.ProductNo, ShippingD.WarehouseNo, 0, 0, 0, 0, ShippingD.TotalQty, 0, 0, 0)
                Else
                    UpdateWarehouseItem(ShippingD.ProductNo, SalesD.WarehouseNo, -ShippingD.TotalQty, 0, 0, 0, ShippingD.TotalQty, 0, 0, 0)
                    UpdateWarehouseItem(ShippingD.ProductNo, ShippingD.WarehouseNo, ShippingD.TotalQty, 0, 0, 0, 0, 0, 0, 0)
                End If
                ' Lowers QtyShipped by the same base-unit quantity the save path added.
                AddIncrementUpdate(DbTable.SalesDetail, DbColumns.QtyShipped, DbColumns.SalesDetailNo, ShippingD.SalesDetailNo, -ShippingD.TotalQty)
                Dim Prod = SelectObject(Of Product)(DbColumns.ProductNo, ShippingD.ProductNo, "")
                ' Serial-number quantities are restored only for products controlled by serial
                ' number or unique serial number, using the ShippingSN rows read by
                ' ShippingDetailNo.
                If Prod.ProductControlTypeNo = EnumProductControlType.SerialNumber Or Prod.ProductControlTypeNo = EnumProductControlType.UniqueSerialNumber Then
                    Dim ListSN = SelectTable(Of ShippingSN)(DbColumns.ShippingDetailNo & "='" & Replace(ShippingD.ShippingDetailNo, "'", "''") & "'", -1, "")
                    For j As Integer = 0 To ListSN.Count - 1
                        Dim ShippingSN = ListSN(j)
                        ShippingSN.Qty = RoundDecimal(ShippingSN.Qty, 4)
                        If SalesD.WarehouseNo = ShippingD.WarehouseNo Then
                            UpdateProductSNWarehouse(ShippingSN.ProductSerialNumberNo, ShippingD.WarehouseNo, 0, 0, 0, 0, ShippingSN.Qty, 0, 0, 0)

                        Else
                            UpdateProductSNWarehouse(ShippingSN.ProductSerialNumberNo, SalesD.WarehouseNo, -ShippingSN.Qty, 0, 0, 0, ShippingSN.Qty, 0, 0, 0)
                            UpdateProductSNWarehouse(ShippingSN.ProductSerialNumberNo, ShippingD.WarehouseNo, ShippingSN.Qty, 0, 0, 0, 0, 0, 0, 0)
                        End If
                        UpdateSNQty(ShippingSN.ProductSerialNumberNo, 0, 0, 0, 0, 0, ShippingSN.Qty, 0, 0, Nothing, Nothing)
                    Next
                End If
            Next
            ' Child rows are queued for deletion before the header, serial rows first.
            AddDeleteQuery(DbTable.ShippingSN, DbColumns.ShippingNo, EditedShipping.ShippingNo)
            AddDeleteQuery(DbTable.ShippingDetails, DbColumns.ShippingNo, EditedShipping.ShippingNo)
            AddDeleteTransactionObject(EditedShipping)

            For i As Integer = 0 To SalesHashSet.Count - 1
                UpdateSalesShippingStatus(SalesHashSet(i))
            Next

            ' Only a committing call writes the delete log and commits. Otherwise True is returned
            ' with the work still inside the transaction begun above.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedShipping.ShippingNo, EditedShipping.ShippingID, EnumSource.Shipping, "Shipping", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            ' Any exception rolls back and reports error 46 before returning False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(46, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
        Return False
    End Function

#End Region
End Class
End Namespace
