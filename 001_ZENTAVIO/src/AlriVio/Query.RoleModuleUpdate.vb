' Builds the permission grid for one role, covering both standard and custom modules, as
' RoleModuleInherit rows. Four read-only LINQ to SQL queries run inside one transaction scope:
' assigned standard modules, unassigned standard modules, assigned custom modules and unassigned
' custom modules. Assigned rows carry the role's stored view, insert, update and delete flags and
' are checked, while unassigned rows are unchecked with every flag off. ReportType separates the
' two module sources, 1 for standard and 2 for custom, and the merged result is sorted by module
' name.
Imports System.Transactions
Imports System.Windows.Forms
Imports BIS.SystemTableAdapters.Reports
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions.Regex
Imports CalcEngine
Imports IxroRel.AdoNetOOP
Imports System.Data.Linq
Imports Newtonsoft.Json
Imports System.Web

Namespace AlriVio
Partial Public Class Query : Inherits SQLFramework


    ''' <summary>
    ''' Each query is materialised with ToList inside the scope, so the returned list holds plain
    ''' objects that no longer need the data context.
    ''' </summary>
    Public Function CreateRoleModuleUpdate(ByVal RoleNo As Integer) As List(Of RoleModuleInherit)
        Dim getListRoleModuleInherit As List(Of RoleModuleInherit) = Nothing
        Using dbBis As New BisDataContext(_SQLCon)
            Using ts As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' This must be set before the first query runs; with tracking off the context is
                ' read-only and hands back untracked objects.
                dbBis.ObjectTrackingEnabled = False
                dbBis.Transaction = _Transac
                dbBis.CommandTimeout = _TimeOut
                ' These are modules the role already has in RoleModules. The filter on a.RoleNo
                ' keeps only this role's entries, so these rows come out checked with the stored
                ' flags.
                Dim rmList = (From p In dbBis.Modules
                              Group Join q In dbBis.RoleModules On p.ModuleNo Equals q.ModuleNo Into grp = Group
                              From a In grp Where a.RoleNo = RoleNo
                              Order By p.ModuleName
                              Select New RoleModuleInherit With {.IsDeleteAllowed = If(a Is Nothing, 0, a.IsDeleteAllowed),
                                                                 .IsInsertAllowed = If(a Is Nothing, False, a.IsInsertAllowed),
                                                                 .IsUpdatedAllowed = If(a Is Nothing, False, a.IsUpdatedAllowed),
                                                                 .IsViewAllowed = If(a Is Nothing, False, a.IsViewAllowed),
                                                                 .ModuleNo = If(a Is Nothing, p.ModuleNo, a.ModuleNo),
                                                                 .ModuleName = p.ModuleName, .RoleNo = RoleNo, .IsChecked = If(a Is Nothing, False, True), .ReportType = 1}).ToList
                ' This is the complement of the query above: modules with no RoleModules row for
                ' this role, emitted with default permissions so they still appear in the grid.
                Dim rmList2 = (From p In dbBis.Modules Where (From q In dbBis.RoleModules Where q.RoleNo = RoleNo Select q.ModuleNo).Contains(p.ModuleNo) = False
                              Order By p.ModuleName
                              Select New RoleModuleInherit With {.IsDeleteAllowed = 0,
                                                                 .IsInsertAllowed = False,
                                                                 .IsUpdatedAllowed = False,
                                                                 .IsViewAllowed = False,
                                                                 .ModuleNo = p.ModuleNo,
                                                                 .ModuleName = p.ModuleName, .RoleNo = RoleNo, .IsChecked = False, .ReportType = 1}).ToList
                ' This follows the same pattern for custom modules against RoleCustomModules,
                ' tagged ReportType 2 so a custom ModuleNo can be told apart from a standard one.
                Dim rmList4 = (From p In dbBis.CustomModules
                               Group Join q In dbBis.RoleCustomModules On p.ModuleNo Equals q.ModuleNo Into grp = Group
                               From a In grp Where a.RoleNo = RoleNo
                               Order By p.ModuleName
                               Select New RoleModuleInherit With {.IsDeleteAllowed = If(a Is Nothing, 0, a.IsDeleteAllowed),
                                                                 .IsInsertAllowed = If(a Is Nothing, False, a.IsInsertAllowed),
                                                                 .IsUpdatedAllowed = If(a Is Nothing, False, a.IsUpdatedAllowed),
                                                                 .IsViewAllowed = If(a Is Nothing, False, a.IsViewAllowed),
                                                                 .ModuleNo = If(a Is Nothing, p.ModuleNo, a.ModuleNo),
                                                                 .ModuleName = p.ModuleName, .RoleNo = RoleNo, .IsChecked = If(a Is Nothing, False, True), .ReportType = 2}).ToList
                Dim rmList5 = (From p In dbBis.CustomModules Where (From q In dbBis.RoleCustomModules Where q.RoleNo = RoleNo Select q.ModuleNo).Contains(p.ModuleNo) = False
                              Order By p.ModuleName
                              Select New RoleModuleInherit With {.IsDeleteAllowed = 0,
                                                                 .IsInsertAllowed = False,
                                                                 .IsUpdatedAllowed = False,
                                                                 .IsViewAllowed = False,
                                                                 .ModuleNo = p.ModuleNo,
                                                                 .ModuleName = p.ModuleName, .RoleNo = RoleNo, .IsChecked = False, .ReportType = 2}).ToList
                ' The final sort replaces each query's own ordering. Order By is stable, so rows
                ' Union keeps with equal names stay in union order: assigned standard, assigned
                ' custom, unassigned custom, then unassigned standard.
                getListRoleModuleInherit = (From u In rmList.Union(rmList4).Union(rmList5).Union(rmList2.ToList) Order By u.ModuleName).ToList
                ' Without Complete, disposing the scope rolls the transaction back, and an
                ' enclosing ambient transaction it joined would be aborted.
                ts.Complete()
            End Using
            dbBis.Dispose()
        End Using
        Return getListRoleModuleInherit
    End Function


End Class
End Namespace
