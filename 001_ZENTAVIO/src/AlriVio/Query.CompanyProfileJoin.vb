' Rewrites SQL text fetched from GetXMLQuery so that report and document queries also return
' company profile columns, and so that detail queries pick up their combination rows.
' CrossJoinCompanyProfile works in two passes on one string. The first pass finds a type-specific
' anchor with InStr and either inserts the company profile columns before it or opens a "Select *
' From ( " wrapper there. The second pass adds the Cross Join, closes any wrapper and places the
' caller's where text. JoinCombination splices a combination column list and a Left join into a
' query built by the caller. Both methods depend on exact substrings in the SQL text, and because
' InStr is 1-based, every Insert uses the found position minus one.
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports System.Transactions
Imports System.ComponentModel
Imports ZENTAVIO.AlriVio.Result
Imports System.Text.RegularExpressions

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Returns the query for InheritType with the company profile table cross joined in. WhereQuery
    ''' is spliced in only for some types, and its position depends on the type. SourceNo is passed
    ''' straight through to GetXMLQuery to select the base SQL.
    ''' </summary>
    Public Function CrossJoinCompanyProfile(InheritType As Integer, Optional WhereQuery As String = "", Optional SourceNo As Integer? = Nothing) As String
        ' Everything below edits this text by position, so the anchor substrings searched for must
        ' exist exactly as written in the stored query, apart from letter case.
        Dim XMLQuery As String = GetXMLQuery(InheritType, , SourceNo)
        Dim StringWhere As String
        ' Holds a 1-based InStr position, or 0 when the anchor is not found; it is reused for
        ' several different searches.
        Dim StrSearch = 0

        ' CompareMethod.Text makes every search case-insensitive, so "From " also matches "FROM "
        ' or "from ".
        Select Case InheritType
            Case EnumSelectInheritType.REPORT_SALES, EnumSelectInheritType.REPORT_SALESREVENUE
                ' The two sales report types are searched for "FROM" followed by two spaces, so a
                ' single-space FROM earlier in their text is not taken as the anchor.
                StrSearch = InStr(XMLQuery, "FROM  ", CompareMethod.Text)
            Case Else
                StrSearch = InStr(XMLQuery, "From ", CompareMethod.Text)
        End Select

        ' Promotion and INJOUROrderPosting skip the first pass entirely and get no column insert.
        ' In the second pass they are handled by the final Else branch.
        If InheritType = EnumSelectInheritType.Promotion Then

        ElseIf InheritType = EnumSelectInheritType.INJOUROrderPosting Then
            'do nothing
        ElseIf InheritType = EnumSelectInheritType.POSMOP Then
            ' For POSMOP the where text is applied inside the derived table d, and the cross join
            ' is appended outside it further down.
            XMLQuery = " Select * From ( " + XMLQuery + WhereQuery + " ) as d "

        Else
            ' A type that matches none of these branches keeps the position of the generic "From "
            ' search made above. That position is then used by the NonReport insert further down.
            If InheritType = EnumSelectInheritType.SingleDoc Then
                StrSearch = InStr(XMLQuery, "From [" + DbTable.Product + "1]", CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.AccLedger Then
                ' AccLedger and SubtotalAcc share this anchor, so both get the company profile
                ' columns inserted before "from data left".
                StrSearch = InStr(XMLQuery, "from data left", CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.SubtotalAcc Then
                StrSearch = InStr(XMLQuery, "from data left", CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.FinanceReceivableInheritSO Then
                StrSearch = InStr(XMLQuery, "from " + DbTable.SalesOrder, CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.FinanceReceivableInheritTicket Then
                StrSearch = InStr(XMLQuery, "from " + DbTable.TicketHistory, CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.FinancePayableInheritTicket Then
                StrSearch = InStr(XMLQuery, "FROM " + DbTable.Ticket, CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.FINCustomerStatementOfAccount Then
                StrSearch = InStr(XMLQuery, "FROM dbo." + DbTable.Customer, CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.POSReportDetails Then
                ' The wrapper types (POSReportDetails, WOBalance, WarehouseReportDetails, StockNo,
                ' StatusAddedRemoved, UnknownLanguage, StatementPurchaseOrderDetail and, later,
                ' FinanceConfirmation) anchor on the start of a select. The whole select then
                ' becomes a derived table that is closed in the second pass.
                StrSearch = InStr(XMLQuery, " select distinct", CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.WOBalance Then
                StrSearch = InStr(XMLQuery, " select 1", CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.WarehouseReportDetails Then
                StrSearch = InStr(XMLQuery, " select Saldo", CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.PurchaseBalance Then
                StrSearch = InStr(XMLQuery, "from QtyWO", CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.SubBalance Then
                StrSearch = InStr(XMLQuery, "from Main", CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.INJournalPosting Then
                ' INJournalPosting anchors on the first select's FROM here; a second FROM on the
                ' work order table is handled after the insert.
                StrSearch = InStr(XMLQuery, "from dbo." & DbTable.Product, CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.StockNo Then
                StrSearch = InStr(XMLQuery, "select", CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.Stock Then
                StrSearch = InStr(XMLQuery, "From " + DbTable.Product, CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.StatusAddedRemoved Then
                StrSearch = InStr(XMLQuery, "select 'Added'", CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.UnknownLanguage Then
                StrSearch = InStr(XMLQuery, " select distinct", CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.StatementPurchaseOrderDetail Then
                StrSearch = InStr(XMLQuery, " select 1", CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.FinanceConfirmation Then
                StrSearch = InStr(XMLQuery, "select", CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.ProductCombinations Then
                StrSearch = InStr(XMLQuery, "from dbo." + DbTable.ProductCombination, CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.WarehouseCombinations Then
                StrSearch = InStr(XMLQuery, "from " + DbTable.WarehouseItemsCombination, CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.POSCombinations Then
                StrSearch = InStr(XMLQuery, "from " + DbTable.POSCombinations, CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.POSCustomerCombinations Then
                StrSearch = InStr(XMLQuery, "from " + DbTable.Customer, CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.POSSerialCombinations Then
                StrSearch = InStr(XMLQuery, "from " + DbTable.SalesSN, CompareMethod.Text)

            ElseIf InheritType = EnumSelectInheritType.ProductionSerialCombinations Then
                StrSearch = InStr(XMLQuery, "from " + DbTable.PurchaseSN, CompareMethod.Text)

            End If

            ' When the anchor is absent, the query is returned untouched: no company profile
            ' columns, no cross join and no where text.
            If StrSearch = 0 Then
                Return XMLQuery

            ElseIf InheritType = EnumSelectInheritType.POSReportDetails Then
                ' Opens "Select * From ( " directly before the anchored select. The matching ")as
                ' d" or ") as d" is added in the second pass, so these two places must stay
                ' paired.
                XMLQuery = XMLQuery.Insert(StrSearch - 1, "Select * From ( ")

            ElseIf InheritType = EnumSelectInheritType.WOBalance Then
                XMLQuery = XMLQuery.Insert(StrSearch - 1, "Select * From ( ")

            ElseIf InheritType = EnumSelectInheritType.WarehouseReportDetails Then
                'QUANTITY CAN GO FROM PURCHASE AND PRODUCTLOG SO WE NEED TO CROSS JOIN COMPANY PROFILE TO FIRST QUERY THEN JOIN IT WITH SECOND ONE
                XMLQuery = XMLQuery.Insert(StrSearch - 1, "Select * From ( ")

            ElseIf InheritType = EnumSelectInheritType.StockNo Then
                XMLQuery = XMLQuery.Insert(StrSearch - 1, "Select * From ( ")

            ElseIf InheritType = EnumSelectInheritType.StatusAddedRemoved Then
                XMLQuery = XMLQuery.Insert(StrSearch - 1, "Select * From ( ")

            ElseIf InheritType = EnumSelectInheritType.UnknownLanguage Then
                XMLQuery = XMLQuery.Insert(StrSearch - 1, "Select * From ( ")

            ElseIf InheritType = EnumSelectInheritType.StatementPurchaseOrderDetail Then
                XMLQuery = XMLQuery.Insert(StrSearch - 1, "Select * From ( ")
            Else
                'NonReport
                If InheritType = EnumSelectInheritType.INJournalPosting Then
                    ' Both selects in the INJournalPosting query need the company profile columns,
                    ' so the list is inserted before each of the two FROM clauses.
                    XMLQuery = XMLQuery.Insert(StrSearch - 1, "," & DbTable.CompanyProfile & ".*")

                    ' The second search runs on the already modified text, so its position already
                    ' accounts for the columns inserted just above.
                    StrSearch = InStr(XMLQuery, "from dbo." & DbTable.WorkOrder, CompareMethod.Text)
                    XMLQuery = XMLQuery.Insert(StrSearch - 1, "," & DbTable.CompanyProfile & ".*")

                ElseIf InheritType = EnumSelectInheritType.FinanceConfirmation Then
                    XMLQuery = XMLQuery.Insert(StrSearch - 1, "Select * From ( ")

                Else
                    ' Example: for "select a From t", InStr returns 10, so the insert goes at
                    ' index 9. The column list then lands right before "From", extending the
                    ' select list of the existing query.
                    XMLQuery = XMLQuery.Insert(StrSearch - 1, "," & DbTable.CompanyProfile & ".*")
                End If

            End If
        End If

        ' The "Group By" position is taken here but is used only by the final Else branch; every
        ' other branch searches for its own anchor.
        StrSearch = InStr(XMLQuery, "Group By", CompareMethod.Text)
        StringWhere = " Cross Join " & DbTable.CompanyProfile & " "
        ' AccLedger appends the cross join and then the where text, so the stored query must end
        ' where a FROM clause can continue.
        If InheritType = EnumSelectInheritType.AccLedger Then
            XMLQuery &= StringWhere
            XMLQuery &= WhereQuery

        ElseIf InheritType = EnumSelectInheritType.WarehouseSubtitution Then
            ' The cross join is placed before the first ")" so that it sits inside the first
            ' parenthesised part of the query.
            StrSearch = InStr(XMLQuery, ")", CompareMethod.Text)
            XMLQuery = XMLQuery.Insert(StrSearch - 1, StringWhere)
            ' The inserted join text contains no ")", so this search finds the same parenthesis
            ' again and the where text lands right after the cross join.
            StrSearch = InStr(XMLQuery, ")", CompareMethod.Text)
            XMLQuery = XMLQuery.Insert(StrSearch - 1, WhereQuery)

        ElseIf InheritType = EnumSelectInheritType.POSMOP Then
            XMLQuery &= StringWhere

        ElseIf InheritType = EnumSelectInheritType.SubtotalAcc Then
            ' The "@where1" placeholder stays in place after the cross join, so whatever later
            ' fills it still follows the join.
            StrSearch = InStr(XMLQuery, "@where1", CompareMethod.Text)
            XMLQuery = XMLQuery.Insert(StrSearch - 1, StringWhere)

        ElseIf InheritType = EnumSelectInheritType.POSReportDetails Then
            ' Closes the wrapper opened in the first pass and cross joins the derived table d;
            ' WhereQuery is not added for this type.
            XMLQuery &= ")as d " + StringWhere

        ElseIf InheritType = EnumSelectInheritType.WOBalance Then
            ' For these types the wrapper is closed before "Order By", so the ordering applies to
            ' the outer select. SQL Server rejects ORDER BY inside a derived table without TOP.
            StrSearch = InStr(XMLQuery, "Order By", CompareMethod.Text)
            XMLQuery = XMLQuery.Insert(StrSearch - 1, ") as d " & StringWhere)

        ElseIf InheritType = EnumSelectInheritType.WarehouseReportDetails Then
            StrSearch = InStr(XMLQuery, "Order By", CompareMethod.Text)
            XMLQuery = XMLQuery.Insert(StrSearch - 1, ") as d " & StringWhere)

        ElseIf InheritType = EnumSelectInheritType.PurchaseBalance Then
            XMLQuery &= StringWhere

        ElseIf InheritType = EnumSelectInheritType.INJournalPosting Then
            ' Replace acts on every "@where" in the text, including any longer token that begins
            ' with it. Each such placeholder gets the cross join in front of it, and the
            ' placeholder itself is kept.
            XMLQuery = XMLQuery.Replace("@where", StringWhere & "@where")

        ElseIf InheritType = EnumSelectInheritType.StockNo Then
            XMLQuery &= ")as d " + StringWhere

        ElseIf InheritType = EnumSelectInheritType.Stock Then
            XMLQuery &= StringWhere

        ElseIf InheritType = EnumSelectInheritType.StatusAddedRemoved Then
            XMLQuery &= ")as d " + StringWhere

        ElseIf InheritType = EnumSelectInheritType.UnknownLanguage Then
            XMLQuery &= ")as d " + StringWhere

        ElseIf InheritType = EnumSelectInheritType.ProzessDetail Then
            ' For ProzessDetail and Prozess the first pass used the generic "From " anchor, and
            ' here the join and the where text are both appended at the end.
            XMLQuery &= StringWhere & WhereQuery

        ElseIf InheritType = EnumSelectInheritType.Prozess Then
            XMLQuery &= StringWhere & WhereQuery

        ElseIf InheritType = EnumSelectInheritType.StatementPurchaseOrderDetail Then
            StrSearch = InStr(XMLQuery, "Order By", CompareMethod.Text)
            XMLQuery = XMLQuery.Insert(StrSearch - 1, ") as d " & StringWhere)

        ElseIf InheritType = EnumSelectInheritType.FinanceConfirmation Then
            XMLQuery &= ")as d " + StringWhere

        Else
            ' Without a Group By, the cross join is simply appended, which assumes the query ends
            ' with its FROM clause.
            If StrSearch > 0 Then
                XMLQuery = XMLQuery.Insert(StrSearch - 1, StringWhere)
            Else
                XMLQuery &= StringWhere
            End If

            ' The search is repeated because the cross join was just inserted before the old Group
            ' By position. The where text must go after that join, directly before Group By.
            StrSearch = InStr(XMLQuery, "Group By", CompareMethod.Text)
            If StrSearch > 0 Then
                XMLQuery = XMLQuery.Insert(StrSearch - 1, WhereQuery)
                ' Because the company profile columns are selected in a grouped query, they are
                ' appended to the end of the text, which assumes Group By is the last clause. This
                ' extends the grouping list so the non-aggregated columns are allowed.
                XMLQuery = XMLQuery & "," & DbTable.CompanyProfile & "." & DbColumns.ID & "," & DbTable.CompanyProfile & "." & DbColumns.HeaderInformation & "," & DbTable.CompanyProfile & "." & DbColumns.CompanyName & "," & DbTable.CompanyProfile & "." & DbColumns.FooterInformation & "," & DbTable.CompanyProfile & "." & DbColumns.Address &
                        "," & DbTable.CompanyProfile & "." & DbColumns.FirstPhoneNumber & "," & DbTable.CompanyProfile & "." & DbColumns.SecondPhoneNumber & "," & DbTable.CompanyProfile & "." & DbColumns.ThirdPhoneNumber & "," & DbTable.CompanyProfile & "." & DbColumns.FirstFaxNumber & "," & DbTable.CompanyProfile & "." & DbColumns.SecondFaxNumber & "," & DbTable.CompanyProfile & "." & DbColumns.ThirdFaxNumber &
                        "," & DbTable.CompanyProfile & "." & DbColumns.POBox & "," & DbTable.CompanyProfile & "." & DbColumns.Email & "," & DbTable.CompanyProfile & "." & DbColumns.WebAddress & "," & DbTable.CompanyProfile & "." & DbColumns.Description & "," & DbTable.CompanyProfile & "." & DbColumns.Logo & "," & DbTable.CompanyProfile & "." & DbColumns.City &
                        "," & DbTable.CompanyProfile & "." & DbColumns.Country & "," & DbTable.CompanyProfile & "." & DbColumns.NPWP & "," & DbTable.CompanyProfile & "." & DbColumns.MerchantID
            Else
                ' With no Group By, the where text follows the appended cross join at the end of
                ' the query.
                XMLQuery &= WhereQuery
            End If
        End If


        ' Types that reach the end without a matching branch still return the text as modified by
        ' the first pass.
        Return XMLQuery
    End Function

    ''' <summary>
    ''' Adds a Left join to a per-detail combination subquery and selects all of its columns, then
    ''' appends Where. Query must end at its FROM/join section, because the join and Where are both
    ''' concatenated after it. An ID that matches no branch returns Query unchanged, without Where.
    ''' </summary>
    Public Function JoinCombination(ID As EnumSelectInheritType, Query As String, Where As String, Optional IsProductionDetail As Boolean = True) As String
        ' Every branch follows the same steps: fetch the combination SQL, insert "<combination>.*
        ' " before the first matching From, append the join on the detail number, then append
        ' Where.
        If ID = EnumSelectInheritType.DeliveryOrderDetailInherit Then
            Dim XMLQuery = GetXMLQuery(EnumSelectInheritType.DeliveryOrderDetailCombination)
            ' Only the first "From" is used, so the combination columns join the outermost select
            ' list when that select comes first in Query.
            Dim Search = InStr(Query, "From", CompareMethod.Text)
            ' A left join keeps detail rows that have no combination; for those rows the
            ' combination columns come back as NULL.
            Dim CrossJoinCombination = " Left join (" & XMLQuery & " ) as " & DbTable.DeliveryOrderDetailCombination & " on " & DbTable.DeliveryOrderDetailCombination & "." & DbColumns.DeliveryOrderDetailNo & " = " & DbTable.DeliveryOrderDetail & "." & DbColumns.DeliveryOrderDetailNo
            Query = Query.Insert(Search - 1, ", " & DbTable.DeliveryOrderDetailCombination & ".* ")
            Query &= CrossJoinCombination
            ' Where goes after the join so that its conditions can reference the combination alias
            ' as well as the detail table.
            Query &= Where

        ElseIf ID = EnumSelectInheritType.SalesReturnDetailInherit Then
            Dim XMLQuery = GetXMLQuery(EnumSelectInheritType.SalesReturnDetailCombination)
            Dim Search = InStr(Query, "From", CompareMethod.Text)
            Dim CrossJoinCombination = " Left join (" & XMLQuery & " ) as " & DbTable.SalesReturnDetailCombination & " on " & DbTable.SalesReturnDetailCombination & "." & DbColumns.SalesReturnDetailNo & " = " & DbTable.SalesReturnDetail & "." & DbColumns.SalesReturnDetailNo
            Query = Query.Insert(Search - 1, ", " & DbTable.SalesReturnDetailCombination & ".* ")
            Query &= CrossJoinCombination
            Query &= Where

        ElseIf ID = EnumSelectInheritType.ReceivedItemDetailInherit Then
            Dim XMLQuery = GetXMLQuery(EnumSelectInheritType.ReceivedItemDetailCombination)
            Dim Search = InStr(Query, "From", CompareMethod.Text)
            Dim CrossJoinCombination = " Left join (" & XMLQuery & " ) as " & DbTable.ReceivedItemDetailCombination & " on " & DbTable.ReceivedItemDetailCombination & "." & DbColumns.ReceiptDetailNo & " = " & DbTable.ReceivedItemDetail & "." & DbColumns.ReceiptDetailNo
            Query = Query.Insert(Search - 1, ", " & DbTable.ReceivedItemDetailCombination & ".* ")
            Query &= CrossJoinCombination
            Query &= Where

        ElseIf ID = EnumSelectInheritType.SalesOrderDetailView Then
            Dim XMLQuery = GetXMLQuery(EnumSelectInheritType.SalesOrderDetailCombination)
            ' Sales order detail anchors on "From" followed by the sales order table name instead
            ' of the first "From" anywhere in the text.
            Dim Search = InStr(Query, "From " & DbTable.SalesOrder, CompareMethod.Text)
            Dim CrossJoinCombination = " Left join (" & XMLQuery & " ) as " & DbTable.SalesOrderDetailCombination & " on " & DbTable.SalesOrderDetailCombination & "." & DbColumns.SalesOrderDetailNo & " = " & DbTable.SalesOrderDetail & "." & DbColumns.SalesOrderDetailNo
            Query = Query.Insert(Search - 1, ", " & DbTable.SalesOrderDetailCombination & ".* ")
            Query &= CrossJoinCombination
            Query &= Where

        ElseIf ID = EnumSelectInheritType.PurchaseOrderDetailView Then
            Dim XMLQuery = GetXMLQuery(EnumSelectInheritType.PurchaseOrderDetailCombination)
            Dim Search = InStr(Query, "From", CompareMethod.Text)
            Dim CrossJoinCombination = " Left join (" & XMLQuery & " ) as " & DbTable.PurchaseOrderDetailCombination & " on " & DbTable.PurchaseOrderDetailCombination & "." & DbColumns.PurchaseOrderDetailNo & " = " & DbTable.PurchaseOrderDetail & "." & DbColumns.PurchaseOrderDetailNo
            Query = Query.Insert(Search - 1, ", " & DbTable.PurchaseOrderDetailCombination & ".* ")
            Query &= CrossJoinCombination
            Query &= Where

        ElseIf ID = EnumSelectInheritType.PurchaseReturnDetailInherit Then
            Dim XMLQuery = GetXMLQuery(EnumSelectInheritType.PurchaseReturnDetailCombination)
            Dim Search = InStr(Query, "From", CompareMethod.Text)
            Dim CrossJoinCombination = " Left join (" & XMLQuery & " ) as " & DbTable.PurchaseReturnDetailCombination & " on " & DbTable.PurchaseReturnDetailCombination & "." & DbColumns.PurchaseReturnDetailNo & " = " & DbTable.PurchaseReturnDetail & "." & DbColumns.PurchaseReturnDetailNo
            Query = Query.Insert(Search - 1, ", " & DbTable.PurchaseReturnDetailCombination & ".* ")
            Query &= CrossJoinCombination
            Query &= Where

        ElseIf ID = EnumSelectInheritType.AdjusmentDetailInherit Then
            Dim XMLQuery = GetXMLQuery(EnumSelectInheritType.AdjustmentDetailCombination)
            Dim Search = InStr(Query, "From", CompareMethod.Text)
            Dim CrossJoinCombination = " Left join (" & XMLQuery & " ) as " & DbTable.AdjustmentDetailCombination & " on " & DbTable.AdjustmentDetailCombination & "." & DbColumns.AdjustmentDetailNo & " = " & DbTable.AdjustmentDetail & "." & DbColumns.AdjustmentDetailNo
            Query = Query.Insert(Search - 1, ", " & DbTable.AdjustmentDetailCombination & ".* ")
            Query &= CrossJoinCombination
            Query &= Where

        ElseIf ID = EnumSelectInheritType.MaterialReleaseInherit Then
            Dim XMLQuery = GetXMLQuery(EnumSelectInheritType.MaterialReleaseDetailCombination)
            Dim Search = InStr(Query, "From", CompareMethod.Text)
            Dim CrossJoinCombination = " Left join (" & XMLQuery & " ) as " & DbTable.MaterialReleaseDetailCombination & " on " & DbTable.MaterialReleaseDetailCombination & "." & DbColumns.MaterialReleaseDetailNo & " = " & DbTable.MaterialReleaseDetail & "." & DbColumns.MaterialReleaseDetailNo
            Query = Query.Insert(Search - 1, ", " & DbTable.MaterialReleaseDetailCombination & ".* ")
            Query &= CrossJoinCombination
            Query &= Where

        ElseIf ID = EnumSelectInheritType.MaterialResultInherit Then
            Dim XMLQuery = GetXMLQuery(EnumSelectInheritType.MaterialResultDetailCombination)
            Dim Search = InStr(Query, "From", CompareMethod.Text)
            Dim CrossJoinCombination = " Left join (" & XMLQuery & " ) as " & DbTable.MaterialResultDetailCombination & " on " & DbTable.MaterialResultDetailCombination & "." & DbColumns.MaterialResultDetailNo & " = " & DbTable.MaterialResultDetail & "." & DbColumns.MaterialResultDetailNo
            Query = Query.Insert(Search - 1, ", " & DbTable.MaterialResultDetailCombination & ".* ")
            Query &= CrossJoinCombination
            Query &= Where

        ElseIf ID = EnumSelectInheritType.ProductionDetailAndResultView Then
            ' IsProductionDetail defaults to True. When it is False, the production result
            ' combination is joined on the result number instead.
            If IsProductionDetail = True Then
                Dim XMLQuery As String
                XMLQuery = GetXMLQuery(EnumSelectInheritType.ProductionDetailCombination)
                Dim Search = InStr(Query, "From", CompareMethod.Text)
                Dim CrossJoinCombination = " Left join (" & XMLQuery & " ) as " & DbTable.ProductionDetailCombination & " on " & DbTable.ProductionDetailCombination & "." & DbColumns.ProductionDetailNo & " = " & DbTable.ProductionDetail & "." & DbColumns.ProductionDetailNo
                Query = Query.Insert(Search - 1, ", " & DbTable.ProductionDetailCombination & ".* ")
                Query &= CrossJoinCombination
                Query &= Where
            Else
                Dim XMLQuery = GetXMLQuery(EnumSelectInheritType.ProductionResultCombination)
                Dim Search = InStr(Query, "From", CompareMethod.Text)
                Dim CrossJoinCombination = " Left join (" & XMLQuery & " ) as " & DbTable.ProductionResultCombination & " on " & DbTable.ProductionResultCombination & "." & DbColumns.ProductionResultNo & " = " & DbTable.ProductionResult & "." & DbColumns.ProductionResultNo
                Query = Query.Insert(Search - 1, ", " & DbTable.ProductionResultCombination & ".* ")
                Query &= CrossJoinCombination
                Query &= Where
            End If

        End If

        ' The returned string is either the caller's query with one combination join and Where
        ' appended, or the untouched input when ID is not handled.
        Return Query
    End Function

End Class
End Namespace
