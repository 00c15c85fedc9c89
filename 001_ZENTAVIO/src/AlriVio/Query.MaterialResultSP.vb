' Saves and deletes material results and deletes material releases. Each method first prepares
' data in .NET, then posts the document through PostMaterialRelease or PostMaterialResult, and
' finally runs a stored procedure that receives the document number, QuickCalc and IsCommit. All
' three call BeginTransaction, and any exception rolls back, raises OnErrorOccured with the
' exception message and makes the function return False. IsCommit decides whether the delete
' methods run their checks, audit log and Commit, and whether the save method begins its
' transaction. The save method fills in detail numbers, units, totals, serial numbers and accounts
' on the caller's objects before bulk inserting them.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP.Common
Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Property"
#End Region


    ''' <summary>
    ''' Deletes a material release but refuses when its work order already has a material result.
    ''' With IsCommit False the checks, the log and Commit are skipped, and Commit is not called
    ''' here. Returns True on success, or False when a check fails or an exception is caught.
    ''' </summary>
    Public Function DeleteMaterialReleaseWithSP(ByVal EditedMaterialRelease As MaterialRelease, ByVal UpdatedDet As List(Of MaterialReleaseDetail), ByRef MCogs As List(Of COGSAverage), ByVal mResult As List(Of RefProcess), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        ' The checks sit outside the Try, so a failed check returns before any transaction is
        ' begun and nothing needs rolling back.
        If IsCommit Then
            Dim Users As User = Nothing
            Dim MR As Double = 0.00
            ' Counts MaterialResult rows whose WorkOrderNo equals the release's work order,
            ' reading the table with the NOLOCK hint appended to its name; any count above zero
            ' blocks the delete.
            MR = SelectRecord("Count", DbTable.MaterialResult + _NOLOCK, DbColumns.WorkOrderNo, DbColumns.WorkOrderNo, EditedMaterialRelease.WorkOrderNo)
            If MR > 0 Then
                ' The error is raised through OnErrorOccured rather than thrown, so the caller
                ' sees only the False result plus the event.
                OnErrorOccured(Me, New ErrorInfo(1, "Material Release " & EditedMaterialRelease.MaterialReleaseID & " tidak bisa dihapus karena terdapat di Material Result", ErrorInfo.ErrorType.Critical))
                Return False
            End If
            ' Runs after the material result check, so a release that is still in use reports that
            ' error even for a user without delete rights.
            If Not CheckDeleteAuthorization(ModuleItemTypes.MaterialRelease, Users) Then
                Return False
            End If
        End If
        Try
            BeginTransaction()
            ' The XML snapshot is taken inside the transaction before anything changes, returned
            ' through OldObject, and written as the old value of the delete log.
            OldObject = GetOldObjectXML(EditedMaterialRelease.MaterialReleaseNo, EnumSource.MaterialRelease)
            Dim UpdatedDetailNo As String = ""
            ' UpdatedDetailNo becomes the release detail numbers joined by commas, for example
            ' A-0001,A-0002, or stays empty when UpdatedDet is Nothing or empty; it reaches the
            ' procedure as @UpdatedDet.
            If UpdatedDet IsNot Nothing AndAlso UpdatedDet.Count > 0 Then
                Dim ListDetail = From D In UpdatedDet
                                 Select D.MaterialReleaseDetailNo
                If ListDetail IsNot Nothing AndAlso ListDetail.Count > 0 Then
                    UpdatedDetailNo = String.Join(",", ListDetail.ToArray)
                End If
            End If
            Dim ParamList As New List(Of DbParameter)

            Dim param As SqlParameter = New SqlParameter("@MaterialReleaseNo", EditedMaterialRelease.MaterialReleaseNo)
            ParamList.Add(param)
            param = New SqlParameter("@QuickCalc", QuickCalc)
            ParamList.Add(param)
            param = New SqlParameter("@IsCommit", IsCommit)
            ParamList.Add(param)
            param = New SqlParameter("@UpdatedDet", UpdatedDetailNo)
            ParamList.Add(param)

            ' Posting with -1 runs before the stored procedure inside the same transaction, and
            ' its results are collected in mResult.
            PostMaterialRelease(EditedMaterialRelease.MaterialReleaseNo, -1, mResult)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteMaterialReleaseWithSP, ParamList.ToArray, True)
            ' Only a committed delete is logged, and the log row is written in the same
            ' transaction before Commit.
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedMaterialRelease.MaterialReleaseNo, EditedMaterialRelease.MaterialReleaseID, EnumSource.MaterialRelease, "Material Release", Nothing, OldObject)
                Commit()
            End If
            Return True
        Catch ex As Exception
            ' Any failure, including one from posting or the procedure, rolls back; the function
            ' then ends without a Return and so yields False.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Saves a new material result with its details, serial numbers and combinations. A first pass
    ''' numbers each line and converts its units. A second pass prices the lines from the release
    ''' totals of their work order lines. The rows are then inserted before posting and the stored
    ''' procedure run.
    ''' </summary>
    Public Function SaveMaterialResultWithSP(ByVal NewResult As MaterialResult, ByVal NewMaterialResultDetail As List(Of MaterialResultDetail), ByVal MRSN As List(Of ProductSerialNumberInherit), ByVal Combinations As List(Of MaterialResultDetailCombination), ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then
        End If

        Try

            Dim cogsAVG As List(Of COGSAverage) = Nothing
            Dim cogsFIFO As List(Of COGSFIFO) = Nothing
            Dim SNHist As List(Of SNHistory) = Nothing

            ' A transaction is begun only when IsCommit is True, and the log action follows the
            ' same flag: Insert when committing, Update otherwise.
            If IsCommit Then
                BeginTransaction()
                InsertLog(EnumActionType.Insert, NewResult.MaterialResultNo, NewResult.MaterialResultID, EnumSource.MaterialResult, "Material Result", Nothing, OldObject)
            Else
                InsertLog(EnumActionType.Update, NewResult.MaterialResultNo, NewResult.MaterialResultID, EnumSource.MaterialResult, "Material Result", Nothing, OldObject)
            End If

            ' GenerateNo gives the next serial number document number; removing the prefix leaves
            ' digits that VB converts to Integer. Each serial number created below takes the
            ' prefix plus this value in eight digits and then increments it, so new numbers in one
            ' save differ, for example 42 then 43.
            Dim lastSNSeq As Integer = GenerateNo(DbTable.ProductSerialNumber, DbColumns.ProductSerialNumberNo, PrimaryColumns.StrProductSerialNo, 10).Replace(PrimaryColumns.StrProductSerialNo, "")
            Dim AccountHist As New List(Of AccountHistory)
            Dim ResultDetSeq As Integer = 1
            Dim GrandTotal As Decimal = 0
            Dim lastSNHistoryDetSeq As Integer = 1
            Dim newMaterialResultDetailUpdate As New List(Of MaterialResultDetail)
            ' The work order lines the result's lines come from, whose products give the production
            ' account the release debited.
            Dim ListDetail = From D In NewMaterialResultDetail
                             Select D.WorkOrderDetailNo
            Dim UpdatedDetailNo As String = ""
            ' Doubling single quotes and joining with ',' builds the body of the IN list used
            ' next: lines on D1 and D2 give D1','D2, wrapped as IN ('D1','D2'). A line without a
            ' work order line adds an empty entry.
            UpdatedDetailNo = String.Join("','", (From D In ListDetail Select If(D, "").Replace("'", "''")).ToArray)

            ' Products and product units are all loaded once, and work order lines only for the
            ' numbers above, so the loops below match them in memory instead of querying for each
            ' line.
            Dim Products As List(Of Product) = SelectTable(Of Product)(Nothing)
            Dim ProductUnits As List(Of ProductUnit) = SelectTable(Of ProductUnit)(Nothing)
            Dim workOrderDetails As List(Of WorkOrderDetail) = SelectTable(Of WorkOrderDetail)(DbColumns.WorkOrderDetailNo & " IN ('" & UpdatedDetailNo & "')", -1, "")
            Dim newMaterialResultSN As New List(Of MaterialResultSN)
            Dim newMaterialResultDetailCombinations As New List(Of MaterialResultDetailCombination)
            Dim Params As List(Of DbParameter)
            ' First pass: gives each line without a detail number a new one, then sets its unit,
            ' conversion value and quantities.
            For n = 0 To NewMaterialResultDetail.Count - 1
                With NewMaterialResultDetail(n)
                    If .MaterialResultDetailNo Is Nothing OrElse .MaterialResultDetailNo = "" Then
NewDetNo:
                        ' Candidates run ResultNo-0001, -0002 and so on, skipping any already held
                        ' by a line in the list. With one line already X-0001 and ResultDetSeq at
                        ' 1, X-0001 is taken, so the counter moves to 2, the blank line gets
                        ' X-0002, and ResultDetSeq ends at 3.
                        Dim NewMRDetNo = NewResult.MaterialResultNo & "-" & ResultDetSeq.ToString("0000")
                        Dim ExistingMRDetail = (From D In NewMaterialResultDetail
                                                Where D.MaterialResultDetailNo = NewMRDetNo
                                                Select D).ToList
                        If ExistingMRDetail.Count > 0 Then
                            ResultDetSeq += 1
                            GoTo NewDetNo
                        End If
                        .MaterialResultDetailNo = NewMRDetNo
                        ResultDetSeq += 1
                    End If
                    Dim Prod As Product = Nothing
                    Dim Prods = From P In Products
                                Where P.ProductNo = .ProductNo
                                Select P
                    If Prods IsNot Nothing AndAlso Prods.Count > 0 Then
                        Prod = Prods(0)
                    End If
                    ' Units are compared case-insensitively with the product's own Unit and its
                    ' ProductUnit rows. A blank unit, or one with no ProductUnit row, falls back
                    ' to the product's unit with factor 1.
                    Dim ProdUnits = (From P In ProductUnits
                                     Where P.ProductNo = Prod.ProductNo AndAlso P.UnitName.ToUpper = .UnitName.ToUpper).ToList
                    If .UnitName.Trim = "" Then
                        .UnitName = Prod.Unit
                        .ConvertionValue = 1
                    Else
                        If .UnitName.ToUpper = Prod.Unit.ToUpper Then
                            .ConvertionValue = 1
                        Else
                            Dim convproduct = From P In ProdUnits
                                          Where P.UnitName.ToUpper = .UnitName.ToUpper
                                          Select P
                            If convproduct.Count > 0 Then
                                .ConvertionValue = convproduct.ToList(0).ConvertionValue
                            Else
                                .UnitName = Prod.Unit
                                .ConvertionValue = 1
                            End If
                        End If
                    End If
                    .Qty = RoundDecimal(.Qty, 4)
                    ' TotalQty is the quantity in the product's own unit: Qty 2.5 in a unit with
                    ' ConvertionValue 12 gives 30.
                    .TotalQty = RoundDecimal(.ConvertionValue * .Qty, 4)

                End With
            Next

            ' Second pass: it relies on the detail numbers from the first pass, because serial
            ' numbers and combinations are matched by them.
            For k = 0 To NewMaterialResultDetail.Count - 1

                With NewMaterialResultDetail(k)
                    Dim Prod As Product = Nothing
                    Dim Prods = From P In Products
                                Where P.ProductNo = .ProductNo
                                Select P
                    If Prods.Count > 0 Then
                        Prod = Prods.ToList(0)
                    End If
                    Dim totmatrel As Double = 0.00
                    ' Sums Total over every material release detail of the same work order line
                    ' and rounds it to four places. The line's Total starts at this full released
                    ' amount and keeps it when the line has no work order line or that line was
                    ' not loaded.
                    Dim matrelDet As Double = SelectRecord("SUM", DbTable.MaterialReleaseDetail, DbColumns.Total, DbColumns.WorkOrderDetailNo, .WorkOrderDetailNo)
                    Dim totalReleased As Decimal = RoundDecimal(CDec(totmatrel) + CDec(matrelDet), 4)
                    .Total = totalReleased
                    If .WorkOrderDetailNo IsNot Nothing Then
                        Dim workOrderDetail = (From WD In workOrderDetails
                                               Where WD.WorkOrderDetailNo = .WorkOrderDetailNo).FirstOrDefault
                        .TotalQty = RoundDecimal(.TotalQty, 4)

                        If workOrderDetail IsNot Nothing Then

                            ' The stored portion sum comes from the database, so it covers result
                            ' lines already saved but not other lines in this same list.
                            Dim MaterialResultPortion As Decimal = SelectRecord("SUM", DbTable.MaterialResultDetail, DbColumns.Portion, DbColumns.WorkOrderDetailNo, .WorkOrderDetailNo)
                            Dim total As Decimal = 0
                            ' Portion is a percentage of the released total. With 1000 released,
                            ' Portion 30 and 50 already stored, Total is 300. With Portion 60 and
                            ' 50 stored, the line takes the remaining 50% (none once the stored
                            ' portions reach 100), giving 500. Its Portion becomes that share too,
                            ' as posting works the line's Total out again from its Portion.
                            If (.Portion + MaterialResultPortion) > 100 Then
                                .Portion = Math.Max(100 - MaterialResultPortion, 0)
                                total = (.Portion / 100) * totalReleased
                            Else
                                total = (.Portion / 100) * totalReleased
                            End If
                            .Total = RoundDecimal(total, 4)
                        End If
                    End If

                    If Me._TransactionType = TransactionTypes.Perpetual And Not _RecalcOnSave Then
                        If Prod.ProductTypeNo = EnumProductType.Inventory Then
                            If Me._COGSMethod = EnumCOGSMethod.AVG Then
                            ElseIf Me._COGSMethod = EnumCOGSMethod.FIFO Or Me._COGSMethod = EnumCOGSMethod.LIFO Then
                            End If
                        End If
                    End If

                    ' Serial numbers are recorded only for ProductTypeNo 1. They are matched to the
                    ' detail by its MaterialResultDetailNo.
                    If Prod.ProductTypeNo = EnumProductType.Inventory Then
                        If MRSN IsNot Nothing Then
                            Dim SNSeq As Integer = 1
                            Dim nSNHistNo As Long = GenerateSNHistoryNo()
                            ' Takes the caller's serial entries whose DetailNo equals this line's
                            ' detail number, so they must carry the same number the line has after
                            ' the first pass.
                            Dim lProductsSerialNumberInherit As List(Of ProductSerialNumberInherit) = (From C In MRSN
                                                                     Where C.DetailNo = .MaterialResultDetailNo
                             Select C).ToList
                            For i = 0 To lProductsSerialNumberInherit.Count - 1
                                Dim SerialNumber = lProductsSerialNumberInherit(i)
                                SerialNumber.Qty = RoundDecimal(SerialNumber.Qty, 4)
                                Dim RMRSN As New MaterialResultSN
                                RMRSN.MaterialResultDetailNo = SerialNumber.DetailNo
                                RMRSN.MaterialResultNo = NewResult.MaterialResultNo
                                RMRSN.Qty = SerialNumber.Qty
                                Dim originalQty As Decimal = RoundDecimal(SerialNumber.Qty * .ConvertionValue, 4)
                                ' Looks up the serial number by its ID. An existing record is
                                ' reused, and when it belongs to another product it is moved to
                                ' this line's product and queued for update.
                                Dim ProductsSerialNumber As ProductSerialNumber = SelectObject(Of ProductSerialNumber)(DbColumns.ProductSerialNumberID, SerialNumber.ProductSerialNumberID, "")
                                If ProductsSerialNumber IsNot Nothing Then
                                    RMRSN.ProductSerialNumberNo = ProductsSerialNumber.ProductSerialNumberNo

                                    If Not ProductsSerialNumber.ProductNo = Prod.ProductNo Then
                                        RMRSN.ProductSerialNumberNo = ProductsSerialNumber.ProductSerialNumberNo
                                        If Not ProductsSerialNumber.ProductNo = Prod.ProductNo Then
                                            ProductsSerialNumber.ProductNo = Prod.ProductNo
                                            AddUpdateTransactionObject(ProductsSerialNumber)
                                        End If
                                    End If
                                Else
                                    ' An unknown ID creates a new serial number record with Qty 0
                                    ' that references this result. The generated number is written
                                    ' back onto the caller's SerialNumber object as well as onto
                                    ' the result row.
                                    Dim ProductsSerialNumbers As New ProductSerialNumber
                                    ProductsSerialNumbers.ProductSerialNumberNo = PrimaryColumns.StrProductSerialNo & lastSNSeq.ToString("00000000")
                                    ProductsSerialNumbers.Qty = 0
                                    ProductsSerialNumbers.ExpiredDate = SerialNumber.ExpiredDate
                                    ProductsSerialNumbers.ProductNo = SerialNumber.ProductNo
                                    ProductsSerialNumbers.ProductSerialNumberID = SerialNumber.ProductSerialNumberID
                                    ProductsSerialNumbers.RefNo = NewResult.MaterialResultNo

                                    SerialNumber.ProductSerialNumberNo = ProductsSerialNumbers.ProductSerialNumberNo
                                    SerialNumber.RefNo = NewResult.MaterialResultNo
                                    RMRSN.ProductSerialNumberNo = ProductsSerialNumbers.ProductSerialNumberNo
                                    AddInsertTransactionObject(ProductsSerialNumbers)
                                    lastSNSeq += 1
                                End If
                                newMaterialResultSN.Add(RMRSN)

                            Next
                        End If
                    End If
                    ' Combinations are matched by the same detail number. The caller's objects are
                    ' changed in place and queued for insert.
                    If Not Combinations Is Nothing Then
                        Dim Combination = (From C In Combinations
                                           Where C.MaterialResultDetailNo = .MaterialResultDetailNo
                                         Select C).ToList
                        For i = 0 To Combination.Count - 1
                            Dim MatResCombination = Combination(i)
                            MatResCombination.Qty = RoundDecimal(MatResCombination.Qty, 4)
                            MatResCombination.MaterialResultNo = NewResult.MaterialResultNo
                            newMaterialResultDetailCombinations.Add(MatResCombination)
                        Next
                    End If
                    ' Accounts are filled only for perpetual transactions that are not
                    ' recalculated on save: the inventory account comes from the line's own
                    ' product, and the production account from the product of its work order line.
                    If Me._TransactionType = TransactionTypes.Perpetual And Not _RecalcOnSave Then

                        .InventoryAccountNo = Prod.InventoryAccountNo
                        Dim WorkOrderDetail = (From WD In workOrderDetails
                                               Where WD.WorkOrderDetailNo = NewMaterialResultDetail(k).WorkOrderDetailNo).FirstOrDefault
                        If WorkOrderDetail IsNot Nothing Then
                            Prod = Nothing
                            Prods = From P In Products
                                    Where P.ProductNo = WorkOrderDetail.ProductNo
                                    Select P
                            If Prods.Count > 0 Then
                                Prod = Prods.ToList(0)
                            End If
                            ' Prod now holds the work order line's product, so later code in this
                            ' iteration must not treat it as the line's own product.
                            .ProductionAccountNo = Prod.ProductionAccountNo
                        End If
                    End If

                End With
            Next

            ' Details, serial rows and combinations are bulk inserted first; the header is only
            ' queued as a transaction object after them.
            If NewMaterialResultDetail IsNot Nothing AndAlso NewMaterialResultDetail.Count > 0 Then
                BulkInsertObject(NewMaterialResultDetail.ToArray)
            End If
            If newMaterialResultSN IsNot Nothing AndAlso newMaterialResultSN.Count > 0 Then
                BulkInsertObject(newMaterialResultSN.ToArray)
            End If
            If newMaterialResultDetailCombinations IsNot Nothing AndAlso newMaterialResultDetailCombinations.Count > 0 Then
                BulkInsertObject(newMaterialResultDetailCombinations.ToArray)
            End If
            ' GrandTotal is never accumulated in this method, so the header is saved with 0 and
            ' PostMaterialResult sets it from the lines' totals.
            NewResult.GrandTotal = GrandTotal
            NewResult.GrandTotal = RoundDecimal(NewResult.GrandTotal, 4)
            AddInsertTransactionObject(NewResult)
            Params = New List(Of DbParameter)

            Dim param As SqlParameter = New SqlParameter("@MaterialResultNo", NewResult.MaterialResultNo)
            Params.Add(param)
            param = New SqlParameter("@QuickCalc", QuickCalc)
            Params.Add(param)
            param = New SqlParameter("@IsCommit", IsCommit)
            Params.Add(param)

            ' Posting with 1 runs before the stored procedure. Unlike the deletes, the procedure
            ' gets no detail list, only the result number, QuickCalc and IsCommit.
            PostMaterialResult(NewResult.MaterialResultNo, 1, mResult)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.SaveMaterialResultWithSP, Params.ToArray, True)
            Commit()
            Return True
        Catch ex As Exception
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(37, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    ''' <summary>
    ''' Deletes a material result. Unlike the release delete it has no dependency check: with
    ''' IsCommit True it checks delete rights, and with IsCommit False it skips that check, the log
    ''' and Commit.
    ''' </summary>
    Public Function DeleteMaterialResultWithSP(ByVal EditedMaterialResult As MaterialResult, ByVal UpdatedDet As List(Of MaterialResultDetail), ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, ByVal IsCommit As Boolean) As Boolean
        If IsCommit Then
            Dim Users As User = Nothing
            If Not CheckDeleteAuthorization(ModuleItemTypes.MaterialResult, Users) Then
                Return False
            End If
        End If

        Try

            BeginTransaction()
            ' The snapshot is taken before posting with -1, then stored as the old value of the
            ' delete log.
            OldObject = GetOldObjectXML(EditedMaterialResult.MaterialResultNo, EnumSource.MaterialResult)
            Dim UpdatedDetailNo As String = ""
            ' Joins the result detail numbers with commas, giving an empty string when UpdatedDet
            ' is Nothing or empty, and sends them as @UpdatedDet.
            If UpdatedDet IsNot Nothing AndAlso UpdatedDet.Count > 0 Then
                Dim ListDetail = From D In UpdatedDet
                                 Select D.MaterialResultDetailNo
                If ListDetail IsNot Nothing AndAlso ListDetail.Count > 0 Then
                    UpdatedDetailNo = String.Join(",", ListDetail.ToArray)
                End If
            End If
            Dim ParamList As New List(Of DbParameter)

            Dim param As SqlParameter = New SqlParameter("@MaterialResultNo", EditedMaterialResult.MaterialResultNo)
            ParamList.Add(param)
            param = New SqlParameter("@QuickCalc", QuickCalc)
            ParamList.Add(param)
            param = New SqlParameter("@IsCommit", IsCommit)
            ParamList.Add(param)
            param = New SqlParameter("@UpdatedDet", UpdatedDetailNo)
            ParamList.Add(param)

            ' The -1 mirrors the 1 passed when saving; posting runs before the procedure in the
            ' same transaction.
            PostMaterialResult(EditedMaterialResult.MaterialResultNo, -1, mResult)
            ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.DeleteMaterialResultWithSP, ParamList.ToArray, True)
            If IsCommit Then
                InsertLog(EnumActionType.Delete, EditedMaterialResult.MaterialResultNo, EditedMaterialResult.MaterialResultID, EnumSource.MaterialResult, "Material Result", Nothing, OldObject)
                Commit()
            End If
            Return True

        Catch ex As Exception
            ' Same rollback and error path as the other methods; the error code matches the one
            ' the release delete uses.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function


End Class
End Namespace
