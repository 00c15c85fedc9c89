' Builds a role's account checklist from the leaf accounts in the database (those with TotalChild
' = 0). Accounts that RoleData links to the role come back checked, and all other leaf accounts
' come back unchecked under the same RoleNo, in a single list ordered by AccountID. The reads run
' inside a TransactionScope with object tracking off, using the class-level connection,
' transaction, isolation level and timeout.
Imports ZENTAVIO.AlriVio
Imports IxroRel.AdoNetOOP
Imports System.Transactions
Imports System.Data.Linq

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' RoleData entries for other role numbers are ignored. The result is still Nothing if a query
    ''' throws.
    ''' </summary>
    Public Function CreateRoleAccountUpdate(RoleNo As Integer, RoleData As List(Of RoleAccount)) As List(Of RoleAccountInherit)
        Dim qResult As List(Of RoleAccountInherit) = Nothing
        Using dbCtx As New BisDataContext(_SQLCon)
            Using scope As New TransactionScope(scopeOption:=_ScopeOption, transactionOptions:=New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                With dbCtx
                    .ObjectTrackingEnabled = False
                    .Transaction = _Transac
                    .CommandTimeout = _TimeOut

                    ' The role's account numbers, taken from the in-memory RoleData, become a
                    ' Contains filter in the database query.
                    Dim qAccount = (From p In .Accounts
                                    Where (From q In RoleData Where q.RoleNo = RoleNo Select q.AccountNo).Contains(p.AccountNo) AndAlso p.TotalChild = 0
                                    Order By p.AccountID
                                    Select p).ToList

                    ' Dropping Nothing after DefaultIfEmpty makes this an inner join. If RoleData
                    ' holds two rows with the same account and role, that account appears twice.
                    qResult = (From p In qAccount
                               Where p.TotalChild = 0
                               Group Join q In RoleData On p.AccountNo Equals q.AccountNo Into result = Group
                               From qRole In result.DefaultIfEmpty
                               Where qRole IsNot Nothing AndAlso qRole.RoleNo = RoleNo
                               Order By p.AccountID
                               Select New RoleAccountInherit With {.IsChecked = True, .AccountID = p.AccountID, .AccountName = p.AccountName, .AccountNo = p.AccountNo, .RoleNo = qRole.RoleNo}).ToList

                    ' This filter is the exact negation of the one above, so these rows never
                    ' share an account number with the checked rows.
                    Dim qOther = (From p In .Accounts
                                  Where (From q In RoleData Where q.RoleNo = RoleNo Select q.AccountNo).Contains(p.AccountNo) = False AndAlso p.TotalChild = 0
                                  Order By p.AccountID
                                  Select New RoleAccountInherit With {.IsChecked = False, .AccountID = p.AccountID, .AccountName = p.AccountName, .AccountNo = p.AccountNo, .RoleNo = RoleNo}).ToList

                    ' For example, with role 5, leaf accounts A1, A2 and A3, and RoleData linking
                    ' only A2 to role 5, the result is A1 unchecked, A2 checked and A3 unchecked,
                    ' all with RoleNo 5.
                    qResult = (From p In qResult.Union(qOther.ToList) Order By p.AccountID).ToList

                End With
                scope.Complete()
            End Using
            dbCtx.Dispose()
        End Using
        Return qResult
    End Function


End Class
End Namespace
