' Saves and deletes sales down payments and shipping records inside database transactions. The
' main data change is handed to a stored procedure that receives only the document number. The
' delete methods run their refusal checks, then BeginTransaction, capture of the old XML for the
' audit log, the stored procedure call, and finally InsertLog and Commit; any exception triggers
' RollBack and an OnErrorOccured report. The IsCommit flag decides whether checks, logging and
' commit happen inside the method. Saving a shipping also normalises units, checks stock for
' products, serial numbers and combinations, bulk inserts the rows, and queues one customer log
' per run of consecutive lines from the same sales order.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports System.Windows.Forms
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports ZENTAVIO.AlriVio.DbColumns
Imports ZENTAVIO.AlriVio.Utilities
Imports ZENTAVIO.AlriVio.Utilities.Utils
Imports ZENTAVIO.AlriVio.CustomClass
Imports IxroRel.AdoNetOOP
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Sales Down Payment"
    ''' <summary>
    ''' Returns True once the stored procedure has run. With IsCommit False the reconciliation,
    ''' usage and authorization checks, the log and the commit are all skipped, so the transaction
    ''' opened below is left uncommitted here.
    ''' </summary>
    Public Function DeleteCustomerDPWithSP(
        ByVal EditedDP As CustomerDownPayment,
        ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim Auth As User = Nothing
        If IsCommit Then
            ' A reconciled down payment is refused whatever its cheque state, before any
            ' transaction is opened.
            If EditedDP.ReconciledDate IsNot Nothing Then
                OnErrorOccured(Me, New ErrorInfo(1, "DP " & EditedDP.CustomerDownPaymentID & " tidak bisa dihapus karena sudah di rekonsiliasi", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            ' Only a non-void cheque requires the down payment to be untouched. For example,
            ' TotalDP 1000 with DPLeft 400 means 600 was used, so the delete is refused; with a
            ' void cheque this check is skipped.
            If EditedDP.IsChequeVoid = False Then
                If EditedDP.DPLeft <> EditedDP.TotalDP Then
                    OnErrorOccured(Me, New ErrorInfo(1, "DP " & EditedDP.CustomerDownPaymentID & " tidak bisa dihapus karena sudah digunakan", ErrorInfo.ErrorType.Critical))
                    Return False
                End If
            End If
            ' Authorization is checked only after both data checks pass.
            If Not CheckDeleteAuthorization(ModuleItemTypes.DPPenjualan, Auth) Then
                Return False
            End If
        End If

        Try
            BeginTransaction()

            ' Read inside the transaction and before any change, so the ByRef OldObject and the
            ' delete log hold the state prior to deletion.
            OldObject = GetOldObjectXML(EditedDP.CustomerDownPaymentNo, EnumSource.SalesDP)

            Dim ListOfParam As New List(Of DbParameter)
            Dim CustomerDPNoParam As New SqlParameter("@CustomerDPNo", EditedDP.CustomerDownPaymentNo)
            ListOfParam.Add(CustomerDPNoParam)
            ' Re-reads the down payment from the database with the _XLOCK option rather than using
            ' the edited object, and posts it with True and -1 before the stored procedure runs.
            PostDownPayment(SelectObject(Of CustomerDownPayment)(DbColumns.CustomerDownPaymentNo, EditedDP.CustomerDownPaymentNo, _XLOCK), True, -1)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteCustomerDPWithSP, ListOfParam.ToArray, True)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedDP.CustomerDownPaymentNo, EditedDP.CustomerDownPaymentID, EnumSource.SalesDP, "DP Jual", , OldObject)
                Commit()
            End If

            Return True

        Catch ex As Exception
            ' Any failure, from the posting or the stored procedure alike, rolls back everything
            ' and reports error 52; OldObject keeps whatever was assigned before the failure.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(52, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
#End Region

#Region "Shipping2"
    ''' <summary>
    ''' Details are expected grouped by sales order, because a customer log is emitted each time the
    ''' sales number changes from one line to the next. Failed stock or quantity checks roll back
    ''' and return False.
    ''' </summary>
    Public Function SaveShipping2WithSP(ByVal NewShipping As Shippings2,
                                    ByVal ShippingDetail As List(Of ShippingDetails2),
                                    ByVal ProductSN As List(Of ProductSerialNumberInherit),
                                    ByVal Combinations As List(Of ShippingDetailCombination),
                                    ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then
        End If
        Try
            ' IsCommit True opens the transaction with the configured isolation level and logs an
            ' insert; False opens none here and logs an update instead.
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewShipping.ShippingNo, NewShipping.ShippingID, EnumSource.Shipping2, "Shipping", , OldObject)
            Else
                InsertLog(EnumActionType.Update, NewShipping.ShippingNo, NewShipping.ShippingID, EnumSource.Shipping2, "Shipping", , OldObject)
            End If
            Dim ListSONo As New List(Of String)
            Dim ListSODetailNo As New List(Of String)
            ' Builds the header part of the customer log text, shared by every sales order
            ' section.
            Dim MasterDesc As String = "Shipping Date : " & NewShipping.ShippingDate.Date
            If NewShipping.ShipmentNo IsNot Nothing Then
                Dim shipping = SelectObject(Of Shipment)(DbColumns.ShipmentNo, NewShipping.ShipmentNo)
                If shipping IsNot Nothing Then
                    MasterDesc &= " Shipping Via : " & shipping.ShipmentName
                End If
            End If
            MasterDesc &= " Ship Date : " & NewShipping.ShipDate.Date & " Nama Supir : " & NewShipping.DriverName
            If NewShipping.DepartureTime IsNot Nothing Then
                MasterDesc &= " Berangkat Pada : " & NewShipping.DepartureTime
            End If
            If NewShipping.ArrivalTime IsNot Nothing Then
                MasterDesc &= " Tiba Pada : " & NewShipping.ArrivalTime
            End If

            If ShippingDetail.Count > 0 AndAlso ShippingDetail IsNot Nothing Then
                MasterDesc &= vbCrLf & "Dengan Detail : "
            End If
            ' Snapshot of the header so each sales order section restarts from it after its log is
            ' queued.
            Dim TempDesc As String = MasterDesc
            ' Holds the previous line's sales number; an empty value means no line has been
            ' processed yet.
            Dim TempSONo As String = ""
            Dim CustLogsDeleted As Boolean = False
            Dim SONoIn As String = ""
            Dim ListOfSONo = From data In ShippingDetail
                    Select data.SalesNo
            If ListOfSONo IsNot Nothing AndAlso ListOfSONo.Count > 0 Then
                ' Quotes are doubled and Nothing becomes an empty string. With no details the
                ' filter becomes IN (''), so the list of sales orders is empty.
                SONoIn = String.Join("','", ListOfSONo.Select(Function(no) If(no, "").Replace("'", "''")))
            End If
            Dim ListOfSOs As List(Of Sales) = SelectTable(Of Sales)(DbColumns.SalesNo & " IN ('" & SONoIn & "')")
            ' Products and their units are loaded once for all lines, so the loop only searches
            ' lists in memory.
            Dim ListProductNo = (From Data As ShippingDetails2 In ShippingDetail
                            Select Data.ProductNo).ToArray
            Dim ListProduct As List(Of Product) = SelectProductsFromSource(ListProductNo)
            Dim ListProductUnitAll As List(Of ProductUnit) = SelectProductsUnitFromSource(ListProductNo)
            ListProductNo = Nothing

            Dim ListSN As New List(Of ShippingSN)

            Dim ListCombination As New List(Of ShippingDetailCombination)

            Dim ProductSNIn As String = ""
            Dim ListCurrentStockSN As New List(Of ProductSerialNumber)
            ' Current serial number stock is fetched only when negative quantities are not
            ' allowed, the only case in which it is consulted.
            If ProductSN IsNot Nothing AndAlso ProductSN.Count > 0 Then
                If Not _AllowQtyMinus Then
                    Dim ListofProductSN = From data In ProductSN
                        Select data.ProductSerialNumberNo
                    ProductSNIn = String.Join("','", ListofProductSN.Select(Function(no) If(no, "").Replace("'", "''")).ToArray)
                    ListCurrentStockSN = SelectTable(Of ProductSerialNumber)(DbColumns.ProductSerialNumberNo & " IN ('" & ProductSNIn & "')")
                End If
            End If
            For ShipIndex As Integer = 0 To ShippingDetail.Count - 1
                Dim ShipD As ShippingDetails2 = ShippingDetail(ShipIndex)
                ' Quantities are kept to 4 decimals before any sum or comparison.
                ShipD.Qty = RoundDecimal(ShipD.Qty, 4)
                Dim sod As Sales = Nothing
                ' The sales header is used only to name the sales order in the log text.
                If ShipD.SalesNo IsNot Nothing AndAlso ShipD.SalesNo.Trim <> "" Then
                    Dim listso = (From Data As Sales In ListOfSOs
                                   Where Data.SalesNo = ShipD.SalesNo).ToList
                    If listso IsNot Nothing AndAlso listso.Count > 0 Then
                        sod = listso(0)
                    End If
                End If
                ' When the sales number changes, the log for the previous run is queued with its
                ' accumulated text. For example, lines for orders A, A, B queue A's log on
                ' reaching the B line; B's log is queued after the loop.
                If TempSONo <> "" Then
                    If TempSONo <> ShipD.SalesNo Then
                        Dim PrevSO As Sales = (From Data As Sales In ListOfSOs
                                               Where Data.SalesNo = TempSONo).FirstOrDefault
                        If PrevSO IsNot Nothing Then
                            If NewShipping.Description IsNot Nothing Then
                                MasterDesc &= vbCrLf & "catatan : " & NewShipping.Description
                            End If
                            If IsCommit Then
                                Me.AddInsertTransactionObject(InsertCustomerLog(PrevSO.CustomerNo, NewShipping.ShippingNo, NewShipping.ShippingID, NewShipping.ShippingDate, EnumSource.Shipping, MasterDesc))
                            Else
                                Dim CustLog As CustomerLog = InsertCustomerLog(PrevSO.CustomerNo, NewShipping.ShippingNo, NewShipping.ShippingID, NewShipping.ShippingDate, EnumSource.Shipping, MasterDesc)
                                ' On a re-save, existing customer logs for this shipping number
                                ' and source are deleted once, before the first new one is queued,
                                ' so saving again replaces the logs instead of adding to them. Single quotes are
                                ' doubled so the number stays inside the SQL literal.
                                If Not CustLogsDeleted Then
                                    AddDeleteQuery(DbTable.CustomerLogs, DbColumns.RefNo & " = '" & If(NewShipping.ShippingNo, "").Replace("'", "''") & "' AND " &
                                                    DbColumns.SourceNo & " = " & EnumSource.Shipping)
                                    CustLogsDeleted = True
                                End If
                                Me.AddInsertTransactionObject(CustLog)
                            End If
                        End If
                        ' Resets the text to the header so the next sales order's lines are not
                        ' appended to the previous order's log.
                        MasterDesc = TempDesc
                    End If
                End If

                Dim ShipProduct As Product = Nothing
                Dim FoundProducts = (From Data As Product In ListProduct
                                   Where Data.ProductNo = ShipD.ProductNo)
                If FoundProducts IsNot Nothing AndAlso FoundProducts.Count > 0 Then
                    ShipProduct = FoundProducts(0)
                End If

                Dim ProductUnits As List(Of ProductUnit) = (From data As ProductUnit In ListProductUnitAll
                                                               Where data.ProductNo = ShipD.ProductNo).ToList
                ' The conversion factor turns the entered unit into base units. An empty unit or
                ' the product's own unit, compared ignoring case, gives 1; another unit takes its
                ' ConvertionValue, and an unknown unit falls back to 1.
                If ShipD.UnitName Is Nothing OrElse ShipD.UnitName.Trim = "" Then
                    ShipD.UnitName = ShipProduct.Unit
                    ShipD.ConvertionValue = 1
                Else
                    If ShipD.UnitName.ToUpper = ShipProduct.Unit.ToUpper Then
                        ShipD.ConvertionValue = 1
                    Else
                        ' This lookup compares the unit name exactly, unlike the case-insensitive
                        ' base-unit test above.
                        Dim productunitD As IEnumerable(Of ProductUnit) = From Data As ProductUnit In ProductUnits
                                                                          Where Data.UnitName = ShipD.UnitName
                        If productunitD.Count > 0 Then
                            ShipD.ConvertionValue = productunitD.ToList(0).ConvertionValue
                        Else
                            ShipD.ConvertionValue = 1
                        End If
                    End If
                End If

                ' The stock check uses the base-unit sum over this line and every earlier detail
                ' with this product, so the last such line is checked against the full total.
                ' For example, lines of 5 and 3 for the same product are checked as 8.
                Dim QtyShipped As Decimal = (From data As ShippingDetails2 In ShippingDetail.Take(ShipIndex + 1)
                                        Where data.ProductNo = ShipD.ProductNo).Sum(Function(data) data.Qty * data.ConvertionValue)
                QtyShipped = RoundDecimal(QtyShipped)
                ' A failed product stock check rolls back the transaction opened above and stops
                ' before anything is inserted.
                If Not PassQtyMinus(ShipProduct, QtyShipped) Then
                    RollBack()
                    OnErrorOccured(Me, New ErrorInfo(1, "Shipping No " & NewShipping.ShippingID & " tidak bisa disimpan karena stok sudah 0", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                Dim isSONoUsed = From data As String In ListSONo
                            Where data = ShipD.SalesNo
                If isSONoUsed.Count = 0 Then
                    ListSONo.Add(ShipD.SalesNo)
                End If
                ' Distinct sales detail numbers in first-seen order, used after the stored
                ' procedure to re-check shipped quantities.
                Dim isSODNoUsed = From data As String In ListSODetailNo
                            Where data = ShipD.SalesDetailNo
                If isSODNoUsed.Count = 0 Then
                    ListSODetailNo.Add(ShipD.SalesDetailNo)
                End If
                ' TotalQty is in base units. For example, Qty 2 of a unit with ConvertionValue 12
                ' stores 24.
                ShipD.TotalQty = RoundDecimal(ShipD.Qty * ShipD.ConvertionValue)
                MasterDesc &= vbCrLf & " Shipping Product : " & ShipD.ProductName & " Jumlah Qty : " & ShipD.TotalQty.ToString(MySettings.CurrencyFormat)
                If ShipD.UnitName IsNot Nothing AndAlso ShipD.UnitName.Trim <> "" Then
                    MasterDesc &= " " & ShipD.UnitName
                End If
                If sod IsNot Nothing Then
                    MasterDesc &= " Dari Sales No : " & sod.SalesID
                End If

                Dim sod2 As SalesDetail = SelectObject(Of SalesDetail)(DbColumns.SalesDetailNo, ShipD.SalesDetailNo)

                ' Serial numbers belong to this line when their DetailNo equals the line's
                ' ShippingDetailNo.
                If ProductSN IsNot Nothing Then
                    Dim SNNo As Integer = 1
                    Dim ListProductSN As List(Of ProductSerialNumberInherit) = (From Data As ProductSerialNumberInherit In ProductSN
                                                                                Where Data.DetailNo = ShipD.ShippingDetailNo).ToList
                    For SNIndex As Integer = 0 To ListProductSN.Count - 1
                        Dim SN As ProductSerialNumberInherit = ListProductSN(SNIndex)
                        SN.Qty = RoundDecimal(SN.Qty)
                        Dim ssn As New ShippingSN
                        ssn.ShippingNo = NewShipping.ShippingNo
                        ssn.ShippingDetailNo = ShipD.ShippingDetailNo
                        ssn.ProductSerialNumberNo = SN.ProductSerialNumberNo
                        ssn.Qty = SN.Qty
                        ' A serial number missing from the loaded stock list is not checked.
                        If Not _AllowQtyMinus Then
                            Dim iSN = (From data As ProductSerialNumber In ListCurrentStockSN
                            Where data.ProductSerialNumberNo = SN.ProductSerialNumberNo).FirstOrDefault
                            If iSN IsNot Nothing Then
                                ' The check uses the total for this serial number across the whole
                                ' ProductSN list, not just this line. For example, 1 on one line
                                ' and 1 on another are checked as 2.
                                Dim totalSN As Decimal = (From data As ProductSerialNumberInherit In ProductSN
                                                          Where data.ProductSerialNumberNo = SN.ProductSerialNumberNo).Sum(Function(data) data.Qty)
                                totalSN = RoundDecimal(totalSN)
                                If Not Me.PassQtyMinus(iSN, totalSN) Then
                                    RollBack()
                                    OnErrorOccured(Me, New ErrorInfo(1, "Shipping No " & NewShipping.ShippingID & " tidak bisa disimpan karena stok sudah 0", ErrorInfo.ErrorType.Critical))
                                    Return False
                                End If
                            End If
                        End If
                        ListSN.Add(ssn)
                        If ssn.ProductSerialNumberNo IsNot Nothing Then
                            MasterDesc &= " Serial Number : " & ssn.ProductSerialNumberNo
                        End If
                    Next
                End If
                ' Each combination is stamped with the shipping number and checked against its
                ' total over all combinations sharing its CombinationNo.
                If Not Combinations Is Nothing Then
                    Dim DetailCombinations = (From data In Combinations
                                    Where data.ShippingDetailNo = ShipD.ShippingDetailNo).ToList
                    For CombinationIndex As Integer = 0 To DetailCombinations.Count - 1
                        Dim co As ShippingDetailCombination = DetailCombinations(CombinationIndex)
                        co.Qty = RoundDecimal(co.Qty)
                        co.ShippingNo = NewShipping.ShippingNo
                        Dim totalcQty As Decimal = (From Data In Combinations
                                        Where Data.CombinationNo = co.CombinationNo).Sum(Function(data) data.Qty)
                        totalcQty = RoundDecimal(totalcQty)
                        If Not Me.PassQtyMinus(co.CombinationNo, totalcQty) Then
                            RollBack()
                            OnErrorOccured(Me, New ErrorInfo(1, "Shipping No " & NewShipping.ShippingID & " tidak bisa disimpan karena stok sudah 0", ErrorInfo.ErrorType.Critical))
                            Return False
                        End If
                        ListCombination.Add(co)
                    Next
                End If

                ' Updated last, so the change test at the top of the next iteration compares
                ' against this line.
                TempSONo = ShipD.SalesNo
            Next

            ' Rows are inserted in a fixed order: details first, then serial numbers, then
            ' combinations, and the header is queued afterwards.
            If ShippingDetail IsNot Nothing AndAlso ShippingDetail.Count > 0 Then
                BulkInsertObject(ShippingDetail.ToArray)
            End If
            If ListSN IsNot Nothing AndAlso ListSN.Count > 0 Then
                BulkInsertObject(ListSN.ToArray)
            End If
            If ListCombination IsNot Nothing AndAlso ListCombination.Count > 0 Then
                BulkInsertObject(ListCombination.ToArray)
            End If

            AddInsertTransactionObject(NewShipping)

            Dim ListOfParam As New List(Of DbParameter)
            Dim ShippingNoParam As New SqlParameter("@ShippingNo", NewShipping.ShippingNo)
            ListOfParam.Add(ShippingNoParam)
            ' The stored procedure runs only after the details, serial numbers, combinations and
            ' header have been added, and it gets the shipping number as its only parameter. It
            ' posts the shipping, so the check below reads the raised QtyShipped.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SaveShipping2WithSP, ListOfParam.ToArray, True)

            ' Reloads the affected sales details after the stored procedure so the check sees
            ' stored values.
            Dim SODNoIn = String.Join("','", ListSODetailNo.Select(Function(no) If(no, "").Replace("'", "''")).ToArray)
            Dim ListSOD As List(Of SalesDetail) = SelectTable(Of SalesDetail)(DbColumns.SalesDetailNo & " IN ('" & SODNoIn & "')")
            For i = 0 To ListSODetailNo.Count - 1
                Dim detailNo As String = ListSODetailNo(i)
                Dim sod As SalesDetail = (From Data As SalesDetail In ListSOD
                                             Where Data.SalesDetailNo = detailNo).ToList(0)
                Dim RemQty As Decimal = 0
                ' Both sides are rounded to 4 decimals first. For example, TotalQty 10 and
                ' QtyShipped 10.00001 pass as equal, while 10.0001 is refused.
                sod.QtyShipped = RoundDecimal(sod.QtyShipped, 4)
                sod.TotalQty = RoundDecimal(sod.TotalQty, 4)
                If sod.QtyShipped > sod.TotalQty Then
                    RollBack()
                    OnErrorOccured(Me, New ErrorInfo(1, NewShipping.ShippingID & " tidak bisa disimpan karena qty yang diterima melebihi total qty", ErrorInfo.ErrorType.Critical))
                    Return False
                End If
            Next

            ' The last sales order run never meets a change of number inside the loop, so its log
            ' is queued here, after a fresh read of the order.
            If TempSONo <> "" Then
                Dim sO As Sales = SelectObject(Of Sales)(DbColumns.SalesNo, TempSONo)
                If sO IsNot Nothing Then
                    If NewShipping.Description IsNot Nothing Then
                        MasterDesc &= vbCrLf & "catatan : " & NewShipping.Description
                    End If
                    If IsCommit Then
                        Me.AddInsertTransactionObject(InsertCustomerLog(sO.CustomerNo, NewShipping.ShippingNo, NewShipping.ShippingID, NewShipping.ShippingDate, EnumSource.Shipping, MasterDesc))
                    Else
                        Dim CustLog As CustomerLog = InsertCustomerLog(sO.CustomerNo, NewShipping.ShippingNo, NewShipping.ShippingID, NewShipping.ShippingDate, EnumSource.Shipping, MasterDesc)
                        If Not CustLogsDeleted Then
                            AddDeleteQuery(DbTable.CustomerLogs, DbColumns.RefNo & " = '" & If(NewShipping.ShippingNo, "").Replace("'", "''") & "' AND " &
                                            DbColumns.SourceNo & " = " & EnumSource.Shipping)
                            CustLogsDeleted = True
                        End If
                        Me.AddInsertTransactionObject(CustLog)
                    End If
                End If
            End If

            ' Commit runs whatever the value of IsCommit.
            Commit()

            Return True
        Catch ex As Exception
            ' Any exception rolls back everything queued so far and reports error 45.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(45, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True once the stored procedure has run. With IsCommit False the authorization check,
    ''' the log and the commit are skipped.
    ''' </summary>
    Function DeleteShipping2WithSP(ByVal EditedShipping As Shippings2,
                                  ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        Dim Auth As User = Nothing
        If IsCommit Then
            If Not CheckDeleteAuthorization(ModuleItemTypes.Shipping, Auth) Then
                Return False
            End If
        End If
        ' This check applies even when IsCommit is False: a validated shipping can be deleted only
        ' by the user recorded in ValidateBy.
        If EditedShipping.HasValidate AndAlso EditedShipping.ValidateBy <> _LoginUser.UserName Then
            OnErrorOccured(Me, New ErrorInfo(1, EditedShipping.ShippingID & " tidak bisa dihapus karena sudah divalidasi", ErrorInfo.ErrorType.Critical))
            Return False
        End If
        Try
            BeginTransaction(_TransactionIsoLevel)
            ' Captured inside the transaction before the stored procedure, so the delete log holds
            ' the state prior to deletion.
            OldObject = GetOldObjectXML(EditedShipping.ShippingNo, EnumSource.Shipping2)

            Dim ListOfParam As New List(Of DbParameter)
            Dim ShippingNoParam As New SqlParameter("@ShippingNo", EditedShipping.ShippingNo)
            ListOfParam.Add(ShippingNoParam)

            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteShipping2WithSP, ListOfParam.ToArray, True)

            ' The log entry and the commit are written together, so a failed commit path rolls
            ' back the log as well.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedShipping.ShippingNo, EditedShipping.ShippingID, EnumSource.Shipping2, "Shipping", , OldObject)
                Commit()
            End If

            Return True

        Catch ex As Exception
            ' Any failure rolls back the transaction and reports error 46.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(46, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False
        End Try
    End Function
#End Region

End Class
End Namespace
