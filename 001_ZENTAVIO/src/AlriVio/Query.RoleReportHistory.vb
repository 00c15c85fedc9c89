' Builds, for one role, the list of standard and custom reports shown as checkable items, marking
' which ones the role already holds. The method reads the report, custom report and category
' tables through a data context that uses the connection, transaction, isolation level and timeout
' held by the class. It merges those rows in memory with the role assignments the caller passes
' in. Each item carries its category name, a report type of 1 for standard or 2 for custom, and a
' checked flag.
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls
Imports IxroRel.AdoNetOOP
Imports IxroRel.WebFormOOP
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Converters
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq
Imports System.Web.UI
Imports System.Web
Imports System.Transactions
Imports Microsoft.SqlServer.Management.Common
Imports Microsoft.SqlServer.Management.Smo

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Role"

#Region "Report"

    ''' <summary>
    ''' The two lists may hold rows for other roles, and only rows whose RoleNo equals the argument
    ''' count. For example, with RoleNo 5 and RoleData holding (5, report 10) and (7, report 11),
    ''' report 10 comes back checked, while report 11 and every other standard report come back
    ''' unchecked.
    ''' </summary>
    Public Function CreateRoleReportUpdate(ByVal RoleNo As Integer, ByVal RoleData As List(Of RoleReport), ByVal RoledataCustom As List(Of RoleCustomReport)) As List(Of RoleReportInherit)
        Dim ResultInherit As List(Of RoleReportInherit) = Nothing
        Using Db As New ZentavioDataContext(_SQLCon)
            ' The scope takes its option and isolation level from class state, and the context
            ' also joins the class-held transaction, so this read runs under the caller's
            ' transaction settings.
            Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking is off because the rows are only read and projected, never updated
                ' through this context.
                Db.ObjectTrackingEnabled = False
                Db.Transaction = _Transac
                Db.CommandTimeout = _TimeOut

                ' The Contains over the local list is sent to SQL as a membership test. The join
                ' followed by From acts as an inner join, so a report whose category is missing is
                ' dropped.
                Dim ResultInherit1 = (From p In Db.Reports
                                             Where RoleData.Where(Function(q) q.RoleNo = RoleNo).Select(Function(q) q.ReportNo).Contains(p.ReportNo)
                                             Group Join q In Db.ReportCategories On p.ReportCategoryNo Equals q.ReportCategoryNo Into grp2 = Group
                                             From a In grp2
                                             Order By p.ReportName
                                             Select p).ToList

                ' This join runs in memory against RoleData, so if the role holds the same report
                ' twice, that report appears twice here.
                ResultInherit = (From p In ResultInherit1
                                             Group Join q In RoleData On p.ReportNo Equals q.ReportNo Into grp = Group
                                             From r In grp
                                             Group Join s In Db.ReportCategories On p.ReportCategoryNo Equals s.ReportCategoryNo Into grp2 = Group
                                             From a In grp2
                                             Where r.RoleNo = RoleNo
                                             Order By p.ReportName
                                             Select New RoleReportInherit With {.IsChecked = True, .ReportCategoryName = a.ReportCategoryName, .ReportType = 1, .ReportName = p.ReportName, .ReportNo = p.ReportNo, .RoleNo = RoleNo}).ToList

                ' This is the complement of the checked set. If the role has no standard reports,
                ' every report with a category lands here unchecked.
                Dim ResultInherit2 = (From p In Db.Reports
                                             Where RoleData.Where(Function(q) q.RoleNo = RoleNo).Select(Function(q) q.ReportNo).Contains(p.ReportNo) = False
                                             Group Join q In Db.ReportCategories On p.ReportCategoryNo Equals q.ReportCategoryNo Into grp2 = Group
                                             From a In grp2
                                             Order By p.ReportName
                                             Select New RoleReportInherit With {.IsChecked = False, .ReportCategoryName = a.ReportCategoryName, .ReportType = 1, .ReportName = p.ReportName, .ReportNo = p.ReportNo, .RoleNo = RoleNo}).ToList

                ' This mirrors the standard report steps for custom reports, using RoledataCustom.
                Dim ResultInherit3 = (From p In Db.CustomReports
                                             Where RoledataCustom.Where(Function(q) q.RoleNo = RoleNo).Select(Function(q) q.ReportNo).Contains(p.ReportNo)
                                             Group Join q In Db.ReportCategories On p.ReportCategoryNo Equals q.ReportCategoryNo Into grp2 = Group
                                             From a In grp2
                                             Order By p.ReportName
                                             Select p).ToList

                ' Checked custom items are tagged with ReportType 2, so they stay distinguishable
                ' when a report number is the same as a standard one.
                Dim ResultInheritCustom = (From p In ResultInherit3
                                             Group Join q In RoledataCustom On p.ReportNo Equals q.ReportNo Into grp = Group
                                             From r In grp
                                             Group Join s In Db.ReportCategories On p.ReportCategoryNo Equals s.ReportCategoryNo Into grp2 = Group
                                             From a In grp2
                                             Where r.RoleNo = RoleNo
                                             Order By p.ReportName
                                             Select New RoleReportInherit With {.IsChecked = True, .ReportCategoryName = a.ReportCategoryName, .ReportName = p.ReportName, .ReportNo = p.ReportNo, .ReportType = 2, .RoleNo = RoleNo}).ToList

                Dim ResultInherit4 = (From p In Db.CustomReports
                                             Where RoledataCustom.Where(Function(q) q.RoleNo = RoleNo).Select(Function(q) q.ReportNo).Contains(p.ReportNo) = False
                                             Group Join q In Db.ReportCategories On p.ReportCategoryNo Equals q.ReportCategoryNo Into grp2 = Group
                                             From a In grp2
                                             Order By p.ReportName
                                             Select New RoleReportInherit With {.IsChecked = False, .ReportCategoryName = a.ReportCategoryName, .ReportName = p.ReportName, .ReportNo = p.ReportNo, .ReportType = 2, .RoleNo = RoleNo}).ToList

                ' The sort key is the category name joined directly to the report name, so "Sales"
                ' and "Daily" sort as "SalesDaily".
                ResultInherit = ResultInherit.Union(ResultInheritCustom).Union(ResultInherit4).Union(ResultInherit2.ToList).OrderBy(Function(p) p.ReportCategoryName + p.ReportName).ToList

                ' Complete is reached only if every query succeeds. If an exception occurs, the
                ' scope is disposed without completing and the exception propagates.
                scope.Complete()
            End Using
            Db.Dispose()
        End Using
        Return ResultInherit
    End Function

#End Region

#End Region

End Class
End Namespace
