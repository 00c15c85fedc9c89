' Builds filtered report queries and returns each result as a DataTable. The reports cover
' point-of-sale headers, sale details, serial-number rows, unshipped sales lines and unreceived
' transfers. Every method starts from a fixed WHERE condition and turns each non-empty filter list
' into an IN list of keys. Keys are quoted with their quotes doubled, except brand numbers. The
' POS methods add each condition through PutAndOrWhere, while the two outstanding-quantity reports
' append AND text directly. The finished clause goes to CrossJoinCompanyProfile with an
' EnumSelectInheritType value that picks the source view, and the SQL text it returns is run
' through Fill.
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports IxroRel.ApprovalSystem
Imports IxroRel.AdoNetOOP
Imports IxroRel.InventoryCostingSystem
Imports CalcEngine
Imports IxroRel.MarkUpSystem
Imports ZENTAVIO.AlriVio.Classes

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework


    ''' <summary>
    ''' Filters sales headers by status and, optionally, by area, payment method, salesman and date.
    ''' A Nothing or empty list adds no condition for that dimension, so passing Nothing everywhere
    ''' returns every sale with the given status.
    ''' </summary>
    Public Function CreatePOSSalesMultiFilterReport(FromDate As Date?, Todate As Date?, Salesman As List(Of Classes.Salesman), Area As List(Of Classes.Area), PaymentMethode As List(Of Classes.PaymentMethod), Status As EnumPOSSalesStatus) As DataTable
        Dim InValues As String
        Dim WhereStatus As String
        Dim WhereArea As String
        Dim CommandText As String
        Dim WhereSalesman As String
        Dim WherePaymentMethode As String
        Dim paymentMethod As IEnumerable(Of String)
        Dim area1 As IEnumerable(Of String)
        Dim salesman1 As IEnumerable(Of String)
        Dim WhereSales As String
        ' CByte turns the enum into its numeric code; an enum value above 255 makes CByte throw an
        ' OverflowException before any query is built.
        WhereStatus = " WHERE " & DbTable.POSSales & "." & DbColumns.POSSalesStatusNo & "=" & CByte(Status)
        InValues = ""
        If Area IsNot Nothing AndAlso Area.Count > 0 Then
            ' Single quotes in each key are doubled so the value stays inside its SQL literal; for
            ' keys A1 and B'2 the join below yields A1','B''2, which the IN clause then wraps as
            ' IN ('A1','B''2').
            area1 = Area.Select(Function(x) Replace(x.AreaNo, "'", "''"))
            If area1 IsNot Nothing AndAlso area1.Count > 0 Then
                InValues = String.Join("','", area1.ToArray)
            End If
        End If
        WhereArea = ""
        If InValues <> "" Then
            ' Area is matched on the DbTable.Table column, while payment method and salesman are
            ' matched on the POSSales table.
            WhereArea = DbTable.Table & "." & DbColumns.AreaNo & " IN ('" & InValues & "')"
            WhereStatus = PutAndOrWhere(WhereStatus, WhereArea)
        End If
        ' InValues is shared by every filter and must be reset before each one. Otherwise
        ' the area list would be reused as the payment method list when PaymentMethode is empty.
        InValues = ""
        If PaymentMethode IsNot Nothing AndAlso PaymentMethode.Count > 0 Then
            paymentMethod = PaymentMethode.Select(Function(x) Replace(x.PaymentMethodNo, "'", "''"))
            If paymentMethod IsNot Nothing AndAlso paymentMethod.Count > 0 Then
                InValues = String.Join("','", paymentMethod.ToArray)
            End If
        End If
        WherePaymentMethode = ""
        If InValues <> "" Then
            WherePaymentMethode = DbTable.POSSales & "." & DbColumns.PaymentMethodNo & " IN ('" & InValues & "')"
            WhereStatus = PutAndOrWhere(WhereStatus, WherePaymentMethode)
        End If
        InValues = ""
        If Salesman IsNot Nothing AndAlso Salesman.Count > 0 Then
            salesman1 = Salesman.Select(Function(x) Replace(x.SalesmanNo, "'", "''"))
            If salesman1 IsNot Nothing AndAlso salesman1.Count > 0 Then
                InValues = String.Join("','", salesman1.ToArray)
            End If
        End If
        WhereSalesman = ""
        If InValues <> "" Then
            WhereSalesman = DbTable.POSSales & "." & DbColumns.SalesmanNo & " IN ('" & InValues & "')"
            WhereStatus = PutAndOrWhere(WhereStatus, WhereSalesman)
        End If
        ' When FromDate is Nothing the range is dropped entirely, even if Todate has a value. An
        ' upper bound is never applied on its own.
        If FromDate IsNot Nothing Then
            ' Todate must have a value whenever FromDate does, because its .Value is read without
            ' a check. Both bounds are inclusive and written as text in
            ' MySettings.InternationalDateFormat. SalesDate is left unqualified, so that column
            ' name must be unambiguous in the query CrossJoinCompanyProfile produces.
            WhereSales = Me.PutAndOrWhere(WhereStatus, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
            WhereSales = WhereStatus
        End If
        ' The clause already begins with WHERE and is handed over as is, with Nothing as the third
        ' argument; POSSalesInherit picks the header-level source.
        CommandText = CrossJoinCompanyProfile(EnumSelectInheritType.POSSalesInherit, WhereSales, Nothing)
        Return Me.Fill(CommandType.Text, CommandText, Nothing, True)
    End Function

    ''' <summary>
    ''' Detail report over sale lines and product combinations, filtered by product ID pattern,
    ''' brand, warehouse, salesman, customer and date. ProductID must not be Nothing, since Trim is
    ''' called on it directly; a blank string skips the product filter.
    ''' </summary>
    Public Function CreateLaporanPOSDetailKombinasiMultiFilter(FromDate As Date?, ToDate As Date?, Brands As List(Of Classes.Brand), WareHouses As List(Of Classes.Warehouse), Salesman As List(Of Classes.Salesman), Customer As List(Of Classes.Customer), ProductID As String, Status As EnumPOSSalesStatus) As DataTable
        Dim WhereProductID As String
        Dim InValues As String
        Dim Brands1 As IEnumerable(Of String)
        Dim WhereBrand As String
        Dim WhereStatus As String

        Dim warehouses1 As IEnumerable(Of String)
        Dim WhereWarehouse As String
        Dim CommandText As String
        Dim WhereSalesman As String
        Dim Customers As IEnumerable(Of String)
        Dim salesman1 As IEnumerable(Of String)
        Dim WhereSales As String
        ' Besides the status, lines are kept only when the combination quantity is positive or
        ' null. Rows with no quantity in POSCombinations still appear, while zero or negative
        ' quantities drop out.
        WhereStatus = " WHERE " & DbTable.POSSales & "." & DbColumns.POSSalesStatusNo & "=" & CByte(Status) & " AND (" & DbTable.POSCombinations & "." & DbColumns.Qty & " > 0  OR " & DbTable.POSCombinations & "." & DbColumns.Qty & " IS NULL )"
        If ProductID.Trim <> "" Then
            ' A question mark switches to fixed-position matching: AB?1 becomes the LIKE pattern
            ' AB_1, where _ matches exactly one character. Without one, the text is wrapped as
            ' %AB% and matches anywhere in the product ID.
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            ' Quotes are doubled after the wildcard rewrite, so O'B becomes %O''B%. Percent or
            ' underscore characters already in the input pass through as LIKE wildcards.
            WhereProductID = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & ProductID.Replace("'", "''") & "'"
            WhereStatus = Me.PutAndOrWhere(WhereStatus, WhereProductID)
        End If
        InValues = ""
        If Brands IsNot Nothing AndAlso Brands.Count > 0 Then
            ' Brand numbers are joined with plain commas and no quotes; brands 3 and 7 give IN (
            ' 3,7 ), so they reach SQL as bare values rather than string literals.
            Brands1 = Brands.Select(Function(x) x.BrandNo)
            If Brands1 IsNot Nothing AndAlso Brands1.Count > 0 Then
                InValues = String.Join(",", Brands1.ToArray)
            End If
        End If
        WhereBrand = ""
        If InValues <> "" Then
            ' The IS NULL branch keeps products with no brand even when a brand list is given, so
            ' selecting brands 3 and 7 also returns unbranded products.
            WhereBrand = "(" & DbTable.Product & "." & DbColumns.BrandNo & " IN ( " & InValues & " ) Or " & DbTable.Product & "." & DbColumns.BrandNo & " IS NULL)"
            WhereStatus = PutAndOrWhere(WhereStatus, WhereBrand)
        End If
        InValues = ""
        If WareHouses IsNot Nothing AndAlso WareHouses.Count > 0 Then
            warehouses1 = WareHouses.Select(Function(x) Replace(x.WarehouseNo, "'", "''"))
            If warehouses1 IsNot Nothing AndAlso warehouses1.Count > 0 Then
                InValues = String.Join("','", warehouses1.ToArray)
            End If
        End If
        WhereWarehouse = ""
        If InValues <> "" Then
            ' Warehouse is matched on the detail line rather than the sale header, so a single
            ' sale can contribute some lines and not others.
            WhereWarehouse = DbTable.POSSalesDetail & "." & DbColumns.WarehouseNo & " IN ('" & InValues & "')"
            WhereStatus = PutAndOrWhere(WhereStatus, WhereWarehouse)
        End If
        InValues = ""
        If Salesman IsNot Nothing AndAlso Salesman.Count > 0 Then
            salesman1 = Salesman.Select(Function(x) Replace(x.SalesmanNo, "'", "''"))
            If salesman1 IsNot Nothing AndAlso salesman1.Count > 0 Then
                InValues = String.Join("','", salesman1.ToArray)
            End If
        End If
        WhereSalesman = ""
        If InValues <> "" Then
            WhereSalesman = DbTable.POSSales & "." & DbColumns.SalesmanNo & " IN ('" & InValues & "')"
            WhereStatus = PutAndOrWhere(WhereStatus, WhereSalesman)
        End If
        ' InValues is not reset here, but it is only read inside the branch that assigns
        ' it, so the salesman list cannot leak into this filter.
        If Customer IsNot Nothing AndAlso Customer.Count > 0 Then
            Customers = Customer.Select(Function(x) Replace(x.CustomerNo, "'", "''"))
            If Customers IsNot Nothing AndAlso Customers.Count > 0 Then
                InValues = String.Join("','", Customers.ToArray)
                ' The customer condition is added inside the branch that builds it, so an empty
                ' customer list adds nothing.
                WhereStatus = PutAndOrWhere(WhereStatus, DbTable.POSSales & "." & DbColumns.CustomerNo & " IN ('" & InValues & "')")
            End If
        End If
        If FromDate IsNot Nothing Then
            WhereSales = PutAndOrWhere(WhereStatus, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
            WhereSales = WhereStatus
        End If
        ' The clause has the same shape as in the other detail methods; this view, together with
        ' the quantity condition in the opening WHERE, sets this report apart.
        CommandText = Me.CrossJoinCompanyProfile(EnumSelectInheritType.POSSalesDetailWithCombinationView, WhereSales, Nothing)
        Return Me.Fill(CommandType.Text, CommandText, Nothing, True)
    End Function
    ''' <summary>
    ''' Applies the same product, brand, warehouse, salesman, customer and date filters as the
    ''' combination detail report, without the combination quantity condition, against the
    ''' serial-number view. The same preconditions hold: ProductID is not Nothing, and ToDate is set
    ''' whenever FromDate is.
    ''' </summary>
    Public Function CreatePOSSNMultiFilter(FromDate As Date?, ToDate As Date?, Brands As List(Of Classes.Brand), WareHouses As List(Of Classes.Warehouse), Salesman As List(Of Classes.Salesman), Customer As List(Of Classes.Customer), ProductID As String, Status As EnumPOSSalesStatus) As DataTable
        Dim WhereProductID As String
        Dim InValues As String
        Dim Brands1 As IEnumerable(Of String)
        Dim WhereBrand As String
        Dim WhereStatus As String

        Dim warehouses1 As IEnumerable(Of String)
        Dim WhereWarehouse As String
        Dim CommandText As String
        Dim WhereSalesman As String
        Dim Customers As IEnumerable(Of String)
        Dim salesman1 As IEnumerable(Of String)
        Dim WhereSales As String
        WhereStatus = " WHERE " & DbTable.POSSales & "." & DbColumns.POSSalesStatusNo & "=" & CByte(Status)
        If ProductID.Trim <> "" Then
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            WhereProductID = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & ProductID.Replace("'", "''") & "'"
            WhereStatus = Me.PutAndOrWhere(WhereStatus, WhereProductID)
        End If
        InValues = ""
        If Brands IsNot Nothing AndAlso Brands.Count > 0 Then
            Brands1 = Brands.Select(Function(x) x.BrandNo)
            If Brands1 IsNot Nothing AndAlso Brands1.Count > 0 Then
                InValues = String.Join(",", Brands1.ToArray)
            End If
        End If
        WhereBrand = ""
        If InValues <> "" Then
            WhereBrand = "(" & DbTable.Product & "." & DbColumns.BrandNo & " IN ( " & InValues & " ) Or " & DbTable.Product & "." & DbColumns.BrandNo & " IS NULL)"
            WhereStatus = PutAndOrWhere(WhereStatus, WhereBrand)
        End If
        InValues = ""
        If WareHouses IsNot Nothing AndAlso WareHouses.Count > 0 Then
            warehouses1 = WareHouses.Select(Function(x) Replace(x.WarehouseNo, "'", "''"))
            If warehouses1 IsNot Nothing AndAlso warehouses1.Count > 0 Then
                InValues = String.Join("','", warehouses1.ToArray)
            End If
        End If
        WhereWarehouse = ""
        If InValues <> "" Then
            WhereWarehouse = DbTable.POSSalesDetail & "." & DbColumns.WarehouseNo & " IN ('" & InValues & "')"
            WhereStatus = PutAndOrWhere(WhereStatus, WhereWarehouse)
        End If
        InValues = ""
        If Salesman IsNot Nothing AndAlso Salesman.Count > 0 Then
            salesman1 = Salesman.Select(Function(x) Replace(x.SalesmanNo, "'", "''"))
            If salesman1 IsNot Nothing AndAlso salesman1.Count > 0 Then
                InValues = String.Join("','", salesman1.ToArray)
            End If
        End If
        WhereSalesman = ""
        If InValues <> "" Then
            WhereSalesman = DbTable.POSSales & "." & DbColumns.SalesmanNo & " IN ('" & InValues & "')"
            WhereStatus = PutAndOrWhere(WhereStatus, WhereSalesman)
        End If
        If Customer IsNot Nothing AndAlso Customer.Count > 0 Then
            Customers = Customer.Select(Function(x) Replace(x.CustomerNo, "'", "''"))
            If Customers IsNot Nothing AndAlso Customers.Count > 0 Then
                InValues = String.Join("','", Customers.ToArray)
                WhereStatus = PutAndOrWhere(WhereStatus, DbTable.POSSales & "." & DbColumns.CustomerNo & " IN ('" & InValues & "')")
            End If
        End If
        If FromDate IsNot Nothing Then
            WhereSales = PutAndOrWhere(WhereStatus, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'")

        Else
            WhereSales = WhereStatus
        End If
        ' The clause references POSSales, POSSalesDetail and Product columns, so the view chosen
        ' by POSalesSNView must expose all three tables under those names for the SQL to run.
        CommandText = Me.CrossJoinCompanyProfile(EnumSelectInheritType.POSalesSNView, WhereSales, Nothing)
        Return Me.Fill(CommandType.Text, CommandText, Nothing, True)
    End Function


    ''' <summary>
    ''' Line-level detail report whose filtering matches the serial-number report; only the
    ''' POSSalesDetailInherit view chosen before Fill differs.
    ''' </summary>
    Public Function CreateLaporanPOSDetailMultiFilter(FromDate As Date?, ToDate As Date?, Brands As List(Of Classes.Brand), WareHouses As List(Of Classes.Warehouse), Salesman As List(Of Classes.Salesman), Customer As List(Of Classes.Customer), ProductID As String, Status As EnumPOSSalesStatus) As DataTable
        Dim WhereProductID As String
        Dim InValues As String
        Dim Brands1 As IEnumerable(Of String)
        Dim WhereBrand As String
        Dim WhereStatus As String

        Dim warehouses1 As IEnumerable(Of String)
        Dim WhereWarehouse As String
        Dim CommandText As String
        Dim WhereSalesman As String
        Dim Customers As IEnumerable(Of String)
        Dim salesman1 As IEnumerable(Of String)
        Dim WhereSales As String
        WhereStatus = " WHERE " & DbTable.POSSales & "." & DbColumns.POSSalesStatusNo & "=" & CByte(Status)
        If ProductID.Trim <> "" Then
            If ProductID.Contains("?") Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                ProductID = "%" & ProductID & "%"
            End If
            WhereProductID = DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & ProductID.Replace("'", "''") & "'"
            WhereStatus = Me.PutAndOrWhere(WhereStatus, WhereProductID)
        End If
        InValues = ""
        If Brands IsNot Nothing AndAlso Brands.Count > 0 Then
            Brands1 = Brands.Select(Function(x) x.BrandNo)
            If Brands1 IsNot Nothing AndAlso Brands1.Count > 0 Then
                InValues = String.Join(",", Brands1.ToArray)
            End If
        End If
        WhereBrand = ""
        If InValues <> "" Then
            WhereBrand = "(" & DbTable.Product & "." & DbColumns.BrandNo & " IN ( " & InValues & " ) Or " & DbTable.Product & "." & DbColumns.BrandNo & " IS NULL)"
            WhereStatus = PutAndOrWhere(WhereStatus, WhereBrand)
        End If
        InValues = ""
        If WareHouses IsNot Nothing AndAlso WareHouses.Count > 0 Then
            warehouses1 = WareHouses.Select(Function(x) Replace(x.WarehouseNo, "'", "''"))
            If warehouses1 IsNot Nothing AndAlso warehouses1.Count > 0 Then
                InValues = String.Join("','", warehouses1.ToArray)
            End If
        End If
        WhereWarehouse = ""
        If InValues <> "" Then
            WhereWarehouse = DbTable.POSSalesDetail & "." & DbColumns.WarehouseNo & " IN ('" & InValues & "')"
            WhereStatus = PutAndOrWhere(WhereStatus, WhereWarehouse)
        End If

        InValues = ""
        If Salesman IsNot Nothing AndAlso Salesman.Count > 0 Then
            salesman1 = Salesman.Select(Function(x) Replace(x.SalesmanNo, "'", "''"))
            If salesman1 IsNot Nothing AndAlso salesman1.Count > 0 Then
                InValues = String.Join("','", salesman1.ToArray)
            End If
        End If
        WhereSalesman = ""
        If InValues <> "" Then
            WhereSalesman = DbTable.POSSales & "." & DbColumns.SalesmanNo & " IN ('" & InValues & "')"
            WhereStatus = PutAndOrWhere(WhereStatus, WhereSalesman)
        End If
        If Customer IsNot Nothing AndAlso Customer.Count > 0 Then
            Customers = Customer.Select(Function(x) Replace(x.CustomerNo, "'", "''"))
            If Customers IsNot Nothing AndAlso Customers.Count > 0 Then
                InValues = String.Join("','", Customers.ToArray)
                WhereStatus = PutAndOrWhere(WhereStatus, DbTable.POSSales & "." & DbColumns.CustomerNo & " IN ('" & InValues & "')")

            End If
        End If
        If FromDate IsNot Nothing Then
            WhereSales = PutAndOrWhere(WhereStatus, DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'")
        Else
            WhereSales = WhereStatus
        End If
        CommandText = Me.CrossJoinCompanyProfile(EnumSelectInheritType.POSSalesDetailInherit, WhereSales, Nothing)
        Return Me.Fill(CommandType.Text, CommandText, Nothing, True)
    End Function

    ''' <summary>
    ''' Lists sales detail lines whose shipped quantity differs from the ordered quantity, for the
    ''' given customers. Customer must not be Nothing, as Count is read without a check. An empty
    ''' list returns a new DataTable with no columns and the database is not queried.
    ''' </summary>
    Public Function CreateBarangBelumDiambilReport(FromDate As Date?, Todate As Date?, Customer As List(Of Classes.Customer)) As DataTable
        Dim CustomerText As String = ""
        If Customer.Count > 0 Then
            Dim list = Customer.Select(Function(n) Replace(n.CustomerNo, "'", "''"))
            CustomerText = String.Join("','", list.ToArray())
            CustomerText = " IN ('" & CustomerText & "')"
        Else
            Return New DataTable
        End If
        Dim CmdText As String
        ' Comparing with <> rather than < also returns lines where more was shipped than ordered.
        Dim WhereClause As String = " WHERE " & DbTable.SalesDetail & "." & DbColumns.QtyShipped & "<>" & DbTable.SalesDetail & "." & DbColumns.Qty
        If FromDate IsNot Nothing Then
            ' The customer IN list is added in both branches. The inclusive range on the
            ' unqualified SalesDate column is appended only when FromDate has a value, and Todate
            ' must then have one too.
            WhereClause += " AND " & DbTable.Sales & "." & DbColumns.CustomerNo & CustomerText & " AND " & DbColumns.SalesDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.SalesDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            WhereClause += " AND " & DbTable.Sales & "." & DbColumns.CustomerNo & CustomerText
        End If


        CmdText = CrossJoinCompanyProfile(EnumSelectInheritType.SalesDetailInherit, WhereClause, Nothing)
        Return Fill(CommandType.Text, CmdText, Nothing, True)
    End Function

    ''' <summary>
    ''' Lists transfer-out lines whose received quantity differs from the sent quantity, for
    ''' transfers leaving the given warehouses. Warehouse must not be Nothing, and an empty list
    ''' returns an empty DataTable without a query.
    ''' </summary>
    Public Function CreateBarangBelumSampaiKeGudangReport(FromDate As Date?, Todate As Date?, Warehouse As List(Of Classes.Warehouse)) As DataTable
        Dim WarehouseText As String = ""
        If Warehouse.Count > 0 Then
            Dim list = Warehouse.Select(Function(n) Replace(n.WarehouseNo, "'", "''"))
            WarehouseText = String.Join("','", list.ToArray())
            WarehouseText = " IN ('" & WarehouseText & "')"
        Else
            Return New DataTable
        End If
        Dim CmdText As String
        Dim WhereClause As String = " WHERE " & DbTable.ItemTransferOutDetail & "." & DbColumns.Qty & "<>" & DbTable.ItemTransferOutDetail & "." & DbColumns.QtyReceived
        If FromDate IsNot Nothing Then
            ' The date bounds here are qualified with the ItemTransferOut table and compare
            ' ItemTransferDate, so the range selects by transfer date rather than by any sales
            ' date.
            WhereClause += " AND " & DbTable.ItemTransferOut & "." & DbColumns.FromWarehouseNo & WarehouseText & " AND " & DbTable.ItemTransferOut & "." & DbColumns.ItemTransferDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbTable.ItemTransferOut & "." & DbColumns.ItemTransferDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        Else
            WhereClause += " AND " & DbTable.ItemTransferOut & "." & DbColumns.FromWarehouseNo & WarehouseText
        End If
        CmdText = CrossJoinCompanyProfile(EnumSelectInheritType.ItemTransferOutDetailInherit, WhereClause, Nothing)
        Return Fill(CommandType.Text, CmdText, Nothing, True)
    End Function

End Class

End Namespace
