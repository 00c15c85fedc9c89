' Builds the lists used to assign reports to roles: one list of standard and custom reports with
' their category names, and one list of report categories. Both methods open a BisDataContext on
' the shared connection inside a TransactionScope. The scope option, isolation level, transaction
' and timeout come from shared fields of Query. Every item starts unchecked, so the selection is
' left to the caller.
Imports System.Data.SqlClient
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Transactions '--Add References System.Transactions

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework


#Region "Report roles"
    ''' <summary>
    ''' Returns each report that has a matching category, with standard ones tagged ReportType 1 and
    ''' custom ones tagged 2, so callers can tell which table an entry came from.
    ''' </summary>
    Public Function CreateRoleReport() As List(Of RoleReportInherit)
        Dim result As List(Of RoleReportInherit) = Nothing
        Using context As New BisDataContext(_SQLCon)

            Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})

                context.ObjectTrackingEnabled = False '--set false to Improve query performance
                context.Transaction = _Transac
                context.CommandTimeout = _TimeOut

                ' Group Join followed by From a In grp1 acts as an inner join, so a report whose
                ' ReportCategoryNo matches no category is left out.
                result = (From p In context.Reports
                          Group Join a In context.ReportCategories
                          On p.ReportCategoryNo Equals a.ReportCategoryNo Into grp1 = Group
                          From a In grp1
                          Order By p.ReportName
                          Select New RoleReportInherit With {.ReportNo = p.ReportNo,
                                                             .ReportName = p.ReportName,
                                                             .ReportCategoryName = a.ReportCategoryName,
                                                             .ReportType = 1,
                                                             .IsChecked = False}).ToList

                Dim result2 = (From p In context.CustomReports
                               Group Join a In context.ReportCategories
                               On p.ReportCategoryNo Equals a.ReportCategoryNo Into grp1 = Group
                               From a In grp1
                               Order By p.ReportName
                               Select New RoleReportInherit With {.ReportNo = p.ReportNo,
                                                                  .ReportName = p.ReportName,
                                                                  .ReportCategoryName = a.ReportCategoryName,
                                                                  .ReportType = 2,
                                                                  .IsChecked = False}).ToList

                ' Union appends result2 after result and drops items that compare equal, so names
                ' are sorted only within each source: a custom report named A still comes after a
                ' standard report named Z.
                result = result.Union(result2).ToList

                ' Completing the scope before it is disposed stops the transaction from rolling
                ' back; without it, an enclosing transaction would be aborted too.
                scope.Complete()
            End Using
            context.Dispose()
        End Using
        Return result
    End Function
    ''' <summary>
    ''' Lists every category alphabetically by name, whether or not any report uses it.
    ''' </summary>
    Public Function CreateRoleReportCategory() As List(Of RoleReportCategoryInherit)
        Dim result As List(Of RoleReportCategoryInherit) = Nothing
        Using context As New BisDataContext(_SQLCon)

            Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})

                context.ObjectTrackingEnabled = False '--set false to Improve query performance
                context.Transaction = _Transac
                context.CommandTimeout = _TimeOut

                result = (From p In context.ReportCategories
                          Order By p.ReportCategoryName
                          Select New RoleReportCategoryInherit With {.ReportCategoryNo = p.ReportCategoryNo,
                                                                     .ReportCategoryName = p.ReportCategoryName,
                                                                     .IsChecked = False}).ToList

                ' These reads change nothing, but leaving Complete out would still roll back the
                ' scope.
                scope.Complete()
            End Using
            context.Dispose()
        End Using
        Return result
    End Function

#End Region

End Class
End Namespace
