' Builds SQL filter text for product lookups and splices it into a hierarchy query template chosen
' by inherit type, then runs the result through Fill. SelectProduct picks a WHERE clause from the
' product type and the IsAll flag, appends ordering, and hands the text to SelectCteInherit.
' SelectCteInherit inserts that text just before the template's first "Group By", or at its end if
' there is none. SelectUnbalanceAccount uses the same splice on the account history group template
' and adds a HAVING clause, so only groups whose debit and credit totals differ are returned.
' Parameters supplied by callers are passed unchanged to Fill.
Imports BIS.CalcEngine
Imports IxroRel.AdoNetOOP
Imports IxroRel
Imports System.Data.Common
Imports System.Drawing.Imaging

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    Public Function SelectProduct(ProductType As EnumProductType, IsAll As Boolean, Optional ByVal AddCondition As String = "", Optional ByVal SourceNo As Integer? = Nothing, Optional ByVal Params() As DbParameter = Nothing, Optional ByVal IsCrossJoinCompanyProfile As Boolean = False) As DataTable
        Dim Cond As String = ""
        Dim CondCheckIsReleaseedBefore As String = ""
        Dim TmpCond As String = ""
        TmpCond = ""
        ' The leading AND lets the caller's condition follow the fixed filters; a blank or
        ' whitespace-only AddCondition adds nothing.
        If AddCondition IsNot Nothing AndAlso AddCondition.Trim <> "" Then TmpCond = " AND " & AddCondition
        If IsAll Then
            ' With All, only AddCondition filters. If it is blank, Cond stays empty and the query
            ' gets only the ORDER BY.
            If ProductType = EnumProductType.All Then
                If AddCondition IsNot Nothing AndAlso AddCondition.Trim <> "" Then
                    Cond = " WHERE " & AddCondition
                End If
            ElseIf ProductType = EnumProductType.AllWithNoParent Then
                ' When IsAll is set, suspended products are kept; this branch only limits the
                ' result to leaf rows (TotalChild=0).
                Cond = " WHERE " & DbTable.Product & "." & DbColumns.TotalChild & "=0 " & CondCheckIsReleaseedBefore & TmpCond
            Else
                ' Concatenating the enum inserts its numeric value, so the filter reads
                ' ProductTypeNo=<number>.
                Cond = " WHERE " & DbTable.Product & "." & DbColumns.ProductTypeNo & "=" & ProductType & CondCheckIsReleaseedBefore & TmpCond
            End If
        Else
            ' Without IsAll, every branch except the final fallback also excludes suspended
            ' products (IsSuspended=0).
            If ProductType = EnumProductType.AllWithNoParent Then
                Cond = " WHERE " & DbTable.Product & "." & DbColumns.TotalChild & "=0" & " AND " & DbTable.Product & "." & DbColumns.IsSuspended & "=0" & CondCheckIsReleaseedBefore & TmpCond
            ElseIf ProductType = EnumProductType.AllInventoryFinishedOrWIPMaterial Then ' query utk product WIP dipake di SOUT
                Cond = " WHERE " & DbTable.Product & "." & DbColumns.ProductTypeNo & "=" & EnumProductType.Inventory & " AND " & DbTable.Product & "." & DbColumns.IsSuspended & "=0" & " AND " & DbTable.Product & "." & DbColumns.TotalChild & "=0 " & " AND " & DbTable.Product & "." & DbColumns.InventoryPartTypeNo & " IN ( " & EnumInvenoryPartType.FinishedGoodsMaterial & "," & EnumInvenoryPartType.WIPMaterial & ")  " & CondCheckIsReleaseedBefore & TmpCond
            ElseIf ProductType = EnumProductType.AllProductExcludeGroup Then
                Cond = " WHERE " & DbTable.Product & "." & DbColumns.ProductTypeNo & " IN(" & EnumProductType.Inventory & "," & EnumProductType.NonInventory & "," & EnumProductType.Service & ")" & " AND " & DbTable.Product & "." & DbColumns.IsSuspended & "=0" & " AND " & DbTable.Product & "." & DbColumns.TotalChild & "=0 " & CondCheckIsReleaseedBefore & TmpCond
            ElseIf ProductType = EnumProductType.AllProductIncludeGroup Then
                Cond = " WHERE " & DbTable.Product & "." & DbColumns.ProductTypeNo & " IN(" & EnumProductType.Inventory & "," & EnumProductType.NonInventory & "," & EnumProductType.Service & "," & EnumProductType.Group & ")" & " AND " & DbTable.Product & "." & DbColumns.IsSuspended & "=0" & " AND " & DbTable.Product & "." & DbColumns.TotalChild & "=0 " & CondCheckIsReleaseedBefore & TmpCond
            ElseIf ProductType = EnumProductType.ProductWithActiveDays Then
                Cond = " WHERE " & DbTable.Product & "." & DbColumns.IsSuspended & "=0" & " AND " & DbTable.Product & "." & DbColumns.TotalChild & "=0 AND " & DbTable.Product & "." & DbColumns.ActiveDays & " is not null " & CondCheckIsReleaseedBefore & TmpCond
            ElseIf ProductType = EnumProductType.ProductRelease Then
                Cond = " WHERE " & DbTable.Product & "." & DbColumns.IsSuspended & "=0" & " AND " & DbTable.Product & "." & DbColumns.TotalChild & "=0 AND " & DbTable.Product & "." & DbColumns.ProductTypeNo & "=" & EnumProductType.Inventory & " AND " & DbTable.Product & "." & DbColumns.InventoryPartTypeNo & "  IN (" & EnumInvenoryPartType.RawMaterial & "," & EnumInvenoryPartType.WIPMaterial & ")" & CondCheckIsReleaseedBefore & TmpCond
            ElseIf ProductType = EnumProductType.ProductResult Then
                Cond = " WHERE " & DbTable.Product & "." & DbColumns.IsSuspended & "=0" & " AND " & DbTable.Product & "." & DbColumns.TotalChild & "=0 AND " & DbTable.Product & "." & DbColumns.ProductTypeNo & "=" & EnumProductType.Inventory & " AND " & DbTable.Product & "." & DbColumns.InventoryPartTypeNo & " In (" & EnumInvenoryPartType.WIPMaterial & "," & EnumInvenoryPartType.FinishedGoodsMaterial & ")" & CondCheckIsReleaseedBefore & TmpCond
            Else
                ' Unlike the other branches without IsAll, this fallback does not filter on
                ' IsSuspended, so suspended leaf products of the given type are returned.
                Cond = " WHERE " & DbTable.Product & "." & DbColumns.TotalChild & "=0 AND " & DbTable.Product & "." & DbColumns.ProductTypeNo & "=" & ProductType & CondCheckIsReleaseedBefore & TmpCond
            End If
        End If
        ' Sorting by RootID and then Node keeps the rows of one hierarchy together, in node order.
        Cond = Cond + " Order By " & DbTable.Product & "." & DbColumns.RootID & "," & DbTable.Product & "." & DbColumns.Node
        Return SelectCteInherit(EnumSelectInheritType.ProductInherit, Cond, SourceNo, Params, IsCrossJoinCompanyProfile)
    End Function


    Public Function SelectCteInherit(ByVal InheritNo As Integer, Optional ByVal condition As String = "", Optional ByVal SourceNo As Integer? = Nothing, Optional ByVal Params() As DbParameter = Nothing, Optional ByVal IsCrossJoinCompanyProfile As Boolean = False) As DataTable
        Dim iA As Integer
        Dim strGroup As String
        Dim Query As String
        Dim StrCond As String = ""
        strGroup = ""
        ' A Nothing condition is treated like an empty one, so the template runs unfiltered.
        If condition IsNot Nothing Then
            StrCond = condition
        Else
            StrCond = ""
        End If
        ' The template comes from CrossJoinCompanyProfile when that flag is set, and from
        ' GetXMLQuery otherwise. Both receive the same InheritNo and SourceNo.
        Dim clsHierarchy As String = ""
        If IsCrossJoinCompanyProfile Then
            clsHierarchy = CrossJoinCompanyProfile(InheritNo, "", SourceNo)
        Else
            clsHierarchy = GetXMLQuery(InheritNo, False, SourceNo)
        End If
        ' InStr is 1-based, case-insensitive with CompareMethod.Text, and returns 0 when the text
        ' is absent. Subtracting 1 gives the 0-based index that Insert needs. For example, if
        ' "Group By" starts at character 50, the condition is inserted at index 49, directly ahead
        ' of it.
        iA = InStr(clsHierarchy, "Group By", CompareMethod.Text)
        If iA <> 0 Then
            clsHierarchy = clsHierarchy.Insert(iA - 1, StrCond)
        Else
            ' Without a Group By clause, the condition is appended at the end of the template.
            clsHierarchy += StrCond
        End If
        ' The query is sent as plain text; Params may be Nothing when the condition has no
        ' placeholders.
        Return Fill(CommandType.Text, clsHierarchy, Params, True)
    End Function

    Public Function SelectUnbalanceAccount(FromDate As Date?, ToDate As Date?) As DataTable
        Dim Condition As String = ""
        If FromDate IsNot Nothing AndAlso ToDate IsNot Nothing Then
            ' Both dates are inclusive and written as yyyy-MM-dd literals. Without both dates
            ' the list is not limited to a period.
            Condition += " WHERE " & DbColumns.RefDate & ">='" + FromDate.Value.ToString("yyyy-MM-dd") + "' AND " & DbColumns.RefDate & "<='" + ToDate.Value.ToString("yyyy-MM-dd") & "'"
        End If
        ' The placeholders are replaced by column names as text rather than bound as parameters.
        ' The HAVING clause therefore compares the group's debit sum with its credit sum.
        Dim strCond As String = " HAVING (SUM(@Col1) <> SUM(@Col2))"
        strCond = strCond.Replace("@Col1", DbColumns.Debit).Replace("@Col2", DbColumns.Credit)
        Dim Query As String = GetXMLQuery(EnumSelectInheritType.AccountHistoryGroup, False, Nothing)
        ' This template must contain "Group By". Otherwise InStr returns 0 and Insert(-1) throws
        ' an ArgumentOutOfRangeException. Even an empty date condition still goes through that
        ' Insert.
        Dim iA As Integer = InStr(Query, "Group By", CompareMethod.Text)
        Query = Query.Insert(iA - 1, Condition)
        ' HAVING is appended after the whole template, so it follows the GROUP BY clause.
        Query += strCond
        Return Fill(CommandType.Text, Query, Nothing, True)
    End Function
End Class
End Namespace
