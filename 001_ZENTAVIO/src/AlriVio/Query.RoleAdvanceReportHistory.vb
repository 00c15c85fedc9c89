' Builds the advance-report list for one role. It reads advance reports inside a transaction scope
' and matches them against the RoleData rows for RoleNo. Matched reports and all other reports are
' merged and sorted by name, each carrying RoleNo and IsChecked = False.
Imports System.Data.Linq.SqlClient
Imports System.Data.SqlClient
Imports IxroRel
Imports System.Text.RegularExpressions
Imports System.Transactions
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.ExcelManipulation
Imports CalcEngine
Imports IxroRel.AdoNetOOP
Imports System.Data.Linq
Imports System.Reflection.Emit
Imports IxroRel.ObjectMapping
Imports Newtonsoft.Json

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    Public Function CreateRoleAdvanceReportUpdate(ByVal RoleNo As Integer, ByVal RoleData As List(Of RoleAdvanceReport)) As List(Of RoleAdvanceReportInherit)
        Dim Result As List(Of RoleAdvanceReportInherit) = Nothing

        Using DbData As New ZentavioDataContext(_SQLCon)
            ' The scope option and isolation level come from shared class fields, and the context
            ' is bound to the shared _Transac before any query runs.
            Using Scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})

                'Sets dbcontext properties
                DbData.ObjectTrackingEnabled = False
                DbData.Transaction = _Transac
                DbData.CommandTimeout = _TimeOut


                'Get AdvanceReport that is in the current role data
                Dim ResultAllData As List(Of AdvanceReport) = (From p In DbData.AdvanceReports Where (From q In RoleData Where q.RoleNo = RoleNo Select q.AdvanceReportNo).Contains(p.AdvanceReportNo) Order By p.AdvanceReportNo Select p).ToList

                'Get RoleAdvanceReport In Current Role
                Result = (From p In ResultAllData Group Join q In RoleData On p.AdvanceReportNo Equals q.AdvanceReportNo Into qGroup = Group From q In qGroup.DefaultIfEmpty Where CBool(q.RoleNo = RoleNo) Order By p.AdvanceReportNo Select New RoleAdvanceReportInherit With {.IsChecked = False, .ReportName = p.AdvanceReportName, .AdvanceReportNo = p.AdvanceReportNo, .RoleNo = RoleNo}).ToList

                'Diluar defaultnya kelebihan datanya (datanya ga di input lewat interface ibis)
                Dim ResultOutDefault As List(Of RoleAdvanceReportInherit) = (From p In DbData.AdvanceReports Where (From q In RoleData Where q.RoleNo = RoleNo Select q.AdvanceReportNo).Contains(p.AdvanceReportNo) = False Order By p.AdvanceReportNo Select New RoleAdvanceReportInherit With {.IsChecked = False, .ReportName = p.AdvanceReportName, .AdvanceReportNo = p.AdvanceReportNo, .RoleNo = RoleNo}).ToList

                ' Union removes duplicates only by the item type's own equality. Example: with
                ' reports 1, 2 and 3, and RoleData holding report 2 for this role, the first set
                ' gives 2 and the second gives 1 and 3. A report listed twice for the role in
                ' RoleData yields two joined rows.
                Result = (From p In Result.Union(ResultOutDefault.ToList) Order By p.ReportName).ToList

                Scope.Complete()

            End Using
            DbData.Dispose()
        End Using

        ' Result is reassigned inside the scope, so a normal return never yields Nothing.
        Return Result

    End Function

End Class


End Namespace
