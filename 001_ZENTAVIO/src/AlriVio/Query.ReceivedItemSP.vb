' Saves and deletes goods-receipt documents and deletes purchase orders, each inside a database
' transaction that ends in a stored procedure call. Every delete first runs blocking checks when
' IsCommit is True: dependent rows, delete authorization, and a lock for documents validated by
' another user. It then snapshots the old record as XML, reverses the posted effects with a -1
' sign, and runs the delete procedure. The two save methods normalise each detail line: rounding,
' unit conversion, and serial-number and combination rows. They bulk insert the lines, queue the
' header, and hand the document number to a stored procedure. Errors are reported through
' OnErrorOccured rather than thrown.
Imports ZENTAVIO.AlriVio.CBIS
Imports System.Data.SqlClient
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.XMLHandler
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Variables"
#End Region

#Region "Constructors"
#End Region 'Constructors

#Region "Methods"
#Region "Receiving"
    ''' <summary>
    ''' Deletes a purchase order and returns True on success. Any rejection or failure is raised
    ''' through OnErrorOccured and returns False. OldObject receives the XML snapshot taken before
    ''' the delete, so the caller can see what was removed.
    ''' </summary>
    Public Function DeletePOWithSP(ByVal EditedPO As PurchaseOrder,
                                 ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then
            Dim countReceiving As Double = 0.0
            ' Counts receiving detail rows that reference this purchase order; any count above
            ' zero blocks the delete, because goods were already received against it.
            countReceiving = SelectRecord("Count", DbTable.ReceivedItemDetail + _NOLOCK, DbColumns.PurchaseOrderNo, DbColumns.PurchaseOrderNo, EditedPO.PurchaseOrderNo)
            If countReceiving > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.RecordNotEmpty, EditedPO.PurchaseOrderID & " tidak bisa dihapus karena sudah terdapat di menu Penerimaan Barang", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            ' Same guard against purchase (invoice) detail rows; both checks run only when
            ' IsCommit is True.
            countReceiving = SelectRecord("Count", DbTable.PurchaseDetail + _NOLOCK, DbColumns.PurchaseOrderNo, DbColumns.PurchaseOrderNo, EditedPO.PurchaseOrderNo)
            If countReceiving > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.RecordNotEmpty, EditedPO.PurchaseOrderID & " tidak bisa dihapus karena sudah terdapat di menu Pembeliaan", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            Dim CreateBy As User = Nothing
            ' CheckDeleteAuthorization decides whether the login user may delete in this module; a
            ' False result stops here without any further error raised in this method.
            If Not CheckDeleteAuthorization(ModuleItemTypes.POBarang, CreateBy) Then
                Return False
            End If
        End If
        ' A validated purchase order can still be deleted by the user who validated it; anyone
        ' else is rejected, whether or not IsCommit is set.
        If EditedPO.HasValidate AndAlso EditedPO.ValidateBy <> _LoginUser.UserName Then
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.RecordNotEmpty, EditedPO.PurchaseOrderID & " tidak bisa disimpan dihapus sudah divalidasi", ErrorInfo.ErrorType.Critical))
            Return False
        Else
            Try
                BeginTransaction(_TransactionIsoLevel)
                ' The snapshot is read after the transaction opens and before anything changes, so
                ' the log entry records the pre-delete state.
                OldObject = GetOldObjectXML(EditedPO.PurchaseOrderNo, EnumSource.PurchaseOrder)

                Dim ParamList As New List(Of System.Data.Common.DbParameter)
                Dim PONoParam As New System.Data.SqlClient.SqlParameter("@PONo", EditedPO.PurchaseOrderNo)
                ParamList.Add(PONoParam)
                ' The -1 argument reverses the effects this order applied to its sources before
                ' the delete procedure removes the rows.
                ApplyPOSources(EditedPO.PurchaseOrderNo, -1)
                ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeletePOWithSP,
                                                   ParamList.ToArray, True)
                ' With IsCommit False, no log entry is written and no commit happens, so the work
                ' is still open when True is returned.
                If IsCommit Then
                    InsertLog(EnumActionType.Delete, EditedPO.PurchaseOrderNo, EditedPO.PurchaseOrderID, EnumSource.PurchaseOrder, "PO Barang", Nothing, OldObject)
                    Commit()
                End If
                Return True
            Catch ex As Exception
                ' After the rollback the function falls off its end, so the result is the Boolean
                ' default, False.
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.TransactionFailed, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End If
    End Function
    ''' <summary>
    ''' Saves a goods receipt together with its detail lines, serial-number rows and combination
    ''' rows, then posts it. Detail, serial and combination objects passed in are modified in place:
    ''' numbers, units, rounded quantities and serial-number references are written back into them.
    ''' </summary>
    Public Function SaveRIWithSP(ByVal NewRI As ReceivedItem, ByVal RIDetails As List(Of ReceivedItemDetail), ByVal RISN As List(Of ProductSerialNumberInherit), ByVal Combinations As List(Of ReceivedItemDetailCombination),
                                 ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then

        End If
        Try
            ' Only when IsCommit is True does this method open the transaction and log an Insert;
            ' otherwise the same log call is recorded as an Update.
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewRI.ReceiptNo, NewRI.ReceiptID, EnumSource.RI, "Penerimaan Barang", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewRI.ReceiptNo, NewRI.ReceiptID, EnumSource.RI, "Penerimaan Barang", Nothing, OldObject)
            End If

            ' Reads the next free serial-number code, strips its prefix and keeps the numeric part
            ' as an Integer; new serial records below take consecutive values from it.
            Dim LastSN As Integer = GenerateNo(DbTable.ProductSerialNumber, DbColumns.ProductSerialNumberNo, PrimaryColumns.StrProductSerialNo, 10).Replace(PrimaryColumns.StrProductSerialNo, "")

            'insert new transaction item
            Dim ReceiptCount As Integer = 1
            Dim ListPurNoCheck As New List(Of String)
            Dim ListPurDetNoCheck As New List(Of String)

            ' Products and their alternate units are fetched once for all lines and then searched
            ' in memory, instead of being queried per line.
            Dim CheckProductNos As String() = (From data In RIDetails
                                     Select data.ProductNo).ToArray

            Dim ProductStuffs As List(Of Product) = SelectProductsFromSource(CheckProductNos)
            Dim ProductUnits As List(Of ProductUnit) = SelectProductsUnitFromSource(CheckProductNos)
            CheckProductNos = Nothing

            Dim RiSNs As New List(Of ReceivedItemSN)
            Dim Combines As New List(Of ReceivedItemDetailCombination)
            For Each RIDetail In RIDetails
                ' Price and quantity are rounded to 4 decimals before any derived value is
                ' computed from them.
                RIDetail.Price = RoundDecimal(RIDetail.Price, 4)
                RIDetail.Qty = RoundDecimal(RIDetail.Qty, 4)
                ' Lines without a detail number get ReceiptNo-n, skipping numbers already used in
                ' the list. For receipt R1 where a line already holds R1-1, the next blank line
                ' tries R1-1, finds it taken and becomes R1-2.
                If RIDetail.ReceiptDetailNo Is Nothing OrElse RIDetail.ReceiptDetailNo = "" Then
                    Do While True
                        Dim NewReceiptDetailNo As String = NewRI.ReceiptNo + "-" + ReceiptCount.ToString
                        Dim SearchRIDno = (From data In RIDetails
                                           Where data.ReceiptDetailNo = NewReceiptDetailNo)
                        If SearchRIDno.Count > 0 Then
                            ReceiptCount += 1
                        Else
                            RIDetail.ReceiptDetailNo = NewReceiptDetailNo
                            ReceiptCount += 1
                            Exit Do
                        End If
                    Loop
                End If

                Dim CurrentProduct As Product = Nothing
                ' The first product whose ProductNo matches the line is used; the unit logic below
                ' dereferences it directly.
                Dim ProductLists = (From product In ProductStuffs Where product.ProductNo = RIDetail.ProductNo)
                If ProductLists IsNot Nothing AndAlso ProductLists.Count > 0 Then
                    CurrentProduct = ProductLists(0)
                End If

                '1.  Ubah QtyUnitName dan QtyConvertionValue jika qtyunit kosong. pakai unit dari produk
                Dim ProductUnitList As List(Of ProductUnit) = (From productunit In ProductUnits Where productunit.ProductNo = RIDetail.ProductNo).ToList

                ' Conversion value is the factor to the product's base unit. A blank unit or the
                ' base unit itself gives 1. A known alternate unit uses its factor, for example
                ' BOX at 12 with Qty 3 gives TotalQty 36. An unknown unit is replaced by the base
                ' unit with factor 1.
                If RIDetail.UnitName.Trim = "" Then
                    RIDetail.UnitName = CurrentProduct.Unit
                    RIDetail.ConvertionValue = 1
                ElseIf RIDetail.UnitName.ToUpper = CurrentProduct.Unit.ToUpper Then
                    RIDetail.ConvertionValue = 1
                Else
                    Dim Convertions = (From b In ProductUnitList
                                Where b.UnitName.ToUpper = RIDetail.UnitName.ToUpper
                                Select b)
                    If Convertions.Count > 0 Then
                        RIDetail.ConvertionValue = Convertions.ToList(0).ConvertionValue
                    Else
                        RIDetail.UnitName = CurrentProduct.Unit
                        RIDetail.ConvertionValue = 1
                    End If
                End If
                '3. sisanya sesudah ada qtyunit dan conv sama
                RIDetail.TotalQty = RoundDecimal(RIDetail.ConvertionValue * RIDetail.Qty, 4)
                ' Invoiced and returned quantities are recomputed from the purchase and
                ' purchase-return detail tables by this line's detail number, rather than taken
                ' from the input.
                RIDetail.QtyInvoice = RoundDecimal(SelectRecord("Sum", DbTable.PurchaseDetail, DbColumns.TotalQty, DbColumns.ReceiptDetailNo, RIDetail.ReceiptDetailNo), 4)

                RIDetail.QtyReturn = RoundDecimal(SelectRecord("Sum", DbTable.PurchaseReturnDetail, DbColumns.TotalQty, DbColumns.ReceiptDetailNo, RIDetail.ReceiptDetailNo), 4)
                '4. Recheck serial number
                Dim cekpod As PurchaseOrderDetail = Nothing
                If RISN IsNot Nothing Then
                    ' The numbering counter restarts here; the duplicate search above still skips
                    ' numbers already assigned, so later lines do not collide.
                    ReceiptCount = 1
                    ' Serial entries belong to this line when their DetailNo equals its detail
                    ' number, which is why numbering must be done first.
                    Dim PINs As List(Of ProductSerialNumberInherit) = (From a In RISN
                                                                       Where a.DetailNo = RIDetail.ReceiptDetailNo
                                                                       Select a).ToList
                    For k = 0 To PINs.Count - 1
                        Dim PIN As ProductSerialNumberInherit = PINs(k)

                        Dim ReceivedSN As New ReceivedItemSN
                        PIN.Qty = RoundDecimal(PIN.Qty, 4)

                        ReceivedSN.ReceiptDetailNo = RIDetail.ReceiptDetailNo
                        ReceivedSN.ReceiptNo = NewRI.ReceiptNo

                        ReceivedSN.Qty = PIN.Qty
                        ReceivedSN.QtyInvoice = PIN.QtyInvoice
                        ReceivedSN.QtyReturn = PIN.QtyReturn
                        Dim QtyDepo As Decimal = RoundDecimal(PIN.Qty * RIDetail.ConvertionValue, 4)
                        ' Serials are looked up by their ID; a match reuses the existing
                        ' serial-number code.
                        Dim CurrentProductSN As ProductSerialNumber = SelectObject(Of ProductSerialNumber)(DbColumns.ProductSerialNumberID, PIN.ProductSerialNumberID, "")

                        If CurrentProductSN IsNot Nothing Then
                            ReceivedSN.ProductSerialNumberNo = CurrentProductSN.ProductSerialNumberNo
                            ' An existing serial attached to a different product is moved to this
                            ' line's product and queued as an update in the transaction.
                            If CurrentProductSN.ProductNo <> CurrentProduct.ProductNo Then
                                CurrentProductSN.ProductNo = CurrentProduct.ProductNo
                                AddUpdateTransactionObject(CurrentProductSN)
                            End If
                        Else
                            ' An unknown serial becomes a new record with Qty 0, referencing this
                            ' receipt through RefNo, and is queued for insert.
                            Dim NewProductSN As New ProductSerialNumber
                            ' The counter is zero-padded to 8 digits after the prefix, so a
                            ' counter of 42 gives the prefix followed by 00000042.
                            NewProductSN.ProductSerialNumberNo = PrimaryColumns.StrProductSerialNo & LastSN.ToString("00000000")
                            NewProductSN.Qty = 0
                            NewProductSN.ExpiredDate = PIN.ExpiredDate
                            NewProductSN.ProductNo = PIN.ProductNo
                            NewProductSN.ProductSerialNumberID = PIN.ProductSerialNumberID
                            NewProductSN.RefNo = NewRI.ReceiptNo

                            '6. product sn baru dan ri detail tidak bisa update, hanya bisa di insert karna primary key pasakan
                            PIN.ProductSerialNumberNo = NewProductSN.ProductSerialNumberNo
                            ' The caller's serial entry is updated with the new code and receipt
                            ' number, so it matches what was inserted.
                            PIN.RefNo = NewRI.ReceiptNo
                            ReceivedSN.ProductSerialNumberNo = NewProductSN.ProductSerialNumberNo
                            '6. product sn baru dan ri detail tidak bisa update, hanya bisa di insert karna primary key pasakan
                            AddInsertTransactionObject(NewProductSN)
                            ' Incrementing after each new record keeps codes unique within this
                            ' save.
                            LastSN = LastSN + 1
                        End If

                        RiSNs.Add(ReceivedSN)
                    Next
                End If
                If Combinations IsNot Nothing Then
                    ' Combinations are matched to this detail by its ReceiptDetailNo.
                    Dim Comb As List(Of ReceivedItemDetailCombination) = (From a In Combinations
                                                                          Where a.ReceiptDetailNo = RIDetail.ReceiptDetailNo).ToList

                    For z = 0 To Comb.Count - 1
                        Dim CurrentComb As ReceivedItemDetailCombination = Comb(z)
                        CurrentComb.Qty = RoundDecimal(CurrentComb.Qty, 4)
                        ' Each combination is stamped with the receipt number before collection;
                        ' its quantity is already rounded to 4 places.
                        CurrentComb.ReceiptNo = NewRI.ReceiptNo
                        Combines.Add(CurrentComb)
                    Next
                End If
            Next

            ' Bulk inserts happen only after the loop, when every line has its number, unit,
            ' conversion and totals set.
            If RIDetails IsNot Nothing AndAlso RIDetails.Count > 0 Then
                BulkInsertObject(RIDetails.ToArray)
            End If
            If RiSNs IsNot Nothing AndAlso RiSNs.Count > 0 Then
                BulkInsertObject(RiSNs.ToArray)
            End If
            If Combines IsNot Nothing AndAlso Combines.Count > 0 Then
                BulkInsertObject(Combines.ToArray)
            End If

            ' The header is queued as an insert in the same transaction as the lines.
            AddInsertTransactionObject(NewRI)

            Dim ParamList As New List(Of System.Data.Common.DbParameter)
            Dim RINOParam As New System.Data.SqlClient.SqlParameter("@RINo", NewRI.ReceiptNo)
            ParamList.Add(RINOParam)
            ' PostRI and ApplyRISources take +1 on save; the delete path calls them with -1 to
            ' reverse the same effects. The stored procedure then receives the receipt number as
            ' @RINo.
            PostRI(NewRI.ReceiptNo, 1, Nothing)
            ApplyRISources(NewRI.ReceiptNo, 1)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SaveRIWithSP,
                                                ParamList.ToArray, True)

            ' Commit runs here whatever the value of IsCommit.
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.ReceivedItemSqlFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
    ''' <summary>
    ''' Deletes a goods receipt, following the same check, snapshot, reverse and delete order as the
    ''' purchase-order delete. OldObject receives the pre-delete XML.
    ''' </summary>
    Public Function DeleteRIWithSP(ByVal EditedRI As ReceivedItem, ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then
            Dim countPurchase As Double = 0.0
            ' A receipt already used on a purchase detail or a purchase-return detail cannot be
            ' deleted; either count above zero returns False.
            countPurchase = SelectRecord("Count", DbTable.PurchaseDetail + _NOLOCK, DbColumns.ReceiptNo, DbColumns.ReceiptNo, EditedRI.ReceiptNo)
            If countPurchase > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.RecordNotEmpty, "Penerimaan Barang " & EditedRI.ReceiptID & " tidak bisa dihapus karena terdapat di menu Pembelian", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            countPurchase = SelectRecord("Count", DbTable.PurchaseReturnDetail + _NOLOCK, DbColumns.ReceiptNo, DbColumns.ReceiptNo, EditedRI.ReceiptNo)

            If countPurchase > 0 Then
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.RecordNotEmpty, "Penerimaan Barang " & EditedRI.ReceiptID & " tidak bisa dihapus karena terdapat di menu Retur Pembelian", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            Dim CreateBy As User = Nothing
            If Not CheckDeleteAuthorization(ModuleItemTypes.PenerimaanBarang, CreateBy) Then
                Return False
            End If
        End If
        ' Only the user who validated the receipt may delete it once validated; this check runs
        ' even when IsCommit is False.
        If EditedRI.HasValidate AndAlso EditedRI.ValidateBy <> _LoginUser.UserName Then
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.DataValidate, "Data sudah divalidasi", ErrorInfo.ErrorType.Critical))
            Return False
        Else
            Try
                BeginTransaction(_TransactionIsoLevel)
                ' Snapshot is taken inside the transaction and before the reversal, so it reflects
                ' the stored document.
                OldObject = GetOldObjectXML(EditedRI.ReceiptNo, EnumSource.RI)
                Dim ParamList As New List(Of System.Data.Common.DbParameter)
                Dim RINoParam As New System.Data.SqlClient.SqlParameter("@RINo", EditedRI.ReceiptNo)
                ParamList.Add(RINoParam)
                ' PostRI and ApplyRISources run with -1 before the delete procedure, while the
                ' rows they read still exist.
                PostRI(EditedRI.ReceiptNo, -1, Nothing)
                ApplyRISources(EditedRI.ReceiptNo, -1)
                ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteRIWithSP,
                                                   ParamList.ToArray, True)

                ' Logging and commit happen only with IsCommit True; otherwise the open
                ' transaction is left uncommitted on return.
                If IsCommit Then
                    InsertLog(EnumActionType.Delete, EditedRI.ReceiptNo, EditedRI.ReceiptID, EnumSource.RI, "Penerimaan Barang", Nothing, OldObject)
                    Commit()
                End If


                Return True

            Catch ex As Exception
                RollBack()
                OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.RIDeleteFailed, ex.Message, ErrorInfo.ErrorType.Critical))
            End Try
        End If
    End Function

#End Region
#Region "Receiving 2"
    ''' <summary>
    ''' Saves a second-style receiving document whose lines point at purchase detail rows, then runs
    ''' its stored procedure. Afterwards it checks that no referenced purchase detail now shows more
    ''' received than ordered, and rolls back if one does.
    ''' </summary>
    Public Function SaveReceiving2WithSP(ByVal NewReceiving As Receivings2, ByVal ReceivingDetail As List(Of ReceivingDetails2), ByVal ProductSN As List(Of ProductSerialNumberInherit), ByVal Combinations As List(Of ReceivingDetailCombination),
                                         ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then

        End If
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewReceiving.ReceivingNo, NewReceiving.ReceivingID, EnumSource.Receiving2, "Receiving", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewReceiving.ReceivingNo, NewReceiving.ReceivingID, EnumSource.Receiving2, "Receiving", Nothing, OldObject)
            End If

            ' These lists collect distinct purchase numbers and purchase detail numbers seen
            ' across the lines; the second one drives the over-receipt check after the procedure
            ' runs.
            Dim PurDetNoCheck As New List(Of String)
            Dim PurDetNoCheck2 As New List(Of String)


            Dim CheckProductNos As String() = (From data In ReceivingDetail
                                     Select data.ProductNo).ToArray

            Dim ProductStuffs As List(Of Product) = SelectProductsFromSource(CheckProductNos)
            Dim ProductUnits As List(Of ProductUnit) = SelectProductsUnitFromSource(CheckProductNos)
            CheckProductNos = Nothing

            Dim RiSNs As New List(Of ReceivingSN)
            Dim Combines As New List(Of ReceivingDetailCombination)
            ' Lines are expected to already carry their ReceivingDetailNo; unlike the receipt
            ' save, no numbering is done here.
            For i = 0 To ReceivingDetail.Count - 1

                Dim RIDetail As ReceivingDetails2 = ReceivingDetail(i)
                RIDetail.Qty = RoundDecimal(RIDetail.Qty, 4)

                Dim CurrentProduct As Product = Nothing
                Dim ProductLists = (From product In ProductStuffs Where product.ProductNo = RIDetail.ProductNo)
                If ProductLists IsNot Nothing AndAlso ProductLists.Count > 0 Then
                    CurrentProduct = ProductLists(0)
                End If

                '1.  Ubah QtyUnitName dan QtyConvertionValue jika qtyunit kosong. pakai unit dari produk
                Dim ProductUnitList As List(Of ProductUnit) = (From productunit In ProductUnits Where productunit.ProductNo = RIDetail.ProductNo).ToList

                If RIDetail.UnitName.Trim = "" Then
                    RIDetail.UnitName = CurrentProduct.Unit
                    RIDetail.ConvertionValue = 1
                ElseIf RIDetail.UnitName.ToUpper = CurrentProduct.Unit.ToUpper Then
                    RIDetail.ConvertionValue = 1
                Else
                    Dim Convertions = (From b In ProductUnitList
                                Where b.UnitName.ToUpper = RIDetail.UnitName.ToUpper
                                Select b)
                    If Convertions.Count > 0 Then
                        RIDetail.ConvertionValue = Convertions.ToList(0).ConvertionValue
                    Else
                        ' An unknown unit keeps the name the user entered with factor 1, whereas
                        ' the receipt save replaces it with the product's base unit.
                        RIDetail.ConvertionValue = 1
                    End If
                End If
                '-----recheck receiving No-----
                If (From data In PurDetNoCheck Where data = RIDetail.PurchaseNo).Count = 0 Then
                    PurDetNoCheck.Add(RIDetail.PurchaseNo)

                End If

                ' A purchase detail number is added only once, so each purchase detail row is
                ' checked once even when several lines point at it.
                If (From data In PurDetNoCheck2 Where data = RIDetail.PurchaseDetailNo).Count = 0 Then
                    PurDetNoCheck2.Add(RIDetail.PurchaseDetailNo)
                End If

                '2. save sn dulu
                Dim CurrentPurchaseDetail As PurchaseDetail = SelectObject(Of PurchaseDetail)(DbColumns.PurchaseDetailNo, RIDetail.PurchaseDetailNo, "")
                If ProductSN IsNot Nothing Then
                    Dim a As Integer = 1
                    ' Serial entries are matched to this detail by its ReceivingDetailNo. They only
                    ' reference existing serial numbers; no new serial records are created here.
                    Dim ListSNs As List(Of ProductSerialNumberInherit) = (From b In ProductSN
                                            Where b.DetailNo = RIDetail.ReceivingDetailNo
                                            Select b).ToList
                    For j = 0 To ListSNs.Count - 1
                        Dim ProductSerialNo As ProductSerialNumberInherit = ListSNs(j)
                        ProductSerialNo.Qty = RoundDecimal(ProductSerialNo.Qty, 4)
                        Dim SNDetail As New ReceivingSN
                        SNDetail.ReceivingNo = NewReceiving.ReceivingNo
                        SNDetail.ReceivingDetailNo = RIDetail.ReceivingDetailNo
                        SNDetail.ProductSerialNumberNo = ProductSerialNo.ProductSerialNumberNo
                        SNDetail.Qty = ProductSerialNo.Qty
                        RiSNs.Add(SNDetail)
                    Next
                End If

                ' Combination rows are matched by ReceivingDetailNo, rounded to 4 places and
                ' stamped with the receiving number.
                If Combinations IsNot Nothing Then
                    Dim Comb As List(Of ReceivingDetailCombination) = (From b In Combinations
                                                        Where b.ReceivingDetailNo = RIDetail.ReceivingDetailNo).ToList

                    For k = 0 To Comb.Count - 1
                        Dim CurrentComb As ReceivingDetailCombination = Comb(k)
                        CurrentComb.Qty = RoundDecimal(CurrentComb.Qty, 4)
                        CurrentComb.ReceivingNo = NewReceiving.ReceivingNo
                        Combines.Add(CurrentComb)
                    Next
                End If
                ' TotalQty is set at the end of each iteration, before the bulk insert after the
                ' loop writes the lines.
                RIDetail.TotalQty = RoundDecimal(RIDetail.Qty * RIDetail.ConvertionValue, 4)
            Next

            If ReceivingDetail IsNot Nothing AndAlso ReceivingDetail.Count > 0 Then
                BulkInsertObject(ReceivingDetail.ToArray)
            End If
            If RiSNs IsNot Nothing AndAlso RiSNs.Count > 0 Then
                BulkInsertObject(RiSNs.ToArray)
            End If
            If Combines IsNot Nothing AndAlso Combines.Count > 0 Then
                BulkInsertObject(Combines.ToArray)
            End If

            '6. product sn baru dan ri detail tidak bisa update, hanya bisa di insert karna primary key pasakan

            AddInsertTransactionObject(NewReceiving)

            Dim ParamList As New List(Of System.Data.Common.DbParameter)
            Dim RINOParam As New System.Data.SqlClient.SqlParameter("@ReceivingNo", NewReceiving.ReceivingNo)
            ParamList.Add(RINOParam)
            ' The procedure name is passed as a literal here instead of through DBStoreProcedure.
            ExecuteNonQuery(CommandType.StoredProcedure, "SaveReceiving2WithSP",
                                                ParamList.ToArray, True)

            ' Builds an SQL IN list, turning Nothing into an empty string and doubling single
            ' quotes. For A'1 and B2 it produces IN ('A''1','B2').
            Dim PurDetNoString As String = String.Join("','", (From no In PurDetNoCheck2 Select If(no, "").Replace("'", "''")).ToArray)
            PurDetNoString = " IN ('" & PurDetNoString & "')"
            Dim PurDet As List(Of PurchaseDetail) = SelectTable(Of PurchaseDetail)(DbColumns.PurchaseDetailNo & PurDetNoString, -1, "")
            'checker[]
            For i = 0 To PurDetNoCheck2.Count - 1
                Dim Sos = PurDetNoCheck2(i)
                ' The rows are read after the stored procedure has run in the same transaction. If
                ' a number has no row, ToList(0) throws and the Catch rolls everything back.
                Dim puraji As PurchaseDetail = (From a In PurDet Where a.PurchaseDetailNo = Sos Select a).ToList(0)
                Dim diff As Decimal = 0
                puraji.QtyReceived = RoundDecimal(puraji.QtyReceived, 4)
                puraji.TotalQty = RoundDecimal(puraji.TotalQty, 4)

                ' Both sides are rounded to 4 places first. For example, TotalQty 10 with
                ' QtyReceived 10.5 fails, and the whole save is rolled back with False.
                If puraji.QtyReceived > puraji.TotalQty Then
                    RollBack()
                    OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.RecordNotEmpty, NewReceiving.ReceivingID + " tidak bisa disimpan karena qty yang diterima melebihi total qty", ErrorInfo.ErrorType.Critical))
                    Return False
                End If
            Next

            ' Commit runs only when every referenced purchase detail passed the check.
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(ErrorInfo.ErrorCode.ReceivingSqlFailed, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function
#End Region

#End Region 'Methods
End Class
End Namespace
