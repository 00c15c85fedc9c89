' Builds a role's chat user list: users linked to the role in RoleChats as checked entries, then
' all remaining users unchecked, merged and sorted by name. Both queries share one data context
' and a transaction scope built from the class's connection, isolation, transaction and timeout
' settings.
Imports System.Data.Linq
Imports ZENTAVIO.AlriVio.BisDataContext
Imports System.Data.SqlClient

Imports ZENTAVIO.AlriVio
Imports System.Transactions
Imports IxroRel.AdoNetOOP
Imports System.Web.Services.Protocols
Imports ZENTAVIO.AlriVio.Api02
Imports Api01

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    Public Function CreateRoleChatUpdate(ByVal RoleNo As Integer) As List(Of RoleChatInherit)
        Dim objToReturn As List(Of RoleChatInherit) = Nothing
        Using oDB As New BisDataContext(_SQLCon)
            Using msTrans As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking is off since results are only read and projected, never submitted.
                oDB.ObjectTrackingEnabled = False
                oDB.Transaction = _Transac
                oDB.CommandTimeout = _TimeOut

                ' SelectMany without DefaultIfEmpty keeps only matching pairs, so b is always set
                ' and IsChecked is True.
                objToReturn = oDB.Users.GroupJoin(oDB.RoleChats, Function(p) p.UserName, Function(x) x.UserName, Function(p, grp1) New With {.p = p, .grp1 = grp1}).
                                           SelectMany(Function(y) y.grp1, Function(y, b) New With {.p = y.p, .grp1 = y.grp1, .b = b}).
                                           Where(Function(f) f.b.RoleNo = RoleNo).OrderBy(Function(p) p.p.UserName).
                    Select(Function(g) New RoleChatInherit With {.NamaUser = g.p.UserName, .UserName = g.p.UserName, .IsChecked = If(g.b Is Nothing, False, True)}).ToList()
                ' Users lacking a RoleChats row for RoleNo, so they never overlap the first list
                ' by user name.
                Dim datauser = oDB.Users.
                                            Where(Function(p) oDB.RoleChats.Where(Function(q) q.RoleNo = RoleNo).Select(Function(q) q.UserName).Contains(p.UserName) = False).OrderBy(Function(p) p.UserName).
                                            Select(Function(g) New RoleChatInherit With {.IsChecked = False, .NamaUser = g.UserName, .UserName = g.UserName, .RoleNo = RoleNo}).ToList

                ' Union drops duplicates by RoleChatInherit equality, then the merged list is
                ' sorted again by NamaUser.
                objToReturn = objToReturn.Union(datauser.ToList).OrderBy(Function(p) p.NamaUser).ToList

                msTrans.Complete()
            End Using
            oDB.Dispose()
        End Using
        Return objToReturn
    End Function

End Class

End Namespace
