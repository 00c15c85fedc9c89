' Builds the branch checklist for one role, where each branch is returned as a RoleBranchInherit
' with the role number and an IsChecked flag. Two read-only LINQ to SQL queries run in a
' transaction scope built from the class's shared scope option, isolation level, transaction and
' timeout fields. One query collects branches linked to the role, the other collects the rest, and
' their union is sorted by branch name.
Imports System.Data
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports IxroRel.CalcEngine
Imports System.Text.RegularExpressions
Imports System.Transactions
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports ZENTAVIO.Core.Script
Imports ZENTAVIOTrigger = ZENTAVIO.Core.Script.Trigger

Imports System.Data.Common
Imports System.IO.Ports
Imports ZENTAVIO.Core
Imports ZENTAVIO.LINQ2SQL
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json

Namespace AlriVio
    Partial Public Class Query
        Inherits SQLFramework

        Public Function CreateRoleBranchUpdate(ByVal RoleNo As Integer) As List(Of RoleBranchInherit)
            Dim result As List(Of RoleBranchInherit) = Nothing
            Using _dbx As New ZentavioDataContext(_SQLCon)
                Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                    ' Tracking is off because rows are only projected into new objects and never
                    ' updated through this context.
                    _dbx.ObjectTrackingEnabled = False
                    _dbx.Transaction = _Transac
                    _dbx.CommandTimeout = _TimeOut

                    ' The group join followed by From b In grp keeps only branches that have a
                    ' RoleBranches row for RoleNo, so these come out checked.
                    result = (From p In _dbx.Branches
                              Group Join b In _dbx.RoleBranches On p.BranchNo Equals b.BranchNo
                                  Into grp = Group
                              From b In grp
                              Where b.RoleNo = RoleNo
                              Order By p.BranchNo
                              Select New RoleBranchInherit With {
                                  .BranchNo = p.BranchNo, .BranchName = p.BranchName,
                              .IsChecked = If(CObj(b) Is Nothing, False, True), .RoleNo = RoleNo
                              }).ToList
                    ' This query collects branches with no RoleBranches row for RoleNo, marked
                    ' unchecked. For example, with branches 1, 2 and 3 and only 2 linked, the
                    ' first list holds 2 and this one holds 1 and 3.
                    Dim uncheckedBranches As List(Of RoleBranchInherit) = (From p In _dbx.Branches Where Not _dbx.RoleBranches.Where(Function(q) q.RoleNo = RoleNo).Select(Function(q) q.BranchNo).Contains(p.BranchNo)
                                                                           Order By p.BranchNo
                                                                           Select New RoleBranchInherit With {
                                                                               .IsChecked = False,
                                                                               .BranchName = p.BranchName,
                                                                               .BranchNo = p.BranchNo,
                                                                               .RoleNo = RoleNo
                                                                           }).ToList
                    ' Sorting by name replaces the BranchNo ordering, and OrderBy is stable, so
                    ' ties keep their order from the union.
                    result = (result.Union(uncheckedBranches.ToList)).OrderBy(Of String)(Function(q) q.BranchName).ToList

                    ' If a query throws before this line, the scope is disposed without completing
                    ' and the exception reaches the caller.
                    scope.Complete()
                End Using
                _dbx.Dispose()
            End Using
            Return result
        End Function

    End Class
End Namespace
