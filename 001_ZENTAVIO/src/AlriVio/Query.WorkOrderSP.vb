' Saves and deletes work orders and material releases by preparing rows in memory, bulk inserting
' them, and then running a named stored procedure for the final step. The save methods resolve
' each line's unit against the product's base unit, round quantities to four decimals and derive
' TotalQty before inserting. The release save also numbers its detail lines, checks stock per
' product, serial number and combination, and sums a grand total. The save methods open a
' transaction only when IsCommit is true but call Commit in both cases; the delete always opens
' one and commits only when IsCommit is true. On any exception the transaction is rolled back, the
' error is raised through OnErrorOccured, and the function returns the Boolean default False.
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports Microsoft.SqlServer.Management

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Declaration"

#End Region

#Region " Salah dibuat - Menyebabkan looping yang salah, jika di ubah resiko tinggi"

    ''' <summary>
    ''' Returns True once the header, details, materials and costs are inserted and the work order
    ''' procedure has run, closing each detail whose output and materials are fully covered. When
    ''' IsCommit is true, a transaction is started here and the log entry is an Insert. When it is
    ''' false, the entry is an Update and no transaction is started here.
    ''' </summary>
    Public Function SaveWorkOrderWithSP(NewWO As WorkOrder, NewWODetail As List(Of WorkOrderDetail), NewWOMaterial As List(Of WorkOrderMaterial), NewWOCost As List(Of WorkOrderCost), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            If IsCommit Then
                BeginTransaction(_TransactionIsoLevel)
                InsertLog(EnumActionType.Insert, NewWO.WorkOrderNo, NewWO.WorkOrderID, EnumSource.WorkOrder, "Work Order", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewWO.WorkOrderNo, NewWO.WorkOrderID, EnumSource.WorkOrder, "Work Order", Nothing, OldObject)
            End If
            AddInsertTransactionObject(NewWO)

            ' Product numbers from both materials and details are gathered so that products and
            ' their units are fetched once and then filtered in memory for each line, instead of
            ' being queried per line.
            Dim ReqProductNo = (From WO In NewWOMaterial Select WO.ProductNo).ToList
            ReqProductNo.AddRange(From WOD In NewWODetail Select WOD.ProductNo)
            Dim ProductsReq = SelectProductsFromSource(ReqProductNo.ToArray)
            Dim UnitsReq = SelectProductsUnitFromSource(ReqProductNo.ToArray)

            ReqProductNo = Nothing

            Dim releaseDetail = New List(Of WorkOrderMaterial)

            '   Cek sisa - qty
            For Each wod In NewWODetail
                ' Qty is rounded to four decimals before it feeds TotalQty, matching the rounding
                ' applied to the database sums it is compared with below.
                wod.Qty = Me.RoundDecimal(wod.Qty, 4)
                Dim Product_ As Product = Nothing
                Dim Product = (From rd In ProductsReq Where rd.ProductNo = wod.ProductNo).ToList()
                If Not Product Is Nothing AndAlso Product.Count > 0 Then
                    Product_ = Product(0)
                End If
                ' A blank unit becomes the product's base unit with factor 1. A unit equal to the
                ' base unit, ignoring case, also gets factor 1. Otherwise the first product unit
                ' with exactly that name supplies the factor, and an unknown name falls back to
                ' the base unit with factor 1. Example: Qty 2.5 in BOX with a stored factor of 12
                ' gives TotalQty 30.
                Dim PUnitList = (From rd In UnitsReq Where rd.ProductNo = wod.ProductNo).ToList
                'Convertion Unit

                If wod.UnitName.Trim = "" Then
                    wod.UnitName = Product_.Unit
                    wod.ConversionValue = 1D
                ElseIf wod.UnitName.ToUpper = Product_.Unit.ToUpper Then
                    wod.ConversionValue = 1D
                Else
                    Dim pu = (From rd In PUnitList Where rd.UnitName = wod.UnitName Select rd).ToList
                    If pu.Count > 0 Then
                        wod.ConversionValue = pu(0).ConvertionValue
                    Else
                        wod.UnitName = Product_.Unit
                        wod.ConversionValue = 1
                    End If
                End If

                wod.TotalQty = Me.RoundDecimal(wod.ConversionValue * wod.Qty, 4)

                ' Counts this detail's materials whose already released quantity covers their
                ' requirement; the count is compared with the number of materials to decide
                ' whether the detail closes.
                Dim Qty As Integer = 0
                ' Only materials whose WorkOrderDetailNo matches a detail are processed, and only
                ' those reach releaseDetail and get inserted. The query is lazy, so [sub].Count
                ' below runs it again over NewWOMaterial.
                Dim [sub] = (From rd In NewWOMaterial Where rd.WorkOrderDetailNo = wod.WorkOrderDetailNo Select rd)
                For Each rd In [sub]
                    rd.WorkOrderNo = NewWO.WorkOrderNo
                    rd.WorkOrderDetailNo = wod.WorkOrderDetailNo

                    rd.Qty = Me.RoundDecimal(rd.Qty, 4)
                    ' QtyTaken is the database sum of MaterialReleaseDetail.TotalQty already
                    ' released for this detail and product, so it is in base units and compares
                    ' directly with the material's TotalQty.
                    rd.QtyTaken = CDec(SelectRecord("SUM", DbTable.MaterialReleaseDetail, DbColumns.TotalQty, DbColumns.WorkOrderDetailNo, wod.WorkOrderDetailNo, DbColumns.ProductNo, rd.ProductNo))
                    rd.QtyTaken = Me.RoundDecimal(rd.QtyTaken, 4)

                    Dim Prdt = (From rd_ In ProductsReq Where rd_.ProductNo = rd.ProductNo).ToList()
                    If Not Prdt Is Nothing AndAlso Prdt.Count > 0 Then
                        Product_ = Prdt(0)
                    End If
                    ' Uses the same unit resolution as the detail, keyed on this material's
                    ' product. Note that the material field is ConvertionValue, while the detail
                    ' field is ConversionValue.
                    Dim PUnitList_ = (From rd_ In UnitsReq Where rd_.ProductNo = rd.ProductNo).ToList
                    'Convertion Unit

                    If rd.UnitName.Trim = "" Then
                        rd.UnitName = Product_.Unit
                        rd.ConvertionValue = 1D
                    ElseIf rd.UnitName.ToUpper = Product_.Unit.ToUpper Then
                        rd.ConvertionValue = 1D
                    Else
                        Dim mru_ = (From rd_ In PUnitList_ Where rd_.UnitName = rd.UnitName Select rd_).ToList
                        If mru_.Count > 0 Then
                            rd.ConvertionValue = mru_(0).ConvertionValue
                        Else
                            rd.UnitName = Product_.Unit
                            rd.ConvertionValue = 1
                        End If
                    End If
                    rd.TotalQty = Me.RoundDecimal(rd.ConvertionValue * rd.Qty, 4)

                    ' Example: a TotalQty of 10 with QtyTaken 10 counts as fully taken, while
                    ' QtyTaken 9.9999 does not.
                    If rd.QtyTaken >= rd.TotalQty Then
                        Qty = Qty + 1
                    End If
                    releaseDetail.Add(rd)
                Next

                ' releaseQty is the sum of MaterialResultDetail.TotalQty recorded for this detail,
                ' that is, the output already produced against it.
                Dim releaseQty As Decimal = CDec(SelectRecord("SUM", DbTable.MaterialResultDetail, DbColumns.TotalQty, DbColumns.WorkOrderDetailNo, wod.WorkOrderDetailNo))
                releaseQty = Me.RoundDecimal(releaseQty, 4)
                ' A detail closes only when produced output reaches its TotalQty and every one of
                ' its materials is fully taken. A detail with no materials has Qty 0 and Count 0,
                ' so output alone decides. Example: TotalQty 30, results of 30 and two covered
                ' materials give Qty 2 equal to Count 2, so IsClosed becomes True.
                If releaseQty >= wod.TotalQty AndAlso Qty = [sub].Count Then
                    wod.IsClosed = True
                End If

            Next


            ' Details, materials and costs are each inserted only when non-empty. The details
            ' carry the totals and IsClosed flags set in the loop above.
            If Not NewWODetail Is Nothing AndAlso NewWODetail.Count > 0 Then BulkInsertObject(NewWODetail.ToArray)

            If Not releaseDetail Is Nothing AndAlso releaseDetail.Count > 0 Then BulkInsertObject(releaseDetail.ToArray)

            If Not NewWOCost Is Nothing AndAlso NewWOCost.Count > 0 Then BulkInsertObject(NewWOCost.ToArray)
            Dim iListParam As New List(Of DbParameter)
            Dim iParam As SqlParameter
            iParam = New SqlParameter("@WorkOrderNo", NewWO.WorkOrderNo)
            iListParam.Add(iParam)
            ' The procedure runs after the bulk inserts and receives only the work order number.
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SaveWorkOrderWithSP, iListParam.ToArray, True)

            ' Commit runs whether or not this method started the transaction.
            Me.Commit()
            Return True
        Catch ex As Exception
            ' No Return follows in this block, so the function yields the Boolean default False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumExceptionError.ExecuteError, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a work order through its stored procedure and returns True on success. When IsCommit
    ''' is true, the order must still have WaitingList status and the user must pass the delete
    ''' authorization check. Either failure returns False before any transaction starts. When
    ''' IsCommit is false, these checks, the log entry and the commit are all skipped.
    ''' </summary>
    Public Function DeleteWorkOrderWithSP(EditedWO As WorkOrder, ByRef OldObject As XElement, IsCommit As Boolean) As Boolean

        Dim CurrentUser As User = Nothing
        If IsCommit Then
            If EditedWO.WorkOrderStatusNo <> WOStatus.WaitingList Then
                OnErrorOccured(Me, New ErrorInfo(EnumExceptionError.ValidationError, "WO No " & EditedWO.WorkOrderID & " tidak bisa dihapus karena sudah di proses", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            If Not CheckDeleteAuthorization(ModuleItemTypes.WorkOrder, CurrentUser) Then Return False
        End If

        Try
            ' A transaction is started here for both values of IsCommit.
            BeginTransaction(_TransactionIsoLevel)

            ' The current record is captured as XML before the procedure removes it, so the Delete
            ' log entry holds the prior state. The caller also receives it through the ByRef
            ' OldObject.
            OldObject = GetOldObjectXML(EditedWO.WorkOrderNo, EnumSource.WorkOrder)

            Dim iListParam As New List(Of DbParameter)
            Dim iParam As SqlParameter

            iParam = New SqlParameter("@WorkOrderNo", EditedWO.WorkOrderNo)
            iListParam.Add(iParam)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteWorkOrderWithSP, iListParam.ToArray, True)

            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedWO.WorkOrderNo, EditedWO.WorkOrderID, EnumSource.WorkOrder, "Work Order", Nothing, OldObject)
                Me.Commit()
            End If

            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumExceptionError.DeleteError, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Saves a material release. It numbers and converts the detail lines, checks stock, builds
    ''' serial number and combination rows, and sets GrandTotal. It then posts the release and runs
    ''' its stored procedure, with mResult filled by PostMaterialRelease. Any failed stock check
    ''' rolls back, raises a validation error and returns False.
    ''' </summary>
    Public Function SaveMaterialReleaseWithSP(NewRelease As MaterialRelease, NewReleaseDetail As List(Of MaterialReleaseDetail), MRSN As List(Of ProductSerialNumberInherit), Combinations As List(Of MaterialReleaseDetailCombination), ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Try
            Dim COGSAvgList As List(Of COGSAverage) = Nothing
            Dim COGSFifoList As List(Of COGSFIFO) = Nothing
            Dim SNList As List(Of SNHistory) = Nothing
            If IsCommit Then
                ' The transaction opened here uses BeginTransaction without an argument, whereas
                ' the work order methods pass _TransactionIsoLevel.
                Me.BeginTransaction()
                InsertLog(EnumActionType.Insert, NewRelease.MaterialReleaseNo, NewRelease.MaterialReleaseID, EnumSource.MaterialRelease, "Material Release", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewRelease.MaterialReleaseNo, NewRelease.MaterialReleaseID, EnumSource.MaterialRelease, "Material Release", Nothing, OldObject)
                If _TransactionType = TransactionTypes.Perpetual And Not _RecalcOnSave Then
                    If _COGSMethod = EnumCOGSMethod.AVG Then

                    ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
                    End If
                End If
            End If

            Dim ExistingTo As TransactionOrder = Nothing
            CheckTransactionOrder(NewRelease.MaterialReleaseNo, NewRelease.MaterialReleaseID, NewRelease.ReleaseDate, EnumSource.MaterialRelease, ExistingTo)
            Dim NewCOGSNo = Me.GenerateCOGSNo
            Dim AccountHistoryList As New List(Of AccountHistory)
            Dim AccountHistoryOrder As Integer = 1
            Dim mrCount As Integer = 1
            Dim AVGList = New List(Of COGSAverage)
            Dim FIFOList = New List(Of COGSFIFO)

            ' Every product and product unit is loaded without a filter and matched in memory for
            ' each detail line.
            Dim AllProducts = Me.SelectTable(Of Product)(Nothing)
            Dim ProductUnits = Me.SelectTable(Of ProductUnit)(Nothing)
            Dim lsnList As New List(Of MaterialReleaseSN)
            Dim mrdcList As New List(Of MaterialReleaseDetailCombination)


            Dim grandt = 0D
            For Each rd In NewReleaseDetail
                ' A blank detail number is generated as the release number, a dash and a
                ' four-digit counter, skipping any number already used by another line in
                ' NewReleaseDetail. Example: if release MR1 already has a line MR1-0001, its first
                ' blank line gets MR1-0002 and the counter moves to 3.
                If rd.MaterialReleaseDetailNo Is Nothing OrElse rd.MaterialReleaseDetailNo = "" Then
                    Do While True

                        Dim detailno As String = NewRelease.MaterialReleaseNo & "-" & mrCount.ToString("0000")
                        Dim mrd = (From i In NewReleaseDetail Where i.MaterialReleaseDetailNo = detailno Select i)
                        If mrd.Count > 0 Then
                            mrCount += 1
                        Else
                            rd.MaterialReleaseDetailNo = detailno
                            mrCount += 1
                            Exit Do
                        End If
                    Loop
                End If

                Dim Product As Product = Nothing
                Dim pro = (From pr In AllProducts Where pr.ProductNo = rd.ProductNo).ToList()
                If Not pro Is Nothing AndAlso pro.Count > 0 Then
                    Product = pro(0)
                End If

                ' Uses the same unit resolution as the work order save. A blank or base unit gives
                ' factor 1, a matching product unit gives its factor, and an unknown unit falls
                ' back to the base unit.
                Dim PUnitList = (From pu In ProductUnits Where pu.ProductNo = rd.ProductNo).ToList()
                'Convertion Unit

                If rd.UnitName.Trim = "" Then
                    rd.UnitName = Product.Unit
                    rd.ConvertionValue = 1D
                ElseIf rd.UnitName.ToUpper = Product.Unit.ToUpper Then
                    rd.ConvertionValue = 1D
                Else
                    Dim pu = (From p In PUnitList Where p.UnitName = rd.UnitName).ToList
                    If pu.Count > 0 Then
                        rd.ConvertionValue = pu(0).ConvertionValue
                    Else
                        rd.UnitName = Product.Unit
                        rd.ConvertionValue = 1
                    End If
                End If

                rd.Qty = Me.RoundDecimal(rd.Qty, 4)
                rd.TotalQty = Me.RoundDecimal(rd.ConvertionValue * rd.Qty, 4)

                ' The stock check uses the sum of entered Qty over all lines with this product,
                ' not the converted TotalQty. For example, lines of 3 and 4 for one product are
                ' checked as 7.
                Dim RDQty = (From record In NewReleaseDetail Where record.ProductNo = rd.ProductNo Select record.Qty).Sum()
                RDQty = Me.RoundDecimal(RDQty, 4)

                ' A failure here rolls back, raises a validation error and returns False directly,
                ' without passing through the Catch block.
                If Not PassQtyMinus(Product, RDQty) Then
                    RollBack()
                    OnErrorOccured(Me, New ErrorInfo(EnumExceptionError.ValidationError, "Material Release No " & NewRelease.MaterialReleaseID & " tidak bisa disimpan karena stok sudah 0", ErrorInfo.ErrorType.Critical))
                    Return False
                End If

                ' Example for the average method: a COGSPrice of 2.5 and a TotalQty of 4 give 10,
                ' which is added to grandt.
                Dim ReleaseTotal As Decimal = Me.RoundDecimal(rd.COGSPrice * rd.TotalQty, 4)

                ' For FIFO and LIFO, the line total is the TotalOut summed from COGSFifo for this
                ' detail. For the average method, COGSPrice times TotalQty is added to grandt.
                If _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
                    ' COGSFifo rows are summed by this detail's number, so the line total depends
                    ' on FIFO rows already stored under that number.
                    ReleaseTotal = CDec(SelectRecord("SUM", DbTable.COGSFifo, DbColumns.TotalOut, DbColumns.RefDetailNo, rd.MaterialReleaseDetailNo))
                    rd.Total = Me.RoundDecimal(ReleaseTotal, 4)
                    grandt = grandt + Me.RoundDecimal(rd.Total, 4)
                ElseIf _COGSMethod = EnumCOGSMethod.AVG Then
                    grandt = grandt + Me.RoundDecimal(ReleaseTotal, 4)
                End If
                ' Serial number rows are built only for inventory products, and only when MRSN is
                ' supplied. mrCount is reset to 1 here, so later blank detail numbers are searched
                ' again from 0001. The collision loop above still skips numbers already assigned.
                If Product.ProductTypeNo = EnumProductType.Inventory AndAlso Not MRSN Is Nothing Then
                    mrCount = 1
                    Dim CSCounResultter As Long = Me.GenerateSNHistoryNo()
                    ' One MaterialReleaseSN row is made for each inherit entry tied to this
                    ' detail. A row is still added when the serial number ID is not found, leaving
                    ' ProductSerialNumberNo unset.
                    Dim InheritList = (From i In MRSN Where i.DetailNo = rd.MaterialReleaseDetailNo Select i).ToList()
                    For i As Integer = 0 To InheritList.Count - 1
                        Dim inherit As ProductSerialNumberInherit = InheritList(i)

                        Dim sn As New MaterialReleaseSN
                        sn.MaterialReleaseDetailNo = inherit.DetailNo
                        sn.MaterialReleaseNo = NewRelease.MaterialReleaseNo
                        sn.Qty = RoundDecimal(inherit.Qty, 4)
                        Dim smallQty = RoundDecimal(RoundDecimal(inherit.Qty, 4) * RoundDecimal(rd.ConvertionValue, 4), 4)
                        Dim psn As ProductSerialNumber = SelectObject(Of ProductSerialNumber)(DbColumns.ProductSerialNumberID, inherit.ProductSerialNumberID, "")
                        If Not psn Is Nothing Then
                            sn.ProductSerialNumberNo = psn.ProductSerialNumberNo

                            ' Availability is checked against the total Qty of every MRSN entry
                            ' for the same serial number across all details. For example, two
                            ' entries of 1 on one serial are checked as 2.
                            Dim availableQty = (From iq In MRSN Where iq.ProductSerialNumberID = inherit.ProductSerialNumberID Select iq.Qty).Sum
                            availableQty = Me.RoundDecimal(availableQty, 4)

                            If Not PassQtyMinus(psn, availableQty) Then
                                RollBack()
                                OnErrorOccured(Me, New ErrorInfo(EnumExceptionError.ValidationError, "Material Release No " & NewRelease.MaterialReleaseID & " tidak bisa disimpan karena stok sudah 0", ErrorInfo.ErrorType.Critical))
                                Return False
                            End If

                            If psn.ProductNo <> Product.ProductNo Then
                                sn.ProductSerialNumberNo = psn.ProductSerialNumberNo
                            End If
                        End If
                        lsnList.Add(sn)
                        CSCounResultter = CSCounResultter + 1

                    Next

                End If

                ' Combination rows for this detail are stamped with the release number and
                ' rounded. Each is checked against the summed Qty of all rows sharing its
                ' CombinationNo before being kept.
                If Not Combinations Is Nothing Then
                    Dim combi = (From c In Combinations Where c.MaterialReleaseDetailNo = rd.MaterialReleaseDetailNo Select c).ToList
                    For i As Integer = 0 To combi.Count - 1
                        Dim mrdc As MaterialReleaseDetailCombination
                        mrdc = combi(i)
                        mrdc.Qty = Me.RoundDecimal(mrdc.Qty, 4)
                        mrdc.MaterialReleaseNo = NewRelease.MaterialReleaseNo

                        Dim availableQty = (From iq In Combinations Where iq.CombinationNo = mrdc.CombinationNo Select iq.Qty).Sum
                        availableQty = Me.RoundDecimal(availableQty, 4)

                        If Not PassQtyMinus(mrdc.CombinationNo, availableQty) Then
                            RollBack()
                            OnErrorOccured(Me, New ErrorInfo(EnumExceptionError.ValidationError, "Material Release No " & NewRelease.MaterialReleaseID & " tidak bisa disimpan karena stok sudah 0", ErrorInfo.ErrorType.Critical))
                            Return False
                        End If
                        mrdcList.Add(mrdc)
                    Next

                End If


                ' In perpetual mode without recalculation on save, the line takes the inventory
                ' account of its own product. It also takes the production account of the product
                ' made by its linked work order detail; without a linked detail,
                ' ProductionAccountNo stays unset.
                If _TransactionType = TransactionTypes.Perpetual And Not _RecalcOnSave Then
                    rd.InventoryAccountNo = Product.InventoryAccountNo
                    Dim WODetail As WorkOrderDetail = SelectObject(Of WorkOrderDetail)(DbColumns.WorkOrderDetailNo, rd.WorkOrderDetailNo, "")
                    If Not WODetail Is Nothing Then
                        Product = Nothing
                        Dim lp = (From pr In AllProducts Where pr.ProductNo = WODetail.ProductNo).ToList()
                        If Not lp Is Nothing AndAlso lp.Count > 0 Then
                            Product = lp(0)
                        End If
                        rd.ProductionAccountNo = Product.ProductionAccountNo
                    End If
                End If

            Next
            ' Combinations, serial numbers and details are bulk inserted after the loop, each only
            ' when non-empty.
            If Not mrdcList Is Nothing AndAlso mrdcList.Count > 0 Then BulkInsertObject(mrdcList.ToArray)
            If Not lsnList Is Nothing AndAlso lsnList.Count > 0 Then BulkInsertObject(lsnList.ToArray)
            If Not NewReleaseDetail Is Nothing AndAlso NewReleaseDetail.Count > 0 Then BulkInsertObject(NewReleaseDetail.ToArray)

            ' GrandTotal sums the per-line rounded totals and is rounded again to four decimals.
            NewRelease.GrandTotal = grandt
            NewRelease.GrandTotal = Me.RoundDecimal(NewRelease.GrandTotal, 4)

            AddInsertTransactionObject(NewRelease)

            Dim iListParam As New List(Of DbParameter)
            Dim iParam As SqlParameter

            iParam = New SqlParameter("@MaterialReleaseNo", NewRelease.MaterialReleaseNo)
            iListParam.Add(iParam)
            iParam = New SqlParameter("@QuickCalc", Me.QuickCalc)
            iListParam.Add(iParam)
            iParam = New SqlParameter("@IsCommit", IsCommit)
            iListParam.Add(iParam)

            ' PostMaterialRelease runs before the stored procedure, taking the release number and
            ' 1, and returns its results through mResult. The procedure then receives the release
            ' number, QuickCalc and IsCommit.
            PostMaterialRelease(NewRelease.MaterialReleaseNo, 1, mResult)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SaveMaterialReleaseWithSP, iListParam.ToArray, True)

            ' Commit is called for both values of IsCommit.
            Me.Commit()

            Return True
        Catch ex As Exception
            ' Rollback and error reporting work as in the other methods, after which the function
            ' returns False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(EnumExceptionError.ExecuteError, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

#End Region


End Class
End Namespace
