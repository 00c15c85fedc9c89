' Rebuilds the journal entries (account history) for purchase returns, productions and material
' releases. Each routine first deletes the document's existing entries and loads its detail rows.
' It then calls CreateAccountHistory once per debit or credit, collecting the entries in a local
' list. The running credit-minus-debit balance of that list sizes a final balancing entry. Line
' values come from the stored COGS price times quantity, or from sums over the COGSFifo table when
' the class-wide _COGSMethod calls for it, so those cost records must already exist. The material
' release routine also finds material results on the same work order details and either reposts
' them at once or queues them in the caller's list, depending on _CalculateMaterialResult.
Imports ZENTAVIO.AlriVio
Imports BIS.Location
Imports System.Transactions
Imports IxroRel

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

    ''' <summary>
    ''' Builds the journal for a purchase return and returns the entries it created. When idx is
    ''' given it replaces the default index 1 passed to every entry. Kurs is the rate used for a
    ''' line whose purchase cannot be found. Entries are posted only when the return is not pending
    ''' or IsForceCreate is set; otherwise the old history is still deleted and an empty list is
    ''' returned.
    ''' </summary>
    Private Function CreatePurchaseReturnHistory(PurchaseReturn As PurchaseReturn, IsForceCreate As Boolean, idx As Integer?, Optional Kurs As Decimal = 1) As List(Of AccountHistory)
        ' Deleting the earlier entries first lets the method run again for the same return without
        ' duplicating lines.
        DeleteAccountHistory(PurchaseReturn.PurchaseReturnNo)
        Dim listHist As New List(Of AccountHistory)
        Dim idxVal = 1
        If idx IsNot Nothing Then idxVal = idx
        Dim detIdx = 1

        'Insert Detail
        Dim ListRD = SelectTable(Of PurchaseReturnDetail)($"{DbColumns.PurchaseReturnNo}='{SqlLiteralText(PurchaseReturn.PurchaseReturnNo)}'")
        ' Accumulates, over all lines, the gap between each line's value at the return's rate and
        ' at its purchase's rate; it sizes the realized entry below.
        Dim TotalAVG As Decimal = 0

        Dim CSource = EnumSource.PurchaseReturn
        For i = 0 To ListRD.Count - 1
            Dim RD = ListRD(i)
            If Not PurchaseReturn.IsPending Or IsForceCreate Then
                ' AvgNow stays 1 when the line has no purchase number, so that line's rate gap is
                ' measured against a rate of 1.
                Dim AvgNow As Decimal = 1
                If RD.PurchaseNo IsNot Nothing AndAlso RD.PurchaseNo <> "" Then
                    RD.COGSPrice = RoundDecimal(RD.COGSPrice, 4)
                    RD.TotalQty = RoundDecimal(RD.TotalQty, 4)
                    RD.Price = RoundDecimal(RD.Price, 4)
                    Dim purchase = SelectObject(Of Purchase)(DbColumns.PurchaseNo, RD.PurchaseNo)
                    If purchase Is Nothing Then
                        AvgNow = Kurs
                    Else
                        AvgNow = purchase.CurrencyConvertion
                    End If
                End If

                'Inventory
                Dim TotalInv As Decimal = RoundDecimal(RD.COGSPrice * RD.TotalQty, 4)
                ' Under FIFO or LIFO the inventory value is the cost actually drawn out for this
                ' detail in COGSFifo, not price times quantity.
                If _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then TotalInv = SelectRecord("SUM", DbTable.COGSFifo, DbColumns.TotalOut, DbColumns.RefDetailNo, RD.PurchaseReturnDetailNo)
                TotalInv = RoundDecimal(TotalInv, 4)

                ' The line's value at the return's rate less its inventory cost, credited to the
                ' COGS account. Example: qty 2, price 10, return rate 1.5 and TotalInv 25 give 30
                ' - 25 = 5.
                Dim Total = RoundDecimal(RD.TotalQty * RD.Price * PurchaseReturn.CurrencyConvertion, 4) - TotalInv
                ' Continuing the example with a purchase rate of 1.4: 5 - (28 - 25) = 2. TotalInv
                ' cancels, leaving qty times price times the difference between the two rates.
                TotalAVG = RoundDecimal(TotalAVG + Total - (RD.TotalQty * RD.Price * AvgNow - TotalInv), 4)

                'Create History
                CreateAccountHistory(RD.InventoryAccountNo, PurchaseReturn.PurchaseReturnNo, PurchaseReturn.PurchaseReturnID, PurchaseReturn.PurchaseReturnDate, idxVal, Nothing, Nothing, Nothing, Nothing, CSource, Nothing, Nothing, PurchaseReturn.Description, 0, TotalInv, PurchaseReturn.CurrencyConvertion, listHist, Nothing, Nothing)
                ' Both the inventory and the COGS accounts are credited here; the payable entry at
                ' the end offsets them.
                CreateAccountHistory(RD.COGSAccountNo, PurchaseReturn.PurchaseReturnNo, PurchaseReturn.PurchaseReturnID, PurchaseReturn.PurchaseReturnDate, idxVal, Nothing, Nothing, Nothing, Nothing, CSource, Nothing, Nothing, PurchaseReturn.Description, 0, Total, PurchaseReturn.CurrencyConvertion, listHist, Nothing, Nothing)
            End If
        Next

        If Not PurchaseReturn.IsPending Or IsForceCreate Then
            Dim TaxValue As Decimal = 0
            If PurchaseReturn.TaxValue IsNot Nothing Then
                PurchaseReturn.TaxValue = RoundDecimal(PurchaseReturn.TaxValue, 4)
                ' The tax is held in the return's currency and is converted with the return's rate
                ' before it is credited.
                TaxValue = RoundDecimal(PurchaseReturn.TaxValue.Value * PurchaseReturn.CurrencyConvertion, 4)
                CreateAccountHistory(PurchaseReturn.PurchaseTaxAccountNo, PurchaseReturn.PurchaseReturnNo, PurchaseReturn.PurchaseReturnID, PurchaseReturn.PurchaseReturnDate, idxVal, Nothing, Nothing, Nothing, Nothing, CSource, Nothing, Nothing, PurchaseReturn.Description, 0, TaxValue, PurchaseReturn.CurrencyConvertion, listHist, Nothing, Nothing)
            End If

            ' A positive gap is debited to the realize account and a negative one is credited by
            ' its absolute value; a zero gap posts nothing.
            If TotalAVG <> 0 Then
                If TotalAVG > 0 Then
                    CreateAccountHistory(PurchaseReturn.RealizeAccountNo, PurchaseReturn.PurchaseReturnNo, PurchaseReturn.PurchaseReturnID, PurchaseReturn.PurchaseReturnDate, idxVal, Nothing, Nothing, Nothing, Nothing, CSource, Nothing, Nothing, PurchaseReturn.Description, TotalAVG, 0, PurchaseReturn.CurrencyConvertion, listHist, Nothing, Nothing)
                Else
                    CreateAccountHistory(PurchaseReturn.RealizeAccountNo, PurchaseReturn.PurchaseReturnNo, PurchaseReturn.PurchaseReturnID, PurchaseReturn.PurchaseReturnDate, idxVal, Nothing, Nothing, Nothing, Nothing, CSource, Nothing, Nothing, PurchaseReturn.Description, 0, Math.Abs(TotalAVG), PurchaseReturn.CurrencyConvertion, listHist, Nothing, Nothing)
                End If
            End If

            ' The payable is debited with what the lines above leave, so the journal balances: the
            ' goods at their purchases' rates (the return's rate less the gap) and the tax.
            Dim APTotal As Decimal = RoundDecimal(listHist.Sum(Function(H) H.Credit - H.Debit), 4)
            ' Only this entry carries the supplier number, which ties the payable to the supplier.
            CreateAccountHistory(PurchaseReturn.APAccountNo, PurchaseReturn.PurchaseReturnNo, PurchaseReturn.PurchaseReturnID, PurchaseReturn.PurchaseReturnDate, idxVal, PurchaseReturn.SupplierNo, Nothing, Nothing, Nothing, CSource, Nothing, Nothing, PurchaseReturn.Description, APTotal, 0, PurchaseReturn.CurrencyConvertion, listHist, Nothing, Nothing)
        End If

        'Return
        Return listHist
    End Function

    ''' <summary>
    ''' Reposts a production, recalculates its production cost and stores that cost in both the
    ''' database and the object. Its journal credits each material's inventory account with its
    ''' value and each expense applied to the item to its own account, debits the other accounts,
    ''' and debits each result's inventory account with its value, the last result taking what
    ''' the lines above leave, so the journal balances.
    ''' </summary>
    Private Sub CreateProductionAccountHistory(Production As Production)
        DeleteAccountHistory(Production.ProductionNo)

        Dim idxVal As Integer = 1
        Dim listHist As New List(Of AccountHistory)

        Dim ListPD = SelectTable(Of ProductionDetail)($"{DbColumns.ProductionNo}='{SqlLiteralText(Production.ProductionNo)}'")
        Dim TotalCOGS As Decimal = 0
        For Each PD In ListPD
            Dim TotalInvPD As Decimal = 0
            ' Any method other than AVG, FIFO or LIFO leaves the material's value at zero.
            If _COGSMethod = EnumCOGSMethod.AVG Then
                TotalInvPD = PD.COGSPrice * PD.TotalQty
            ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
                TotalInvPD = SelectRecord("SUM", DbTable.COGSFifo, DbColumns.TotalOut, DbColumns.RefDetailNo, PD.ProductionDetailNo)
            End If
            TotalCOGS += TotalInvPD
            CreateAccountHistory(PD.InventoryAccountNo, Production.ProductionNo, Production.ProductionID, Production.ProductionDate, idxVal, Nothing, Nothing, Nothing, Nothing, EnumSource.Production, Nothing, Nothing, Nothing, 0, RoundDecimal(TotalInvPD, 4), 1, listHist, Nothing, Nothing)
        Next
        ' TotalProduction stores only the materials' cost, before expenses and result accounts are
        ' counted.
        AddUpdateQuery(DbTable.Production, DbColumns.TotalProduction, DbColumns.ProductionNo, Production.ProductionNo, TotalCOGS)
        Production.TotalProduction = TotalCOGS

        Dim ListExpense = SelectTable(Of ProductionExpense)($"{DbColumns.ProductionNo}='{SqlLiteralText(Production.ProductionNo)}'")
        For Each PE In ListExpense
            ' Expenses applied to the item go into the results' value, so their own account is credited.
            If PE.IsApplyToItem Then
                CreateAccountHistory(PE.AccountNo, Production.ProductionNo, Production.ProductionID, Production.ProductionDate, idxVal, Nothing, Nothing, Nothing, Nothing, EnumSource.Production, Nothing, Nothing, Nothing, 0, PE.Amount, 1, listHist, Nothing, Nothing)
            End If
        Next

        Dim ProdResultAccountList = SelectTable(Of ProductionResultAccount)($"{DbColumns.ProductionNo}='{SqlLiteralText(Production.ProductionNo)}'")
        ' Guards against a null table result before iterating.
        If ProdResultAccountList IsNot Nothing Then
            For Each PRA In ProdResultAccountList
                ' Each result account is debited with its stored amount, reducing what is left for
                ' the results.
                CreateAccountHistory(PRA.AccountNo, Production.ProductionNo, Production.ProductionID, Production.ProductionDate, idxVal, Nothing, Nothing, Nothing, Nothing, EnumSource.Production, Nothing, Nothing, Nothing, PRA.Amount, 0, 1, listHist, Nothing, Nothing)
            Next
        End If

        Dim ListResult = SelectTable(Of ProductionResult)($"{DbColumns.ProductionNo}='{SqlLiteralText(Production.ProductionNo)}'")
        For Each PR In ListResult
            Dim TotalInvPD As Decimal = 0
            If _COGSMethod = EnumCOGSMethod.AVG Then
                TotalInvPD = PR.COGSPrice * PR.TotalQty
            ElseIf _COGSMethod = EnumCOGSMethod.FIFO Or _COGSMethod = EnumCOGSMethod.LIFO Then
                ' Results bring goods in, so the TotalIn column is summed here instead of
                ' TotalOut.
                TotalInvPD = SelectRecord("SUM", DbTable.COGSFifo, DbColumns.TotalIn, DbColumns.RefDetailNo, PR.ProductionResultNo)
            End If
            ' Example: material credits of 100, expense credits of 20, result-account debits of 15
            ' and earlier results of 60 leave 120 - 75 = 45 for the last result. Is compares
            ' references, so only the final list item matches.
            If PR Is ListResult.Last Then TotalInvPD = listHist.Sum(Function(H) H.Credit - H.Debit)
            CreateAccountHistory(PR.InventoryAccountNo, Production.ProductionNo, Production.ProductionID, Production.ProductionDate, idxVal, Nothing, Nothing, Nothing, Nothing, EnumSource.Production, Nothing, Nothing, Nothing, RoundDecimal(TotalInvPD, 4), 0, 1, listHist, Nothing, Nothing)
        Next
    End Sub

    ''' <summary>
    ''' Returns at once for a null release. MrList gathers material results to repost later when
    ''' _CalculateMaterialResult is off.
    ''' </summary>
    Private Sub CreateMaterialReleaseAccountHistory(MaterialRelease As MaterialRelease, ByRef MrList As List(Of MaterialResult))
        If MaterialRelease Is Nothing Then Return

        DeleteAccountHistory(MaterialRelease.MaterialReleaseNo)

        Dim idxVal As Integer = 1
        Dim listHist As New List(Of AccountHistory)

        'Inventory
        Dim ListRD = SelectTable(Of MaterialReleaseDetail)($"{DbColumns.MaterialReleaseNo}='{SqlLiteralText(MaterialRelease.MaterialReleaseNo)}'")
        Dim TotalInv As Decimal = 0

        For Each RD In ListRD
            Dim Total As Decimal = RD.Total
            ' Any method other than AVG takes the cost drawn out in COGSFifo in place of the
            ' stored line total.
            If Not _COGSMethod = EnumCOGSMethod.AVG Then Total = SelectRecord("SUM", DbTable.COGSFifo, DbColumns.TotalOut, DbColumns.RefDetailNo, RD.MaterialReleaseDetailNo)

            'Create History Direct Account
            CreateAccountHistory(RD.ProductionAccountNo, MaterialRelease.MaterialReleaseNo, MaterialRelease.MaterialReleaseID, MaterialRelease.ReleaseDate, idxVal, Nothing, Nothing, Nothing, Nothing, EnumSource.MaterialRelease, Nothing, Nothing, MaterialRelease.Description, RoundDecimal(Total, 4), 0, 1, listHist, Nothing, Nothing)
            ' The debit to the production account and this credit to inventory use the same
            ' rounded amount, so each line balances on its own.
            CreateAccountHistory(RD.InventoryAccountNo, MaterialRelease.MaterialReleaseNo, MaterialRelease.MaterialReleaseID, MaterialRelease.ReleaseDate, idxVal, Nothing, Nothing, Nothing, Nothing, EnumSource.MaterialRelease, Nothing, Nothing, MaterialRelease.Description, 0, RoundDecimal(Total, 4), 1, listHist, Nothing, Nothing)
            ' Adds the unrounded value, which becomes the release's GrandTotal at the end.
            TotalInv += Total

            'Create History Material Result Account
            Using DB As New BisDataContext(_SQLCon)
                ' The lookup runs under the class's scope option, isolation level, transaction and
                ' timeout.
                Using TS As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                    DB.Transaction = _Transac
                    DB.CommandTimeout = _TimeOut

                    ' Collects the material results whose details point to this release line's
                    ' work order detail; a result appears once per matching detail, which the
                    ' checks below handle.
                    Dim MrDet = (From p In DB.MaterialResultDetails
                    Group Join q In DB.MaterialResults On p.MaterialResultNo Equals q.MaterialResultNo Into grp1 = Group
                    From a In grp1
                    Where p.WorkOrderDetailNo = RD.WorkOrderDetailNo
                    Select a).ToList

                    If MrDet.Count > 0 Then
                        ' Created per release line, so it only stops a result from being reposted
                        ' twice for the same line.
                        Dim listMR As New List(Of MaterialResult)
                        For Each MR In MrDet
                            Dim chMr = From p In listMR Where p.MaterialResultNo = MR.MaterialResultNo
                            Select p

                            If chMr.Count = 0 Then
                                If _CalculateMaterialResult Then
                                    CreateMaterialResultAccountHistory(MR, True)
                                    listMR.Add(New MaterialResult With {.MaterialResultNo = MR.MaterialResultNo})
                                Else
                                    Dim ch = From p In MrList Where p.MaterialResultNo = MR.MaterialResultNo
                                    Select p

                                    ' When results are not reposted here, each one is added to the
                                    ' caller's list once, matched by its number.
                                    If ch.Count = 0 Then MrList.Add(MR)
                                End If
                            End If
                        Next
                    End If

                    ' Without Complete the scope rolls back when it is disposed.
                    TS.Complete()
                End Using
                DB.Dispose()
            End Using
        Next


        'Update Total Material Release
        AddUpdateQuery(DbTable.MaterialRelease, DbColumns.GrandTotal, DbColumns.MaterialReleaseNo, MaterialRelease.MaterialReleaseNo, TotalInv)
    End Sub

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside the quoted SQL literals built in the
    ''' filters above.
    ''' </summary>
    Private Shared Function SqlLiteralText(value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

End Class
End Namespace
