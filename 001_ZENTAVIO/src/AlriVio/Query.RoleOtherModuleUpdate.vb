' Builds the permission list for one role: every standard and every custom module, each marked
' with whether the role has a record for it and whether that record allows it. Four read-only
' queries run on one data context inside a transaction scope, two for each module kind. Their
' results merge into one list sorted by module name. Standard rows carry ReportType 1 and custom
' rows carry ReportType 2.
Imports System.Data.Linq
Imports System.Linq.Expressions
Imports System.Transactions
Imports IxroRel
Imports System.Data.Linq.SqlClient
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.HttpContext
Imports System.Security
Imports System.Security.Cryptography
Imports Newtonsoft.Json


Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

    ''' <summary>
    ''' Returns one row per module, and RoleNo is copied onto every row, even for modules that have
    ''' no record for this role.
    ''' </summary>
    Public Function CreateRoleOtherModuleUpdate(RoleNo As Integer) As List(Of RoleOtherModuleInherit)
        Dim result As List(Of RoleOtherModuleInherit) = Nothing
        Using zentavio As New ZentavioDataContext(_SQLCon)
            Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking is switched off before any query runs, because LINQ to SQL accepts this
                ' setting only before its first query, and these rows are only read.
                zentavio.ObjectTrackingEnabled = False
                zentavio.Transaction = _Transac
                zentavio.CommandTimeout = _TimeOut

                ' Standard modules that have a record for this role take IsAllowed from that
                ' record, and their IsChecked becomes True.
                result = (From p In zentavio.OtherModules
                      Group Join q In zentavio.RoleOtherModules On
                         p.OtherModuleNo Equals q.OtherModuleNo
                          Into grp1 = Group
                      From a In grp1
                      Where a.RoleNo = RoleNo
                      Order By p.OtherModuleName
                      Select New RoleOtherModuleInherit With
                   {
                                .IsAllowed = If(a Is Nothing, False, a.IsAllowed),
                                .OtherModuleNo = If(a Is Nothing, p.OtherModuleNo, a.OtherModuleNo),
                                .OtherModuleName = p.OtherModuleName,
                                .RoleNo = RoleNo,
                                .IsChecked = If(a Is Nothing, False, True),
                                .ReportType = 1
                   }).ToList()

                ' Standard modules with no record for this role, found by a NOT IN style subquery,
                ' come back unchecked and not allowed; for example, with role 5, a module assigned
                ' only to role 3 lands here.
                Dim result1 = (From p In zentavio.OtherModules
                      Where zentavio.RoleOtherModules.Where(Function(q) q.RoleNo = RoleNo).Select(Function(q) q.OtherModuleNo).Contains(p.OtherModuleNo) = False
                      Order By p.OtherModuleName
                      Select New RoleOtherModuleInherit With
                   {
                       .IsAllowed = False,
                       .OtherModuleNo = p.OtherModuleNo,
                       .OtherModuleName = p.OtherModuleName,
                       .RoleNo = RoleNo,
                       .IsChecked = False,
                       .ReportType = 1
                   }).ToList()

                ' Same as the first query, but for custom modules and their role records, tagged
                ' ReportType 2.
                Dim result2 = (From p In zentavio.CustomOtherModules
                      Group Join q In zentavio.RoleCustomOtherModules On
                       p.OtherModuleNo Equals q.OtherModuleNo
                          Into grp1 = Group
                      From a In grp1
                      Where a.RoleNo = RoleNo
                      Order By p.OtherModuleName
                      Select New RoleOtherModuleInherit With
                   {
                                .IsAllowed = If(a Is Nothing, False, a.IsAllowed),
                                .OtherModuleNo = If(a Is Nothing, p.OtherModuleNo, a.OtherModuleNo),
                                .OtherModuleName = p.OtherModuleName,
                                .RoleNo = RoleNo,
                                .IsChecked = If(a Is Nothing, False, True),
                                .ReportType = 2
                   }).ToList()

                Dim result3 = (From p In zentavio.CustomOtherModules
                      Where zentavio.RoleCustomOtherModules.Where(Function(q) q.RoleNo = RoleNo).Select(Function(q) q.OtherModuleNo).Contains(p.OtherModuleNo) = False
                      Order By p.OtherModuleName
                      Select New RoleOtherModuleInherit With
                   {
                       .IsAllowed = False,
                       .OtherModuleNo = p.OtherModuleNo,
                       .OtherModuleName = p.OtherModuleName,
                       .RoleNo = RoleNo,
                       .IsChecked = False,
                       .ReportType = 2
                   }).ToList()

                ' The final OrderBy replaces each query's own ordering; because OrderBy is stable,
                ' modules sharing a name keep the order assigned standard, assigned custom,
                ' unassigned custom, unassigned standard.
                result = result.Union(result2).Union(result3).Union(result1.ToList()).OrderBy(Function(s) s.OtherModuleName).ToList()

                ' Marks the scope to commit; without this call, the scope's transaction rolls back
                ' when it is disposed.
                scope.Complete()
            End Using
            zentavio.Dispose()
        End Using

        ' The rows are plain objects built by the queries, so they stay usable after the context
        ' is gone.
        Return result
    End Function

End Class
End Namespace
