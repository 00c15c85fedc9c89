' Builds the rows for a role's branch editor: branches the role already holds come out checked,
' and all other branches come out unchecked. Both sets come from the Branches table, read inside a
' transaction scope that uses the class's shared connection, transaction, isolation level and
' timeout. The two sets are merged and sorted by branch name. The extension module turns each
' joined branch/role pair into a checked row.
Imports System.Data.Common
Imports System.Runtime.CompilerServices

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Role Manager"

    'Ambil Role Form Inherit..
    Public Function CreateRoleBranchUpdate(RoleNo As Integer, RoleData As List(Of RoleBranch)) As List(Of RoleBranchInherit)
        Dim _RoleInheritData As List(Of RoleBranchInherit) = Nothing

        Using _DB As New BisDataContext(_SQLCon), _Scope As New Transactions.TransactionScope(_ScopeOption,
                                                                                        New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
            With _DB
                ' Rows are only read here, never submitted back.
                .ObjectTrackingEnabled = False
                .Transaction = _Transac
                .CommandTimeout = _TimeOut

                ' Keeps only branches listed for RoleNo. For example, with RoleNo 3 and entries
                ' (3,10) and (4,11), only branch 10 is kept.
                Dim _Branches = .Branches.Where(Function(p) RoleData.Where(Function(q) q.RoleNo = RoleNo).Select(Function(q) q.BranchNo).Contains(p.BranchNo)).
                    OrderBy(Function(p) p.BranchNo).
                    ToList

                ' A branch with two RoleData entries for RoleNo yields two rows here. The RoleNo
                ' filter drops entries that belong to other roles.
                _RoleInheritData = (From _Involve In (From _Brc In _Branches
                                                      Group Join _Role In RoleData On _Brc.BranchNo Equals _Role.BranchNo Into _Roles = Group
                                                      From _Role In _Roles.ToList
                                                      Select _Brc, _Role) Where _Involve._Role IsNot Nothing Where _Involve._Role.RoleNo = RoleNo
                                    Order By _Involve._Brc.BranchNo
                                    ).Select(
                                        Function(p) p.ToAllRoleBranchInherit).ToList

                ' This is the complement of the query above: branches with no entry for RoleNo,
                ' emitted unchecked with that RoleNo.
                Dim _RestOfBranch = .Branches.Where(Function(p) RoleData.Where(Function(q) q.RoleNo = RoleNo).Select(Function(q) q.BranchNo).Contains(p.BranchNo) = False).
                    OrderBy(Function(p) p.BranchNo).
                    Select(Function(p) New RoleBranchInherit With {.IsChecked = False,
                                                            .BranchName = p.BranchName,
                                                            .BranchNo = p.BranchNo,
                                                            .RoleNo = RoleNo}).
                    ToList

                ' This final sort by branch name replaces the branch-number order used above.
                _RoleInheritData = _RoleInheritData.Union(_RestOfBranch.ToList).OrderBy(Function(p) p.BranchName).ToList
            End With
            ' Without Complete, disposing the scope rolls the transaction back.
            _Scope.Complete()
        End Using

        Return _RoleInheritData
    End Function

#End Region
#Region "Sales Invoice"

#End Region


End Class

''' <summary>
''' A branch joined to its role row, as CreateRoleBranchUpdate selects them, turned into one
''' checked grid row.
''' </summary>
Public Module RoleBranchExtension
    <Extension()>
    Public Function ToAllRoleBranchInherit(Of T)(Involve As T) As RoleBranchInherit
        ' Going through Object makes the _Brc and _Role lookups late-bound, so a wrongly shaped T
        ' fails only at run time.
        Dim Pair As Object = Involve
        Dim Brc As Branch = Pair._Brc
        Dim Role As RoleBranch = Pair._Role
        Return New RoleBranchInherit With {.IsChecked = True,
                                           .BranchName = Brc.BranchName,
                                           .BranchNo = Brc.BranchNo,
                                           .RoleNo = Role.RoleNo}
    End Function
End Module
End Namespace
