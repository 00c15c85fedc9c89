Imports System.Data.Linq.SqlClient
Imports System.Data.SqlClient
Imports System.Transactions
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
    
    
    Public Function SelectOwingSales(ByVal CustomerNo As String, ByVal Sales As List(Of Sales)) As List(Of Sales)
        Dim QueryResult As List(Of Sales) = Nothing
        QueryResult = (From s In Sales Where s.CustomerNo = CustomerNo Select s).ToList
        Return QueryResult
    End Function
    
    Public Function SelectProductUnitByProductNo(ByVal ProductNo As String, Optional ByVal UnitName As String = "") As List(Of ProductUnit)
        Dim QueryResult As List(Of ProductUnit) = Nothing
        Using DB As New BisDataContext(_SQLCon), _
                ts As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
            DB.ObjectTrackingEnabled = False
            DB.Transaction = _Transac
            DB.CommandTimeout = _TimeOut
            If UnitName <> "" Then
                QueryResult = (From u In DB.ProductUnits Where u.ProductNo = ProductNo AndAlso u.UnitName.ToUpper = UnitName.ToUpper Select u).ToList
            Else
                QueryResult = (From u In DB.ProductUnits Where u.ProductNo = ProductNo Select u).ToList
            End If
            ts.Complete()
        End Using
        Return QueryResult
    End Function
    
    Public Function SelectProductSalesPriceProductNo(ByVal ProductNo As String, ByVal SalesPriceLevel As Integer?) As List(Of SalesPriceLevel)
        Dim QueryResult As List(Of SalesPriceLevel) = Nothing
        Using DB As New BisDataContext(_SQLCon), _
                ts As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
            DB.ObjectTrackingEnabled = False
            DB.Transaction = _Transac
            DB.CommandTimeout = _TimeOut
            If SalesPriceLevel.HasValue Then
                QueryResult = (From u In DB.SalesPriceLevels Where u.ProductNo = ProductNo AndAlso u.SalesPriceLevelNo = SalesPriceLevel Select u).ToList
            Else
                QueryResult = (From u In DB.SalesPriceLevels Where u.ProductNo = ProductNo Select u).ToList
            End If
            ts.Complete()
        End Using
        Return QueryResult
    End Function
    
    Public Function FilterSupplierIn(Optional ByVal FirstWhere As String = "") As String
        Dim Result As String = ""
        If Not IsNothing(Result) Then
            Result = FirstWhere
        End If
        If LoginRole.FilterSupplierMethodNo <> EnumFilterMethods.NoFilter Then
            If Result <> "" Then
                Result += " AND "
            End If
            If LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
                Result += SupplierIn
            ElseIf LoginRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
                Result += DbTable.Supplier + "." + SupplierTypeIn
            End If
        End If
        Return Result
    End Function
    
    Public Function FilterCustomerIn(Optional ByVal FirstWhere As String = "") As String
        Dim Result As String = ""
        If Not IsNothing(Result) Then
            Result = FirstWhere
        End If
        If LoginRole.FilterCustomerMethodNo <> EnumFilterMethods.NoFilter Then
            If Result <> "" Then
                Result += " AND "
            End If
            If LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                Result += CustomerIn
            ElseIf LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                Result += DbTable.Customer + "." + CustomerTypeIn
            End If
        End If
        Return Result
    End Function
    
    Public Function FilterDataBranch(ByVal TableName As String) As String
        Dim QueryCondition As String = ""
        If LoginRole.FilterJVMethodNo = EnumFilterJVMethod.Defaults Then
            QueryCondition = ""
        ElseIf LoginRole.FilterJVMethodNo = EnumFilterJVMethod.CreatedBy Then
            QueryCondition = " Where " + TableName + "." + DbColumns.CreatedBy + " ='" + Replace(LoginUser.UserName, "'", "''") + "'"
        ElseIf LoginRole.FilterJVMethodNo = EnumFilterJVMethod.Branch Then
            
            If TableName.ToUpper = DbTable.JournalVoucher.ToUpper Then
                If _JVBranchIn.Trim <> "" Then
                    QueryCondition = " Where " + _JVBranchIn
                Else
                    QueryCondition = " Where " + TableName + "." + DbColumns.BranchNo + " = ''"
                End If
                
            ElseIf TableName.ToUpper = DbTable.OtherPayments.ToUpper Then
                If _OtherPaymentBranchIn.Trim <> "" Then
                    QueryCondition = " Where " + _OtherPaymentBranchIn
                Else
                    QueryCondition = " Where " + TableName + "." + DbColumns.BranchNo + " = ''"
                End If
                
            ElseIf TableName.ToUpper = DbTable.OtherDeposits.ToUpper Then
                If _OtherDepositBranchIn.Trim <> "" Then
                    QueryCondition = " Where " + _OtherDepositBranchIn
                Else
                    QueryCondition = " Where " + TableName + "." + DbColumns.BranchNo + " = ''"
                End If
            End If
        End If
        Return QueryCondition
    End Function
    
    Public Function FilterSales() As String
        Dim QueryCondition As String = ""
        If LoginRole.FilterSalesMethodNo = EnumFilterSalesMethod.Defaults Then
            If LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                QueryCondition = " where " + CustomerIn
            ElseIf LoginRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                QueryCondition = " where " + CustomerTypeIn
            End If
        ElseIf LoginRole.FilterSalesMethodNo = EnumFilterSalesMethod.CreatedBy Then
            QueryCondition = " Where " + DbTable.Sales + "." + DbColumns.CreatedBy + " ='" + Replace(LoginUser.UserName, "'", "''") + "'"
        ElseIf LoginRole.FilterSalesMethodNo = EnumFilterSalesMethod.Branch Then
            If _BranchIn.Trim <> "" Then
                QueryCondition = " Where " + _SalesBranchIn
            Else
                QueryCondition = " Where " + DbTable.Sales + "." + DbColumns.BranchNo + " = ''"
            End If
        End If
        Return QueryCondition
    End Function
    
    Public Function SelectJournalVoucher(ByVal FromDate As Date?, ByVal UntilDate As Date?) As DataTable
        Dim WhereClause As String = ""
        WhereClause = FilterDataBranch(DbTable.JournalVoucher)
        If FromDate IsNot Nothing AndAlso UntilDate IsNot Nothing Then
            WhereClause = PutAndOrWhere(WhereClause, DbColumns.JournalDate + ">='" + FromDate.Value.ToString("yyyy-MM-dd") + "' AND " _
                                        + DbColumns.JournalDate + "<='" + UntilDate.Value.ToString("yyyy-MM-dd") + "'")
        End If
        WhereClause += " ORDER BY " & DbColumns.JournalDate & " desc"
        Return SelectInherit(EnumSelectInheritType.JournalVoucherInherit, WhereClause, False)
    End Function
    
    Public Function SelectOtherPayment(ByVal FromDate As Date?, ByVal UntilDate As Date?) As DataTable
        Dim WhereClause As String = ""
        WhereClause = FilterDataBranch(DbTable.OtherPayments)
        If FromDate IsNot Nothing AndAlso UntilDate IsNot Nothing Then
            WhereClause = PutAndOrWhere(WhereClause, DbColumns.PaymentDate + ">='" + FromDate.Value.ToString("yyyy-MM-dd") + "' AND " _
                                        + DbColumns.PaymentDate + "<='" + UntilDate.Value.ToString("yyyy-MM-dd") + "'")
        End If
        WhereClause += " ORDER BY " & DbColumns.PaymentDate & " desc"
        Return SelectInherit(EnumSelectInheritType.OtherPaymentInherit, WhereClause, False)
    End Function
    
    Public Function SelectOtherDeposit(ByVal FromDate As Date?, ByVal UntilDate As Date?) As DataTable
        Dim WhereClause As String = ""
        WhereClause = FilterDataBranch(DbTable.OtherDeposits)
        If FromDate IsNot Nothing AndAlso UntilDate IsNot Nothing Then
            WhereClause = PutAndOrWhere(WhereClause, DbColumns.DepositDate + ">='" + FromDate.Value.ToString("yyyy-MM-dd") + "' AND " _
                                        + DbColumns.DepositDate + "<='" + UntilDate.Value.ToString("yyyy-MM-dd") + "'")
        End If
        WhereClause += " ORDER BY " & DbColumns.DepositDate & " desc"
        Return SelectInherit(EnumSelectInheritType.OtherDepositInherit, WhereClause, False)
    End Function
    
    Public Function SelectSales(ByVal FromDate As Date?, ByVal UntilDate As Date?, ByVal MustPayValueCondition As String) As DataTable
        Dim WhereClause As String = ""
        WhereClause = FilterSales()
        If FromDate IsNot Nothing AndAlso UntilDate IsNot Nothing Then
            WhereClause = PutAndOrWhere(WhereClause, DbColumns.SalesDate + ">='" + FromDate.Value.ToString("yyyy-MM-dd") + "' AND " _
                                        + DbColumns.SalesDate + "<='" + UntilDate.Value.ToString("yyyy-MM-dd") + "'")
        End If
        If MustPayValueCondition IsNot Nothing AndAlso MustPayValueCondition.Trim <> "" Then
            WhereClause = PutAndOrWhere(WhereClause, DbColumns.MustPay + MustPayValueCondition)
        End If
        WhereClause += " ORDER BY " & DbColumns.SalesDate & " desc"
        Return SelectInherit(EnumSelectInheritType.SalesInherit, WhereClause, False)
    End Function
    
    Public Function GetIdentityNo() As Long
        Dim SQLSyntax As String = "select CAST(@@IDENTITY as bigint)"
        Dim IdentityNo = ExecuteScalar(CommandType.Text, SQLSyntax, Nothing, True)
        If IdentityNo Is DBNull.Value Then
            Return 1
        Else
            Return CLng(IdentityNo)
        End If
    End Function
    
    Public Function GenerateNo(ByVal TableName As String, ByVal ColumnName As String) As Long
        Dim SQLSyntax As String = "SELECT MAX(@ColumnName) from @TableName with (nolock)"
        SQLSyntax = SQLSyntax.Replace("@ColumnName", ColumnName).Replace("@TableName", TableName)
        Dim NumberNo = ExecuteScalar(CommandType.Text, SQLSyntax, Nothing, True)
        If NumberNo Is DBNull.Value Then
            Return 1
        Else
            Return CLng(NumberNo) + 1
        End If
    End Function
    
    Public Function GenerateNo(ByVal TableName As String, ByVal ColumnName As String, ByVal InitialCode As String, ByVal CharacterLength As Integer) As String
        Dim SQLSyntax As String = "SELECT MAX(REPLACE(@ColumnName,'@InitialCode','')) from @TableName with (nolock)"
        SQLSyntax = SQLSyntax.Replace("@ColumnName", ColumnName).Replace("@TableName", TableName).Replace("@InitialCode", InitialCode)
        Dim NumberNo = ExecuteScalar(CommandType.Text, SQLSyntax, Nothing, True)
        If NumberNo Is DBNull.Value Then
            Dim NewCode As String = ""
            For i = 1 To (CharacterLength - InitialCode.Length - 1)
                NewCode += "0"
            Next
            Return InitialCode + NewCode + "1"
        Else
            Dim IntNo = CInt(NumberNo) + 1
            Dim EndNo As String = ""
            For i = 1 To NumberNo.ToString.Length
                EndNo += "0"
            Next
            Return InitialCode + IntNo.ToString(EndNo)
        End If
    End Function
    
    Public Function GenerateNo(ByVal TableName As String, ByVal ColumnName As String, ByVal InitialCode As String) As Integer
        Dim SQLSyntax As String = "SELECT MAX(REPLACE(@ColumnName,'@InitialCode','')) from @TableName with (nolock)"
        SQLSyntax = SQLSyntax.Replace("@ColumnName", ColumnName).Replace("@TableName", TableName).Replace("@InitialCode", InitialCode)
        Dim NumberNo = ExecuteScalar(CommandType.Text, SQLSyntax, Nothing, True)
        If NumberNo Is DBNull.Value Then
            Return 1
        Else
            Return CInt(NumberNo) + 1
        End If
    End Function
    
    Public Function CheckCode(ByVal TableName As String, ByVal ColumnName As String, ByVal Code As String) As Boolean
        Dim SQLSyntax As String = "SELECT * from @TableName Where @ColumnName=@Code"
        SQLSyntax = SQLSyntax.Replace("@ColumnName", ColumnName).Replace("@TableName", TableName)
        Dim Param(0) As SqlParameter
        Param(0) = New SqlParameter("@Code", Code)
        Dim Result = Fill(CommandType.Text, SQLSyntax, Param, True)
        Param = Nothing
        If Result.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
End Class
End Namespace
