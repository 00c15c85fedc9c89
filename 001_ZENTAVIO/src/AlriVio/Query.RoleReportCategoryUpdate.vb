' Builds the full list of report categories for one role, with the role's assigned categories
' marked checked and every other category unchecked, sorted by name. Two read-only queries run on
' one data context inside a transaction scope, and their results are merged in memory.
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Linq
Imports System.Data.SqlClient
Imports System.Runtime.CompilerServices
Imports System.Transactions
Imports Microsoft.SqlServer.Management.Smo
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Procedure Declaration"

    Public Function CreateRoleReportCategoryUpdate(RoleNo As Integer) As List(Of RoleReportCategoryInherit)
        Dim lReportCategory As List(Of RoleReportCategoryInherit) = Nothing
        Using dbX As New ZentavioDataContext(_SQLCon)
            Using sqlTrans As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Entities are only read, so change tracking is turned off before either query
                ' runs.
                dbX.ObjectTrackingEnabled = False
                dbX.Transaction = _Transac
                dbX.CommandTimeout = _TimeOut

                ' Categories already assigned to the role, joined to their names.
                lReportCategory = (From p In dbX.RoleReportCategories
                                   Group Join b In dbX.ReportCategories On p.ReportCategoryNo Equals b.ReportCategoryNo
                                   Into grp1 = Group
                                   From b In grp1
                                   Where p.RoleNo = RoleNo
                                   Order By b.ReportCategoryName
                                   Select New RoleReportCategoryInherit With {
                                       .ReportCategoryNo = p.ReportCategoryNo,
                                       .ReportCategoryName = b.ReportCategoryName,
                                       .RoleNo = p.RoleNo,
                                       .IsChecked = If(b Is Nothing, False, True)
                            }).ToList


                ' Categories not assigned to the role, taking RoleNo from the argument. Example:
                ' categories A, B and C, with only B assigned, gives A and C here, both unchecked.
                Dim tmplReportCategory = (From p In dbX.ReportCategories
                                   Where (From q In dbX.RoleReportCategories
                                          Where q.RoleNo = RoleNo
                                          Select q.ReportCategoryNo).Contains(p.ReportCategoryNo) = False
                                   Order By p.ReportCategoryName
                                   Select New RoleReportCategoryInherit With {
                                       .IsChecked = False,
                                       .ReportCategoryNo = p.ReportCategoryNo,
                                       .ReportCategoryName = p.ReportCategoryName,
                                       .RoleNo = RoleNo
                            }).ToList
                ' The two lists are disjoint by category number, so the union adds the unassigned
                ' rows. Each list was sorted on its own, so the result is sorted again, giving A,
                ' B (checked), C.
                lReportCategory = (From p In lReportCategory.Union(tmplReportCategory.ToList)
                                   Order By p.ReportCategoryName).ToList
                ' Without Complete the scope rolls back when it is disposed.
                sqlTrans.Complete()
            End Using
            dbX.Dispose()
        End Using

        Return lReportCategory
    End Function

#End Region

End Class
End Namespace
