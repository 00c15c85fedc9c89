' Builds the module permission list for one role by combining the standard and custom module
' tables with the role's assignment rows. Modules assigned to the role come out checked with their
' stored permission flag, and every other module comes out unchecked and not allowed. ReportType
' tells the two tables apart (1 standard, 2 custom), and the merged list is sorted by module name.
Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework
    ''' <summary>
    ''' Only rows of RoleData and RoleDataCustom whose RoleNo equals RoleNo count. For example, with
    ''' RoleNo 5 and rows {5, module 3, allowed} and {7, module 4}, module 3 is checked and allowed,
    ''' while module 4 is listed as unchecked. Empty lists leave every module unchecked.
    ''' </summary>
    Public Function CreateRoleOtherModuleUpdate(ByVal RoleNo As Integer, ByVal RoleData As List(Of RoleOtherModule), ByVal RoleDataCustom As List(Of RoleCustomOtherModule)) As List(Of RoleOtherModuleInherit)
        Dim Result As List(Of RoleOtherModuleInherit) = Nothing
        Using _db As New ZentavioDataContext(_SQLCon)
            Using _Scope As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking is switched off before any query runs because the entities are only
                ' read, never saved back.
                _db.ObjectTrackingEnabled = False
                _db.Transaction = _Transac
                _db.CommandTimeout = _TimeOut
                'Query OtherModule
                Dim ModuleData = (From p In _db.OtherModules
                                  Where (From q In RoleData Where q.RoleNo = RoleNo Select q.OtherModuleNo).Contains(p.OtherModuleNo)
                                  Order By p.OtherModuleName
                                  Select p).ToList
                ' Each module here already has a matching row for this role, so the Where keeps
                ' only that role's row and drops matches that belong to other roles.
                Result = (From p In ModuleData
                          Group Join q In RoleData On p.OtherModuleNo Equals q.OtherModuleNo Into Group
                          From d In Group.DefaultIfEmpty
                          Where d.RoleNo = RoleNo
                          Order By p.OtherModuleName
                          Select New RoleOtherModuleInherit With {
                              .IsAllowed = d.IsAllowed,
                              .OtherModuleNo = p.OtherModuleNo,
                              .OtherModuleName = p.OtherModuleName,
                              .RoleNo = RoleNo,
                              .IsChecked = True,
                              .ReportType = 1
                          }).ToList
                ' This is the complement of the checked standard modules, so each standard module
                ' appears in exactly one of the two lists.
                Dim RoleModule = (From p In _db.OtherModules
                                  Where (From q In RoleData Where q.RoleNo = RoleNo Select q.OtherModuleNo).Contains(p.OtherModuleNo) = False
                                  Order By p.OtherModuleName
                                  Select New RoleOtherModuleInherit With {
                                      .IsAllowed = False,
                                      .OtherModuleNo = p.OtherModuleNo,
                                      .OtherModuleName = p.OtherModuleName,
                                      .RoleNo = RoleNo,
                                      .IsChecked = False,
                                      .ReportType = 1
                                  }).ToList
                'CustomOtherModule
                Dim ModuleDataCustom = (From p In _db.CustomOtherModules
                                  Where (From q In RoleDataCustom Where q.RoleNo = RoleNo Select q.OtherModuleNo).Contains(p.OtherModuleNo)
                                  Order By p.OtherModuleName
                                  Select p).ToList
                ' This mirrors the standard join for the custom table, using ReportType 2.
                Dim DataResultCustom = (From p In ModuleDataCustom
                                  Group Join q In RoleDataCustom On p.OtherModuleNo Equals q.OtherModuleNo Into Group
                                  From d In Group.DefaultIfEmpty
                                  Where d.RoleNo = RoleNo
                                  Order By p.OtherModuleName
                                  Select New RoleOtherModuleInherit With {
                                      .IsAllowed = d.IsAllowed,
                                      .OtherModuleNo = p.OtherModuleNo,
                                      .OtherModuleName = p.OtherModuleName,
                                      .RoleNo = RoleNo,
                                      .IsChecked = True,
                                      .ReportType = 2
                                  }).ToList
                ' This gives custom modules not assigned to the role, which start unchecked and
                ' not allowed.
                Dim RoleModuleCustom = (From p In _db.CustomOtherModules
                                  Where (From q In RoleDataCustom Where q.RoleNo = RoleNo Select q.OtherModuleNo).Contains(p.OtherModuleNo) = False
                                  Order By p.OtherModuleName
                                  Select New RoleOtherModuleInherit With {
                                      .IsAllowed = False,
                                      .OtherModuleNo = p.OtherModuleNo,
                                      .OtherModuleName = p.OtherModuleName,
                                      .RoleNo = RoleNo,
                                      .IsChecked = False,
                                      .ReportType = 2
                                  }).ToList

                ' OrderBy is a stable sort, so modules with the same name keep the union order:
                ' checked standard, checked custom, unchecked custom, then unchecked standard.
                Result = Result.Union(DataResultCustom).Union(RoleModuleCustom).Union(RoleModule.ToList).OrderBy(Function(p) p.OtherModuleName).ToList
                ' If an exception occurs before this call, the scope ends without being marked
                ' complete.
                _Scope.Complete()
            End Using
            _db.Dispose()
        End Using
        Return Result
    End Function
End Class
End Namespace
