' Builds the full list of module rights for one role, so each standard and custom module appears
' either as granted or as not granted. The caller supplies the granted rows in RoleData and
' RoleDataCustom, and the database supplies module names and the modules that are left over. All
' reads run on one data context inside a transaction scope that reuses the class-level connection,
' transaction, isolation level and timeout. The four partial lists are then merged and sorted by
' module name.
Imports IxroRel
Imports ZENTAVIO.AlriVio
Imports System.Data.Linq
Imports System.Data.SqlClient
Imports System.Transactions
Imports System.Data.Linq.SqlClient
Imports Microsoft.SqlServer
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.Text.RegularExpressions

Namespace AlriVio

    Partial Public Class Query
        Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Role Module"

        ''' <summary>
        ''' RoleData and RoleDataCustom must not be Nothing, because both are queried directly. Rows
        ''' in them for other roles are ignored. Standard modules are returned with ReportType 1 and
        ''' custom modules with ReportType 2, and IsChecked marks the granted rows.
        ''' </summary>
        Public Function CreateRoleModuleUpdate(RoleNo As Integer, RoleData As List(Of RoleModule), RoleDataCustom As List(Of RoleCustomModule)) As List(Of RoleModuleInherit)

            Dim result As List(Of RoleModuleInherit) = Nothing

            ' Only reads happen here. If any query throws, the Using blocks dispose the scope
            ' without Complete, so the transaction is not committed.
            Using db As New BisDataContext(_SQLCon)
                Using scope As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})

                    ' Tracking is off because the rows are only projected into new
                    ' RoleModuleInherit objects and never written back.
                    db.ObjectTrackingEnabled = False
                    ' This joins the transaction already held by the class, so these reads see
                    ' that transaction's state.
                    db.Transaction = _Transac
                    db.CommandTimeout = _TimeOut

                    ' This list is used only to look up module names for the join below. The
                    ' rights it sets are never copied into the result.
                    Dim resOldModule = (From p In db.Modules
                                        Where (From q In RoleData
                                               Where q.RoleNo = RoleNo Select q.ModuleNo).Contains(p.ModuleNo)
                                        Order By p.ModuleName
                                        Select New RoleModuleInherit With {
                                            .IsDeleteAllowed = 0,
                                            .IsInsertAllowed = False,
                                            .IsUpdatedAllowed = False,
                                            .IsViewAllowed = False,
                                            .ModuleNo = p.ModuleNo,
                                            .ModuleName = p.ModuleName,
                                            .RoleNo = RoleNo,
                                            .IsChecked = False,
                                            .ReportType = 1}).ToList

                    ' Granted rows take the rights from the caller's RoleData and the module name
                    ' from the database. The left join keeps every matching RoleData row, even one
                    ' whose module is missing from Modules (its name is then Nothing).
                    result = (From p In RoleData
                              Group Join q In resOldModule On p.ModuleNo Equals q.ModuleNo Into rm = Group
                              From r In rm.DefaultIfEmpty
                              Where p.RoleNo = RoleNo
                              Order By r?.ModuleName
                              Select New RoleModuleInherit With {.IsDeleteAllowed = p.IsDeleteAllowed,
                                    .IsInsertAllowed = p.IsInsertAllowed,
                                    .IsUpdatedAllowed = p.IsUpdatedAllowed,
                                    .IsViewAllowed = p.IsViewAllowed,
                                    .ModuleNo = p.ModuleNo,
                                    .ModuleName = r?.ModuleName,
                                    .RoleNo = p.RoleNo,
                                    .IsChecked = True,
                                    .ReportType = 1}).ToList

                    ' These are the standard modules that are not granted for this role, returned
                    ' unchecked with every right off. For example, if RoleData lists modules 1 and
                    ' 3 for role 5 and Modules holds 1, 2 and 3, then 1 and 3 come back checked
                    ' from the join above and 2 comes back from here. If RoleData has no rows for
                    ' the role, every module comes back from here.
                    Dim resModuleFalse = (From p In db.Modules
                                          Where (From q In RoleData
                                                 Where q.RoleNo = RoleNo Select q.ModuleNo).Contains(p.ModuleNo) = False
                                          Order By p.ModuleName
                                          Select New RoleModuleInherit With {
                                             .IsDeleteAllowed = 0,
                                             .IsInsertAllowed = False,
                                             .IsUpdatedAllowed = False,
                                             .IsViewAllowed = False,
                                             .ModuleNo = p.ModuleNo,
                                             .ModuleName = p.ModuleName,
                                             .RoleNo = RoleNo,
                                             .IsChecked = False,
                                             .ReportType = 1}).ToList

                    ' This is the custom-module counterpart of the name lookup above, read from
                    ' CustomModules and tagged ReportType 2.
                    Dim resOldModuleCustom = (From p In db.CustomModules
                                              Where (From q In RoleDataCustom
                                                     Where q.RoleNo = RoleNo Select q.ModuleNo).Contains(p.ModuleNo)
                                              Order By p.ModuleName
                                              Select New RoleModuleInherit With {
                                                  .IsDeleteAllowed = 0,
                                                  .IsInsertAllowed = False,
                                                  .IsUpdatedAllowed = False,
                                                  .IsViewAllowed = False,
                                                  .ModuleNo = p.ModuleNo,
                                                  .ModuleName = p.ModuleName,
                                                  .RoleNo = RoleNo,
                                                  .IsChecked = False,
                                                  .ReportType = 2}).ToList

                    ' This mirrors the standard join: rights come from RoleDataCustom and names
                    ' come from the lookup. A custom module missing from CustomModules still
                    ' yields a row, with ModuleName Nothing.
                    Dim resultCustom = (From p In RoleDataCustom
                                        Group Join q In resOldModuleCustom On p.ModuleNo Equals q.ModuleNo Into rm = Group
                                        From r In rm.DefaultIfEmpty
                                        Where p.RoleNo = RoleNo
                                        Order By r?.ModuleName
                                        Select New RoleModuleInherit With {.IsDeleteAllowed = p.IsDeleteAllowed,
                                            .IsInsertAllowed = p.IsInsertAllowed,
                                            .IsUpdatedAllowed = p.IsUpdatedAllowed,
                                            .IsViewAllowed = p.IsViewAllowed,
                                            .ModuleNo = p.ModuleNo,
                                            .ModuleName = r?.ModuleName,
                                            .RoleNo = p.RoleNo,
                                            .IsChecked = True,
                                            .ReportType = 2}).ToList

                    ' These are the custom modules with no grant for this role, returned
                    ' unchecked.
                    Dim resModuleFalseCustom = (From p In db.CustomModules
                                                Where (From q In RoleDataCustom
                                                       Where q.RoleNo = RoleNo Select q.ModuleNo).Contains(p.ModuleNo) = False
                                                Order By p.ModuleName
                                                Select New RoleModuleInherit With {
                                                   .IsDeleteAllowed = 0,
                                                   .IsInsertAllowed = False,
                                                   .IsUpdatedAllowed = False,
                                                   .IsViewAllowed = False,
                                                   .ModuleNo = p.ModuleNo,
                                                   .ModuleName = p.ModuleName,
                                                   .RoleNo = RoleNo,
                                                   .IsChecked = False,
                                                   .ReportType = 2}).ToList

                    ' Union compares items using RoleModuleInherit's own equality, so whether any
                    ' rows are dropped as duplicates depends on that type. OrderBy is stable, so
                    ' rows with equal names keep the merge order: granted standard, granted
                    ' custom, ungranted custom, then ungranted standard. Rows whose ModuleName is
                    ' Nothing sort first.
                    result = result.Union(resultCustom).Union(resModuleFalseCustom).Union(resModuleFalse.ToList).OrderBy(Function(i) i.ModuleName).ToList

                    ' Complete is reached only after all six queries have run without an
                    ' exception.
                    scope.Complete()

                End Using
            End Using

            ' The result holds all four lists merged. It stays Nothing only if an exception
            ' escapes before the assignment, and in that case this line is never reached.
            Return result

        End Function

#End Region


    End Class

End Namespace
