' Builds the list of every report category for one role, with those already assigned to the role
' marked as checked and the rest unchecked.
Imports IxroRel.AdoNetOOP
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Data
Imports ZENTAVIO.VissimConverter
Imports System.Web
Imports ZENTAVIO.AlriVio.Resources
Imports System.Text.RegularExpressions
Imports System.Xml.Serialization
Imports System.Transactions

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Inheritance Function"

    ''' <summary>
    ''' Only Roledata entries whose RoleNo equals RoleNo count; other entries are ignored. With an
    ''' empty list, every category comes back unchecked. For categories A, B and C, with role 5
    ''' holding only B, the result is A unchecked, B checked, C unchecked.
    ''' </summary>
    Public Function CreateRoleReportCategoryUpdate(RoleNo As Integer, Roledata As List(Of RoleReportCategory)) As List(Of RoleReportCategoryInherit)
        Dim result As List(Of RoleReportCategoryInherit) = Nothing
        Using ZentavioDB As New ZentavioDataContext(_SQLCon)
            ' Both reads run inside one transaction scope, so the checked and unchecked halves
            ' come from the same transactional view under the configured isolation level and
            ' shared timeout.
            Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ZentavioDB.ObjectTrackingEnabled = False
                ZentavioDB.Transaction = _Transac
                ZentavioDB.CommandTimeout = _TimeOut
                ' The role's categories are read from the database and turned into a list first,
                ' so the join with Roledata runs in memory. The group join followed by From q In
                ' categories works as an inner join: a Roledata number with no matching category
                ' is dropped, and a number repeated in Roledata yields one row per repeat.
                result = (From p In Roledata
                          Group Join q In (From p In ZentavioDB.ReportCategories.Where(Function(p) Roledata.Where(Function(q) q.RoleNo = RoleNo).Select(Function(q) q.ReportCategoryNo).Contains(p.ReportCategoryNo)).OrderBy(Function(p) p.ReportCategoryName)).ToList On p.ReportCategoryNo Equals q.ReportCategoryNo Into categories = Group
                          From q In categories
                          Where p.RoleNo = RoleNo
                          Order By q.ReportCategoryName
                          Select New RoleReportCategoryInherit With {
                                                                        .RoleNo = p.RoleNo,
                                                                        .ReportCategoryNo = p.ReportCategoryNo,
                                                                        .ReportCategoryName = q.ReportCategoryName,
                                                                        .IsChecked = True
                                                                    }).ToList
                ' This is the complement of the first query, the categories not assigned to the
                ' role. RoleNo is filled from the parameter because these rows have no Roledata
                ' entry.
                Dim result2 = (From p In ZentavioDB.ReportCategories.Where(Function(p) Roledata.Where(Function(q) q.RoleNo = RoleNo).Select(Function(q) q.ReportCategoryNo).Contains(p.ReportCategoryNo) = False).OrderBy(Function(p) p.ReportCategoryName) Select New RoleReportCategoryInherit With {
                                                                                                                                                                                                                           .IsChecked = False,
                                                                                                                                                                                                                           .ReportCategoryNo = p.ReportCategoryNo,
                                                                                                                                                                                                                           .ReportCategoryName = p.ReportCategoryName,
                                                                                                                                                                                                                           .RoleNo = RoleNo
                                                                                                                                                                                                                       }).ToList
                ' Each half is sorted on its own, so the combined list is sorted again by name to
                ' interleave checked and unchecked rows.
                result = result.Union(result2.ToList).OrderBy(Function(p) p.ReportCategoryName).ToList
                scope.Complete()
            End Using
            ZentavioDB.Dispose()
        End Using

        ' When no exception occurs, the returned list is never Nothing, though it may be empty if
        ' there are no categories.
        Return result
    End Function


#End Region


End Class
End Namespace
