' Saves and deletes shipping, supplier down payment and purchase requisition documents by queuing
' their rows and then running a stored procedure that takes only the document number as a
' parameter. Save methods write an action log, normalise each detail line's quantity and unit
' against products and units loaded once for the whole document, bulk insert the details and queue
' the header. After that they run the procedure. Delete methods check their preconditions and
' authorization when IsCommit is True, store the current record as XML in the ByRef OldObject, run
' the delete procedure and log it. Each save and delete method rolls back and raises
' OnErrorOccured with its own error number on any exception, and then returns False. The shipping
' save also re-reads the affected sales lines after its procedure and rolls back if any line is
' shipped beyond its ordered quantity.
Imports System.Data.SqlClient
Imports System.Data.Common
Imports ZENTAVIO.Common
Imports System.ComponentModel
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Xml.Linq
Imports ZENTAVIO.AlriVio.Authentication
Imports CalcEngine

Namespace AlriVio
    Partial Public Class Query
        Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Properties"
#End Region

#Region "Functions"
        ''' <summary>
        ''' When IsCommit is True, this method opens its own transaction at _TransactionIsoLevel and
        ''' logs an Insert. Otherwise it begins no transaction and logs an Update. It returns True
        ''' after Commit, and False when a sales line ends up over-shipped or when any step throws.
        ''' </summary>
        Public Function SaveShippingWithSP(ByVal NewShipping As Shipping, ByVal ShippingDetail As List(Of ShippingDetail), ByVal ProductSN As List(Of ProductSerialNumberInherit), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
            If IsCommit Then
            End If

            Try
                If IsCommit Then
                    BeginTransaction(_TransactionIsoLevel)
                    ' The action log is written before any shipping rows are queued, and the
                    ' caller's OldObject goes into it unchanged.
                    InsertLog(EnumActionType.Insert, NewShipping.ShippingNo, NewShipping.ShippingID, EnumSource.Shipping, "Shipping", , OldObject)
                Else
                    InsertLog(EnumActionType.Update, NewShipping.ShippingNo, NewShipping.ShippingID, EnumSource.Shipping, "Shipping", , OldObject)
                End If

                ' Distinct sales numbers met in the details, built with a linear duplicate check
                ' per line.
                Dim AllSalesNo As New List(Of String)

                ' Distinct sales detail numbers; after the stored procedure runs, each one is
                ' re-read and checked against its ordered quantity.
                Dim AllSalesDetailNo As New List(Of String)

                ' msg collects the text of the customer log entry: dates, shipment name, one part
                ' per line with its serial numbers, then the description.
                Dim msg As String = "Shipping Date : " & NewShipping.ShippingDate.Date
                If NewShipping.ShipmentNo IsNot Nothing Then
                    ' The shipment name is added only when ShipmentNo is set and a matching
                    ' Shipment row exists; otherwise the "via" part is left out.
                    Dim sh As Shipment = SelectObject(Of Shipment)(DbColumns.ShipmentNo, NewShipping.ShipmentNo, "")
                    If sh IsNot Nothing Then
                        msg &= " Shipping Via : " & sh.ShipmentName
                    End If
                End If
                msg &= " Ship Date : " & NewShipping.ShipDate.Date & vbCrLf & "Dengan Detail : "

                'bikin list product
                Dim AllProductNos() As String = (From SD In ShippingDetail Select SD.ProductNo).ToArray
                ' Products and units for every line are loaded in one batch, so the loop below
                ' filters them in memory instead of querying once per line.
                Dim AllProducts As List(Of Product) = SelectProductsFromSource(AllProductNos)
                Dim AllProductUnits As List(Of ProductUnit) = SelectProductsUnitFromSource(AllProductNos)
                AllProductNos = Nothing

                Dim NewShippingSN As New List(Of ShippingSN)

                'insert tiap detail
                For i = 0 To ShippingDetail.Count - 1

                    'Hitung Qty dan TotalQty
                    ShippingDetail(i).Qty = RoundDecimal(ShippingDetail(i).Qty)

                    'Select produk yang lagi di proses
                    Dim SelectedProduct As Product = Nothing
                    ' Takes the first product whose ProductNo matches the line; SelectedProduct
                    ' stays Nothing when none matches.
                    Dim SelectedProducts = From item In AllProducts
                                           Where item.ProductNo = ShippingDetail(i).ProductNo
                                           Select item
                    If SelectedProducts IsNot Nothing AndAlso SelectedProducts.Count > 0 Then
                        SelectedProduct = SelectedProducts(0)
                    End If

                    Dim SelectedUnits = (From item In AllProductUnits
                                         Where item.ProductNo = ShippingDetail(i).ProductNo
                                         Select item).ToList

                    ' A blank unit is replaced by the product's base unit with a conversion factor
                    ' of 1.
                    If ShippingDetail(i).UnitName.Trim = "" Then
                        ShippingDetail(i).UnitName = SelectedProduct.Unit
                        ShippingDetail(i).ConvertionValue = 1
                    Else
                        ' The base-unit comparison ignores case. Other units are matched exactly
                        ' against this product's ProductUnit rows. An unmatched unit keeps its
                        ' name with factor 1, whereas the requisition save swaps it for the base
                        ' unit.
                        If ShippingDetail(i).UnitName.ToUpper = SelectedProduct.Unit.ToUpper Then
                            ShippingDetail(i).ConvertionValue = 1
                        Else
                            Dim selectedProductUnits = From a In SelectedUnits
                                                       Where a.UnitName = ShippingDetail(i).UnitName
                                                       Select a
                            If selectedProductUnits.Count > 0 Then
                                ShippingDetail(i).ConvertionValue = selectedProductUnits.ToList(0).ConvertionValue
                            Else
                                ShippingDetail(i).ConvertionValue = 1
                            End If
                        End If
                    End If

                    ' Adds the line's sales number only if it is not already in the list, so a
                    ' sales order shared by several lines is listed once.
                    If (From a In AllSalesNo
                        Where a = ShippingDetail(i).SalesNo
                        Select a).Count = 0 Then
                        AllSalesNo.Add(ShippingDetail(i).SalesNo)
                    End If
                    ' The same de-duplication for sales detail numbers; two shipping lines from
                    ' one sales line produce one later check.
                    If (From a In AllSalesDetailNo
                        Where a = ShippingDetail(i).SalesDetailNo
                        Select a).Count = 0 Then
                        AllSalesDetailNo.Add(ShippingDetail(i).SalesDetailNo)
                    End If

                    ' TotalQty is the base-unit quantity rounded to 4 places. For example, Qty 2.5
                    ' in a unit with ConvertionValue 12 gives 30.
                    ShippingDetail(i).TotalQty = RoundDecimal(ShippingDetail(i).Qty * ShippingDetail(i).ConvertionValue, 4)

                    'insert history
                    msg &= vbCrLf & " Shipping Product : " & ShippingDetail(i).ProductName & " Jumlah Qty : " & ShippingDetail(i).TotalQty.ToString(MySettings.CurrencyFormat)
                    ' The unit name is appended to the history text only when it is not blank.
                    If ShippingDetail(i).UnitName.Trim <> "" AndAlso ShippingDetail(i).UnitName IsNot Nothing Then
                        msg &= " " & ShippingDetail(i).UnitName
                    End If

                    Dim sds As SalesDetail = SelectObject(Of SalesDetail)(DbColumns.SalesDetailNo, ShippingDetail(i).SalesDetailNo, "")

                    'inherit data serial number
                    If ProductSN IsNot Nothing Then
                        Dim CurrentLOPrd As Integer = 1
                        ' Serial entries belong to this line when their DetailNo equals the line's
                        ' ShippingDetailNo, so the caller must fill ShippingDetailNo before
                        ' calling. When ProductSN is Nothing, no serial rows are made.
                        Dim NewLOQty As List(Of ProductSerialNumberInherit) = (From itl In ProductSN
                                                        Where itl.DetailNo = ShippingDetail(i).ShippingDetailNo
                                                        Select itl).ToList

                        For iTL = 0 To NewLOQty.Count - 1
                            Dim SNItem As ProductSerialNumberInherit = NewLOQty(iTL)
                            ' Rounds the quantity on the caller's own serial object before copying
                            ' it.
                            SNItem.Qty = RoundDecimal(SNItem.Qty)

                            ' One ShippingSN row per serial entry. Each carries the shipping
                            ' number, so the procedure keyed by ShippingNo can reach it.
                            Dim nitl2 As New ShippingSN
                            nitl2.ShippingNo = NewShipping.ShippingNo
                            nitl2.ShippingDetailNo = ShippingDetail(i).ShippingDetailNo
                            nitl2.ProductSerialNumberNo = SNItem.ProductSerialNumberNo
                            nitl2.Qty = SNItem.Qty
                            NewShippingSN.Add(nitl2)

                            ' Serial numbers are added to the history text only when present.
                            If nitl2.ProductSerialNumberNo IsNot Nothing Then msg &= " Serial Number : " & nitl2.ProductSerialNumberNo
                        Next
                    End If

                Next
                ' Details are inserted in one bulk call after the loop, carrying the unit,
                ' conversion value and TotalQty computed above.
                If ShippingDetail IsNot Nothing AndAlso ShippingDetail.Count > 0 Then BulkInsertObject(ShippingDetail.ToArray)
                ' Serial rows are bulk inserted only when at least one was built.
                If NewShippingSN IsNot Nothing AndAlso NewShippingSN.Count > 0 Then BulkInsertObject(NewShippingSN.ToArray)

                ' The header is queued after its detail and serial rows.
                AddInsertTransactionObject(NewShipping)
                ' The description, when present, closes the customer log text.
                If NewShipping.Description IsNot Nothing Then msg &= vbCrLf & "catatan : " & NewShipping.Description

                'insert customer log
                If IsCommit Then
                    ' On a first save (IsCommit True), a new customer log entry holding msg is
                    ' queued.
                    Dim NewCustomerLog As CustomerLog = InsertCustomerLog(NewShipping.CustomerNo, NewShipping.ShippingNo, NewShipping.ShippingID, NewShipping.ShippingDate, EnumSource.Shipping, msg)
                    AddInsertTransactionObject(NewCustomerLog)
                Else
                    ' On a re-save, earlier customer log rows with this shipping number as RefNo
                    ' and the Shipping source are deleted first, so history is replaced rather
                    ' than duplicated. Single quotes in ShippingNo are doubled for the SQL
                    ' literal.
                    Dim NewCustomerLog As CustomerLog = InsertCustomerLog(NewShipping.CustomerNo, NewShipping.ShippingNo, NewShipping.ShippingID, NewShipping.ShippingDate, EnumSource.Shipping, msg)
                    AddDeleteQuery(DbTable.CustomerLogs, DbColumns.RefNo & " = " & "'" & Replace(NewShipping.ShippingNo, "'", "''") & "' AND " & DbColumns.SourceNo & " = " & EnumSource.Shipping)
                    AddInsertTransactionObject(NewCustomerLog)
                End If

                'execute the storeprocedure
                Dim listOfParam As New List(Of DbParameter)
                ' The procedure's only input is the shipping number, passed as @ShippingNo.
                Dim salesNo As SqlClient.SqlParameter = New SqlClient.SqlParameter("@ShippingNo", NewShipping.ShippingNo)
                listOfParam.Add(salesNo)

                ' The procedure is keyed only by ShippingNo, so every row queued above must
                ' already carry that number. It posts the shipping, so the check below reads
                ' the raised QtyShipped.
                ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SaveShippingWithSP, listOfParam.ToArray, True)

                ' All affected sales detail lines are re-read in a single IN query after the
                ' procedure runs. Each number has its single quotes doubled.
                Dim saldt As List(Of SalesDetail) = SelectTable(Of SalesDetail)(DbColumns.SalesDetailNo & " IN ('" & String.Join("','", (From n In AllSalesDetailNo Select Replace(n, "'", "''")).ToArray()) & "')")

                For iSales = 0 To AllSalesDetailNo.Count - 1
                    ' Takes the first row read for this number; if no row came back, indexing (0)
                    ' throws and the Catch rolls back with error 45.
                    Dim sds As SalesDetail = (From f In saldt
                                                Where f.SalesDetailNo = AllSalesDetailNo(iSales)
                                                Select f).ToList()(0)

                    Dim totalkirim As Decimal = 0
                    ' Both sides are rounded the same way before they are compared.
                    sds.TotalQty = RoundDecimal(sds.TotalQty)
                    sds.QtyShipped = RoundDecimal(sds.QtyShipped)

                    ' Shipping exactly the ordered amount passes. For example, TotalQty 10 with
                    ' QtyShipped 12 rolls back, raises error 1 and returns False before Commit.
                    If sds.QtyShipped > sds.TotalQty Then
                        RollBack()
                        OnErrorOccured(Me, New ErrorInfo(1, NewShipping.ShippingID & " tidak bisa disimpan karena qty yang diterima melebihi total qty", ErrorInfo.ErrorType.Critical))
                        Return False
                    End If
                Next

                ' This is reached only when every sales detail line passed the shipped-quantity
                ' check.
                Commit()
                Return True
            Catch ex As Exception
                ' The function then ends without a Return, so it returns the Boolean default,
                ' False.
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(45, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function

        ''' <summary>
        ''' Authorization is checked only when IsCommit is True. The transaction is always begun
        ''' here, but Commit and the delete log happen only when IsCommit is True.
        ''' </summary>
        Public Function DeleteShippingWithSP(ByVal EditedShipping As Shipping, ByRef OldOBject As XElement, ByVal IsCommit As Boolean) As Boolean
            Dim UserValid As User = Nothing
            If IsCommit AndAlso CheckDeleteAuthorization(ModuleItemTypes.Shipping, UserValid) = False Then
                Return False
            End If

            Try
                BeginTransaction(_TransactionIsoLevel)
                ' Loads the stored record as XML into the ByRef OldOBject before deletion, so the
                ' caller and the delete log receive what was removed.
                OldOBject = GetOldObjectXML(EditedShipping.ShippingNo, Query.EnumSource.Shipping)

                Dim AllSalesNo As New List(Of String)
                ' Reads this shipping's detail lines inside the transaction, before the procedure
                ' runs.
                Dim SDs As List(Of ShippingDetail) = SelectTable(Of ShippingDetail)(DbColumns.ShippingNo & "='" & Replace(EditedShipping.ShippingNo, "'", "''") & "'")

                Dim listOfParam As New List(Of DbParameter)
                Dim delNo As SqlClient.SqlParameter = New SqlClient.SqlParameter("@ShippingNo", EditedShipping.ShippingNo)
                listOfParam.Add(delNo)
                ' The stored procedure performs the delete itself, keyed only by @ShippingNo.
                ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteShippingWithSP, listOfParam.ToArray, True)

                If IsCommit Then
                    ' The delete log is written after the procedure and before Commit, so both
                    ' succeed or fail together.
                    InsertLog(EnumActionType.Delete, EditedShipping.ShippingNo, EditedShipping.ShippingID, EnumSource.Shipping, "Shipping", , OldOBject)
                    Commit()
                End If

                Return True
            Catch ex As Exception
                RollBack()
                ' Error 46 marks a failed shipping delete; False comes from the default return.
                OnErrorOccured(Me, New ErrorInfo(46, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function

        ''' <summary>
        ''' This method begins a transaction with the default isolation level, without
        ''' _TransactionIsoLevel. The log action is Insert when IsCommit is True and Update
        ''' otherwise. Commit is called on every path that gets past the procedure.
        ''' </summary>
        Public Function SaveSupplierDPWithSP(ByVal NewSupplierDP As SupplierDownPayment, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
            If IsCommit Then
            End If

            Try
                If IsCommit Then
                    BeginTransaction()
                    InsertLog(EnumActionType.Insert, NewSupplierDP.SupplierDownPaymentNo, NewSupplierDP.SupplierDownPaymentID, EnumSource.PurchaseDP, "DP Beli", , OldObject)
                Else
                    InsertLog(EnumActionType.Update, NewSupplierDP.SupplierDownPaymentNo, NewSupplierDP.SupplierDownPaymentID, EnumSource.PurchaseDP, "DP Beli", , OldObject)
                End If
                ' Reads the supplier row with _XLOCK inside the transaction before any amounts are
                ' changed.
                Dim TmpSupplier As Supplier = SelectObject(Of Supplier)(DbColumns.SupplierNo, NewSupplierDP.SupplierNo, _XLOCK)
                ' TotalDP is rounded before both the remaining-amount calculation and the insert
                ' use it.
                NewSupplierDP.TotalDP = RoundDecimal(NewSupplierDP.TotalDP)
                If Not NewSupplierDP.IsChequeVoid Then
                    Dim nPurID = 1

                    Dim totaldp As Decimal = RoundDecimal(NewSupplierDP.TotalDP * NewSupplierDP.CurrencyConvertion)

                    Dim dptop As Double = SelectRecord("Sum", DbTable.PurchaseDownPayment, DbColumns.DPInput, DbColumns.SupplierDownPaymentNo, NewSupplierDP.SupplierDownPaymentNo)
                    Dim dppaid As Double = SelectRecord("Sum", DbTable.SupplierPaymentDP, DbColumns.DPInput, DbColumns.SupplierDownPaymentNo, NewSupplierDP.SupplierDownPaymentNo)
                    ' The remaining amount is TotalDP minus DPInput already used from this down
                    ' payment in purchase down payments and supplier payments. It is computed in
                    ' Double and converted back to Decimal. For example, 1000 − 200 − 300 gives
                    ' 500.
                    NewSupplierDP.DPLeft = CDec(CDbl(NewSupplierDP.TotalDP) - dppaid - dptop)

                    Dim AllSupplierDPP As List(Of SupplierPaymentDP) = SelectTable(Of SupplierPaymentDP)(DbColumns.SupplierDownPaymentNo & "='" & Replace(NewSupplierDP.SupplierDownPaymentNo, "'", "''") & "'")
                    ' A non-void down payment is queued with the DPLeft just computed.
                    AddInsertTransactionObject(NewSupplierDP)

                    Dim totalPotDP As Decimal = 0
                    Dim totalDPAmount As Decimal = 0
                Else
                    ' A void cheque leaves nothing to use, so DPLeft is forced to 0 and only the
                    ' cheque amount, when present, is rounded.
                    NewSupplierDP.DPLeft = 0
                    If NewSupplierDP.ChequeAmount IsNot Nothing Then
                        NewSupplierDP.ChequeAmount = RoundDecimal(NewSupplierDP.ChequeAmount)
                    End If
                    AddInsertTransactionObject(NewSupplierDP)
                End If
                'execute the storeprocedure
                Dim listOfParam As New List(Of DbParameter)
                Dim sdpNo As SqlClient.SqlParameter = New SqlClient.SqlParameter("@SupplierDPNO", NewSupplierDP.SupplierDownPaymentNo)
                listOfParam.Add(sdpNo)
                ' PostDownPayment is called with 1 before the procedure; the delete method calls
                ' it with -1 on the same object.
                PostDownPayment(NewSupplierDP, False, 1)

                ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SaveSupplierDPWithSP, listOfParam.ToArray, True)

                'commit
                Commit()
                Return True
            Catch ex As Exception
                RollBack()
                ' Error 49 marks a failed down payment save; the function then returns False.
                OnErrorOccured(Me, New ErrorInfo(49, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function

        ''' <summary>
        ''' When IsCommit is True, this method refuses to delete a down payment that is reconciled
        ''' or, unless its cheque is void, partly used. For example, TotalDP 1000 with DPLeft 400 is
        ''' refused. Authorization is checked last. All three checks return False before any
        ''' transaction starts.
        ''' </summary>
        Public Function DeleteSupplierDPWithSP(ByVal EditedDP As SupplierDownPayment, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
            Dim UserValid As User = Nothing
            If IsCommit Then
                If EditedDP.ReconciledDate IsNot Nothing Then
                    OnErrorOccured(Me, New ErrorInfo(1, "DP " & EditedDP.SupplierDownPaymentID & " tidak bisa dihapus karena sudah di rekonsiliasi", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                If Not EditedDP.IsChequeVoid Then
                    If EditedDP.DPLeft <> EditedDP.TotalDP Then
                        OnErrorOccured(Me, New ErrorInfo(1, "DP " & EditedDP.SupplierDownPaymentID & " tidak bisa dihapus karena sudah di pakai", ErrorInfo.ErrorType.Critical))
                        Return False
                    End If
                End If

                If CheckDeleteAuthorization(ModuleItemTypes.DPPembelian, UserValid) = False Then
                    Return False
                End If
            End If

            Try
                BeginTransaction()
                ' Stores the current record as XML in OldObject before anything is deleted.
                OldObject = GetOldObjectXML(EditedDP.SupplierDownPaymentNo, Query.EnumSource.PurchaseDP)

                ' Reloads the down payment from the database with _XLOCK. Later steps use the
                ' stored amounts, not the caller's copy. If the row is gone, PostDownPayment and
                ' the procedure are skipped.
                EditedDP = SelectObject(Of SupplierDownPayment)(DbColumns.SupplierDownPaymentNo, EditedDP.SupplierDownPaymentNo, _XLOCK)
                If EditedDP IsNot Nothing Then
                    Dim listOfParam As New List(Of DbParameter)
                    Dim delNo As SqlClient.SqlParameter = New SqlClient.SqlParameter("@SupplierDPNO", EditedDP.SupplierDownPaymentNo)
                    listOfParam.Add(delNo)
                    ' Posts with -1, the counterpart of the 1 used when saving.
                    PostDownPayment(EditedDP, False, -1)

                    ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteSupplierDPWithSP, listOfParam.ToArray, True)

                End If

                If IsCommit Then
                    ' The delete log uses the reloaded object and is written inside the
                    ' transaction before Commit.
                    InsertLog(EnumActionType.Delete, EditedDP.SupplierDownPaymentNo, EditedDP.SupplierDownPaymentID, EnumSource.PurchaseDP, "DP Beli", , OldObject)
                    Commit()
                End If

                Return True
            Catch ex As Exception
                RollBack()
                ' Error 50 marks a failed down payment delete.
                OnErrorOccured(Me, New ErrorInfo(50, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function

        ''' <summary>
        ''' Same unit rules as shipping, except that an unknown unit is replaced by the base unit.
        ''' Order totals and the closed flag are recomputed from the database before the bulk
        ''' insert, and the status from the lines (UpdatePQStatus). Errors raise error 47.
        ''' </summary>
        Public Function SavePurchaseRequisitionWithSP(ByVal NewPO As PurchaseRequisition, ByVal PODetails As List(Of PurchaseRequisitionDetail), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
            If IsCommit Then
            End If

            Try

                ' The isolation level and the Insert/Update choice of log action follow the
                ' shipping save.
                If IsCommit Then
                    BeginTransaction(_TransactionIsoLevel)
                    InsertLog(EnumActionType.Insert, NewPO.PurchaseRequisitionNo, NewPO.PurchaseRequisitionID, EnumSource.PurchaseRequisition, "Permintaan Pembelian", , OldObject)
                Else
                    InsertLog(EnumActionType.Update, NewPO.PurchaseRequisitionNo, NewPO.PurchaseRequisitionID, EnumSource.PurchaseRequisition, "Permintaan Pembelian", , OldObject)

                End If

                Dim nPurID = 1

                'bikin list product
                Dim AllProductNos() As String = (From i In PODetails Select i.ProductNo).ToArray
                ' Products and units are loaded once for all lines, as in the shipping save.
                Dim AllProducts As List(Of Product) = SelectProductsFromSource(AllProductNos)
                Dim AllProductUnits As List(Of ProductUnit) = SelectProductsUnitFromSource(AllProductNos)
                AllProductNos = Nothing

                'insert tiap detail
                For i = 0 To PODetails.Count - 1

                    'Hitung Qty, TotalQty dan QtyOrder 
                    PODetails(i).Qty = RoundDecimal(PODetails(i).Qty)

                    'Select produk yang lagi di proses
                    Dim SelectedProduct As Product = Nothing
                    Dim SelectedProducts = From item In AllProducts
                                           Where item.ProductNo = PODetails(i).ProductNo
                                           Select item
                    If SelectedProducts IsNot Nothing AndAlso SelectedProducts.Count > 0 Then
                        SelectedProduct = SelectedProducts(0)
                    End If

                    'Select Unit yang lagi di proses
                    Dim SelectedUnits = (From item In AllProductUnits
                                         Where item.ProductNo = PODetails(i).ProductNo
                                         Select item).ToList
                    ' A blank unit takes the product's base unit with factor 1; the base-unit
                    ' comparison below ignores case.
                    If PODetails(i).UnitName.Trim = "" Then
                        PODetails(i).UnitName = SelectedProduct.Unit
                        PODetails(i).ConvertionValue = 1
                    Else
                        If PODetails(i).UnitName.ToUpper = SelectedProduct.Unit.ToUpper Then
                            PODetails(i).ConvertionValue = 1
                        Else
                            Dim SelectedProductUnits = From item In SelectedUnits
                                                       Where item.UnitName = PODetails(i).UnitName
                                                       Select item
                            If SelectedProductUnits.Count > 0 Then
                                PODetails(i).ConvertionValue = SelectedProductUnits.ToList(0).ConvertionValue
                            Else
                                PODetails(i).UnitName = SelectedProduct.Unit
                                PODetails(i).ConvertionValue = 1
                            End If
                        End If
                    End If

                    ' Unlike shipping, TotalQty is rounded with RoundDecimal's default precision.
                    ' For example, Qty 3 with ConvertionValue 12 gives 36.
                    PODetails(i).TotalQty = RoundDecimal(PODetails(i).ConvertionValue * PODetails(i).Qty)

                    ' QtyOrder is the sum of TotalQty over purchase order lines linked to this
                    ' requisition line, so any value the caller sent is overwritten.
                    PODetails(i).QtyOrder = RoundDecimal(SelectRecord("Sum", DbTable.PurchaseOrderDetail, DbColumns.TotalQty,
                                                                            DbColumns.PurchaseRequisitionDetailNo, PODetails(i).PurchaseRequisitionDetailNo))
                    ' QtyReceived is recomputed the same way from the linked purchase order lines.
                    PODetails(i).QtyReceived = RoundDecimal(SUMQtyReceivedPurchaseRequisition(PODetails(i).PurchaseRequisitionDetailNo))
                    PODetails(i).QtyOrder = RoundDecimal(PODetails(i).QtyOrder)

                    'jika item berstatus not closed
                    If PODetails(i).IsClosed = False Then

                        ' Only open lines are evaluated, so a line already closed stays closed. An
                        ' open line with TotalQty 36 and QtyOrder 40 becomes closed; with QtyOrder
                        ' 20 it stays open.
                        If PODetails(i).QtyOrder >= PODetails(i).TotalQty Then
                            'closed order PO Detail
                            PODetails(i).IsClosed = True
                        Else
                            PODetails(i).IsClosed = False
                        End If
                    End If

                Next

                ' Details are bulk inserted with the recomputed quantities and closed flags.
                If PODetails IsNot Nothing AndAlso PODetails.Count > 0 Then BulkInsertObject(PODetails.ToArray)

                ' UpdatePQStatus runs after the lines are settled and before the header is queued.
                UpdatePQStatus(NewPO, False)
                AddInsertTransactionObject(NewPO)

                'execute the storeprocedure
                Dim listOfParam As New List(Of DbParameter)
                ' The procedure is keyed only by the requisition number, passed as @PRNo.
                Dim PONo As SqlClient.SqlParameter = New SqlClient.SqlParameter("@PRNo", NewPO.PurchaseRequisitionNo)
                listOfParam.Add(PONo)

                ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SavePurchaseRequisitionWithSP, listOfParam.ToArray, True)
                Commit()

                Return True
            Catch ex As Exception
                RollBack()
                ' Error 47 marks a failed requisition save; the function returns False.
                OnErrorOccured(Me, New ErrorInfo(47, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function

        ''' <summary>
        ''' The base-unit quantity received on the purchase order lines made from one requisition line.
        ''' </summary>
        Public Function SUMQtyReceivedPurchaseRequisition(ByVal PurchaseRequisitionDetailNo As String) As Decimal
            ' Sums QtyReceived over purchase order lines whose PurchaseRequisitionDetailNo
            ' matches, converted to Decimal.
            Return New Decimal(SelectRecord("Sum", DbTable.PurchaseOrderDetail, DbColumns.QtyReceived, DbColumns.PurchaseRequisitionDetailNo, PurchaseRequisitionDetailNo))
        End Function

        ''' <summary>
        ''' When IsCommit is True, a requisition that is referenced by any purchase order line is
        ''' refused before authorization is checked. The validation rule below applies whatever
        ''' IsCommit is.
        ''' </summary>
        Public Function DeletePurchaseRequisitionWithSP(ByVal EditedPO As PurchaseRequisition, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
            Dim UserValid As User = Nothing
            If IsCommit Then
                Dim AssocCountPOD As Double = 0
                ' Counts purchase order lines carrying this requisition number, reading the table
                ' with _NOLOCK; any count above 0 blocks the delete.
                AssocCountPOD = SelectRecord("Count", DbTable.PurchaseOrderDetail & _NOLOCK, DbColumns.PurchaseOrderNo, DbColumns.PurchaseRequisitionNo, EditedPO.PurchaseRequisitionNo)
                If AssocCountPOD > 0 Then
                    OnErrorOccured(Me, New ErrorInfo(1, "Permintaan Pembelian " & EditedPO.PurchaseRequisitionID & " tidak bisa dihapus karena terdapat di PO", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                If CheckDeleteAuthorization(ModuleItemTypes.PermintaanPembelian, UserValid) = False Then
                    Return False
                End If

            End If

            'saat Permintaan Pembelian sudah dilakukan validasi,
            'Yang hanya bisa menghapus adalah User yang memvalidasi
            If EditedPO.HasValidate AndAlso EditedPO.ValidateBy <> _LoginUser.UserName Then
                ' Error 0 is raised and nothing is deleted; this happens before any transaction
                ' starts.
                OnErrorOccured(Me, New ErrorInfo(0, "Data sudah divalidasi", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            Try
                BeginTransaction(_TransactionIsoLevel)
                ' Stores the current requisition as XML in OldObject before the procedure removes
                ' it.
                OldObject = GetOldObjectXML(EditedPO.PurchaseRequisitionNo, Query.EnumSource.PurchaseRequisition)

                'execute the storeprocedure
                Dim listOfParam As New List(Of DbParameter)
                Dim PRNo As SqlClient.SqlParameter = New SqlClient.SqlParameter("@PRNo", EditedPO.PurchaseRequisitionNo)
                listOfParam.Add(PRNo)

                ' The stored procedure performs the delete, keyed by @PRNo.
                ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeletePurchaseRequisitionWithSP, listOfParam.ToArray, True)

                If IsCommit Then
                    ' As in the other deletes, the log and Commit happen only when IsCommit is
                    ' True.
                    InsertLog(EnumActionType.Delete, EditedPO.PurchaseRequisitionNo, EditedPO.PurchaseRequisitionID, EnumSource.PurchaseRequisition, "Permintaan Pembelian", , OldObject)
                    Commit()
                End If

                Return True
            Catch ex As Exception
                RollBack()
                ' Error 48 marks a failed requisition delete.
                OnErrorOccured(Me, New ErrorInfo(48, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End Function
#End Region

    End Class
End Namespace
