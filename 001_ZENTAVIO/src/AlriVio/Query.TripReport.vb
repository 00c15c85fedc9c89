' Builds and runs the SQL behind a set of reports. Each method turns the caller's selected records
' into a quoted IN list of their keys, adds optional date-range, status or pattern conditions, and
' hands the filter text to CrossJoinCompanyProfile to get the full command. It then returns the
' rows Fill produces as a DataTable. Conditions are chained either by plain concatenation after a
' leading WHERE, or by passing the text built so far back into PutAndOrWhere with one new
' condition. Every key has its single quotes doubled before it is embedded between quotes.
Imports System.Data.SqlClient
Imports System.Transactions
Imports IxroRel.AdoNetOOP
Imports System.Security.Cryptography



Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports IxroRel
Imports System.Web
Imports System.Web.Script.Serialization


Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

	''' <summary>
	''' Returns combined production detail and result rows, filtered by any mix of products,
	''' productions, a product ID pattern and a date range. A Nothing or empty list adds no
	''' condition for that list. ProductID must not be Nothing, because it is trimmed before any
	''' check. ToDate must be set whenever FromDate is, because its Value is read unconditionally.
	''' </summary>
	Public Function CreateProductionResultKombinasiReportMultiFilter(FromDate As Date?, ToDate As Date?, Production As List(Of Production), Product As List(Of Product), ProductID As String) As DataTable
		Dim where As String = ""
		Dim joincombination As String
		Dim andor As String = ""


		If Product IsNot Nothing Then
			If Product.Count > 0 Then
				' Each ProductNo has its single quotes doubled, then the keys are joined into one
				' literal list: products P1 and O'K give IN ('P1','O''K').
				Dim a As IEnumerable(Of String) = Product.Select(Function(x) Replace(x.ProductNo, "'", "''"))
				where = String.Join("','", a.ToArray)
				where = " IN ('" & where & "')"
				' The same IN list is tested against both the detail ProductNo and the result
				' ProductNo, so a product on either side of a production keeps the row.
				andor = PutAndOrWhere(FirstQuery:=andor, Query:="(" & DbTable.ProductionDetail & "." & DbColumns.ProductNo & where & " OR " & DbTable.ProductionResult & "." & DbColumns.ProductNo & where & ")")
			Else

			End If
		End If

        If Production IsNot Nothing Then
            If Production.Count > 0 Then
                ' Reuses where: the product IN list has already been folded into andor, so
                ' overwriting it loses nothing.
                Dim a As IEnumerable(Of String) = Production.Select(Function(x) Replace(x.ProductionNo, "'", "''"))
                where = String.Join("','", a.ToArray)
                where = " IN ('" & where & "')"
                andor = PutAndOrWhere(FirstQuery:=andor, Query:=DbTable.Production & "." & DbColumns.ProductionNo & where)
            End If
        End If
        ' A blank or whitespace-only ProductID adds no condition.
        If Not ProductID.Trim = "" Then

            Dim ProductIDfields As String

            ' A ? becomes the SQL single-character wildcard and no % is added, so the pattern must
            ' match the whole ID at its exact length: AB?1 becomes AB_1, which matches AB01 but
            ' not XAB01. Without a ?, the value is wrapped in %, so any ID containing it matches:
            ' AB becomes %AB%.
            If ProductID.Contains("?") Then
                Dim _value As String = Replace(ProductID, "?", "_")
                ProductID = _value
            Else
                Dim _Value As String = "%" & ProductID & "%"

                ProductID = _Value
            End If
            ' Quote doubling comes after the wildcard handling, so the escaped text is exactly
            ' what sits between the LIKE quotes.
            ProductID = Replace(ProductID, "'", "''")
            ' The pattern is tested against two Product references, the table itself and the alias
            ' with suffix _1, so a match on either one qualifies the row.
            ProductIDfields = "(" & DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & ProductID & "' OR " & DbTable.Product & "_1." & DbColumns.ProductID & " LIKE '" & ProductID & "' )"

            andor = PutAndOrWhere(FirstQuery:=andor, Query:=ProductIDfields)
        End If

        If FromDate IsNot Nothing Then
			' Both ends are inclusive, and the column is cast to date so the time of day is
			' dropped: a row stamped late on the ToDate day is still kept. Both dates are written
			' as text in MySettings.InternationalDateFormat.
			andor = PutAndOrWhere(FirstQuery:=andor, Query:="cast(" & DbColumns.ProductionDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.ProductionDate & " as date)")
		End If
		' Added unconditionally: rows whose combination quantity is positive or NULL are kept, so
		' only rows with a zero or negative combination quantity are dropped.
		andor = PutAndOrWhere(FirstQuery:=andor, Query:=" ( " & DbTable.ProductionResultCombination & "." & DbColumns.Qty & " > 0 OR " & DbTable.ProductionResultCombination & "." & DbColumns.Qty & " IS NULL ) ")
        Dim d As Nullable(Of Integer)
        ' The base statement is built first with an empty filter. JoinCombination then receives
        ' that text together with the accumulated conditions, so here the filter is applied by
        ' JoinCombination rather than by CrossJoinCompanyProfile.
        joincombination = CrossJoinCompanyProfile(EnumSelectInheritType.ProductionDetailAndResultView, "", d)
        joincombination = Me.JoinCombination(EnumSelectInheritType.ProductionDetailAndResultView, joincombination, andor, False)

		Return Fill(CommandType.Text, joincombination, Nothing, True)


	End Function
	''' <summary>
	''' Takes the same filters and preconditions as the combination report but returns serial-number
	''' rows. The conditions go straight into CrossJoinCompanyProfile, with no JoinCombination step.
	''' </summary>
	Public Function CreateProductionDetailSNReportMultiFilter(FromDate As Date?, ToDate As Date?, Production As List(Of Production), Product As List(Of Product), ProductID As String) As DataTable
		Dim where As String = ""
		Dim SQLCOMMAND As String
		Dim andor As String = ""


		If Product IsNot Nothing Then
			If Product.Count > 0 Then
				Dim a As IEnumerable(Of String) = Product.Select(Function(x) Replace(x.ProductNo, "'", "''"))
				where = String.Join("','", a.ToArray)
				where = " IN ('" & where & "')"
				andor = PutAndOrWhere(FirstQuery:=andor, Query:="(" & DbTable.ProductionDetail & "." & DbColumns.ProductNo & where & " OR " & DbTable.ProductionResult & "." & DbColumns.ProductNo & where & ")")
			Else

			End If
		End If

        If Production IsNot Nothing Then
            If Production.Count > 0 Then
                Dim a As IEnumerable(Of String) = Production.Select(Function(x) Replace(x.ProductionNo, "'", "''"))
                where = String.Join("','", a.ToArray)
                where = " IN ('" & where & "')"
                andor = PutAndOrWhere(FirstQuery:=andor, Query:=DbTable.Production & "." & DbColumns.ProductionNo & where)
            End If
        End If
        If Not ProductID.Trim = "" Then

            Dim ProductIDfields As String

            If ProductID.Contains("?") Then
                Dim _value As String = Replace(ProductID, "?", "_")
                ProductID = _value
            Else
                Dim _Value As String = "%" & ProductID & "%"

                ProductID = _Value
            End If
            ProductID = Replace(ProductID, "'", "''")
            ProductIDfields = "(" & DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & ProductID & "' OR " & DbTable.Product & "_1." & DbColumns.ProductID & " LIKE '" & ProductID & "' )"

            andor = PutAndOrWhere(FirstQuery:=andor, Query:=ProductIDfields)
        End If

        If FromDate IsNot Nothing Then
			andor = PutAndOrWhere(FirstQuery:=andor, Query:="cast(" & DbColumns.ProductionDate & " as date)>='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>= cast(" & DbColumns.ProductionDate & " as date)")
		End If
		' Keeps only rows that carry a serial number on the detail side or the result side.
		andor = PutAndOrWhere(FirstQuery:=andor, Query:=" ( " & DbTable.ProductionSN & "." & DbColumns.ProductSerialNumberNo & " IS NOT NULL OR " & DbTable.ProductionResultSN & "." & DbColumns.ProductSerialNumberNo & " IS NOT NULL )")

        Dim d As Nullable(Of Integer)
        SQLCOMMAND = CrossJoinCompanyProfile(EnumSelectInheritType.ProductionDetailAndResultSNView, andor, d)
        Return Fill(CommandType.Text, SQLCOMMAND, Nothing, True)
	End Function

	''' <summary>
	''' Returns the listed conversion costs ordered by their number. An empty list returns an empty
	''' DataTable without querying. The list itself must not be Nothing, since its Count is read
	''' directly.
	''' </summary>
	Public Function CreateConversionCostListReport(ConversionCost As List(Of ConvertionCost)) As DataTable
		Dim where As String = ""
        Dim temp As String
        Dim SQLCOMMAND As String
        If ConversionCost.Count > 0 Then
			Dim a As IEnumerable(Of String) = ConversionCost.Select(Function(x) Replace(x.ConvertionCostNo, "'", "''"))
			where = String.Join("','", a.ToArray)
			where = " IN ('" & where & "')"
		Else
			Return New DataTable
		End If
        ' The filter carries its own WHERE keyword and a trailing ORDER BY, unlike the
        ' multi-filter methods, which build their conditions through PutAndOrWhere.
        temp = " WHERE " & DbColumns.ConvertionCostNo & where & " ORDER BY " & DbColumns.ConvertionCostNo
        Dim d As Nullable(Of Integer)
        SQLCOMMAND = CrossJoinCompanyProfile(EnumSelectInheritType.ConvertionCostView, temp, d)
        Return Fill(CommandType.Text, SQLCOMMAND, Nothing, True)
    End Function

    ''' <summary>
    ''' Returns rows from UmurPiutangDetailInherit for the listed customers, limited to MustPay
    ''' above zero, so zero or negative balances are excluded. An empty list returns an empty
    ''' DataTable.
    ''' </summary>
    Public Function CreateAnalisaUmurPiutangDetailReport(Customer As List(Of Customer)) As DataTable
        Dim where As String = ""
        Dim temp As String
        Dim SQLCOMMAND As String

        If Customer.Count > 0 Then
            Dim a As IEnumerable(Of String) = Customer.Select(Function(x) Replace(x.CustomerNo, "'", "''"))
            where = String.Join("','", a.ToArray)
            where = " IN ('" & where & "')"
        Else
            Return New DataTable
        End If
        temp = " WHERE " & DbTable.Customer & "." & DbColumns.CustomerNo & where & " and " & DbColumns.MustPay & " >0"
        Dim d As Nullable(Of Integer)
        SQLCOMMAND = CrossJoinCompanyProfile(EnumSelectInheritType.UmurPiutangDetailInherit, temp, d)
        Return Fill(CommandType.Text, SQLCOMMAND, Nothing, True)
    End Function

    ''' <summary>
    ''' Makes the same selection as the detail version, but against UmurPiutangInherit, whose
    ''' customer column is qualified by the alias data rather than the Customer table name.
    ''' </summary>
    Public Function CreateAnalisaUmurPiutangReport(Customer As List(Of Customer)) As DataTable
        Dim where As String = ""
        Dim temp As String
        Dim SQLCOMMAND As String

        If Customer.Count > 0 Then
            Dim a As IEnumerable(Of String) = Customer.Select(Function(x) Replace(x.CustomerNo, "'", "''"))
            where = String.Join("','", a.ToArray)
            where = " IN ('" & where & "')"
        Else
            Return New DataTable
        End If
        temp = " WHERE data." & DbColumns.CustomerNo & where & " and " & DbColumns.MustPay & " >0"
        Dim d As Nullable(Of Integer)
        SQLCOMMAND = CrossJoinCompanyProfile(EnumSelectInheritType.UmurPiutangInherit, temp, d)
        Return Fill(CommandType.Text, SQLCOMMAND, Nothing, True)
    End Function

    ''' <summary>
    ''' Returns Shipping2 rows for the listed shipping numbers that have a serial number, optionally
    ''' within a ship-date range. An empty list returns an empty DataTable. ToDate must be set
    ''' whenever FromDate is.
    ''' </summary>
    Public Function CreateTripbyShippingSN2Report(FromDate As Date?, ToDate As Date?, Shipping2 As List(Of Shippings2)) As DataTable
        Dim where As String = ""
        Dim SQLCOMMAND As String
        Dim temp As String
        If Shipping2.Count > 0 Then
            Dim a As IEnumerable(Of String) = Shipping2.Select(Function(x) Replace(x.ShippingNo, "'", "''"))
            where = String.Join("','", a.ToArray)
            where = " IN ('" & where & "')"
        Else
            Return New DataTable
        End If

        ' The <> '' test drops empty serial numbers. Because a comparison with NULL yields unknown
        ' in SQL, it also drops rows with no serial number at all.
        temp = " WHERE " & DbTable.Shipping2 & "." & DbColumns.ShippingNo & where & " and " & DbTable.ShippingSN & "." & DbColumns.ProductSerialNumberNo & "<> ''"

        If FromDate IsNot Nothing Then
            ' ShipDate is compared without a cast, unlike in the production reports, so both
            ' inclusive bounds are compared against the column as stored.
            temp = temp & " AND " & DbColumns.ShipDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.ShipDate
        Else

            temp = temp

        End If

        Dim d As Nullable(Of Integer)
        SQLCOMMAND = CrossJoinCompanyProfile(EnumSelectInheritType.Shipping2DetailView, temp, d)
        Return Fill(CommandType.Text, SQLCOMMAND, Nothing, True)

    End Function

    ''' <summary>
    ''' Works like the Shipping2 serial report, but against the Shipping table and
    ''' ShippingDetailView.
    ''' </summary>
    Public Function CreateTripbyShippingSN1Report(FromDate As Date?, ToDate As Date?, Shipping As List(Of Shipping)) As DataTable
        Dim where As String = ""
        Dim SQLCOMMAND As String
        Dim temp As String
        If Shipping.Count > 0 Then
            Dim a As IEnumerable(Of String) = Shipping.Select(Function(x) Replace(x.ShippingNo, "'", "''"))
            where = String.Join("','", a.ToArray)
            where = " IN ('" & where & "')"
        Else
            Return New DataTable
        End If

        temp = " WHERE " & DbTable.Shipping & "." & DbColumns.ShippingNo & where & " and " & DbTable.ShippingSN & "." & DbColumns.ProductSerialNumberNo & "<> ''"

        If FromDate IsNot Nothing Then
            temp = temp & " AND " & DbColumns.ShipDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.ShipDate
        Else

            temp = temp

        End If

        Dim d As Nullable(Of Integer)
        SQLCOMMAND = CrossJoinCompanyProfile(EnumSelectInheritType.ShippingDetailView, temp, d)
        Return Fill(CommandType.Text, SQLCOMMAND, Nothing, True)

    End Function

    ''' <summary>
    ''' Returns Shipping2 detail rows for the listed shipping numbers with no serial-number
    ''' condition, so rows without serials are included. An empty list returns an empty DataTable.
    ''' </summary>
    Public Function CreateTripbyShipping2Report(FromDate As Date?, ToDate As Date?, Shippings2 As List(Of Shippings2)) As DataTable
        Dim where As String = ""
        Dim SQLCOMMAND As String
        Dim temp As String
        If Shippings2.Count > 0 Then
            Dim a As IEnumerable(Of String) = Shippings2.Select(Function(x) Replace(x.ShippingNo, "'", "''"))
            where = String.Join("','", a.ToArray)
            where = " IN ('" & where & "')"
        Else
            Return New DataTable
        End If

        temp = " WHERE " & DbTable.Shipping2 & "." & DbColumns.ShippingNo & where

        If FromDate IsNot Nothing Then
            temp = temp & " AND " & DbColumns.ShipDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.ShipDate
        Else

            temp = temp

        End If

        Dim d As Nullable(Of Integer)
        SQLCOMMAND = CrossJoinCompanyProfile(EnumSelectInheritType.Shipping2DetailView, temp, d)
        Return Fill(CommandType.Text, SQLCOMMAND, Nothing, True)

    End Function
    ''' <summary>
    ''' Shipping-table counterpart of the previous method, using ShippingDetailView.
    ''' </summary>
    Public Function CreateTripbyShipping1Report(FromDate As Date?, ToDate As Date?, Shipping As List(Of Shipping)) As DataTable
        Dim where As String = ""
        Dim SQLCOMMAND As String
        Dim temp As String
        If Shipping.Count > 0 Then
            Dim a As IEnumerable(Of String) = Shipping.Select(Function(x) Replace(x.ShippingNo, "'", "''"))
            where = String.Join("','", a.ToArray)
            where = " IN ('" & where & "')"
        Else
            Return New DataTable
        End If

        temp = " WHERE " & DbTable.Shipping & "." & DbColumns.ShippingNo & where

        If FromDate IsNot Nothing Then
            temp = temp & " AND " & DbColumns.ShipDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.ShipDate
        Else

            temp = temp

        End If

        Dim d As Nullable(Of Integer)
        SQLCOMMAND = CrossJoinCompanyProfile(EnumSelectInheritType.ShippingDetailView, temp, d)
        Return Fill(CommandType.Text, SQLCOMMAND, Nothing, True)

    End Function

    ''' <summary>
    ''' Selects by ShipmentNo on Shipping2 through ShippingView2, so every Shipping2 row belonging
    ''' to a listed shipment is returned. An empty list returns an empty DataTable.
    ''' </summary>
    Public Function CreateTripbyShipment2Report(FromDate As Date?, ToDate As Date?, Shipment As List(Of Shipment)) As DataTable
        Dim where As String = ""
        Dim SQLCOMMAND As String
        Dim temp As String
        If Shipment.Count > 0 Then
            Dim a As IEnumerable(Of String) = Shipment.Select(Function(x) Replace(x.ShipmentNo, "'", "''"))
            where = String.Join("','", a.ToArray)
            where = " IN ('" & where & "')"
        Else
            Return New DataTable
        End If

        temp = " WHERE " & DbTable.Shipping2 & "." & DbColumns.ShipmentNo & where

        If FromDate IsNot Nothing Then
            temp = temp & " AND " & DbColumns.ShipDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.ShipDate
        Else

            temp = temp

        End If

        Dim d As Nullable(Of Integer)
        SQLCOMMAND = CrossJoinCompanyProfile(EnumSelectInheritType.ShippingView2, temp, d)
        Return Fill(CommandType.Text, SQLCOMMAND, Nothing, True)

    End Function
    ''' <summary>
    ''' Shipping-table counterpart of the previous method, using ShippingInherit.
    ''' </summary>
    Public Function CreateTripbyShipmentReport(FromDate As Date?, ToDate As Date?, Shipment As List(Of Shipment)) As DataTable
        Dim where As String = ""
        Dim SQLCOMMAND As String
        Dim temp As String
        If Shipment.Count > 0 Then
            Dim a As IEnumerable(Of String) = Shipment.Select(Function(x) Replace(x.ShipmentNo, "'", "''"))
            where = String.Join("','", a.ToArray)
            where = " IN ('" & where & "')"
        Else
            Return New DataTable
        End If

        temp = " WHERE " & DbTable.Shipping & "." & DbColumns.ShipmentNo & where

        If FromDate IsNot Nothing Then
            temp = temp & " AND " & DbColumns.ShipDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.ShipDate
        Else

            temp = temp

        End If

        Dim d As Nullable(Of Integer)
        SQLCOMMAND = CrossJoinCompanyProfile(EnumSelectInheritType.ShippingInherit, temp, d)
        Return Fill(CommandType.Text, SQLCOMMAND, Nothing, True)

    End Function
    ''' <summary>
    ''' Returns work orders for the listed numbers, optionally limited by an inclusive StartDate
    ''' range, ordered by WorkOrderNo. An empty list returns an empty DataTable.
    ''' </summary>
    Public Function CreateWorkOrderReport(FromDate As Date?, ToDate As Date?, WorkOrder As List(Of WorkOrder)) As DataTable
        Dim where As String = ""
        Dim SQLCOMMAND As String
        Dim temp As String
        If WorkOrder.Count > 0 Then
            Dim a As IEnumerable(Of String) = WorkOrder.Select(Function(x) Replace(x.WorkOrderNo, "'", "''"))
            where = String.Join("','", a.ToArray)
            where = " IN ('" & where & "')"
        Else
            Return New DataTable
        End If

        temp = " WHERE " & DbColumns.WorkOrderNo & where

        If FromDate IsNot Nothing Then
            temp = temp & " AND " & DbColumns.StartDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.StartDate
        Else

            temp = temp

        End If

        ' ORDER BY is appended after every condition, because SQL requires it to follow the WHERE
        ' clause.
        temp = temp & " ORDER BY " & DbColumns.WorkOrderNo
        Dim d As Nullable(Of Integer)
        SQLCOMMAND = CrossJoinCompanyProfile(EnumSelectInheritType.WorkOrderView, temp, d)
        Return Fill(CommandType.Text, SQLCOMMAND, Nothing, True)

    End Function

	''' <summary>
	''' Returns requisition detail lines for the listed requisitions, optionally within a
	''' requisition-date range, ordered by RequisitionDate. An empty list returns an empty
	''' DataTable.
	''' </summary>
	Public Function CreatePurchaseRequisitionReport(FromDate As Date?, ToDate As Date?, PR As List(Of PurchaseRequisition), isclosed As Integer) As DataTable
        Dim where As String = ""
        Dim SQLCOMMAND As String
        Dim temp As String

        If PR.Count > 0 Then
			Dim a As IEnumerable(Of String) = PR.Select(Function(x) Replace(x.PurchaseRequisitionNo, "'", "''"))
			where = String.Join("','", a.ToArray)
            where = " IN ('" & where & "')"
        Else
            Return New DataTable
        End If

        temp = " WHERE " & DbTable.PurchaseRequisition & "." & DbColumns.PurchaseRequisitionNo & where

        If FromDate IsNot Nothing Then
            temp = temp & " AND " & DbColumns.RequisitionDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.RequisitionDate
        Else

            temp = temp

        End If
		' isclosed is written into the text as a number, so 0 gives IsClosed=0. It is tested on
		' each detail line, so one requisition can appear with only its open lines or only its
		' closed lines.
		temp = temp & " and " & DbTable.PurchaseRequisitionDetail & "." & DbColumns.IsClosed & "=" & isclosed


		temp = temp & " ORDER BY " & DbColumns.RequisitionDate
        Dim d As Nullable(Of Integer)
		SQLCOMMAND = CrossJoinCompanyProfile(EnumSelectInheritType.PurchaseRequisitionDetailView, temp, d)
		Return Fill(CommandType.Text, SQLCOMMAND, Nothing, True)

    End Function


    ''' <summary>
    ''' Returns purchase orders filtered by any combination of suppliers, order-date range and
    ''' closed state. A Nothing or empty supplier list does not stop the query; it just adds no
    ''' supplier condition.
    ''' </summary>
    Public Function CreatePurchaseOrderMultiFilterReport(FromDate As Date?, ToDate As Date?, Supplier As List(Of Supplier), isclosed As Boolean?) As DataTable
        Dim where As String = ""
        Dim SQLCOMMAND As String
        Dim andor As String = ""

        If Supplier IsNot Nothing Then
            If Supplier.Count > 0 Then
                Dim a As IEnumerable(Of String) = Supplier.Select(Function(x) Replace(x.SupplierNo, "'", "''"))
                where = String.Join("','", a.ToArray)
                where = " IN ('" & where & "')"
                andor = PutAndOrWhere(FirstQuery:=andor, Query:=DbTable.PurchaseOrder & "." & DbColumns.SupplierNo & where)
            Else

            End If
        End If

        If FromDate IsNot Nothing Then
            andor = PutAndOrWhere(FirstQuery:=andor, Query:=DbColumns.OrderDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.OrderDate)
        Else

            andor = andor

        End If

        ' Nothing leaves the closed state unfiltered, while True and False map to IsClosed = 1 and
        ' IsClosed = 0.
        If Not isclosed Is Nothing Then
            If isclosed.Value = True Then
                andor = PutAndOrWhere(FirstQuery:=andor, Query:=DbTable.PurchaseOrder & "." & DbColumns.IsClosed & "= 1")
            Else
                andor = PutAndOrWhere(FirstQuery:=andor, Query:=DbTable.PurchaseOrder & "." & DbColumns.IsClosed & "= 0")
            End If
        End If

        ' ORDER BY is appended after the last PutAndOrWhere call, so it is not wrapped as a
        ' condition. With no conditions, the text passed on is the ORDER BY clause alone.
        andor = andor & " ORDER BY " & DbColumns.OrderDate
        Dim d As Nullable(Of Integer)
        SQLCOMMAND = CrossJoinCompanyProfile(EnumSelectInheritType.PurchaseOrderInherit, andor, d)
        Return Fill(CommandType.Text, SQLCOMMAND, Nothing, True)

    End Function

End Class

End Namespace
