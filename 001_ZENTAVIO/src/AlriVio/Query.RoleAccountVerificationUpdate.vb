' Builds, for one role, the list of accounts with AccountTypeNo 1 and a parent account, marking
' which ones already have a verification row for that role. Two LINQ to SQL queries run on one
' data context inside a transaction scope: the first gets the linked accounts with their stored
' Amount, and the second gets the unlinked ones. The two lists are then merged and sorted by
' AccountID.
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports System.Data.Linq.SqlClient
Imports System.Web
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json

Imports System.Transactions
Imports System.Data.OleDb

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
#Region "RoleAccountVerification"

    ''' <summary>
    ''' If RoleNo has no verification rows, the first list is empty and every qualifying account
    ''' comes back unchecked.
    ''' </summary>
    Public Function CreateRoleAccountVerificationUpdate(RoleNo As Integer) As List(Of RoleAccountVerificationInherit)
        Dim rv As List(Of RoleAccountVerificationInherit) = Nothing

        Using DB As New ZentavioDataContext(_SQLCon)
            Using xSC As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                With DB
                    ' Tracking is off because the rows are only read, and the shared transaction
                    ' and timeout come from the base class settings.
                    .ObjectTrackingEnabled = False : .Transaction = _Transac : .CommandTimeout = _TimeOut

                    ' The group join followed by From b In grp1 keeps only accounts that have a
                    ' row for RoleNo, and each one carries that row's Amount.
                    rv =
                        (From p In .Accounts
                         Where p.AccountTypeNo = 1 AndAlso p.ParentAccountNo IsNot Nothing
                         Group Join x In .RoleAccountVerifications On p.AccountNo Equals x.AccountNo Into grp1 = Group
                         From b In grp1
                         Where b.RoleNo = RoleNo
                         Order By p.AccountID
                         Select New RoleAccountVerificationInherit With {.AccountNo = p.AccountNo, .AccountID = p.AccountID, .AccountName = p.AccountName, .IsChecked = If(b Is Nothing, False, True), .Amount = b.Amount}
                        ).ToList

                    ' These are the accounts with no row for RoleNo, so each account falls in at
                    ' most one of the two lists.
                    Dim lst = (From p In .Accounts
                               Where .RoleAccountVerifications.Where(Function(q) q.RoleNo = RoleNo).Select(Function(q) q.AccountNo).Contains(p.AccountNo) = False AndAlso p.AccountTypeNo = 1 AndAlso p.ParentAccountNo IsNot Nothing
                               Order By p.AccountID
                               Select New RoleAccountVerificationInherit With {.IsChecked = False, .AccountID = p.AccountID, .AccountName = p.AccountName, .AccountNo = p.AccountNo, .RoleNo = RoleNo}
                              ).ToList

                    rv = rv.Union(lst.ToList).OrderBy(Function(a) a.AccountID).ToList
                End With
                ' Without Complete, disposing the scope rolls the transaction back.
                xSC.Complete()
            End Using
            DB.Dispose()
        End Using
        Return rv
    End Function

#End Region

End Class
End Namespace
