' Builds a per-role category checklist. Categories that RoleData assigns to the given role come
' back checked, and every other category comes back unchecked. The two sets are merged and sorted
' by name, inside a transaction scope that uses the connection, transaction, isolation and timeout
' fields the class shares.
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports System.Web
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Linq.Expressions
Imports System.Runtime.CompilerServices

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "CRUD"

#Region "RoleKitchenCategory"

    Public Function CreateRoleKitchenCategoryUpdate(RoleNo As Integer, RoleData As List(Of RoleKitchenCategory)) As List(Of RoleKitchenCategoryinherit)
        Dim _Result As List(Of RoleKitchenCategoryinherit) = Nothing

        Using _DB As New ZentavioDataContext(_SQLCon), _Scope As New System.Transactions.TransactionScope(_ScopeOption, New System.Transactions.TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
            ' The data is only read here, so change tracking is switched off.
            _DB.ObjectTrackingEnabled = False
            _DB.Transaction = _Transac
            _DB.CommandTimeout = _TimeOut

            ' The category numbers RoleData holds for this role go into the SQL query as a local
            ' list, so empty RoleData yields no checked rows.
            Dim CatList = (From p In _DB.Categories
                           Where (From q In RoleData Where q.RoleNo = RoleNo Select q.CategoryNo).Contains(p.CategoryNo)
                           Order By p.CategoryName
                           Select p).ToList

            ' Joins back to RoleData to take RoleNo; duplicate entries in RoleData for one
            ' category give duplicate checked rows.
            _Result = (From m In CatList
                       Group Join n In RoleData On m.CategoryNo Equals n.CategoryNo Into Subtable = Group
                       From p In Subtable
                       Where p.RoleNo = RoleNo
                       Order By m.CategoryName
                       Select New RoleKitchenCategoryinherit With {.IsChecked = True,
                           .CategoryName = m.CategoryName,
                           .CategoryNo = m.CategoryNo,
                           .RoleNo = p.RoleNo}).ToList

            ' Uses the negated membership test, so no category lands in both sets.
            Dim addroleKitchen = (From p In _DB.Categories
                                  Where (From q In RoleData Where q.RoleNo = RoleNo Select q.CategoryNo).Contains(p.CategoryNo) = False
                                  Order By p.CategoryName
                                  Select New RoleKitchenCategoryinherit With {.IsChecked = False,
                                      .CategoryName = p.CategoryName,
                                      .CategoryNo = p.CategoryNo,
                                      .RoleNo = RoleNo}).ToList

            ' Union joins the two sets, and the combined list is sorted again by name.
            _Result = _Result.Union(addroleKitchen.ToList).OrderBy(Function(m) m.CategoryName).ToList

            _Scope.Complete()
        End Using

        Return _Result

    End Function

#End Region

#End Region

End Class
End Namespace
