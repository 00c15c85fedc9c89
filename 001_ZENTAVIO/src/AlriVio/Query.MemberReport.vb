Imports System.Data.Common
Imports System.Transactions
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Data.SqlClient

Imports Microsoft.SqlServer.Management.Smo
Imports EXCEL = Microsoft.Office.Interop.Excel
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports System.Runtime.CompilerServices

Imports Cryptlib
Imports System.Security.Permissions
Imports Microsoft.SqlServer.Management.Common
Imports System.Web.Mail
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.Script.Serialization
Imports System.Security.AccessControl

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Delete"

#End Region

#Region "Report"

    Public Function CreateMaterialReleaseDetailKombinasiReportMultiFilter(FromDate As Date?, ToDate As Date?, MaterialRelease As List(Of MaterialRelease), Product As List(Of Product), WorkOrder As List(Of WorkOrder), ProductID As String) As DataTable
        Dim mSQLStr As String
        Dim mWhereStr As String = ""
        Dim mSQLOrder As String = ""
        Dim Qty As Integer = If(MaterialRelease Is Nothing OrElse MaterialRelease.Count <= 0, 0, 1)

        If Qty Then
            Dim strArr As IEnumerable(Of String) = From n In MaterialRelease
                                                   Select Replace(n.MaterialReleaseNo, "'", "''")
            mWhereStr = String.Join("','", strArr.ToArray)
            mWhereStr = " IN ('" & mWhereStr & "')"
            mSQLOrder = PutAndOrWhere(mSQLOrder, DbTable.MaterialRelease & "." & DbColumns.MaterialReleaseNo & mWhereStr)
        End If
        Qty = If(WorkOrder Is Nothing OrElse WorkOrder.Count <= 0, 0, 1)

        If Qty Then
            Dim strArr As IEnumerable(Of String) = From n In WorkOrder
                                                   Select Replace(n.WorkOrderNo, "'", "''")
            mWhereStr = String.Join("','", strArr.ToArray)
            mWhereStr = " IN ('" & mWhereStr & "')"
            mSQLOrder = PutAndOrWhere(mSQLOrder, DbTable.MaterialRelease & "." & DbColumns.WorkOrderNo & mWhereStr)
        End If

        Qty = If(Product Is Nothing OrElse Product.Count <= 0, 0, 1)


        If Qty Then
            Dim strArr As IEnumerable(Of String) = From n In Product
                                                   Select Replace(n.ProductNo, "'", "''")
            mWhereStr = String.Join("','", strArr.ToArray)
            mWhereStr = " IN ('" & mWhereStr & "')"
            mSQLOrder = PutAndOrWhere(mSQLOrder, DbTable.MaterialReleaseDetail & "." & DbColumns.ProductNo & mWhereStr)
        End If
        If ProductID.Trim <> "" Then
            Dim isLikeChange As Boolean = ProductID.Contains("?")
            If isLikeChange Then
                ProductID = Replace(ProductID, "?", "_")
            Else
                '#2 Jika Tidak ditemukan tanda isLike maka Default-nya adalah kata ini bukan di awal
                ProductID = "%" & ProductID & "%"
            End If
            ProductID = Replace(ProductID, "'", "''")
            mSQLOrder = PutAndOrWhere(mSQLOrder, DbTable.Product & "." & DbColumns.ProductID & " LIKE '" & ProductID & "'")
        End If
        If FromDate.HasValue Then
            mSQLOrder = PutAndOrWhere(mSQLOrder, DbColumns.ReleaseDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.ReleaseDate)
        Else
            mSQLOrder = mSQLOrder
        End If
        mSQLOrder = PutAndOrWhere(mSQLOrder, "( " & DbTable.MaterialReleaseDetailCombination & "." & DbColumns.Qty & " > 0 OR " & DbTable.MaterialReleaseDetailCombination & "." & DbColumns.Qty & " IS NULL )")
        mSQLOrder = mSQLOrder & " ORDER BY " & DbTable.MaterialRelease & "." & DbColumns.MaterialReleaseNo
        mSQLStr = CrossJoinCompanyProfile(EnumSelectInheritType.MaterialReleaseInherit, , )
        mSQLStr = JoinCombination(EnumSelectInheritType.MaterialReleaseInherit, mSQLStr, mSQLOrder, True)
        Return Me.Fill(CommandType.Text, mSQLStr)
    End Function
    Public Function CreateHargaPokokbyProductionReport(FromDate As Date?, ToDate As Date?, Production As List(Of Production)) As DataTable
        Dim mSQLStr As String
        Dim mWhereStr As String = ""
        Dim mSQLOrder As String = ""
        If Production.Count > 0 Then
            Dim strArr As IEnumerable(Of String) = From n In Production
                                                   Select Replace(n.ProductionNo, "'", "''")
            mWhereStr = String.Join("','", strArr.ToArray)
            mWhereStr = " IN ('" & mWhereStr & "')"
        Else
            Return New DataTable
        End If
        mSQLOrder = " WHERE " & DbTable.Production & "." & DbColumns.ProductionNo & mWhereStr
        If FromDate.HasValue Then
            mSQLOrder = mSQLOrder & " AND " & DbColumns.ProductionDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.ProductionDate
        End If
        mSQLOrder = mSQLOrder & " ORDER BY " & DbColumns.ProductionNo
        mSQLStr = CrossJoinCompanyProfile(EnumSelectInheritType.HargaPokokbyProduction, mSQLOrder, )
        Return Me.Fill(CommandType.Text, mSQLStr)
    End Function
    Public Function CreateHargaPokokbyWODetailReport(FromDate As Date?, ToDate As Date?, WorkOrder As List(Of WorkOrder)) As DataTable
        Dim mSQLStr As String
        Dim mWhereStr As String = ""
        Dim mSQLOrder As String = ""
        If WorkOrder.Count > 0 Then
            Dim strArr As IEnumerable(Of String) = From n In WorkOrder
                                                   Select Replace(n.WorkOrderNo, "'", "''")
            mWhereStr = String.Join("','", strArr.ToArray)
            mWhereStr = " IN ('" & mWhereStr & "')"
        Else
            Return New DataTable
        End If
        mSQLOrder = " WHERE " & DbTable.WorkOrder & "." & DbColumns.WorkOrderNo & mWhereStr
        If FromDate.HasValue Then
            mSQLOrder = mSQLOrder & " AND " & DbColumns.StartDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.StartDate
        End If
        mSQLOrder = mSQLOrder & " ORDER BY " & DbColumns.WorkOrderNo
        mSQLStr = CrossJoinCompanyProfile(EnumSelectInheritType.HargaPokokbyWODetail, mSQLOrder, )
        Return Me.Fill(CommandType.Text, mSQLStr)
    End Function
    Public Function CreateWorkOrderDetailReport(FromDate As Date?, ToDate As Date?, WorkOrder As List(Of WorkOrder)) As DataTable
        Dim mSQLStr As String
        Dim mWhereStr As String = ""
        Dim mSQLOrder As String = ""
        If WorkOrder.Count > 0 Then
            Dim strArr As IEnumerable(Of String) = From n In WorkOrder
                                                   Select Replace(n.WorkOrderNo, "'", "''")
            mWhereStr = String.Join("','", strArr.ToArray)
            mWhereStr = " IN ('" & mWhereStr & "')"
        Else
            Return New DataTable
        End If
        mSQLOrder = " WHERE " & DbTable.WorkOrder & "." & DbColumns.WorkOrderNo & mWhereStr
        If FromDate.HasValue Then
            mSQLOrder = mSQLOrder & " AND " & DbColumns.StartDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.StartDate
        Else
            mSQLOrder = mSQLOrder
        End If
        mSQLStr = CrossJoinCompanyProfile(EnumSelectInheritType.WorkOrderDetailView, )
        Dim iInStr As Integer = InStr(mSQLStr, ")", CompareMethod.Text)
        mSQLStr = mSQLStr.Insert(iInStr - 1, mSQLOrder)
        Return Me.Fill(CommandType.Text, mSQLStr)
    End Function
    Public Function CreateWorkOrderDetailReport(FromDate As Date?, ToDate As Date?, Optional Where As String = "") As DataTable
        Dim mSQLStr As String
        Dim mWhereStr As String = Where

        If FromDate.HasValue Then
            mWhereStr = PutAndOrWhere(mWhereStr, DbColumns.StartDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbColumns.StartDate)
        Else
            mWhereStr = mWhereStr
        End If
        mSQLStr = CrossJoinCompanyProfile(EnumSelectInheritType.WorkOrderDetailView, )
        Dim iInStr As Integer = InStr(mSQLStr, ")", CompareMethod.Text)
        mSQLStr = mSQLStr.Insert(iInStr - 1, mWhereStr)
        Return Me.Fill(CommandType.Text, mSQLStr)
    End Function
    Public Function CreatePaketMemberReport(FromDate As Date?, ToDate As Date?, customer As List(Of Customer)) As DataTable
        Dim mSQLStr As String
        Dim mWhereStr As String = ""
        Dim mSQLOrder As String = ""

        If customer.Count > 0 Then
            Dim strArr As IEnumerable(Of String) = From n In customer
                                                   Select Replace(n.CustomerNo, "'", "''")
            mWhereStr = String.Join("','", strArr.ToArray)
            mWhereStr = " IN ('" & mWhereStr & "')"
        Else
            Return New DataTable
        End If

        mSQLOrder = " WHERE " & DbTable.Sales & "." & DbColumns.CustomerNo & mWhereStr & " AND " & DbTable.Product & "." & DbColumns.ProductTypeNo & "= 3 "

        If FromDate.HasValue Then
            mSQLOrder = mSQLOrder & " AND (" & DbTable.SalesDetail & "." & DbColumns.RecurringDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND '" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'>=" & DbTable.SalesDetail & "." & DbColumns.RecurringDate & ")"
            mSQLOrder = mSQLOrder
        Else
            mSQLOrder = mSQLOrder
        End If

        mSQLOrder = mSQLOrder & " ORDER BY " & DbTable.SalesDetail & "." & DbColumns.RecurringDate
        mSQLStr = CrossJoinCompanyProfile(EnumSelectInheritType.PaketMemberView, mSQLOrder, )
        Return Me.Fill(CommandType.Text, mSQLStr)
    End Function
    Public Function CreateKartuStokAverageReport(FromDate As Date?, ToDate As Date?, product As List(Of Product)) As DataTable
        Dim mSQLStr As String
        Dim mWhereStr As String = ""
        Dim mTempWhere As String = ""
        Dim result As DataTable
        If product.Count > 0 Then
            Dim strArr As IEnumerable(Of String) = From n In product Select Replace(n.ProductNo, "'", "''")
            mWhereStr = String.Join("','", strArr.ToArray)
            mWhereStr = " IN ('" & mWhereStr & "')"
        Else
            Return New DataTable
        End If
        mTempWhere = ""
        If FromDate.HasValue Then
            mTempWhere = "WHERE " & DbColumns.RefDate &
                     ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) &
                     "' AND " & DbColumns.RefDate &
                     "<='" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If

        If mWhereStr <> "" Then
            If mTempWhere <> "" Then
                mTempWhere &= " AND " & DbTable.Product & "." & DbColumns.ProductNo & mWhereStr
            Else
                mTempWhere &= " WHERE " & DbTable.Product & "." & DbColumns.ProductNo & mWhereStr
            End If
        End If
        mTempWhere &= " ORDER BY " & DbColumns.RefDate & " asc," & DbColumns.OrderNo & " asc"
        mSQLStr = CrossJoinCompanyProfile(EnumSelectInheritType.COGSAvgInherit, mTempWhere, )
        result = Me.Fill(CommandType.Text, mSQLStr)
        Return result
    End Function
    Public Function CreateLaporanGiroYangBelumCair(FromDate As Date?, ToDate As Date?, Accounts As List(Of Account)) As DataTable
        Dim mSQLStr As String
        Dim mWhereStr As String = ""
        Dim mSQLOrder As String = ""

        If Accounts.Count > 0 Then
            Dim strArr As IEnumerable(Of String) = From n In Accounts
                                                   Select Replace(n.AccountNo, "'", "''")
            mWhereStr = String.Join("','", strArr.ToArray)
            mWhereStr = " IN ('" & mWhereStr & "')"
        Else
            Return New DataTable
        End If

        mSQLOrder = " WHERE " & DbColumns.AccountNo & mWhereStr & " AND " & DbColumns.ReconciledDate & " IS NULL AND (" & DbColumns.ChequeNo & " IS NOT NULL AND " & DbColumns.ChequeNo & "<>'') AND " & DbColumns.SourceNo & " IN (" & EnumSource.CustomerPayment & "," & EnumSource.OtherPayment & ")"

        If FromDate.HasValue Then
            mSQLOrder = mSQLOrder & " and " & DbColumns.ChequeDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ChequeDate & "<='" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If

        mSQLStr = CrossJoinCompanyProfile(EnumSelectInheritType.LaporanGiroView, mSQLOrder & " Order By ChequeDate ", )
        Return Me.Fill(CommandType.Text, mSQLStr)
    End Function
    Public Function CreateLaporanGiroYangBelumCairbyPelanggan(FromDate As Date?, ToDate As Date?, Accounts As List(Of Customer)) As DataTable
        Dim mSQLStr As String
        Dim mWhereStr As String = ""
        Dim mSQLOrder As String = ""

        If Accounts.Count > 0 Then
            Dim strArr As IEnumerable(Of String) = From n In Accounts
                                                   Select Replace(n.CustomerNo, "'", "''")
            mWhereStr = String.Join("','", strArr.ToArray)
            mWhereStr = " IN ('" & mWhereStr & "')"
        Else
            Return New DataTable
        End If

        mSQLOrder = " WHERE " & DbColumns.CustomerNo & mWhereStr & " AND " & DbColumns.ReconciledDate & " IS NULL AND (" & DbColumns.ChequeNo & " IS NOT NULL AND " & DbColumns.ChequeNo & "<>'') AND " & DbColumns.SourceNo & " IN (" & EnumSource.CustomerPayment & "," & EnumSource.OtherPayment & ")"

        If FromDate.HasValue Then
            mSQLOrder = mSQLOrder & " and " & DbColumns.ChequeDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.ChequeDate & "<='" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If

        mSQLStr = CrossJoinCompanyProfile(EnumSelectInheritType.LaporanGiroView, mSQLOrder & " Order By  " & DbColumns.CustomerName & " ASC ," & DbColumns.ChequeDate & " ASC", )
        Return Me.Fill(CommandType.Text, mSQLStr)
    End Function
    Public Function CreateLaporanHistoryPoint(FromDate As Date?, Todate As Date?, Customer As List(Of Customer)) As DataTable
        Dim mSQLStr As String
        Dim mWhereStr As String = ""
        Dim mSQLOrder As String = ""

        If Customer.Count > 0 Then
            Dim strArr As IEnumerable(Of String) = From n In Customer Select Replace(n.CustomerNo, "'", "''")
            mWhereStr = String.Join("','", strArr.ToArray)
            mWhereStr = " IN ('" & mWhereStr & "')"
        Else
            Return New DataTable
        End If
        mSQLOrder = " WHERE " & DbTable.Customer & "." & DbColumns.CustomerNo & mWhereStr
        If FromDate.HasValue Then
            mSQLOrder = mSQLOrder & " and " & DbColumns.HistoryPointDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.HistoryPointDate & "<='" & Todate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If

        mSQLStr = CrossJoinCompanyProfile(EnumSelectInheritType.HistoryPointInherit, mSQLOrder, )
        Return Me.Fill(CommandType.Text, mSQLStr)
    End Function
    Public Function CreateKartuStokFIFOReport(FromDate As Date?, ToDate As Date?, product As List(Of Product)) As DataTable
        Dim mSQLStr As String
        Dim mWhereStr As String = ""
        Dim mSQLOrder As String = ""
        If product.Count > 0 Then
            Dim strArr As IEnumerable(Of String) = From n In product Select Replace(n.ProductNo, "'", "''")
            mWhereStr = String.Join("','", strArr.ToArray)
            mWhereStr = " IN ('" & mWhereStr & "')"
        Else
            Return New DataTable
        End If
        mSQLOrder = ""
        If FromDate.HasValue Then
            mSQLOrder = "WHERE " & DbColumns.RefDate & ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) & "' AND " & DbColumns.RefDate & "<='" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If
        If mWhereStr <> "" Then
            If mSQLOrder <> "" Then
                mSQLOrder = mSQLOrder & " AND " & DbTable.Product & "." & DbColumns.ProductNo & mWhereStr
            Else
                mSQLOrder = mSQLOrder & " WHERE " & DbTable.Product & "." & DbColumns.ProductNo & mWhereStr
            End If
        End If
        mSQLOrder = mSQLOrder & " ORDER BY " & DbColumns.RefDate
        mSQLStr = CrossJoinCompanyProfile(EnumSelectInheritType.FifoHistory, mSQLOrder, )
        Return Me.Fill(CommandType.Text, mSQLStr)

    End Function
    Public Function CreateMemberBaruReport(FromDate As Date?, ToDate As Date?) As DataTable
        Dim mSQLStr As String, mSQLCmd As String = ""
        Dim mWhereStr As String = ""
        Dim mSQLOrder As String = ""
        mWhereStr = ""
        If FromDate.HasValue Then
            mWhereStr = "WHERE " & DbTable.Customer & "." & DbColumns.CreatedOn &
                     ">='" & FromDate.Value.ToString(MySettings.InternationalDateFormat) &
                     "' AND " & DbTable.Customer & "." & DbColumns.CreatedOn &
                     "<='" & ToDate.Value.ToString(MySettings.InternationalDateFormat) & "'"
        End If
        mSQLOrder = mWhereStr & " ORDER BY " & DbTable.Customer & "." & DbColumns.CreatedOn & ", " & DbTable.Customer & "." & DbColumns.CustomerID

        mSQLStr = GetXMLQuery(EnumSelectInheritType.CustomerInherit)
        mSQLStr = CrossJoinCompanyProfile(mSQLStr, DbColumns.ExpiredDate, 10, mSQLOrder)
        Return Me.Fill(CommandType.Text, mSQLStr)
    End Function
    Public Function CreateBirthdayPelangganReport(FromDate As Date?, ToDate As Date?) As DataTable
        'Inisiasi Variable dan Database Objects
        Dim Sqlstr, wherestr, mSQLOrder As String
        Dim Params As DbParameter() = Nothing
        wherestr = [String].Concat(" WHERE ", DbTable.Customer, ".", DbColumns.BirthDate, " IS NOT NULL")

        If FromDate.HasValue Then
            ' Month and day are read together as month * 100 + day (28 January is 128), so 28 January to 5 February keeps
            ' the birthdays between them; a range over the year's end, 20 December to 5 January, keeps both of its sides.
            Dim BirthDay As String = [String].Concat("MONTH(", DbTable.Customer, ".", DbColumns.BirthDate, ") * 100 + DAY(", DbTable.Customer, ".", DbColumns.BirthDate, ")")
            wherestr = [String].Concat(wherestr, " AND (", BirthDay, " BETWEEN @FromDay AND @ToDay OR @FromDay > @ToDay AND (", BirthDay, " >= @FromDay OR ", BirthDay, " <= @ToDay))")
            Params = {New SqlParameter("@FromDay", DatePart("m", FromDate.Value) * 100 + DatePart("d", FromDate.Value)), New SqlParameter("@ToDay", DatePart("m", ToDate.Value) * 100 + DatePart("d", ToDate.Value))}
        Else
            wherestr = wherestr
        End If
        mSQLOrder = wherestr & " ORDER BY " & DbTable.Customer & "." & DbColumns.BirthDate & ", " & DbTable.Customer & "." & DbColumns.CustomerID
        Sqlstr = GetXMLQuery(EnumSelectInheritType.CustomerInherit)
        Sqlstr = CrossJoinCompanyProfile(Sqlstr, DbColumns.ExpiredDate, 10, mSQLOrder)
        Return Me.Fill(CommandType.Text, Sqlstr, Params)
    End Function

#End Region

End Class
End Namespace
