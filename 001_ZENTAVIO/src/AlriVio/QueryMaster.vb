' Builds, for one role number, a list of leaf accounts (TotalChild = 0) split into those already
' linked to the role in RoleAccounts and those not linked, then merges and sorts them by
' AccountID.
Imports System.Data.SqlClient
Imports IxroRel
Imports System
Imports System.Linq

Imports System.Web
Imports System.Xml.Serialization
Imports ZENTAVIO.AlriVio.BusinessLogic

Namespace AlriVio

    Partial Public Class Query
        Inherits IxroRel.AdoNetOOP.SQLFramework


#Region "Role Account"
        Public Function CreateRoleAccountUpdate(RoleNo As Integer) As List(Of RoleAccountInherit)
            Dim oList As List(Of RoleAccountInherit) = Nothing
            Using vDB As New ZentavioDataContext(_SQLCon)
                ' Both reads run inside one transaction scope, using the isolation level,
                ' transaction and timeout held in the base class fields.
                Using scope As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                    With vDB
                        ' Tracking is off because the rows are only read and projected into new
                        ' objects, never submitted back.
                        .ObjectTrackingEnabled = False
                        .Transaction = _Transac
                        .CommandTimeout = _TimeOut

                        ' No DefaultIfEmpty follows the group join, so only leaf accounts that
                        ' already have a RoleAccounts row for RoleNo come out here.
                        oList = (From p In .Accounts
                                 Where p.TotalChild = 0
                                 Group Join x In .RoleAccounts On p.AccountNo Equals x.AccountNo Into grp1 = Group
                                 From b In grp1
                                 Where b.RoleNo = RoleNo
                                 Order By p.AccountID
                                 Select New RoleAccountInherit With {
                                     .AccountNo = p.AccountNo,
                                     .AccountID = p.AccountID,
                                     .AccountName = p.AccountName,
                                     .IsChecked = If(b Is Nothing, False, True)
                                 }).ToList
                        ' This is the complement: leaf accounts with no RoleAccounts row for
                        ' RoleNo, each marked unchecked and given RoleNo.
                        Dim oget As List(Of RoleAccountInherit) = (From p In .Accounts
                                                                   Where .RoleAccounts.Where(Function(q) q.RoleNo = RoleNo).Select(Function(q) q.AccountNo).Contains(p.AccountNo) = False AndAlso p.TotalChild = 0
                                                                   Order By p.AccountID
                                                                   Select New RoleAccountInherit With {.IsChecked = False, .AccountID = p.AccountID, .AccountName = p.AccountName, .AccountNo = p.AccountNo, .RoleNo = RoleNo}).ToList
                        ' Re-sorting after the union interleaves both sets, so linked "A1" and
                        ' unlinked "A2" appear in AccountID order.
                        oList = oList.Union(oget.ToList).OrderBy(Function(x) x.AccountID).ToList
                    End With
                    ' Without Complete the scope rolls back on disposal.
                    scope.Complete()
                End Using
                vDB.Dispose()
            End Using
            Return oList
        End Function

#End Region

    End Class

End Namespace
