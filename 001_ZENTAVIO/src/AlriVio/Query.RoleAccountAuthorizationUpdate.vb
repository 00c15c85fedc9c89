' Builds, for one role, a list of accounts of type 1 that have a parent account, showing which
' ones the role holds an authorization for. Two LINQ to SQL queries run inside one transaction
' scope on a non-tracking context. The first reads the accounts that have an authorization row for
' the role, together with their amount limits. The second reads the remaining accounts as
' unchecked, and the two lists are merged and sorted by AccountID.
Imports System.Drawing
Imports System.Web
Imports IxroRel.AdoNetOOP
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq
Imports System.Data.SqlClient
Imports System.Transactions
Imports System.Text.RegularExpressions
Imports System.Data.Sql
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.Web.UI
Imports Newtonsoft.Json
Imports ZENTAVIO.AlriVio
Imports System.Data.Entity

Namespace AlriVio
    Partial Public Class Query
        Inherits IxroRel.AdoNetOOP.SQLFramework
#Region "Account"
        Public Function CreateRoleAccountAuthorizationUpdate(ByVal RoleNo As Integer) As List(Of RoleAccountAuthorizationInherit)
            Dim QResult As List(Of RoleAccountAuthorizationInherit) = Nothing
            Using context As New BisDataContext(_SQLCon)
                Using trs = New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
                    With context
                        ' Turning off tracking makes the context read-only, and it must be set
                        ' before the first query runs on this context.
                        .ObjectTrackingEnabled = False
                        .Transaction = _Transac
                        .CommandTimeout = _TimeOut

                        ' Without DefaultIfEmpty the group join acts as an inner join, so only
                        ' accounts with an authorization row for RoleNo appear here, carrying that
                        ' row's MinAmount and MaxAmount.
                        Dim Q = (From p In .Accounts Where p.AccountTypeNo = 1 AndAlso p.ParentAccountNo IsNot Nothing
                                 Group Join a In .RoleAccountAuthorizations On p.AccountNo Equals a.AccountNo Into grp1 = Group
                                 From b In grp1
                                 Where b.RoleNo = RoleNo
                                 Order By p.AccountID
                                 Select New RoleAccountAuthorizationInherit With {.AccountNo = p.AccountNo, .AccountID = p.AccountID, .AccountName = p.AccountName, .IsChecked = If(b Is Nothing, False, True), .MinAmount = b.MinAmount, .MaxAmount = b.MaxAmount, .RoleNo = RoleNo}).ToList
                        QResult = Q

                        ' Accounts with no authorization row for the role are read unchecked with
                        ' no amount limits, so the two queries split the qualifying accounts
                        ' between them.
                        Dim Q2 = (From p In .Accounts Where Not (From x In .RoleAccountAuthorizations Where x.RoleNo = RoleNo Select x.AccountNo).Contains(p.AccountNo) AndAlso p.AccountTypeNo = 1 AndAlso p.ParentAccountNo IsNot Nothing
                                 Order By p.AccountID
                                 Select New RoleAccountAuthorizationInherit With {.IsChecked = False, .AccountID = p.AccountID, .AccountName = p.AccountName, .AccountNo = p.AccountNo, .RoleNo = RoleNo}).ToList
                        ' The merged list is sorted again because Union places the second list's
                        ' rows after the first's.
                        QResult = (From p In QResult.Union(Q2.ToList) Order By p.AccountID).ToList
                    End With

                    ' If an exception is thrown before this point, the scope is not completed and
                    ' no result is returned.
                    trs.Complete()
                End Using
            End Using
            Return QResult
        End Function
#End Region
    End Class

End Namespace
