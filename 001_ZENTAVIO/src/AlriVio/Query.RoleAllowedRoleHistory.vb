' Builds the role-permission checklist for one role: every other role in the database, in RoleName
' order, marked checked when RoleData holds a pair from RoleNo to that role. Allowed and remaining
' roles are queried separately under one transaction scope, then merged and sorted.
Imports System.Transactions
Imports IxroRel.AdoNetOOP

Namespace AlriVio
    Partial Public Class Query
        Inherits SQLFramework

        Public Function CreateRoleAllowedRoleUpdate(RoleNo As Integer, RoleData As List(Of AllowedRole)) As List(Of AllowedRoleInherit)
            Dim dtResult As List(Of AllowedRoleInherit) = Nothing
            Using db As New BisDataContext(_SQLCon)
                ' Complete at the end marks the scope successful; an exception before it leaves
                ' the scope uncompleted.
                Using CreateEditCustomerTrans As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                    With db
                        .ObjectTrackingEnabled = False
                        .Transaction = _Transac
                        .CommandTimeout = _TimeOut

                        ' Only pairs whose RoleNo matches count; the role itself is excluded.
                        Dim AllowRoleData = (From p In .Roles
                                             Where RoleData.Where(Function(q) q.RoleNo = RoleNo).Select(Function(q) q.AllowedRoleNo).Contains(p.RoleNo) AndAlso p.RoleNo <> RoleNo
                                             Order By p.RoleName
                                             Select p).ToList

                        ' Each allowed role has a match, so t is never Nothing here; a duplicated
                        ' pair in RoleData gives one row per match.
                        dtResult = (From p In AllowRoleData
                                    Group Join q In RoleData On p.RoleNo Equals q.AllowedRoleNo Into s = Group
                                    From t In s.DefaultIfEmpty
                                    Where t.RoleNo = RoleNo
                                    Order By p.RoleName
                                    Select New AllowedRoleInherit With {.IsChecked = True, .AllowedRoleNo = p.RoleNo, .RoleName = p.RoleName, .RoleNo = t.RoleNo}).ToList

                        ' For RoleNo 5 with pairs 5→2 and 7→3, role 2 is checked above, while role
                        ' 3 lands here unchecked.
                        Dim UnAllowRoleData = (From p In .Roles
                                               Where RoleData.Where(Function(q) q.RoleNo = RoleNo).Select(Function(q) q.AllowedRoleNo).Contains(p.RoleNo) = False AndAlso p.RoleNo <> RoleNo
                                               Order By p.RoleName
                                               Select New AllowedRoleInherit With {.IsChecked = False, .AllowedRoleNo = p.RoleNo, .RoleName = p.RoleName, .RoleNo = RoleNo}).ToList

                        dtResult = (From p In dtResult.Union(UnAllowRoleData.ToList)
                                    Order By p.RoleName).ToList

                    End With
                    CreateEditCustomerTrans.Complete()
                End Using
                db.Dispose()
            End Using
            Return dtResult
        End Function

    End Class
End Namespace
