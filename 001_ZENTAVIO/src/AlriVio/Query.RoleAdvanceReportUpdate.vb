' Builds the advance-report checklist for one role. Inside a transaction scope set from the
' inherited connection, scope option, isolation level, transaction and timeout fields, two
' read-only queries run: reports linked to the role come back checked, the rest unchecked, and the
' two lists are merged and sorted by name.
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq
Imports System.Transactions
Imports System.Dynamic
Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

    Function CreateRoleAdvanceReportUpdate(ByVal RoleNo As Integer) As List(Of RoleAdvanceReportInherit)
        Dim ListOfRoleAdvanceReport As List(Of RoleAdvanceReportInherit) = Nothing
        Using LinqToSqlContext As New BisDataContext(_SQLCon)
            Using TScope As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
                ' Change tracking is off because rows are only read and projected into new
                ' objects.
                LinqToSqlContext.ObjectTrackingEnabled = False
                LinqToSqlContext.Transaction = _Transac
                LinqToSqlContext.CommandTimeout = _TimeOut

                ' Filtering the joined group by RoleNo keeps only reports with a link row for this
                ' role, so IsChecked is True here.
                ListOfRoleAdvanceReport = (From p In LinqToSqlContext.AdvanceReports
                                           Group Join b In LinqToSqlContext.RoleAdvanceReports On p.AdvanceReportNo Equals b.AdvanceReportNo Into grp1 = Group
                                 From b In grp1 Where b.RoleNo = RoleNo Order By p.AdvanceReportNo Select New RoleAdvanceReportInherit With {.AdvanceReportNo = p.AdvanceReportNo, .ReportName = p.AdvanceReportName, .IsChecked = If(b Is Nothing, False, True), .RoleNo = RoleNo}).ToList()

                ' Reports missing from the role's link rows fill the unchecked half.
                Dim ListOfRoleAdvanceReportUnion = (From p In LinqToSqlContext.AdvanceReports
                            Where (From q In LinqToSqlContext.RoleAdvanceReports
                               Where q.RoleNo = RoleNo Select q.AdvanceReportNo).Contains(p.AdvanceReportNo) = False Order By p.AdvanceReportNo Select New RoleAdvanceReportInherit With {.IsChecked = False, .ReportName = p.AdvanceReportName, .AdvanceReportNo = p.AdvanceReportNo, .RoleNo = RoleNo}).ToList()
                ' Sorting by ReportName replaces the earlier number order.
                ListOfRoleAdvanceReport = (From p In ListOfRoleAdvanceReport.Union(ListOfRoleAdvanceReportUnion.ToList()) Order By p.ReportName Select p).ToList()
                ' Without Complete, disposing the scope rolls the transaction back.
                TScope.Complete()
            End Using
            LinqToSqlContext.Dispose()
        End Using
        Return ListOfRoleAdvanceReport
    End Function

End Class
End Namespace
