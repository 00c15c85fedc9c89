' Builds the manufacturing reports by taking a SQL template from CrossJoinCompanyProfile for an
' EnumSelectInheritType, filling its @-placeholders with WHERE fragments built here, and running
' the text through Fill to get a DataTable. Date ranges become inclusive comparisons written with
' MySettings.InternationalDateFormat, and lists of records become an IN list of quoted keys with
' apostrophes doubled. Each template has its own placeholder names, so the Replace keys in a
' method must match the template it requests. The two CostofGoodsManufacture methods also read the
' CogsMethod setting to choose the cost table, and return Nothing when that setting is not
' recognised.
Imports ZENTAVIO.AlriVio
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Transactions
Imports Newtonsoft.Json

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
#Region "Report"
#Region "Manufacture"
    Public Function CreateMaterialResourceScheduleReport(FromDate As Date?, ToDate As Date?) As DataTable
        Dim wheretgl As String = ""
        If FromDate.HasValue = True Then
            ' Both sides are cast to date, which drops the time of day. A row at 17:30 on ToDate
            ' still passes the second test, so both bounds are inclusive.
            wheretgl = " WHERE cast(" & DbColumns.ExpectedDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.ExpectedDate & " as date)"
        End If

        Dim sql As String = CrossJoinCompanyProfile(EnumSelectInheritType.MaterialResourceSchedule, "", Nothing)
        sql = sql.Replace("@where", wheretgl)

        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function
    Public Function CreateCOGMSubReport(FromDate As Date?, ToDate As Date?, Optional WIPincludewocost As Boolean = False) As DataTable
        Dim sql, costmethod As String
        Dim wheretgl1 As String = ""
        Dim wheretgl2 As String = ""
        Dim wheretgl3 As String = ""
        Dim wheretgl4 As String = ""
        Dim customwhere1 As String
        Dim customwhere2 As String

        customwhere1 = " Where " & DbTable.InventoryPartType & "." & DbColumns.InventoryPartTypeNo & " =4 "
        customwhere2 = "where PEAwal.Tipe = ''"

        ' The four clauses split rows by two columns: the first RefDate and StartDate clauses keep
        ' rows before FromDate, and the second ones keep rows inside the range.
        If FromDate.HasValue = True Then
            wheretgl1 = " WHERE cast(" & DbColumns.RefDate & " as date)<'" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "'"
            wheretgl2 = " WHERE cast(" & DbColumns.RefDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.RefDate & " as date)"
            wheretgl3 = " WHERE CAST(" & DbColumns.StartDate & " as date)<'" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "'"
            wheretgl4 = " WHERE CAST(" & DbColumns.StartDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.StartDate & " as date)"
        Else
            ' With no range, the two "before" clauses compare against a fixed early date, and the
            ' two in-range placeholders are replaced by empty text.
            wheretgl1 = " Where cast(" & DbColumns.RefDate & " as date)<'1888-01-01'"
            wheretgl3 = " Where cast(" & DbColumns.StartDate & " as date)<'1888-01-01'"
        End If

        sql = CrossJoinCompanyProfile(EnumSelectInheritType.CostofGoodsManufacture, "", Nothing)
        ' None of these placeholder names is the start of another name, so the order of these
        ' Replace calls does not change the result.
        sql = sql.Replace("@whererefdate1", wheretgl1).Replace("@whererefdate2", wheretgl2).Replace("@wherestartdate1", wheretgl3).Replace("@wherestartdate2", wheretgl4).Replace("@wherecustom1", customwhere1).Replace("@wherecustom2", customwhere2)

        ' CStr of an enum value gives its underlying number as text, so the stored setting is
        ' compared as that number. FIFO and LIFO both read the COGSFifo table.
        costmethod = GetSetting(EnumSettings.CogsMethod)
        If costmethod = CStr(EnumCOGSMethod.AVG) Then
            sql = sql.Replace("@COGS", DbTable.COGSAverage)
        ElseIf costmethod = CStr(EnumCogsMethod.FIFO) Or costmethod = CStr(EnumCogsMethod.LIFO) Then
            sql = sql.Replace("@COGS", DbTable.COGSFifo)
        Else
            ' An unrecognised or empty CogsMethod gives Nothing, not an empty table, so callers
            ' must check for Nothing before using the result.
            Return Nothing
        End If

        ' With the flag set, @cost adds costsubtotal.cost to the cost expression and @saldo
        ' becomes cost.Cost. Without the flag, @cost adds nothing and @saldo becomes the constant
        ' 0.
        If WIPincludewocost = True Then
            sql = sql.Replace("@cost", " + isnull(costsubtotal.cost,0) ").Replace("@saldo", " cost.Cost")
        Else
            sql = sql.Replace("@cost", " ").Replace("@saldo", " 0 ")
        End If

        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function
    Public Function CreateCOGMReport(FromDate As Date?, ToDate As Date?, Optional WIPincludewocost As Boolean = False) As DataTable
        Dim sql, costmethod As String
        Dim wheretgl1 As String = ""
        Dim wheretgl2 As String = ""
        Dim wheretgl3 As String = ""
        Dim wheretgl4 As String = ""
        Dim customwhere1 As String

        ' Excludes inventory part type numbers 4 and 5, and @wherecustom2 is replaced by empty
        ' text, so the PEAwal.Tipe filter of the sub report is absent here.
        customwhere1 = " Where " & DbTable.InventoryPartType & "." & DbColumns.InventoryPartTypeNo & " NOT IN (4,5)"

        If FromDate.HasValue = True Then
            wheretgl1 = " WHERE cast(" & DbColumns.RefDate & " as date)<'" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "'"
            wheretgl2 = " WHERE cast(" & DbColumns.RefDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.RefDate & " as date)"
            wheretgl3 = " WHERE CAST(" & DbColumns.StartDate & " as date)<'" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "'"
            wheretgl4 = " WHERE CAST(" & DbColumns.StartDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.StartDate & " as date)"
        Else
            wheretgl1 = " Where cast(" & DbColumns.RefDate & " as date)<'1888-01-01'"
            wheretgl3 = " Where cast(" & DbColumns.StartDate & " as date)<'1888-01-01'"
        End If

        sql = CrossJoinCompanyProfile(EnumSelectInheritType.CostofGoodsManufacture, "", Nothing)
        sql = sql.Replace("@whererefdate1", wheretgl1).Replace("@whererefdate2", wheretgl2).Replace("@wherestartdate1", wheretgl3).Replace("@wherestartdate2", wheretgl4).Replace("@wherecustom1", customwhere1).Replace("@wherecustom2", "")

        costmethod = GetSetting(EnumSettings.CogsMethod)
        If costmethod = CStr(EnumCOGSMethod.AVG) Then
            sql = sql.Replace("@COGS", DbTable.COGSAverage)
        ElseIf costmethod = CStr(EnumCogsMethod.FIFO) Or costmethod = CStr(EnumCogsMethod.LIFO) Then
            sql = sql.Replace("@COGS", DbTable.COGSFifo)
        Else
            Return Nothing
        End If

        ' This is the reverse of the sub report for @saldo: the flag set gives 0, the flag clear
        ' gives cost.Cost. @cost follows the same rule in both methods.
        If WIPincludewocost = True Then
            sql = sql.Replace("@cost", " + isnull(costsubtotal.cost,0) ").Replace("@saldo", " 0 ")
        Else
            sql = sql.Replace("@cost", " ").Replace("@saldo", " cost.Cost ")
        End If

        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function
    ''' <summary>
    ''' An empty list returns a new DataTable with no columns and runs no query. A Nothing list
    ''' throws at Count, so callers must always pass a list.
    ''' </summary>
    Public Function CreateWIPInventoryReport(FromDate As Date?, ToDate As Date?, WorkOrder As List(Of WorkOrder)) As DataTable
        Dim wheretgl1 As String = ""
        Dim where1 As String = ""

        If WorkOrder.Count > 0 Then
            ' Doubling apostrophes keeps each key inside its quotes. For work order numbers 7 and
            ' 12 the join gives " IN ('7','12')", and a key O'B becomes 'O''B'.
            Dim tmp = From n In WorkOrder
                      Select n.WorkOrderNo.ToString.Replace("'", "''")

            where1 = String.Join("','", tmp.ToArray)
            where1 = " IN ('" & where1 & "')"
        Else
            Return New DataTable
        End If

        ' This fragment has no WHERE keyword of its own, unlike the by-work-order methods below,
        ' which add " WHERE " before the IN test.
        Dim wheretgl2 As String = " " & DbTable.WorkOrder & "." & DbColumns.WorkOrderNo & where1

        If FromDate.HasValue = True Then
            wheretgl1 = " where cast(" & DbColumns.StartDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.StartDate & " as date)"
        End If
        Dim sql As String = CrossJoinCompanyProfile(EnumSelectInheritType.WIPInventoryView, "", Nothing)
        ' The order matters here. @wheredate must be replaced before @where, or the @where
        ' replacement would also hit the start of @wheredate and leave the word "date" after the
        ' work-order filter.
        sql = sql.Replace("@wheredate", wheretgl1).Replace("@where", wheretgl2)

        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function
    Public Function CreateWIPInventorybyWorkOrderReport(FromDate As Date?, ToDate As Date?, WorkOrder As List(Of WorkOrder)) As DataTable
        Dim wheretgl1 As String = ""
        Dim where1 As String = ""

        If WorkOrder.Count > 0 Then
            Dim tmp = From n In WorkOrder
                      Select n.WorkOrderNo.ToString.Replace("'", "''")

            where1 = String.Join("','", tmp.ToArray)
            where1 = " IN ('" & where1 & "')"
        Else
            Return New DataTable
        End If

        Dim wheretgl2 As String = " WHERE " & DbTable.WorkOrder & "." & DbColumns.WorkOrderNo & where1

        If FromDate.HasValue = True Then
            wheretgl1 = " Where cast(" & DbColumns.StartDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.StartDate & " as date)"
        End If
        Dim sql As String = CrossJoinCompanyProfile(EnumSelectInheritType.WIPInventorybyWorkOrder, "", Nothing)
        sql = sql.Replace("@wheredate", wheretgl1).Replace("@wherewo", wheretgl2)

        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function
    Public Function CreateWIPInventorybyWorkOrderReport(FromDate As Date?, ToDate As Date?, Optional Where As String = "") As DataTable
        Dim wheretgl1 As String = ""
        Dim wheretgl2 As String = Where

        If FromDate.HasValue = True Then
            wheretgl1 = " Where cast(" & DbColumns.StartDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.StartDate & " as date)"
        End If

        Dim sql As String = CrossJoinCompanyProfile(EnumSelectInheritType.WIPInventorybyWorkOrder, "", Nothing)
        sql = sql.Replace("@wheredate", wheretgl1).Replace("@wherewo", wheretgl2)

        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function
    Public Function CreateWIPbyWorkOrderReport(FromDate As Date?, ToDate As Date?, WorkOrder As List(Of WorkOrder)) As DataTable
        Dim where1 As String = ""

        If WorkOrder.Count > 0 Then
            Dim tmp = From n In WorkOrder
                      Select n.WorkOrderNo.ToString.Replace("'", "''")

            where1 = String.Join("','", tmp.ToArray)
            where1 = " IN ('" & where1 & "')"
        Else
            Return New DataTable
        End If

        Dim where2 As String = " WHERE " & DbTable.WorkOrder & "." & DbColumns.WorkOrderNo & where1
        Dim where As String = ""

        If FromDate.HasValue = True Then
            ' Unlike the other ranges in this class, StartDate is compared here without a cast to
            ' date, so any time of day stored in StartDate takes part in the comparison.
            where = " Where " & DbColumns.StartDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.StartDate
        End If
        Dim sql As String = CrossJoinCompanyProfile(EnumSelectInheritType.WIPView, "", Nothing)
        sql = sql.Replace("@where1", where).Replace("@where2", where2)

        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function
    Public Function CreateWIPReport(FromDate As Date?, ToDate As Date?, Optional Where As String = "") As DataTable
        Dim wheretgl1, wheretgl2 As String
        wheretgl1 = ""
        wheretgl2 = Where

        If FromDate.HasValue = True Then
            wheretgl1 = " Where " & DbColumns.StartDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.StartDate
        End If

        Dim sql As String = CrossJoinCompanyProfile(EnumSelectInheritType.WIPView, "", Nothing)
        sql = sql.Replace("@where1", wheretgl1).Replace("@where2", wheretgl2)
        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function
    ''' <summary>
    ''' The filter goes to CrossJoinCompanyProfile as its second argument, not through Replace. It
    ''' also carries an ORDER BY by department number after the IN test. An empty list returns a new
    ''' empty DataTable without querying.
    ''' </summary>
    Public Function CreateProductionDepartmentListReport(ProductionDepartment As List(Of ProductionDepartment)) As DataTable
        Dim where1 As String = ""

        If ProductionDepartment.Count > 0 Then
            Dim tmp = From n In ProductionDepartment
                      Select n.ProductionDepartmentNo.ToString.Replace("'", "''")

            where1 = String.Join("','", tmp.ToArray)
            where1 = " IN ('" & where1 & "')"
        Else
            Return New DataTable
        End If

        Dim where2 As String = " Where " & DbColumns.ProductionDepartmentNo & where1
        where2 = where2 & " ORDER BY " & DbColumns.ProductionDepartmentNo
        Dim sql As String = CrossJoinCompanyProfile(EnumSelectInheritType.ProductionDepartmentInherit, where2, Nothing)
        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function
    Public Function CreateVarianceProductionReport(FromDate As Date?, ToDate As Date?, Optional Where As String = "") As DataTable
        Dim wheretgl1 As String = ""
        Dim wheretgl2 As String = ""
        Dim whereprod As String
        ' Posted work orders are always excluded from the variance report. CByte turns the enum
        ' into the number the status column stores. The caller's Where text (the role filter, with
        ' its own WHERE keyword) fills @whererole in the current period and is joined to this
        ' clause in @whereprod, so both periods keep only the products the role may see.
        whereprod = PutAndOrWhere(Where, DbTable.WorkOrder & "." & DbColumns.WorkOrderStatusNo & " <> " & CByte(WOStatus.Posted).ToString)

        ' The range clause keeps StartDate from FromDate to ToDate inclusive. The second clause
        ' uses <=, so a work order starting on FromDate itself matches both clauses.
        If FromDate.HasValue = True Then
            wheretgl1 = " where cast(" & DbColumns.StartDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.StartDate & " as date) "
            wheretgl2 = " WHERE cast(" & DbColumns.StartDate & " as date)<='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If

        Dim sql As String = CrossJoinCompanyProfile(EnumSelectInheritType.VarianceofProduction, "", Nothing)
        ' The caller's Where fills @whererole directly, and it also reaches @whereprod through the
        ' clause built above.
        sql = sql.Replace("@wheredate1", wheretgl1).Replace("@wheredate2", wheretgl2).Replace("@whererole", Where).Replace("@whereprod", whereprod)
        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function

    Public Function CreateVariantProductionbyWO(FromDate As Date?, ToDate As Date?, WorkOrder As List(Of WorkOrder)) As DataTable
        Dim wheretgl1 As String = ""
        Dim where1 As String = ""

        If WorkOrder.Count > 0 Then
            Dim tmp = From n In WorkOrder
                      Select n.WorkOrderNo.ToString.Replace("'", "''")

            where1 = String.Join("','", tmp.ToArray)
            where1 = " IN ('" & where1 & "')"
        Else
            Return New DataTable
        End If

        Dim wheretgl2 As String = " WHERE " & DbTable.WorkOrder & "." & DbColumns.WorkOrderNo & where1

        If FromDate.HasValue = True Then
            wheretgl1 = " WHERE cast(" & DbColumns.StartDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.StartDate & " as date)"
        End If

        Dim sql As String = CrossJoinCompanyProfile(EnumSelectInheritType.VariantProductionbyWO, "", Nothing)
        sql = sql.Replace("@wheredate", wheretgl1).Replace("@wherewo", wheretgl2)
        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function
    Public Function CreateVariantProductionbyWO(FromDate As Date?, ToDate As Date?, Optional Where As String = "") As DataTable
        Dim wheretgl1 As String = ""
        Dim wheretgl2 As String = Where

        If FromDate.HasValue = True Then
            wheretgl1 = " WHERE cast(" & DbColumns.StartDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.StartDate & " as date)"
        End If

        Dim sql As String = CrossJoinCompanyProfile(EnumSelectInheritType.VariantProductionbyWO, "", Nothing)
        sql = sql.Replace("@wheredate", wheretgl1).Replace("@wherewo", wheretgl2)
        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function
    ''' <summary>
    ''' Each filter that is present is combined into one clause through PutAndOrWhere, in this
    ''' order: product, production, product ID, date. A Nothing or empty Product or Production list
    ''' is skipped rather than treated as "no rows". ProductID must not be Nothing, because Trim is
    ''' called on it.
    ''' </summary>
    Public Function CreateProductionDetailReportMultiFilter(FromDate As Date?, ToDate As Date?, Production As List(Of Production), Product As List(Of Product), ProductID As String) As DataTable
        Dim where1 As String = ""
        Dim where As String = ""

        If Not Product Is Nothing AndAlso Product.Count > 0 Then
            Dim tmp = From n In Product
                      Select n.ProductNo.ToString.Replace("'", "''")

            where1 = String.Join("','", tmp.ToArray)
            where1 = " IN ('" & where1 & "')"
            ' A product matches when it appears on either the ProductionDetail side or the
            ' ProductionResult side of a row. The reused where1 is overwritten by the production
            ' list below.
            where = PutAndOrWhere(where, "(" & DbTable.ProductionDetail & "." & DbColumns.ProductNo & where1 & " OR " & DbTable.ProductionResult & "." & DbColumns.ProductNo & where1 & ")")
        End If

        If Not Production Is Nothing AndAlso Production.Count > 0 Then
            Dim tmp = From n In Production
                      Select n.ProductionNo.ToString.Replace("'", "''")

            where1 = String.Join("','", tmp.ToArray)
            where1 = " IN ('" & where1 & "')"
            where = PutAndOrWhere(where, DbTable.Production & "." & DbColumns.ProductionNo & where1)
        End If

        If ProductID.Trim <> "" Then
            Dim tempstr As String
            ProductID = ProductID.Replace("'", "''")
            ' A question mark switches to a whole-value pattern in which each "?" matches exactly
            ' one character. For example, "AB?1" becomes 'AB_1', which matches AB71 but not XAB71.
            ' Without a "?", the ID is wrapped in % for a contains search, so "AB" becomes '%AB%'.
            ' Any % or _ the user types is kept as a wildcard.
            If ProductID.Contains("?") = True Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If

            ' The pattern is tested against both Product and the Product_1 alias, so either
            ' product column on a row can satisfy it.
            tempstr = "(" & DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & ProductID & "' OR " & DbTable.Product & "_1." & DbColumns.ProductID & " LIKE '" & ProductID & "' )"
            where = PutAndOrWhere(where, tempstr)
        End If

        If FromDate.HasValue = True Then
            where = PutAndOrWhere(where, "cast(" & DbColumns.ProductionDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.ProductionDate & " as date)")
        End If

        ' The combined clause is handed to CrossJoinCompanyProfile as its filter argument. With no
        ' filters present it is empty and the whole view is returned.
        Dim sql As String = CrossJoinCompanyProfile(EnumSelectInheritType.ProductionDetailAndResultView, where, Nothing)

        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function
    ''' <summary>
    ''' Builds the same product, production, product-ID and date filters as
    ''' CreateProductionDetailReportMultiFilter, then adds a quantity condition on
    ''' ProductionDetailCombination.
    ''' </summary>
    Public Function CreateProductionDetailKombinasiReportMultiFilter(FromDate As Date?, ToDate As Date?, Production As List(Of Production), Product As List(Of Product), ProductID As String) As DataTable
        Dim where1 As String = ""
        Dim where As String = ""

        If Not Product Is Nothing AndAlso Product.Count > 0 Then
            Dim tmp = From n In Product
                      Select n.ProductNo.ToString.Replace("'", "''")

            where1 = String.Join("','", tmp.ToArray)
            where1 = " IN ('" & where1 & "')"
            where = PutAndOrWhere(where, "(" & DbTable.ProductionDetail & "." & DbColumns.ProductNo & where1 & " OR " & DbTable.ProductionResult & "." & DbColumns.ProductNo & where1 & ")")
        End If

        If Not Production Is Nothing AndAlso Production.Count > 0 Then
            Dim tmp = From n In Production
                      Select n.ProductionNo.ToString.Replace("'", "''")

            where1 = String.Join("','", tmp.ToArray)
            where1 = " IN ('" & where1 & "')"
            where = PutAndOrWhere(where, DbTable.Production & "." & DbColumns.ProductionNo & where1)
        End If

        If ProductID.Trim <> "" Then
            Dim tempstr As String
            ProductID = ProductID.Replace("'", "''")
            If ProductID.Contains("?") = True Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If

            tempstr = "(" & DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & ProductID & "' OR " & DbTable.Product & "_1." & DbColumns.ProductID & " LIKE '" & ProductID & "' )"
            where = PutAndOrWhere(where, tempstr)
        End If

        If FromDate.HasValue = True Then
            where = PutAndOrWhere(where, "cast(" & DbColumns.ProductionDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.ProductionDate & " as date)")
        End If

        ' Rows with a positive combination Qty, or a NULL Qty, are kept; rows with zero or a
        ' negative Qty are dropped. This condition is always added, so the clause is never empty.
        where = PutAndOrWhere(where, "  (" & DbTable.ProductionDetailCombination & "." & DbColumns.Qty & " > 0 OR " & DbTable.ProductionDetailCombination & "." & DbColumns.Qty & " IS NULL ) ")

        Dim sql As String = CrossJoinCompanyProfile(EnumSelectInheritType.ProductionDetailAndResultView, "", Nothing)
        ' The template is fetched with no filter, and the combined clause is then passed to
        ' JoinCombination together with that SQL and the same template type.
        sql = JoinCombination(EnumSelectInheritType.ProductionDetailAndResultView, sql, where, True)

        Return Fill(CommandType.Text, sql, Nothing, True)
    End Function
#End Region
#End Region
End Class
End Namespace
