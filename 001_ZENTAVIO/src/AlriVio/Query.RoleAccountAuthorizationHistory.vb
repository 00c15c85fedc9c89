' Builds the list of role-account authorization rows for one role by reading accounts inside a
' transaction scope. Accounts already named in the supplied role data keep that data's role
' number. All other qualifying accounts get the given role number. Every row starts unchecked, and
' the combined list comes back sorted by account number.
Imports BIS.SQLProvider
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Data.SqlClient
Imports System.Linq.Dynamic
Imports System.Transactions
Imports System.Data.Linq.SqlClient

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    ''' <summary>
    ''' Only accounts with AccountTypeNo 1 and a parent account are returned. If RoleData is empty,
    ''' every such account comes back with RoleNo.
    ''' </summary>
    Function CreateRoleAccountAuthorizationUpdate(RoleNo As Integer, RoleData As List(Of RoleAccountAuthorization)) As List(Of RoleAccountAuthorizationInherit)
        Dim _result As List(Of RoleAccountAuthorizationInherit) = Nothing
        Using db As New BisDataContext(_SQLCon), _Scope As New Transactions.TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
            ' The accounts are only read, so change tracking is turned off.
            db.ObjectTrackingEnabled = False
            db.Transaction = _Transac
            db.CommandTimeout = _TimeOut

            ' The Contains over RoleData's account numbers acts as an IN filter on the database
            ' query.
            Dim AllAccount = (From p In db.Accounts
                              Where RoleData.Select(Of String)(Function(q) q.AccountNo).Contains(p.AccountNo) AndAlso
                                        p.AccountTypeNo = 1 AndAlso
                                        p.ParentAccountNo IsNot Nothing
                              Order By p.AccountID
                              Select p).ToList

            ' The group join, flattened by From i In Exist, works as an inner join. An account
            ' listed twice in RoleData yields two rows.
            _result = (From p In AllAccount
                       Where p.AccountTypeNo = 1 AndAlso p.ParentAccountNo IsNot Nothing
                       Group Join q In RoleData
                       On p.AccountNo Equals q.AccountNo
                       Into Exist = Group
                       From i In Exist
                       Order By i.AccountNo
                       Select New RoleAccountAuthorizationInherit With {.IsChecked = False, .AccountID = p.AccountID, .AccountName = p.AccountName,
                                                                        .AccountNo = p.AccountNo, .RoleNo = i.RoleNo}).ToList


            ' This is the complement of AllAccount: qualifying accounts absent from RoleData.
            Dim excAccount = (From p In db.Accounts
                              Where RoleData.Select(Of String)(Function(q) q.AccountNo).Contains(p.AccountNo) = False AndAlso
                                        p.AccountTypeNo = 1 AndAlso
                                        p.ParentAccountNo IsNot Nothing
                              Order By p.AccountID
                              Select New RoleAccountAuthorizationInherit With {.IsChecked = False, .AccountID = p.AccountID, .AccountName = p.AccountName,
                                                                               .AccountNo = p.AccountNo, .RoleNo = RoleNo}).ToList


            ' Only this final sort decides the returned order; the earlier Order By clauses do
            ' not.
            _result = _result.Union(excAccount.ToList).OrderBy(Of String)(Function(p) p.AccountNo).ToList

            _Scope.Complete()
        End Using

        Return _result
    End Function

End Class
End Namespace
