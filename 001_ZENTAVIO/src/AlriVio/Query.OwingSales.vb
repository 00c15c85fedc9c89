' Returns one customer's sales that still owe money, narrowed by the login role to permitted
' branches or the user's own sales. Sales whose own MustPay is nonzero are read first. Then sales
' with zero MustPay that still have an instalment with amount or fine left are read, and the two
' lists are merged. Every query runs in one data context under a transaction scope, using the
' class's shared connection, transaction, isolation level and timeout.
Imports System.Transactions
Imports System.Math

Imports System.Web
Imports System.Web.HttpContext

Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient

Imports IxroRel.AdoNetOOP

Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Diiin zentavio buna"
    Public Function SelectOwingSales(ByVal CustomerNo As String) As List(Of Sales)
        Dim SalesList As List(Of Sales) = Nothing
        Using Context As New ZentavioDataContext(_SQLCon)
            ' If any query throws, Complete is never reached, so the scope is disposed without
            ' completing.
            Using Scope As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
                ' Returned entities are untracked, so changes made to them are not submitted
                ' through this context.
                Context.ObjectTrackingEnabled = False 'executor class mode
                Context.Transaction = _Transac
                Context.CommandTimeout = _TimeOut

                ' Role scope: Branch means permitted branches only, CreatedBy means sales the user created,
                ' anything else means all sales.
                If LoginRole.FilterSalesMethodNo = EnumFilterSalesMethod.Branch Then
                    ' MustPay <> 0 also admits negative balances, and a sale with no BranchNo is
                    ' never returned here.
                    SalesList = (From p In Context.Sales Where p.MustPay <> 0D AndAlso p.CustomerNo = CustomerNo AndAlso p.BranchNo.HasValue AndAlso CType(_LoginBranch, IEnumerable(Of RoleBranch)).Select(Function(x) x.BranchNo).Contains(p.BranchNo.Value) Select p).ToList

                    ' Each sale is listed once, however many instalments still have an amount or
                    ' fine left, and a sale with no instalment rows is left out.
                    Dim table = (From p In Context.Sales Group Join q In Context.SalesInstallments On p.SalesNo Equals q.SalesNo Into grp1 = Group From a In grp1 Where p.MustPay = 0D AndAlso (a.MustPay > 0 Or a.FineLeft > 0) AndAlso p.CustomerNo = CustomerNo AndAlso p.BranchNo.HasValue AndAlso CType(_LoginBranch, IEnumerable(Of RoleBranch)).Select(Function(x) x.BranchNo).Contains(p.BranchNo.Value) Select p).ToList.GroupBy(Function(s) s.SalesNo).Select(Function(g) g.First()).ToList

                    ' The lists cannot share a sale, since one needs MustPay nonzero and the other
                    ' zero, so Union only appends.
                    SalesList = SalesList.Union(table).ToList
                ElseIf LoginRole.FilterSalesMethodNo = EnumFilterSalesMethod.CreatedBy Then
                    SalesList = (From p In Context.Sales Where p.MustPay <> 0D AndAlso p.CustomerNo = CustomerNo AndAlso p.CreatedBy = LoginUser.UserName).ToList

                    ' Grouping by SalesNo runs in memory after ToList, so a sale is fetched once
                    ' per matching instalment before duplicates are dropped.
                    Dim table = (From p In Context.Sales Group Join q In Context.SalesInstallments On p.SalesNo Equals q.SalesNo Into grp1 = Group From a In grp1 Where p.MustPay = 0D AndAlso (a.MustPay > 0 Or a.FineLeft > 0) AndAlso p.CustomerNo = CustomerNo AndAlso p.CreatedBy = LoginUser.UserName Select p).ToList.GroupBy(Function(s) s.SalesNo).Select(Function(g) g.First()).ToList

                    SalesList = SalesList.Union(table).ToList
                Else
                    ' No role filter applies here, so every sale of the customer qualifies.
                    SalesList = (From p In Context.Sales Where p.MustPay <> 0D AndAlso p.CustomerNo = CustomerNo Select p).ToList

                    Dim table = (From p In Context.Sales Group Join q In Context.SalesInstallments On p.SalesNo Equals q.SalesNo Into grp1 = Group From a In grp1 Where p.MustPay = 0D AndAlso (a.MustPay > 0 Or a.FineLeft > 0) AndAlso p.CustomerNo = CustomerNo Select p).ToList.GroupBy(Function(s) s.SalesNo).Select(Function(g) g.First()).ToList

                    SalesList = SalesList.Union(table).ToList
                End If

                Scope.Complete()
            End Using
        End Using
        ' When nothing matches this is an empty list, not Nothing.
        Return SalesList
    End Function
#End Region

End Class
End Namespace
