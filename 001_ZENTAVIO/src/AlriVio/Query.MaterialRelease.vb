' Reverses and deletes material-result and material-release documents of a work order inside one
' database transaction. Each delete method loads the document's detail, serial-number and
' combination rows, walks the details to undo their stock effects, then queues deletes for the
' document's own rows and refreshes the work order status. COGS entries removed along the way are
' gathered in mResult and handed to ReCreateAccount just before commit. IsCommit separates a full
' delete (authorization check, log, commit) from an editing pass where no commit is issued and
' COGS is removed only for products dropped from UpdatedDet.
Imports IxroRel.AdoNetOOP
Imports System.Transactions
Imports System.Data.SqlClient
Imports System.Windows.Forms

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Obsolute"
#End Region

#Region "Material Release"

    ''' <summary>
    ''' Undoes a material result: for made products it takes the produced quantity back out of
    ''' stock, serial numbers and combinations, removes the related COGS and account history, and
    ''' queues deletes of all rows keyed by MaterialResultNo. Returns True on success; on any
    ''' exception it rolls back, reports error 38 and falls through with the default False.
    ''' </summary>
    Public Function DeleteMaterialResult(EditedMaterialResult As MaterialResult, _
                                      UpdatedDet As List(Of MaterialResultDetail), _
                                      ByRef mResult As List(Of RefProcess), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Dim CurrentUser As User = Nothing

        ' The authorization check runs only for a real delete; the editing pass (IsCommit False)
        ' skips it.
        If IsCommit Then
            If Not Me.CheckDeleteAuthorization(ModuleItemTypes.MaterialResult, CurrentUser) Then Return False
        End If

        Try
            BeginTransaction()

            Dim lstMatRol As List(Of MaterialResultDetail)
            Dim lstMatRolCombi As List(Of MaterialResultDetailCombination)
            ' Captured before anything is queued for deletion, so the log written at commit holds
            ' the document as it was.
            OldObject = GetOldObjectXML(EditedMaterialResult.MaterialResultNo, EnumSource.MaterialResult)
            ' Details and combinations are read into memory up front, so the loop below works from
            ' these lists even though the detail delete is queued next.
            lstMatRol = Me.SelectTable(Of MaterialResultDetail)(DbColumns.MaterialResultNo, EditedMaterialResult.MaterialResultNo, "")
            lstMatRolCombi = Me.SelectTable(Of MaterialResultDetailCombination)(DbColumns.MaterialResultNo, EditedMaterialResult.MaterialResultNo, "")

            AddDeleteQuery(DbTable.MaterialResultDetail, DbColumns.MaterialResultNo, EditedMaterialResult.MaterialResultNo)
            If lstMatRol IsNot Nothing Then
                For i As Integer = 0 To lstMatRol.Count - 1
                    Dim EditedMatRolDet As MaterialResultDetail = lstMatRol(i)
                    With EditedMatRolDet
                        Dim Product As Product


                        ' A missing product leaves Product as Nothing, and reading ProductTypeNo
                        ' then throws, which lands in the Catch and rolls everything back.
                        Product = Me.SelectObject(Of Product)(DbColumns.ProductNo, EditedMatRolDet.ProductNo, _XLOCK)
                        ' Rounding to four decimals first makes the stock reversal use the same
                        ' precision as the SN and combination amounts below.
                        .TotalQty = Me.RoundDecimal(.TotalQty, 4)

                        ' Only made products (BarangBuatan) have stock, work order detail status,
                        ' COGS and serial numbers reversed; other products reach only the
                        ' combination step.
                        If Product.ProductTypeNo = EnumProductType.BarangBuatan Then

                            Me.UpdateWODetailStatus(.WorkOrderDetailNo, True)
                            ' Negated quantity: deleting a result removes the finished goods it
                            ' had added, so a TotalQty of 5 takes 5 off the warehouse item and the
                            ' product total.
                            Me.UpdateWarehouseItem(EditedMatRolDet.ProductNo, EditedMatRolDet.WarehouseNo, Decimal.Negate(.TotalQty), 0, 0, 0, 0, 0, 0, 0)
                            Me.UpdateProductQty(EditedMatRolDet.ProductNo, Decimal.Negate(.TotalQty), 0, 0, 0, 0, 0, 0, 0, Nothing, Nothing)

                            ' On a full delete every detail's COGS entries are removed, using the
                            ' method that matches the configured COGS method; entries removed are
                            ' appended to mResult for ReCreateAccount.
                            If _TransactionType = TransactionTypes.Perpetual And IsCommit Then

                                If _COGSMethod = EnumCOGSMethod.AVG Then
                                    Call Me.DeleteAvgCogs(.MaterialResultDetailNo, mResult)

                                ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
                                    Call Me.DeleteFifoCOGS(.MaterialResultDetailNo, mResult)
                                End If
                            ElseIf _TransactionType = TransactionTypes.Perpetual And Not IsCommit Then
                                ' Editing pass: COGS is removed only for details whose product no
                                ' longer appears in UpdatedDet. Example: old details for products
                                ' A and B with UpdatedDet holding only A removes B's COGS and
                                ' keeps A's. When UpdatedDet is Nothing no COGS is removed.
                                If UpdatedDet IsNot Nothing Then
                                    Dim lst1 = From obj In UpdatedDet
                                             Where obj.ProductNo = .ProductNo
                                             Select obj

                                    If lst1.Count = 0 Then 'Material Result Dihapus
                                        If _COGSMethod = EnumCOGSMethod.AVG Then
                                            Call Me.DeleteAvgCogs(.MaterialResultDetailNo, mResult)

                                        ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
                                            Call Me.DeleteFifoCOGS(.MaterialResultDetailNo, mResult)
                                        End If
                                    End If
                                End If
                            End If

                            If .WorkOrderDetailNo IsNot Nothing Then

                                '---------------------------------------
                                'Calculate MaterialResultDetail.Price
                                '-------------------------------

                                Dim CostWO, CostMatRol, CostTotal As Double
                                ' Sums the work order costs and the released material totals for
                                ' this work order detail, then reads every result detail of the
                                ' same work order detail to total its quantity and amount.
                                CostWO = Me.SelectRecord("SUM", DbTable.WorkOrderCost, DbColumns.TotalCost, DbColumns.WorkOrderDetailNo, .WorkOrderDetailNo)
                                CostMatRol = Me.SelectRecord("SUM", DbTable.MaterialReleaseDetail, DbColumns.Total, DbColumns.WorkOrderDetailNo, .WorkOrderDetailNo)
                                CostTotal = CostWO + CostMatRol
                                Dim lstMatN As List(Of MaterialResultDetail)
                                lstMatN = Me.SelectTable(Of MaterialResultDetail)(DbColumns.WorkOrderDetailNo, .WorkOrderDetailNo, "")
                                Dim WODet As WorkOrderDetail
                                WODet = Me.SelectObject(Of WorkOrderDetail)(DbColumns.WorkOrderDetailNo, .WorkOrderDetailNo, "")

                                If WODet IsNot Nothing Then
                                    Dim Price, Total As Decimal
                                    Price = 0
                                    Total = 0
                                    If lstMatN.Count > 0 Then
                                        Total = Me.RoundDecimal(lstMatN.Sum(Function(c) c.TotalQty), 4)
                                        Price = Me.RoundDecimal(lstMatN.Sum(Function(c) c.Total), 4)
                                    End If

                                End If

                            End If

                            'kalau ada SN
                            Dim lstSN As List(Of MaterialResultSN)

                            ' Each serial-number line is reversed in the detail's base unit: Qty
                            ' is SN.Qty times ConvertionValue, so 2 units with a ConvertionValue
                            ' of 12 take 24 off the serial number and its warehouse entry.
                            lstSN = Me.SelectTable(Of MaterialResultSN)(DbColumns.MaterialResultDetailNo, EditedMatRolDet.MaterialResultDetailNo, "")

                            For j As Integer = 0 To lstSN.Count - 1
                                Dim SN As MaterialResultSN
                                SN = lstSN(j)
                                SN.Qty = Me.RoundDecimal(SN.Qty, 4)
                                ' The serial number's history entry for this detail is removed
                                ' before its quantities are reduced.
                                Me.DeleteSNHistory(EditedMatRolDet.MaterialResultDetailNo, SN.ProductSerialNumberNo)

                                Dim Qty As Decimal
                                Qty = Me.RoundDecimal(SN.Qty * EditedMatRolDet.ConvertionValue, 4)

                                Me.UpdateSNQty(SN.ProductSerialNumberNo, Decimal.Negate(Qty), 0, 0, 0, 0, 0, 0, 0, Nothing, Nothing)
                                Me.UpdateProductSNWarehouse(SN.ProductSerialNumberNo, EditedMatRolDet.WarehouseNo, Decimal.Negate(Qty), 0, 0, 0, 0, 0, 0, 0)
                            Next
                        End If

                        ' Combination stock is reduced by each matching row's Qty in the detail's
                        ' warehouse; this step runs for every detail, whatever the product type.
                        If lstMatRolCombi IsNot Nothing Then
                            ' Combination rows are matched to the detail by its detail number.
                            Dim lstEditedMatRolCombi = (From objEdited In lstMatRolCombi
                                                      Where objEdited.MaterialResultDetailNo = EditedMatRolDet.MaterialResultDetailNo
                                                      Select objEdited).ToList

                            For x As Integer = 0 To lstEditedMatRolCombi.Count - 1
                                Dim EditedMatRolCombi As MaterialResultDetailCombination


                                EditedMatRolCombi = lstEditedMatRolCombi(x)

                                Me.UpdateCombinationQty(EditedMatRolCombi.CombinationNo, EditedMatRolDet.ProductNo, Decimal.Negate(EditedMatRolCombi.Qty), 0, 0, 0, 0, 0, 0, 0, EditedMatRolDet.WarehouseNo, Nothing, Nothing)

                            Next
                        End If

                    End With

                Next ' For i As Integer = 0 To lstMatRol.Count - 1
            End If

            ' Once every detail has been reversed, the document's account history is removed and
            ' the remaining rows keyed by the document number are queued for deletion.
            Me.DeleteAccountHistory(EditedMaterialResult.MaterialResultNo)


            Me.AddDeleteQuery(DbTable.MaterialResultSN, DbColumns.MaterialResultNo, EditedMaterialResult.MaterialResultNo)
            Me.AddDeleteQuery(DbTable.MaterialResultDetailCombination, DbColumns.MaterialResultNo, EditedMaterialResult.MaterialResultNo)
            Me.AddDeleteQuery(DbTable.ProductCombinationHistory, DbColumns.RefNo, EditedMaterialResult.MaterialResultNo)
            Me.AddDeleteTransactionObject(EditedMaterialResult)
            ' The work order status is refreshed after the result's rows have been queued for
            ' deletion.
            UpdateWOStatus(EditedMaterialResult.WorkOrderNo)
            ' Periodic COGS rows for the document are removed on both passes, whatever the
            ' transaction type.
            Me.DeletePeriodicCOGS(EditedMaterialResult.MaterialResultNo)

            ' Only a full delete rebuilds accounts from the COGS entries gathered in mResult,
            ' drops the TransactionOrder rows, writes the delete log with the old object and
            ' commits. The editing pass returns True with no commit issued here.
            If (IsCommit) Then
                ReCreateAccount(mResult)
                Me.AddDeleteQuery(DbTable.TransactionOrder, DbColumns.RefNo, EditedMaterialResult.MaterialResultNo)
                Me.InsertLog(EnumActionType.Delete, EditedMaterialResult.MaterialResultNo, EditedMaterialResult.MaterialResultID, EnumSource.MaterialResult, "Material Result", Nothing, OldObject)
                Call Me.Commit()
            End If
            Return True

        Catch ex As Exception
            ' Rolls back all queued work of this call before reporting, so no partial stock
            ' reversal is kept.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try

    End Function


    ''' <summary>
    ''' Undoes a material release: for made products it puts the released quantity back into stock,
    ''' serial numbers and combinations, lowers the quantity taken on the work order material, and
    ''' reruns the result calculation for each work order detail. Returns True on success, or the
    ''' default False after a rollback and error 38.
    ''' </summary>
    Public Function DeleteMaterialRelease(EditedMaterialRelease As MaterialRelease, _
                                        UpdatedDet As List(Of MaterialReleaseDetail), _
                                        ByRef MCogs As List(Of COGSAverage), mResult As List(Of RefProcess), ByRef OldObject As XElement, IsCommit As Boolean) As Boolean
        Dim CurrentUser As User = Nothing

        ' A full delete is refused while any material result exists for the same work order; error
        ' 1 is reported and no transaction is started. The editing pass skips this check and the
        ' authorization check.
        If IsCommit Then
            Dim k As Double = 0
            k = Me.SelectRecord("Count", DbTable.MaterialResult & _NOLOCK, DbColumns.WorkOrderNo, DbColumns.WorkOrderNo, EditedMaterialRelease.WorkOrderNo)
            If k > 0 Then
                OnErrorOccured(Me, New ErrorInfo(1, "Material Release " & EditedMaterialRelease.MaterialReleaseID & " tidak bisa dihapus karena terdapat di Material Result", ErrorInfo.ErrorType.Critical))
                Return False
            End If

            If Not Me.CheckDeleteAuthorization(ModuleItemTypes.MaterialRelease, CurrentUser) Then Return False
        End If

        Try
            BeginTransaction()
            Dim lstMatRol As List(Of MaterialReleaseDetail)
            Dim lstMatRolCombi As List(Of MaterialReleaseDetailCombination)
            Dim ListOrder As List(Of MaterialResult)

            OldObject = GetOldObjectXML(EditedMaterialRelease.MaterialReleaseNo, EnumSource.MaterialRelease)
            lstMatRol = Me.SelectTable(Of MaterialReleaseDetail)(DbColumns.MaterialReleaseNo, EditedMaterialRelease.MaterialReleaseNo, "")
            lstMatRolCombi = Me.SelectTable(Of MaterialReleaseDetailCombination)(DbColumns.MaterialReleaseNo, EditedMaterialRelease.MaterialReleaseNo, "")


            ListOrder = New List(Of MaterialResult)
            If lstMatRol IsNot Nothing Then
                For i As Integer = 0 To lstMatRol.Count - 1
                    Dim EditedMatRolDet As MaterialReleaseDetail
                    EditedMatRolDet = lstMatRol(i)
                    With EditedMatRolDet
                        Dim Product As Product

                        Product = Me.SelectObject(Of Product)(DbColumns.ProductNo, EditedMatRolDet.ProductNo, _XLOCK)
                        ' Both quantities are rounded to four decimals before they are applied to
                        ' stock and the work order material.
                        .Qty = Me.RoundDecimal(.Qty, 4)
                        .TotalQty = Me.RoundDecimal(.TotalQty, 4)
                        If Product.ProductTypeNo = EnumProductType.BarangBuatan Then
                            ' Takes TotalQty back off QtyTaken on the work order material row
                            ' matched by both work order detail and product, so a release of 3
                            ' lowers QtyTaken by 3.
                            Me.AddIncrementUpdate(DbTable.WorkOrderMaterial, DbColumns.QtyTaken, DbColumns.WorkOrderDetailNo, DbColumns.ProductNo, EditedMatRolDet.WorkOrderDetailNo, EditedMatRolDet.ProductNo, Decimal.Negate(.TotalQty))

                            'cek cuma untuk barang buatan
                            Me.UpdateWarehouseItem(EditedMatRolDet.ProductNo, EditedMatRolDet.WarehouseNo, .TotalQty, 0, 0, 0, 0, 0, 0, 0)
                            ' Positive quantity: deleting a release returns the issued material to
                            ' the warehouse item and the product total, the opposite sign of the
                            ' result delete.
                            Me.UpdateProductQty(EditedMatRolDet.ProductNo, .TotalQty, 0, 0, 0, 0, 0, 0, 0, Nothing, Nothing)
                            Me.UpdateWODetailStatus(EditedMatRolDet.WorkOrderDetailNo, False)

                            ' Same COGS rule as the result delete: all details on a full delete,
                            ' and on the editing pass only products missing from UpdatedDet.
                            If _TransactionType = TransactionTypes.Perpetual And IsCommit Then

                                If Product.ProductTypeNo = EnumProductType.BarangBuatan Then

                                    If _COGSMethod = EnumCOGSMethod.AVG Then
                                        Call Me.DeleteAvgCogs(.MaterialReleaseDetailNo, mResult)

                                    ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
                                        Call Me.DeleteFifoCOGS(.MaterialReleaseDetailNo, mResult)

                                    End If

                                End If

                            ElseIf _TransactionType = TransactionTypes.Perpetual And Not IsCommit Then
                                If Product.ProductTypeNo = EnumProductType.BarangBuatan Then
                                    If UpdatedDet IsNot Nothing Then
                                        Dim lst1 = From obj In UpdatedDet
                                                 Where obj.ProductNo = .ProductNo
                                                 Select obj

                                        If lst1.Count = 0 Then 'Material Release Dihapus
                                            If _COGSMethod = EnumCOGSMethod.AVG Then
                                                Call Me.DeleteAvgCogs(EditedMatRolDet.MaterialReleaseDetailNo, mResult)

                                            ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
                                                Call Me.DeleteFifoCOGS(EditedMatRolDet.MaterialReleaseDetailNo, mResult)
                                            End If
                                        End If

                                    End If
                                End If
                            End If

                            'kalau ada SN
                            Dim lstSN As List(Of MaterialReleaseSN)

                            ' Serial-number lines are restored in base units: SN.Qty times
                            ' ConvertionValue, rounded to four decimals, is added back to the
                            ' serial number and its warehouse entry.
                            lstSN = Me.SelectTable(Of MaterialReleaseSN)(DbColumns.MaterialReleaseDetailNo, EditedMatRolDet.MaterialReleaseDetailNo, "")

                            For j As Integer = 0 To lstSN.Count - 1
                                Dim SN As MaterialReleaseSN
                                SN = lstSN(j)
                                SN.Qty = Me.RoundDecimal(SN.Qty, 4)
                                Me.DeleteSNHistory(EditedMatRolDet.MaterialReleaseDetailNo, SN.ProductSerialNumberNo)

                                Dim Qty As Decimal
                                Qty = Me.RoundDecimal(SN.Qty * EditedMatRolDet.ConvertionValue, 4)

                                Me.UpdateSNQty(SN.ProductSerialNumberNo, Qty, 0, 0, 0, 0, 0, 0, 0, Nothing, Nothing)
                                Me.UpdateProductSNWarehouse(SN.ProductSerialNumberNo, EditedMatRolDet.WarehouseNo, Qty, 0, 0, 0, 0, 0, 0, 0)
                            Next

                        End If

                        'kalau ada combi
                        If lstMatRolCombi IsNot Nothing Then
                            ' Combination rows are matched to the detail by its detail number and
                            ' their Qty is added back in the detail's warehouse.
                            Dim lstEditedMatRolCombi = (From objEdited In lstMatRolCombi
                                                      Where objEdited.MaterialReleaseDetailNo = EditedMatRolDet.MaterialReleaseDetailNo
                                                      Select objEdited).ToList

                            For x As Integer = 0 To lstEditedMatRolCombi.Count - 1
                                Dim EditedMatRolCombi As MaterialReleaseDetailCombination

                                EditedMatRolCombi = lstEditedMatRolCombi(x)

                                Me.UpdateCombinationQty(EditedMatRolCombi.CombinationNo, EditedMatRolDet.ProductNo, EditedMatRolCombi.Qty, 0, 0, 0, 0, 0, 0, 0, EditedMatRolDet.WarehouseNo, Nothing, Nothing)
                            Next

                        End If


                        Dim s As New List(Of Data.Common.DbParameter)
                        ' Runs the CalculateMaterialResult stored procedure once per detail with
                        ' its WorkOrderDetailNo, after that detail's stock and COGS have been
                        ' reversed.
                        Dim p As New SqlClient.SqlParameter("@MRWorkOrderDetailNo", EditedMatRolDet.WorkOrderDetailNo)
                        s.Add(p)
                        Me.ExecuteNonQuery(CommandType.StoredProcedure, DBStoreProcedure.CalculateMaterialResult, s.ToArray, True)

                    End With

                Next

            End If

            ' The release's account history is removed after every detail has been processed.
            Me.DeleteAccountHistory(EditedMaterialRelease.MaterialReleaseNo)


            ' Deletes for the release's detail, SN, combination and combination history rows are
            ' queued only after the loop has finished with them.
            Me.AddDeleteQuery(DbTable.MaterialReleaseDetail, DbColumns.MaterialReleaseNo, EditedMaterialRelease.MaterialReleaseNo)
            Me.AddDeleteQuery(DbTable.MaterialReleaseSN, DbColumns.MaterialReleaseNo, EditedMaterialRelease.MaterialReleaseNo)
            Me.AddDeleteQuery(DbTable.MaterialReleaseDetailCombination, DbColumns.MaterialReleaseNo, EditedMaterialRelease.MaterialReleaseNo)
            Me.AddDeleteQuery(DbTable.ProductCombinationHistory, DbColumns.RefNo, EditedMaterialRelease.MaterialReleaseNo)
            Me.AddDeleteTransactionObject(EditedMaterialRelease)
            ' The work order status is refreshed after the release rows have been queued for
            ' deletion.
            UpdateWOStatus(EditedMaterialRelease.WorkOrderNo)
            Me.DeletePeriodicCOGS(EditedMaterialRelease.MaterialReleaseNo)

            ' A full delete rebuilds accounts from mResult, drops the TransactionOrder rows, logs
            ' the old object and commits; the editing pass returns True with no commit issued
            ' here.
            If (IsCommit) Then
                ReCreateAccount(mResult)
                Me.AddDeleteQuery(DbTable.TransactionOrder, DbColumns.RefNo, EditedMaterialRelease.MaterialReleaseNo)
                Me.InsertLog(EnumActionType.Delete, EditedMaterialRelease.MaterialReleaseNo, EditedMaterialRelease.MaterialReleaseID, EnumSource.MaterialRelease, "Material Release", Nothing, OldObject)
                Call Me.Commit()
            End If
            Return True
        Catch ex As Exception
            ' Any failure rolls back the whole release deletion before error 38 is reported.
            RollBack()
            OnErrorOccured(Me, New ErrorInfo(38, ex.Message, ErrorInfo.ErrorType.Critical))

        End Try

    End Function

#End Region

End Class
End Namespace
