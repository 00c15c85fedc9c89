' Saves a shipment against sales orders inside a database transaction and writes an audit log and
' a customer log entry for it. Each shipping detail line has its quantity converted to the
' product's base unit, then drives serial-number, product and warehouse stock decreases and an
' increment of the sales detail's shipped quantity. The header, detail, serial and log objects are
' queued with the AddInsert/AddDelete helpers. Once every line is processed, the touched sales
' details are checked for over-shipping, and the affected sales orders have their shipping status
' refreshed before the commit.
Imports ZENTAVIO.AlriVio
Imports System.Transactions
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Linq
Imports System.Data.Linq
Imports System.Xml.Serialization

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework


#Region "Shipping"
    Public Function SaveShipping(ByVal NewShipping As Shipping, ByVal ShippingDetail As List(Of ShippingDetail), ByVal ProductSN As List(Of ProductSerialNumberInherit), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Try
            ' IsCommit selects new-save versus re-save: only the true branch begins a transaction
            ' here and logs an Insert, while the false branch logs an Update and replaces the old
            ' customer log further down.
            If IsCommit Then
                Me.BeginTransaction(_TransactionIsoLevel)
                InsertLog(Query.EnumActionType.Insert, NewShipping.ShippingNo, NewShipping.ShippingID, EnumSource.Shipping, "Shipping", Nothing, OldObject)
            Else
                InsertLog(Query.EnumActionType.Update, NewShipping.ShippingNo, NewShipping.ShippingID, EnumSource.Shipping, "Shipping", Nothing, OldObject)
            End If

            Dim ListSalesNo As New List(Of String)
            Dim ListSalesDetailNo As New List(Of String)

            ' Desc accumulates the customer log text, including the shipment method name when the
            ' ShipmentNo resolves to a Shipment row.
            Dim Desc As String = "Shipping Date : " & NewShipping.ShippingDate.Date
            If (NewShipping.ShipmentNo IsNot Nothing) Then
                Dim ShipType As Shipment = SelectObject(Of Shipment)(DbColumns.ShipmentNo, NewShipping.ShipmentNo, "")
                If ShipType IsNot Nothing Then
                    Desc &= " Shipping Via : " & ShipType.ShipmentName
                End If
            End If

            Desc &= " Ship Date : " & NewShipping.ShipDate.Date & vbNewLine & "Dengan Detail : "

            Dim SalesDetail As SalesDetail
            For j = 0 To ShippingDetail.Count - 1
                With ShippingDetail(j)
                    ' ConvertionValue is picked in this order: a blank unit takes the product's
                    ' base unit with value 1; a unit equal to the base unit, ignoring case, gets
                    ' 1; otherwise the first matching product unit's value is used, falling back
                    ' to 1.
                    .Qty = RoundDecimal(.Qty, 4)
                    Dim product = Me.SelectObject(Of Product)(DbColumns.ProductNo, .ProductNo, "")
                    Dim ListUnit = SelectProductUnitByProductNo(.ProductNo, "")
                    If .UnitName.Trim() = "" Then
                        .UnitName = product.Unit
                        .ConvertionValue = 1
                    ElseIf .UnitName.ToUpper() = product.Unit.ToUpper() Then
                        .ConvertionValue = 1
                    Else
                        Dim ProductUnit = ListUnit.Where(Function(c) c.UnitName.ToUpper = .UnitName.ToUpper()).Select(Function(x) x)
                        If ProductUnit.Count() > 0 Then
                            .ConvertionValue = ProductUnit.ToList()(0).ConvertionValue
                        Else
                            .ConvertionValue = 1
                        End If
                    End If

                    ' These two lists hold each SalesNo and SalesDetailNo once, so the
                    ' over-shipping check and the status update below run once per order and per
                    ' detail.
                    If (ListSalesNo.Where(Function(o) o = .SalesNo).Select(Function(o) o).Count() = 0) Then
                        ListSalesNo.Add(.SalesNo)
                    End If

                    If (ListSalesDetailNo.Where(Function(o) o = .SalesDetailNo).Select(Function(o) o).Count() = 0) Then
                        ListSalesDetailNo.Add(.SalesDetailNo)
                    End If

                    ' TotalQty is the quantity in base units; for example, Qty 2 in a unit whose
                    ' ConvertionValue is 12 gives TotalQty 24.
                    .TotalQty = RoundDecimal(.Qty * .ConvertionValue, 4)

                    Desc += vbNewLine & " Shipping Product : " & .ProductName & " Jumlah Qty : " & .TotalQty.ToString(MySettings.CurrencyFormat)
                    If Not (.UnitName.Trim() = "" OrElse .UnitName Is Nothing) Then
                        Desc &= " " & .UnitName
                    End If
                    ' The sales detail is read to compare its warehouse with the warehouse this
                    ' line ships from.
                    SalesDetail = SelectObject(Of SalesDetail)(DbColumns.SalesDetailNo, .SalesDetailNo, "")

                    If ProductSN IsNot Nothing Then
                        ' Serial numbers belong to this line when their DetailNo equals the line's
                        ' ShippingDetailNo; each one becomes a queued ShippingSN row.
                        Dim ProductSNList = (From c In ProductSN
                                             Where c.DetailNo = .ShippingDetailNo
                                             Select c).ToList
                        For i = 0 To ProductSNList.Count - 1
                            With ProductSNList(i)
                                .Qty = RoundDecimal(.Qty, 4)
                                Dim Serial As New ShippingSN
                                Serial.ShippingNo = NewShipping.ShippingNo
                                Serial.ShippingDetailNo = ShippingDetail(j).ShippingDetailNo
                                Serial.ProductSerialNumberNo = .ProductSerialNumberNo
                                Serial.Qty = .Qty
                                AddInsertTransactionObject(Serial)
                                If Serial.ProductSerialNumberNo IsNot Nothing Then
                                    Desc &= " Serial Number : " & Serial.ProductSerialNumberNo
                                End If

                                ' In the same warehouse, only the fifth quantity argument drops by
                                ' the serial qty. In a different warehouse, the order's warehouse
                                ' gets +qty in the first argument and -qty in the fifth, and the
                                ' shipping warehouse gets -qty in the first, so the first argument
                                ' nets to zero across the two.
                                If SalesDetail.WarehouseNo = ShippingDetail(j).WarehouseNo Then
                                    UpdateProductSNWarehouse(Serial.ProductSerialNumberNo, ShippingDetail(j).WarehouseNo, 0, 0, 0, 0, -Serial.Qty, 0, 0, 0)
                                Else
                                    UpdateProductSNWarehouse(Serial.ProductSerialNumberNo, SalesDetail.WarehouseNo, Serial.Qty, 0, 0, 0, -Serial.Qty, 0, 0, 0)
                                    UpdateProductSNWarehouse(Serial.ProductSerialNumberNo, ShippingDetail(j).WarehouseNo, -Serial.Qty, 0, 0, 0, 0, 0, 0, 0)
                                End If
                                UpdateSNQty(Serial.ProductSerialNumberNo, _
                                                0, _
                                                0, _
                                                0, _
                                                0, _
                                                0, _
                                                -Serial.Qty, _
                                                0, _
                                                0, _
                                                Nothing, _
                                                Nothing)

                            End With
                        Next
                    End If

                    ' QtyShipped grows by TotalQty in base units; the over-shipping check further
                    ' down depends on this queued increment.
                    Me.AddIncrementUpdate(DbTable.SalesDetail, DbColumns.QtyShipped, DbColumns.SalesDetailNo, .SalesDetailNo, .TotalQty)

                    Me.UpdateProductQty(.ProductNo, _
                                        0, _
                                        0, _
                                        0, _
                                        0, _
                                        0, _
                                        -.TotalQty, _
                                        0, _
                                        0, _
                                        Nothing, _
                                        Nothing)
                    ' The same warehouse split as for serial numbers, applied to TotalQty at
                    ' product level.
                    If SalesDetail.WarehouseNo = .WarehouseNo Then
                        Me.UpdateWarehouseItem(.ProductNo, ShippingDetail(j).WarehouseNo, 0, 0, 0, 0, -.TotalQty, 0, 0, 0)
                    Else
                        Me.UpdateWarehouseItem(.ProductNo, SalesDetail.WarehouseNo, .TotalQty, 0, 0, 0, -.TotalQty, 0, 0, 0)
                        Me.UpdateWarehouseItem(.ProductNo, .WarehouseNo, -.TotalQty, 0, 0, 0, 0, 0, 0, 0)
                    End If
                    ' The detail row is queued only after all of its stock effects have been
                    ' queued.
                    AddInsertTransactionObject(ShippingDetail(j))
                End With
            Next

            AddInsertTransactionObject(NewShipping)

            If NewShipping.Description IsNot Nothing Then
                Desc &= vbNewLine & "catatan : " & NewShipping.Description
            End If

            If IsCommit Then
                Dim inst = Me.InsertCustomerLog(NewShipping.CustomerNo, NewShipping.ShippingNo, NewShipping.ShippingID, NewShipping.ShippingDate, EnumSource.Shipping, Desc)
                Me.AddInsertTransactionObject(inst)
            Else
                Dim inst = Me.InsertCustomerLog(NewShipping.CustomerNo, NewShipping.ShippingNo, NewShipping.ShippingID, NewShipping.ShippingDate, EnumSource.Shipping, Desc)
                Me.AddDeleteQuery(DbTable.CustomerLogs, DbColumns.RefNo & " = '" & Replace(NewShipping.ShippingNo, "'", "''") & "' AND " & DbColumns.SourceNo & " = " & EnumSource.Shipping)
                Me.AddInsertTransactionObject(inst)
            End If

            Dim SOD As SalesDetail

            ' Each touched sales detail is re-read after the increments are queued, and both
            ' quantities are rounded before comparing. If QtyShipped exceeds TotalQty, for example
            ' 12 against 10, the transaction is rolled back, error 1 is raised and the save
            ' returns False.
            For j = 0 To ListSalesDetailNo.Count - 1
                SOD = SelectObject(Of SalesDetail)(DbColumns.SalesDetailNo, ListSalesDetailNo(j), "")

                SOD.TotalQty = RoundDecimal(SOD.TotalQty, 4)
                SOD.QtyShipped = RoundDecimal(SOD.QtyShipped, 4)

                If SOD.QtyShipped > SOD.TotalQty Then
                    RollBack()
                    OnErrorOccured(Me, New ErrorInfo(1, NewShipping.ShippingID & " tidak bisa disimpan karena qty yang diterima melebihi total qty", ErrorInfo.ErrorType.Critical))
                    Return False
                End If
            Next


            ' The status update runs once per distinct sales order, after all of its details have
            ' been processed.
            For j = 0 To ListSalesNo.Count - 1
                UpdateSalesShippingStatus(ListSalesNo(j))
            Next

            Commit()
            Return True
        Catch ex As Exception
            ' Any exception rolls back, reports error 45 with the exception message and returns
            ' the Boolean default, False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(45, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

End Class
End Namespace
