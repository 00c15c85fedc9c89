' Builds the product list for expanding a role: every leaf product (TotalChild = 0) is returned
' once as assigned or unassigned, merged and sorted by ProductNo. Assigned products come from the
' role's entries in Roledata and unassigned ones from the remaining leaf products, both read
' inside one transaction scope on the shared connection.
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Data.SqlClient


Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Expand Role"
    ' Untuk Expand Role
    Public Function CreateRoleProductUpdate(RoleNo As Integer, Roledata As List(Of RoleProduct)) As List(Of RoleProductInherit)
        Dim AllDataProduct As List(Of RoleProductInherit) = Nothing
        Using db As New BisDataContext(Me._SQLCon)
            Using scope As New Transactions.TransactionScope(Me._ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = Me._OtherIsoLevel})
                With db
                    ' Tracking is off because rows are only read and projected into new objects.
                    .ObjectTrackingEnabled = False
                    .Transaction = Me._Transac
                    .CommandTimeout = Me._TimeOut
                    ' The local ProductNo list for RoleNo is sent to SQL as an IN filter; with no
                    ' matching entries this is empty.
                    Dim qTop = (From p In db.Products Where (From q In Roledata Where q.RoleNo = RoleNo Select q.ProductNo).Contains(p.ProductNo) And p.TotalChild = 0 Order By p.ProductName Select p).ToList
                    ' The in-memory join repeats a product once per matching Roledata entry, so
                    ' duplicate entries for one product give duplicate rows.
                    Dim tempData = (From p In qTop
                                    Group Join q In Roledata On p.ProductNo Equals q.ProductNo Into Group
                                    From q In Group
                                    Where q.RoleNo = RoleNo).OrderBy(Function(q) q.p.ProductNo)
                    AllDataProduct = (From d In tempData
                                         Select New RoleProductInherit With {.IsChecked = False,
                                                                                     .ProductID = d.p.ProductID,
                                                                                     .ProductNo = d.p.ProductNo,
                                                                                     .ProductName = d.p.ProductName}).ToList
                    ' The complement of qTop; if Roledata holds nothing for RoleNo, this is every
                    ' leaf product.
                    Dim qTopOut = (From p In db.Products Where (From q In Roledata Where q.RoleNo = RoleNo Select q.ProductNo).Contains(p.ProductNo) = False And p.TotalChild = 0 Order By p.ProductName
                                                                            Select New RoleProductInherit With {.IsChecked = False,
                                                                                     .ProductID = p.ProductID,
                                                                                     .ProductNo = p.ProductNo,
                                                                                     .ProductName = p.ProductName}).ToList

                    ' Both halves carry IsChecked = False, so the flag does not mark which
                    ' products are already assigned.
                    AllDataProduct = (AllDataProduct.Union(qTopOut.ToList).OrderBy(Function(p) p.ProductNo)).ToList
                End With
                ' Without Complete, disposing the scope rolls back the ambient transaction.
                scope.Complete()
            End Using
            db.Dispose()
        End Using
        Return AllDataProduct
    End Function
#End Region

End Class
End Namespace
