' Builds the list of roles a given role may be allowed, one entry per other role, checked where an
' AllowedRoles row already links the given role to it. Both reads share one data context and
' transaction scope using the class's connection, transaction, isolation level and timeout.
Imports System.Transactions
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.ServiceModelFramework
Imports Newtonsoft.Json

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Management"


    Public Function CreateRoleAllowedRoleUpdate(RoleNo As Integer) As List(Of AllowedRoleInherit)
        Dim listRoles As List(Of AllowedRoleInherit) = Nothing

        Using linq As ZentavioDataContext = New ZentavioDataContext(_SQLCon)

            Using willyTxScope As TransactionScope = New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
                ' Rows are only read, and tracking must be switched off before this context runs
                ' its first query.
                linq.ObjectTrackingEnabled = False
                linq.Transaction = _Transac
                linq.CommandTimeout = _TimeOut
                ' Linked roles, flagged checked; a link row (RoleNo 5, AllowedRoleNo 7) yields
                ' role 7 checked for role 5.
                Dim q1 = From p In linq.Roles _
                        Group Join b In linq.AllowedRoles On p.RoleNo Equals b.AllowedRoleNo Into Group _
                        From b In Group _
                        Where p.RoleNo <> RoleNo AndAlso b.RoleNo = RoleNo _
                        Order By p.RoleName _
                        Select New AllowedRoleInherit() With {.AllowedRoleNo = p.RoleNo, .RoleName = p.RoleName, .IsChecked = If(b Is Nothing, False, True), .RoleNo = RoleNo}


                listRoles = q1.ToList

                ' Other roles with no link from RoleNo, flagged unchecked, so both queries
                ' together cover every role except RoleNo.
                Dim q2 = linq.Roles.Where(Function(p) linq.AllowedRoles.Where(Function(q) q.RoleNo = RoleNo).Select(Function(q) q.AllowedRoleNo).Contains(p.RoleNo) = False AndAlso p.RoleNo <> RoleNo).OrderBy(Function(p) p.RoleName).Select(Function(p) New AllowedRoleInherit() With {.IsChecked = False, .AllowedRoleNo = p.RoleNo, .RoleName = p.RoleName, .RoleNo = RoleNo}).ToList

                ' Sorted again because each part was ordered only on its own.
                listRoles = listRoles.Union(q2.ToList).OrderBy(Function(a) a.RoleName).ToList

                ' Marks the scope complete, so disposing it does not roll back.
                willyTxScope.Complete()
            End Using 'willyTxScope


            linq.Dispose()
        End Using ' linq

        Return listRoles
    End Function
#End Region




End Class
End Namespace
