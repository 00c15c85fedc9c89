' Builds, for one role, the list of type-1 accounts that have a parent account, with IsChecked
' cleared on every row. Accounts named in the role's RoleData entries are read and paired with
' those entries. All other such accounts are read by a second query, and the two lists are merged
' and sorted by AccountID.
Imports System.Transactions
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio.MiscFunctions
Imports ZENTAVIO.IxroRel2.AdoNetOOP
Imports ZENTAVIO.IxroRel2.MiscFunctions

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
	
#Region "Role Account Verification"
    Public Function CreateRoleAccountVerificationUpdate(ByVal RoleNo As Integer, ByVal RoleData As List(Of RoleAccountVerification)) As List(Of RoleAccountVerificationInherit)
        Dim R As List(Of RoleAccountVerificationInherit) = Nothing

        Using dc As New ZentavioDataContext(_SQLCon)
            Using TS As New TransactionScope(_ScopeOption, New System.Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                dc.ObjectTrackingEnabled = False
                dc.Transaction = _Transac
                dc.CommandTimeout = _TimeOut

                ' Only RoleData entries whose RoleNo matches the argument feed this AccountNo
                ' filter.
                Dim tempQ = From p In dc.Accounts
                           Where (From q In RoleData Where q.RoleNo = RoleNo Select q.AccountNo).Contains(p.AccountNo) AndAlso p.AccountTypeNo = 1 AndAlso p.ParentAccountNo IsNot Nothing
                           Order By p.AccountID

                Dim temp = tempQ.ToList
                ' The join runs in memory, so an account with two RoleData entries for this role
                ' yields two rows.
                R = (From p In temp
                     Where p.AccountTypeNo = 1
                     Group Join p2 In RoleData On p.AccountNo Equals p2.AccountNo Into Group
                     From pg In Group
                     Where pg.RoleNo = RoleNo
                     Order By p.AccountID
                     Select New RoleAccountVerificationInherit With {.IsChecked = False, .AccountID = p.AccountID, .AccountName = p.AccountName, .AccountNo = p.AccountNo, .RoleNo = pg.RoleNo}).ToList

                ' The same filter is negated here, so these rows are accounts not yet linked to
                ' the role, tagged with the requested RoleNo.
                Dim tempQ2 = From p In dc.Accounts
                           Where (From q In RoleData Where q.RoleNo = RoleNo Select q.AccountNo).Contains(p.AccountNo) = False AndAlso p.AccountTypeNo = 1 AndAlso p.ParentAccountNo IsNot Nothing
                           Order By p.AccountID
                           Select New RoleAccountVerificationInherit With {.IsChecked = False, .AccountID = p.AccountID, .AccountName = p.AccountName, .AccountNo = p.AccountNo, .RoleNo = RoleNo}

                Dim temp2 = tempQ2.ToList

                ' The two lists cannot share an account, since one keeps the listed AccountNo
                ' values and the other excludes them.
                R = R.Union(temp2.ToList).OrderBy(Function(c) c.AccountID).ToList

                ' If an exception skips this call, disposing the scope rolls the transaction back.
                TS.Complete()
            End Using
            dc.Dispose()
        End Using

        ' When the method returns, the list is never Nothing, and it is empty if no account
        ' matches.
        Return R
    End Function
#End Region

End Class
End Namespace
