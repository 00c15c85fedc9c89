' Rebuilds each product's stock per warehouse from the movement tables and brings the stored
' WarehouseItems rows into line with it. The method opens the framework transaction and attaches
' it to a data context inside a TransactionScope. It then walks every product against every
' warehouse, summing purchase, sales, return, material, production, transfer and adjustment
' quantities into one signed total. A changed total is passed to AddUpdateTransactionObject, and a
' new non-zero total to AddInsertTransactionObject. Commit runs only after the scope completes,
' and any exception rolls back and reports the error.
Imports System.Data.SqlClient
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Linq
Imports System.Transactions
Imports System.Net.Mail
Imports System.Security.Cryptography

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Returns True once Commit runs and False when an exception was caught and rolled back. A
    ''' per-product mismatch reported at the end of each product does not make it return False.
    ''' </summary>
    Public Function UpdateAllWarehouseItems() As Boolean

        ' The transaction opened here is the _Transac given to the context below, so the context's
        ' reads run inside it and Commit or RollBack later ends it.
        BeginTransaction(_TransactionIsoLevel)
        Try

            Using db As New BisDataContext(_SQLCon)
                Using oTransScope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                    db.Transaction = _Transac
                    db.CommandTimeout = _TimeOut

                    ' Products and warehouses are loaded in full, and every product is paired with
                    ' every warehouse. The work is therefore products × warehouses pairs, and each
                    ' pair runs more than twenty queries.
                    Dim xProducts As List(Of Product) = db.Products.ToList

                    Dim xWhouses As List(Of Warehouse) = db.Warehouses.ToList

                    For i As Integer = 0 To xProducts.Count - 1

                        Dim dtn As Product = xProducts(i)

                        For j As Integer = 0 To xWhouses.Count - 1

                            Dim dto As Warehouse = xWhouses(j)

                            ' Finds the stored stock row for this product and warehouse pair. Only
                            ' the first match is used further down.
                            Dim Qx = (From p In db.WarehouseItems
                                      Where p.WarehouseNo = dto.WarehouseNo AndAlso
                                      p.ProductNo = dtn.ProductNo
                                      Select p).ToList

                            ' Each source is queried twice, first with Count and then with Sum.
                            ' When nothing matches, the If yields 0 rather than summing an empty
                            ' set. The same pattern repeats for every detail table below.
                            Dim Pb = Convert.ToDouble(If((From p In db.PurchaseDetails
                                                          Where p.WarehouseNo = dto.WarehouseNo AndAlso
                                                          p.ProductNo = dtn.ProductNo
                                                          Select p.TotalQty).Count > 0,
                                                         (From p In db.PurchaseDetails
                                                          Where p.WarehouseNo = dto.WarehouseNo AndAlso
                                                          p.ProductNo = dtn.ProductNo
                                                          Select p.TotalQty).Sum, 0))

                            Dim Sj = Convert.ToDouble(If((From p In db.SalesDetails
                                                          Where p.WarehouseNo = dto.WarehouseNo AndAlso
                                                          p.ProductNo = dtn.ProductNo
                                                          Select p.TotalQty).Count > 0,
                                                         (From p In db.SalesDetails
                                                          Where p.WarehouseNo = dto.WarehouseNo AndAlso
                                                          p.ProductNo = dtn.ProductNo
                                                          Select p.TotalQty).Sum, 0))


                            Dim Pbr = Convert.ToDouble(If((From p In db.PurchaseReturnDetails
                                                           Where p.WarehouseNo = dto.WarehouseNo AndAlso
                                                           p.ProductNo = dtn.ProductNo
                                                           Select p.TotalQty).Count > 0,
                                                          (From p In db.PurchaseReturnDetails
                                                           Where p.WarehouseNo = dto.WarehouseNo AndAlso
                                                           p.ProductNo = dtn.ProductNo
                                                           Select p.TotalQty).Sum, 0))


                            Dim Sjr = Convert.ToDouble(If((From p In db.SalesReturnDetails
                                                           Where p.WarehouseNo = dto.WarehouseNo AndAlso
                                                           p.ProductNo = dtn.ProductNo
                                                           Select p.TotalQty).Count > 0,
                                                          (From p In db.SalesReturnDetails
                                                           Where p.WarehouseNo = dto.WarehouseNo AndAlso
                                                           p.ProductNo = dtn.ProductNo
                                                           Select p.TotalQty).Sum, 0))

                            Dim Mr = Convert.ToDouble(If((From p In db.MaterialReleaseDetails
                                                          Where p.WarehouseNo = dto.WarehouseNo AndAlso
                                                          p.ProductNo = dtn.ProductNo
                                                          Select p.TotalQty).Count > 0,
                                                         (From p In db.MaterialReleaseDetails
                                                          Where p.WarehouseNo = dto.WarehouseNo AndAlso
                                                          p.ProductNo = dtn.ProductNo
                                                          Select p.TotalQty).Sum, 0))


                            Dim Ma = Convert.ToDouble(If((From p In db.MaterialResultDetails
                                                          Where p.WarehouseNo = dto.WarehouseNo AndAlso
                                                          p.ProductNo = dtn.ProductNo
                                                          Select p.TotalQty).Count > 0,
                                                         (From p In db.MaterialResultDetails
                                                          Where p.WarehouseNo = dto.WarehouseNo AndAlso
                                                          p.ProductNo = dtn.ProductNo
                                                          Select p.TotalQty).Sum, 0))


                            Dim Pgg = Convert.ToDouble(If((From p In db.ProductionDetails
                                                           Where p.WarehouseNo = dto.WarehouseNo AndAlso
                                                           p.ProductNo = dtn.ProductNo
                                                           Select p.TotalQty).Count > 0,
                                                          (From p In db.ProductionDetails
                                                           Where p.WarehouseNo = dto.WarehouseNo AndAlso
                                                           p.ProductNo = dtn.ProductNo
                                                           Select p.TotalQty).Sum, 0))


                            Dim Ph = Convert.ToDouble(If((From p In db.ProductionResults
                                                          Where p.WarehouseNo = dto.WarehouseNo AndAlso
                                                          p.ProductNo = dtn.ProductNo
                                                          Select p.TotalQty).Count > 0,
                                                         (From p In db.ProductionResults
                                                          Where p.WarehouseNo = dto.WarehouseNo AndAlso
                                                          p.ProductNo = dtn.ProductNo
                                                          Select p.TotalQty).Sum, 0))


                            ' Uses transfers whose FromWarehouseNo is this warehouse, so this is
                            ' stock leaving it, subtracted as B1. The Group Join followed by From
                            ' a In grp1 keeps only headers that have details, which makes it an
                            ' inner join.
                            Dim tdTo = (
                                From p In db.WarehouseTransfers
                                Group Join q In db.WarehouseTransferDetails
                                On p.WarehouseTransferNo Equals q.WarehouseTransferNo Into grp1 = Group
                                From a In grp1
                                Where p.FromWarehouseNo = dto.WarehouseNo AndAlso
                                a.ProductNo = dtn.ProductNo
                                Select a.TotalQty)

                            ' Uses transfers whose ToWarehouseNo is this warehouse, so this is
                            ' stock arriving, added as B2.
                            Dim tsFrom = (
                                From p In db.WarehouseTransfers
                                Group Join q In db.WarehouseTransferDetails
                                On p.WarehouseTransferNo Equals q.WarehouseTransferNo Into grp1 = Group
                                From a In grp1
                                Where p.ToWarehouseNo = dto.WarehouseNo AndAlso
                                a.ProductNo = dtn.ProductNo
                                Select a.TotalQty)

                            ' Adjustment headers flagged IsPositive add stock (B3) and the rest
                            ' subtract it (B4). The warehouse is filtered on the detail line, not
                            ' the header.
                            Dim sto = (
                                From p In db.Adjustments
                                Group Join q In db.AdjustmentDetails
                                On p.AdjustmentNo Equals q.AdjustmentNo Into grp1 = Group
                                From a In grp1
                                Where
                                a.ProductNo = dtn.ProductNo AndAlso
                                a.WarehouseNo = dto.WarehouseNo AndAlso
                                p.IsPositive = True
                                Select a.TotalQty)

                            Dim rto = (
                                From p In db.Adjustments
                                Group Join q In db.AdjustmentDetails
                                On p.AdjustmentNo Equals q.AdjustmentNo Into grp1 = Group
                                From a In grp1
                                Where
                                a.ProductNo = dtn.ProductNo AndAlso
                                a.WarehouseNo = dto.WarehouseNo AndAlso
                                p.IsPositive = False
                                Select a.TotalQty)

                            ' All four stay 0 when their query finds no rows, so an empty source
                            ' adds nothing to the total.
                            Dim B1 As Double = 0
                            Dim B2 As Double = 0
                            Dim B3 As Double = 0
                            Dim B4 As Double = 0


                            ' These transfer and adjustment queries are deferred, so Count and Sum
                            ' each run a separate query.
                            If tdTo.Count > 0 Then B1 = Convert.ToDouble(tdTo.Sum)


                            If tsFrom.Count > 0 Then B2 = Convert.ToDouble(tsFrom.Sum)

                            If sto.Count > 0 Then B3 = Convert.ToDouble(sto.Sum)

                            If rto.Count > 0 Then B4 = Convert.ToDouble(rto.Sum)


                            ' Inflows are purchases, sales returns, positive adjustments, incoming
                            ' transfers, material results and production results. Outflows are the
                            ' rest. Example: Pb 100, Sj 30, Pbr 5, Sjr 2, B3 1, B4 0, B1 10, B2 4,
                            ' Mr 8, Ma 3, Pgg 6 and Ph 6 give 57. A value too large for Decimal
                            ' throws here and ends in the rollback path.
                            Dim Total As Double = Me.RoundDecimal(New Decimal(Pb - Sj - Pbr + Sjr + B3 - B4 - B1 + B2 - Mr + Ma - Pgg + Ph), 4)

                            ' An existing row is updated only when it differs, and a missing row
                            ' is inserted only when the total is non-zero.
                            If Qx.Count > 0 Then

                                Dim result = Qx.ToList()(0)

                                ' The stored quantity is rounded to four places on the entity
                                ' itself, so precision beyond four decimals does not count as a
                                ' difference.
                                result.Qty = Me.RoundDecimal(result.Qty, 4)

                                ' Continue For moves on to the next warehouse for the same
                                ' product.
                                If Total = Convert.ToDouble(result.Qty) Then
                                    Continue For
                                Else
                                    ' The changed entity is handed to the framework, to be written
                                    ' when Commit runs.
                                    result.Qty = Me.RoundDecimal(New Decimal(Total), 4)
                                    Me.AddUpdateTransactionObject(result)
                                End If

                            Else

                                ' When there is no row and the total is zero, nothing is inserted,
                                ' so pairs without movement leave no rows.
                                If Not Total = 0 Then
                                    Dim Qy As New WarehouseItem With
                                        {
                                            .WarehouseNo = dto.WarehouseNo,
                                            .ProductNo = dtn.ProductNo,
                                            .Qty = Me.RoundDecimal(New Decimal(Total), 4)
                                        }

                                    Me.AddInsertTransactionObject(Qy)
                                End If


                            End If

                        Next

                        ' After every warehouse for this product has been handled, the stored
                        ' per-warehouse quantities are checked against the product's own Qty.
                        Dim Qty As Decimal = 0


                        ' This query reads WarehouseItems through the context, which may not yet
                        ' reflect the changes handed over above.
                        Dim qWItems = From p In db.WarehouseItems
                                      Where p.ProductNo = dtn.ProductNo

                        ' The Count guard keeps Qty at 0 for a product with no stock rows.
                        If qWItems.Count > 0 Then
                            Qty = qWItems.Sum(Function(p) p.Qty)
                        End If

                        Qty = Me.RoundDecimal(Qty, 4)


                        ' A mismatch raises a critical error event but does not stop the loop or
                        ' the later Commit.
                        If Not dtn.Qty = Qty Then
                            Me.OnErrorOccured(Me, New ErrorInfo(1, "Qty Tidak Sama", ErrorInfo.ErrorType.Critical))
                        End If


                    Next


                    ' Without Complete, disposing the scope would roll its work back.
                    oTransScope.Complete()

                End Using

                db.Dispose()
            End Using


            ' Commit is reached only when every product finished without an exception. It applies
            ' what was handed to AddUpdateTransactionObject and AddInsertTransactionObject.
            Me.Commit()
        Catch ex As Exception
            ' Any exception, from a query, a conversion or the scope, lands here. The transaction
            ' is rolled back before the error is reported, and nothing is returned as success.
            Me.RollBack()
            Me.OnErrorOccured(Me, New ErrorInfo(1, ex.Message, ErrorInfo.ErrorType.Critical))
            Return False

        End Try

        Return True

    End Function

End Class
End Namespace
