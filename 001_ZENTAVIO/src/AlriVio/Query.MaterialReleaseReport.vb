' Builds and runs report queries over material results and material releases, returning each
' result set as a DataTable filled through the inherited SQLFramework. Every method turns its
' filter lists into SQL IN lists of quoted, apostrophe-doubled numbers, adds an optional inclusive
' date range, appends an ORDER BY last, and hands the text to CrossJoinCompanyProfile (and, once,
' JoinCombination) before calling Fill. Single-filter methods require a non-empty list and write "
' WHERE " and " AND " themselves. The MultiFilter methods start from an empty condition string and
' pass each condition through PutAndOrWhere, so any filter may be absent.
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports IxroRel.AdoNetOOP.SQLCommonFramework
Imports IxroRel.SQLCommonFramework
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Combines up to three number lists, a product ID pattern and a date range into one condition
    ''' string; a Nothing or empty list adds no condition, so with no filters only the quantity
    ''' condition limits the rows. ProductID must not be Nothing, because Trim is called on it
    ''' directly.
    ''' </summary>
    Public Function CreateProductResultDetailKombinasiReportMultiFilter(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal MaterialResult As List(Of MaterialResult), ByVal Product As List(Of Product), ByVal WorkOrder As List(Of WorkOrder), ByVal ProductID As String) As DataTable
        Dim Temp As String = ""
        Dim Filter As String
        Dim WhereCommand As String = ""

        ' IN list example: work orders WO1 and O'B become WO1 and O''B, are joined with "','" into
        ' WO1','O''B, and then wrapped as IN ('WO1','O''B').
        If Not MaterialResult Is Nothing Then
            If MaterialResult.Count > 0 Then
                Dim valuelist = From p In MaterialResult Select Replace(p.MaterialResultNo, "'", "''")
                Temp = String.Join("','", valuelist.ToArray)

                Temp = " IN ('" & Temp & "')"
                ' Conditions are combined only through PutAndOrWhere, which receives the string
                ' built so far, so the order of the blocks sets the order of the conditions but no
                ' block needs to know whether it is the first.
                WhereCommand = Me.PutAndOrWhere(WhereCommand, DbTable.MaterialResult & "." & DbColumns.MaterialResultNo & Temp)
            End If
        End If
        If Not WorkOrder Is Nothing Then
            If WorkOrder.Count > 0 Then
                Dim valuelist = From p In WorkOrder Select Replace(p.WorkOrderNo, "'", "''")
                Temp = String.Join("','", valuelist.ToArray)

                Temp = " IN ('" & Temp & "')"
                WhereCommand = Me.PutAndOrWhere(WhereCommand, DbTable.MaterialResult & "." & DbColumns.WorkOrderNo & Temp)
            End If
        End If
        If Not Product Is Nothing Then
            If Product.Count > 0 Then
                Dim valuelist = From p In Product Select Replace(p.ProductNo, "'", "''")
                Temp = String.Join("','", valuelist.ToArray)

                Temp = " IN ('" & Temp & "')"
                WhereCommand = Me.PutAndOrWhere(WhereCommand, DbTable.MaterialResultDetail & "." & DbColumns.ProductNo & Temp)
            End If
        End If

        ' A "?" in ProductID becomes the SQL single-character wildcard "_", and the pattern is
        ' then not wrapped in %, so it must match the whole ID: "AB?1" gives LIKE 'AB_1', which
        ' matches AB01 but not XAB01. Without "?", "AB1" gives LIKE '%AB1%', a substring match.
        If ProductID.Trim() <> "" Then
            Dim CheckResult As Boolean
            CheckResult = ProductID.Contains("?")

            If CheckResult = True Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            ' Apostrophes are doubled after the wildcard step, so O'K with no "?" ends as LIKE
            ' '%O''K%'.
            Filter = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & Replace(ProductID, "'", "''") & "'"
            WhereCommand = Me.PutAndOrWhere(WhereCommand, Filter)
        End If


        ' Both ends of the range are inclusive and ToDate.Value is read whenever FromDate has a
        ' value, so callers must pass ToDate along with FromDate. With FromDate and ToDate equal,
        ' only rows whose ResultDate equals that formatted value match.
        If FromDate.HasValue Then
            WhereCommand = Me.PutAndOrWhere(WhereCommand, DbColumns.ResultDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.ResultDate)
        Else
            WhereCommand = WhereCommand
        End If

        'QUERY
        WhereCommand = Me.PutAndOrWhere(WhereCommand, "( " & DbTable.MaterialResultDetailCombination & "." & DbColumns.Qty & " > 0 OR " & DbTable.MaterialResultDetailCombination & "." & DbColumns.Qty & " IS NULL )")
        ' ORDER BY must be appended after every condition, including the Qty > 0 OR IS NULL
        ' condition added just above; any condition added after this point would land after the
        ' ORDER BY clause.
        WhereCommand = WhereCommand & " ORDER BY " & DbTable.MaterialResult & "." & DbColumns.MaterialResultNo
        ' Here CrossJoinCompanyProfile gets an empty condition and JoinCombination receives the
        ' finished WhereCommand together with the base text, unlike the other methods, which pass
        ' WhereCommand straight to CrossJoinCompanyProfile.
        Dim CommandText As String = CrossJoinCompanyProfile(EnumSelectInheritType.MaterialResultInherit, "", Nothing)
        CommandText = JoinCombination(EnumSelectInheritType.MaterialResultInherit, CommandText, WhereCommand, True)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function
    ''' <summary>
    ''' Work-order report over the MaterialResultView select type; WorkOrder must not be Nothing,
    ''' because Count is read before any check.
    ''' </summary>
    Public Function CreateProductResultbyWorkOrderReport(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal WorkOrder As List(Of WorkOrder)) As DataTable
        Dim Temp As String = ""
        Dim Filter As String
        Dim WhereCommand As String
        ' An empty list returns a new DataTable with no columns and no rows, and the database is
        ' not queried at all.
        If WorkOrder.Count > 0 Then
            Dim valuelist = From p In WorkOrder Select Replace(p.WorkOrderNo, "'", "''")
            Temp = String.Join("','", valuelist.ToArray)

            Temp = " IN ('" & Temp & "')"
        Else
            Return New DataTable
        End If

        ' The WHERE keyword is written here directly, so the date condition below must join with "
        ' AND ", not through PutAndOrWhere.
        WhereCommand = " WHERE " & DbTable.MaterialResult & "." & DbColumns.WorkOrderNo & Temp

        ' Same inclusive range as the other methods: ResultDate >= FromDate and ToDate >=
        ' ResultDate, with ToDate required when FromDate is set.
        If FromDate.HasValue Then
            WhereCommand = WhereCommand & " AND " & DbColumns.ResultDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.ResultDate
        Else
            WhereCommand = WhereCommand
        End If
        ' The sort column is written without a table prefix, unlike the IN filter above, which
        ' names DbTable.MaterialResult.
        WhereCommand = WhereCommand & " ORDER BY " & DbColumns.MaterialResultNo

        ' CrossJoinCompanyProfile receives the complete clause, ORDER BY included, as its second
        ' argument.
        Dim CommandText As String = CrossJoinCompanyProfile(EnumSelectInheritType.MaterialResultView, WhereCommand, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function
    ''' <summary>
    ''' Product report over result detail rows: filters MaterialResultDetail.ProductNo, selects with
    ''' MaterialResultInherit and sorts by MaterialResultNo. Product must not be Nothing.
    ''' </summary>
    Public Function CreateProductResultDetailbyProductReport(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal Product As List(Of Product)) As DataTable
        Dim Temp As String = ""
        Dim Filter As String
        Dim WhereCommand As String
        ' An empty product list ends the method with an empty DataTable before any SQL is built.
        If Product.Count > 0 Then
            Dim valuelist = From p In Product Select Replace(p.ProductNo, "'", "''")
            Temp = String.Join("','", valuelist.ToArray)

            Temp = " IN ('" & Temp & "')"
        Else
            Return New DataTable
        End If

        ' The IN list is always the first and only condition before the optional date range.
        WhereCommand = " WHERE " & DbTable.MaterialResultDetail & "." & DbColumns.ProductNo & Temp

        If FromDate.HasValue Then
            WhereCommand = WhereCommand & " AND " & DbColumns.ResultDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.ResultDate
        Else
            WhereCommand = WhereCommand
        End If
        WhereCommand = WhereCommand & " ORDER BY " & DbColumns.MaterialResultNo

        ' Uses the MaterialResultInherit select type, the same one the combination report passes
        ' to CrossJoinCompanyProfile.
        Dim CommandText As String = CrossJoinCompanyProfile(EnumSelectInheritType.MaterialResultInherit, WhereCommand, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function

    ''' <summary>
    ''' Release counterpart of the work-order result report: filters MaterialRelease.WorkOrderNo,
    ''' uses ReleaseDate for the range and sorts by MaterialReleaseNo.
    ''' </summary>
    Public Function CreateMaterialReleasebyWorkOrderReport(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal WorkOrder As List(Of WorkOrder)) As DataTable
        Dim Temp As String = ""
        Dim Filter As String
        Dim WhereCommand As String
        If WorkOrder.Count > 0 Then
            Dim valuelist = From p In WorkOrder Select Replace(p.WorkOrderNo, "'", "''")
            Temp = String.Join("','", valuelist.ToArray)

            Temp = " IN ('" & Temp & "')"
        Else
            Return New DataTable
        End If

        ' Each number inside the IN list has its apostrophes doubled, so a single quote in a
        ' work-order number cannot end the literal early.
        WhereCommand = " WHERE " & DbTable.MaterialRelease & "." & DbColumns.WorkOrderNo & Temp

        If FromDate.HasValue Then
            WhereCommand = WhereCommand & " AND " & DbColumns.ReleaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.ReleaseDate
        Else
            WhereCommand = WhereCommand
        End If
        WhereCommand = WhereCommand & " ORDER BY " & DbColumns.MaterialReleaseNo

        ' MaterialReleaseView is the select type for the header-level release reports; the detail
        ' reports use MaterialReleaseInherit.
        Dim CommandText As String = CrossJoinCompanyProfile(EnumSelectInheritType.MaterialReleaseView, WhereCommand, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function
    ''' <summary>
    ''' Product filter over release detail rows; Product must not be Nothing, and an empty list
    ''' yields an empty DataTable.
    ''' </summary>
    Public Function CreateMaterialReleaseDetailbyProductReport(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal Product As List(Of Product)) As DataTable
        Dim Temp As String = ""
        Dim Filter As String
        Dim WhereCommand As String
        If Product.Count > 0 Then
            Dim valuelist = From p In Product Select Replace(p.ProductNo, "'", "''")
            Temp = String.Join("','", valuelist.ToArray)

            Temp = " IN ('" & Temp & "')"
        Else
            Return New DataTable
        End If

        ' The condition is placed on MaterialReleaseDetail.ProductNo, so it relies on the detail
        ' table being part of the MaterialReleaseInherit select.
        WhereCommand = " WHERE " & DbTable.MaterialReleaseDetail & "." & DbColumns.ProductNo & Temp

        If FromDate.HasValue Then
            WhereCommand = WhereCommand & " AND " & DbColumns.ReleaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.ReleaseDate
        Else
            WhereCommand = WhereCommand
        End If
        WhereCommand = WhereCommand & " ORDER BY " & DbColumns.MaterialReleaseNo

        ' The same select type is used by CreateMaterialReleaseDetailReport, so the two return the
        ' same shape and differ only in the filter column.
        Dim CommandText As String = CrossJoinCompanyProfile(EnumSelectInheritType.MaterialReleaseInherit, WhereCommand, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function
    ''' <summary>
    ''' Serial-number report for chosen release numbers, using the MaterialReleaseSNView select
    ''' type; MaterialRelease must not be Nothing.
    ''' </summary>
    Public Function CreateMaterialReleaseDetailSNReport(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal MaterialRelease As List(Of MaterialRelease)) As DataTable
        Dim Temp As String = ""
        Dim Filter As String
        Dim WhereCommand As String
        If MaterialRelease.Count > 0 Then
            Dim valuelist = From p In MaterialRelease Select Replace(p.MaterialReleaseNo, "'", "''")
            Temp = String.Join("','", valuelist.ToArray)

            Temp = " IN ('" & Temp & "')"
        Else
            Return New DataTable
        End If

        ' Filters on MaterialRelease.MaterialReleaseNo, so every detail or serial row of a chosen
        ' release is kept unless the date range removes it.
        WhereCommand = " WHERE " & DbTable.MaterialRelease & "." & DbColumns.MaterialReleaseNo & Temp

        If FromDate.HasValue Then
            WhereCommand = WhereCommand & " AND " & DbColumns.ReleaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.ReleaseDate
        Else
            WhereCommand = WhereCommand
        End If
        WhereCommand = WhereCommand & " ORDER BY " & DbColumns.MaterialReleaseNo

        ' Shares the MaterialReleaseSNView select type with the MultiFilter version below, so both
        ' return the same columns.
        Dim CommandText As String = CrossJoinCompanyProfile(EnumSelectInheritType.MaterialReleaseSNView, WhereCommand, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function
    ''' <summary>
    ''' Multi-filter form of the serial-number report: release numbers, work orders, products, a
    ''' ProductID pattern and a date range, each optional except that ProductID must not be Nothing.
    ''' </summary>
    Public Function CreateMaterialReleaseDetailSNReportMultiFilter(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal MaterialRelease As List(Of MaterialRelease), ByVal Product As List(Of Product), ByVal WorkOrder As List(Of WorkOrder), ByVal ProductID As String) As DataTable
        Dim Temp As String = ""
        Dim Filter As String
        Dim WhereCommand As String = ""

        ' Each list is checked for Nothing before Count, so callers may pass Nothing for any
        ' filter they do not use.
        If Not MaterialRelease Is Nothing Then
            If MaterialRelease.Count > 0 Then
                Dim valuelist = From p In MaterialRelease Select Replace(p.MaterialReleaseNo, "'", "''")
                Temp = String.Join("','", valuelist.ToArray)

                Temp = " IN ('" & Temp & "')"
                WhereCommand = Me.PutAndOrWhere(WhereCommand, DbTable.MaterialRelease & "." & DbColumns.MaterialReleaseNo & Temp)
            End If
        End If
        If Not WorkOrder Is Nothing Then
            If WorkOrder.Count > 0 Then
                Dim valuelist = From p In WorkOrder Select Replace(p.WorkOrderNo, "'", "''")
                Temp = String.Join("','", valuelist.ToArray)

                Temp = " IN ('" & Temp & "')"
                WhereCommand = Me.PutAndOrWhere(WhereCommand, DbTable.MaterialRelease & "." & DbColumns.WorkOrderNo & Temp)
            End If
        End If
        If Not Product Is Nothing Then
            If Product.Count > 0 Then
                Dim valuelist = From p In Product Select Replace(p.ProductNo, "'", "''")
                Temp = String.Join("','", valuelist.ToArray)

                Temp = " IN ('" & Temp & "')"
                WhereCommand = Me.PutAndOrWhere(WhereCommand, DbTable.MaterialReleaseDetail & "." & DbColumns.ProductNo & Temp)
            End If
        End If
        ' Same wildcard rule as the combination report: "?" becomes "_" for a whole-ID match, and
        ' otherwise the text is wrapped in % for a substring match.
        If ProductID.Trim <> "" Then
            Dim CheckResult As Boolean
            CheckResult = ProductID.Contains("?")
            If CheckResult = True Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            Filter = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & Replace(ProductID, "'", "''") & "'"
            WhereCommand = Me.PutAndOrWhere(WhereCommand, Filter)
        End If


        ' The date range goes through PutAndOrWhere like the other conditions, so it is valid even
        ' when no list filter was added before it.
        If FromDate.HasValue Then
            WhereCommand = Me.PutAndOrWhere(WhereCommand, DbColumns.ReleaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.ReleaseDate)
        Else
            WhereCommand = WhereCommand
        End If
        WhereCommand = WhereCommand & " ORDER BY " & DbColumns.MaterialReleaseNo

        ' ORDER BY is already part of WhereCommand when it is passed here, so the select type must
        ' place the clause at the end of its text.
        Dim CommandText As String = CrossJoinCompanyProfile(EnumSelectInheritType.MaterialReleaseSNView, WhereCommand, Nothing)

        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function
    ''' <summary>
    ''' Header-level release report for chosen release numbers over MaterialReleaseView; an empty
    ''' list returns an empty DataTable and a Nothing list cannot be passed.
    ''' </summary>
    Public Function CreateMaterialReleaseReport(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal MaterialRelease As List(Of MaterialRelease)) As DataTable
        Dim Temp As String = ""
        Dim Filter As String
        Dim WhereCommand As String
        If MaterialRelease.Count > 0 Then
            Dim valuelist = From p In MaterialRelease Select Replace(p.MaterialReleaseNo, "'", "''")
            Temp = String.Join("','", valuelist.ToArray)

            Temp = " IN ('" & Temp & "')"
        Else
            Return New DataTable
        End If

        ' Exactly one IN condition, followed at most by the date range, ANDed together.
        WhereCommand = " WHERE " & DbTable.MaterialRelease & "." & DbColumns.MaterialReleaseNo & Temp

        If FromDate.HasValue Then
            WhereCommand = WhereCommand & " AND " & DbColumns.ReleaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.ReleaseDate
        Else
            WhereCommand = WhereCommand
        End If
        WhereCommand = WhereCommand & " ORDER BY " & DbColumns.MaterialReleaseNo

        ' Same select type as CreateMaterialReleasebyWorkOrderReport; only the filter column
        ' differs.
        Dim CommandText As String = CrossJoinCompanyProfile(EnumSelectInheritType.MaterialReleaseView, WhereCommand, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function
    ''' <summary>
    ''' Two-list form of the header release report; with both lists empty or Nothing and no
    ''' FromDate, the query has no condition and returns every release row in MaterialReleaseNo
    ''' order.
    ''' </summary>
    Public Function CreateMaterialReleaseReportMultiFilter(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal MaterialRelease As List(Of MaterialRelease), ByVal WorkOrder As List(Of WorkOrder)) As DataTable
        Dim Temp As String = ""
        Dim Filter As String
        Dim WhereCommand As String = ""

        ' An empty list adds no condition here, so an empty selection widens the result instead of
        ' returning an empty table as the single-filter methods do.
        If Not MaterialRelease Is Nothing Then
            If MaterialRelease.Count > 0 Then
                Dim valuelist = From p In MaterialRelease Select Replace(p.MaterialReleaseNo, "'", "''")
                Temp = String.Join("','", valuelist.ToArray)

                Temp = " IN ('" & Temp & "')"
                WhereCommand = Me.PutAndOrWhere(WhereCommand, DbTable.MaterialRelease & "." & DbColumns.MaterialReleaseNo & Temp)
            Else

            End If
        End If
        If Not WorkOrder Is Nothing Then
            If WorkOrder.Count > 0 Then
                Dim valuelist = From p In WorkOrder Select Replace(p.WorkOrderNo, "'", "''")
                Temp = String.Join("','", valuelist.ToArray)

                Temp = " IN ('" & Temp & "')"
                WhereCommand = Me.PutAndOrWhere(WhereCommand, DbTable.MaterialRelease & "." & DbColumns.WorkOrderNo & Temp)
            Else

            End If
        End If
        ' ToDate.Value is read whenever FromDate has a value, so the two dates must be supplied
        ' together.
        If FromDate.HasValue Then
            WhereCommand = Me.PutAndOrWhere(WhereCommand, DbColumns.ReleaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.ReleaseDate)
        Else
            WhereCommand = WhereCommand
        End If
        WhereCommand = WhereCommand & " ORDER BY " & DbColumns.MaterialReleaseNo
        ' Uses MaterialReleaseView, the same select type as CreateMaterialReleaseReport.
        Dim CommandText As String = CrossJoinCompanyProfile(EnumSelectInheritType.MaterialReleaseView, WhereCommand, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function
    ''' <summary>
    ''' Detail release report for chosen release numbers, using the MaterialReleaseInherit select
    ''' type; MaterialRelease must not be Nothing.
    ''' </summary>
    Public Function CreateMaterialReleaseDetailReport(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal MaterialRelease As List(Of MaterialRelease)) As DataTable
        Dim Temp As String = ""
        Dim Filter As String
        Dim WhereCommand As String
        If MaterialRelease.Count > 0 Then
            Dim valuelist = From p In MaterialRelease Select Replace(p.MaterialReleaseNo, "'", "''")
            Temp = String.Join("','", valuelist.ToArray)

            Temp = " IN ('" & Temp & "')"
        Else
            Return New DataTable
        End If

        ' Filters on the header table's release number, so all detail lines of each chosen release
        ' are returned.
        WhereCommand = " WHERE " & DbTable.MaterialRelease & "." & DbColumns.MaterialReleaseNo & Temp

        If FromDate.HasValue Then
            WhereCommand = WhereCommand & " AND " & DbColumns.ReleaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.ReleaseDate
        Else
            WhereCommand = WhereCommand
        End If
        WhereCommand = WhereCommand & " ORDER BY " & DbColumns.MaterialReleaseNo

        ' Same select type as CreateMaterialReleaseDetailbyProductReport and the MultiFilter
        ' detail report below.
        Dim CommandText As String = CrossJoinCompanyProfile(EnumSelectInheritType.MaterialReleaseInherit, WhereCommand, Nothing)
        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function
    ''' <summary>
    ''' Multi-filter detail report with the same filters, null handling and ProductID rule as the
    ''' serial-number MultiFilter method, but over the MaterialReleaseInherit select type.
    ''' </summary>
    Public Function CreateMaterialReleaseDetailReportMultiFilter(ByVal FromDate As Date?, ByVal ToDate As Date?, ByVal MaterialRelease As List(Of MaterialRelease), ByVal Product As List(Of Product), ByVal WorkOrder As List(Of WorkOrder), ByVal ProductID As String) As DataTable
        Dim Temp As String = ""
        Dim Filter As String
        Dim WhereCommand As String = ""

        ' A Nothing or empty list is skipped; the filters that remain are combined through
        ' PutAndOrWhere in the order release, work order, product, ProductID, date.
        If Not MaterialRelease Is Nothing Then
            If MaterialRelease.Count > 0 Then
                Dim valuelist = From p In MaterialRelease Select Replace(p.MaterialReleaseNo, "'", "''")
                Temp = String.Join("','", valuelist.ToArray)

                Temp = " IN ('" & Temp & "')"
                WhereCommand = Me.PutAndOrWhere(WhereCommand, DbTable.MaterialRelease & "." & DbColumns.MaterialReleaseNo & Temp)
            End If
        End If
        If Not WorkOrder Is Nothing Then
            If WorkOrder.Count > 0 Then
                Dim valuelist = From p In WorkOrder Select Replace(p.WorkOrderNo, "'", "''")
                Temp = String.Join("','", valuelist.ToArray)

                Temp = " IN ('" & Temp & "')"
                WhereCommand = Me.PutAndOrWhere(WhereCommand, DbTable.MaterialRelease & "." & DbColumns.WorkOrderNo & Temp)
            End If
        End If
        If Not Product Is Nothing Then
            If Product.Count > 0 Then
                Dim valuelist = From p In Product Select Replace(p.ProductNo, "'", "''")
                Temp = String.Join("','", valuelist.ToArray)

                Temp = " IN ('" & Temp & "')"
                WhereCommand = Me.PutAndOrWhere(WhereCommand, DbTable.MaterialReleaseDetail & "." & DbColumns.ProductNo & Temp)
            End If
        End If
        ' ProductID is reassigned here, so the wildcard form only affects this query; a ByVal
        ' String parameter leaves the caller's value unchanged.
        If ProductID.Trim <> "" Then
            Dim CheckResult As Boolean
            CheckResult = ProductID.Contains("?")
            If CheckResult = True Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            Filter = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & Replace(ProductID, "'", "''") & "'"
            WhereCommand = Me.PutAndOrWhere(WhereCommand, Filter)
        End If


        If FromDate.HasValue Then
            WhereCommand = Me.PutAndOrWhere(WhereCommand, DbColumns.ReleaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.ReleaseDate)
        Else
            WhereCommand = WhereCommand
        End If
        WhereCommand = WhereCommand & " ORDER BY " & DbColumns.MaterialReleaseNo

        ' The finished clause, ORDER BY last, goes to CrossJoinCompanyProfile, and Fill runs the
        ' resulting text as a CommandType.Text command.
        Dim CommandText As String = CrossJoinCompanyProfile(EnumSelectInheritType.MaterialReleaseInherit, WhereCommand, Nothing)

        Return Fill(CommandType.Text, CommandText, Nothing, True)
    End Function
End Class
End Namespace
