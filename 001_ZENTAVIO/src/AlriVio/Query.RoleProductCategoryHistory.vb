' Builds lists of categories for role screens, with every entry starting unchecked. Each method
' opens its own data context on the shared connection and runs its query inside a transaction
' scope, using the scope option, isolation level, transaction and timeout kept by the base class.
' The role method first gathers the categories named by the caller's rows for that role. It then
' adds every other category, so the list spans the whole category table, sorted by name.
Imports System.Linq.Dynamic
Imports System.Linq.Expressions
Imports System.Transactions
Imports ZENTAVIO.AlriVio
Imports System.Data.Linq.SqlClient


Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

    ''' <summary>
    ''' Only the RoleData rows whose RoleNo equals the RoleNo argument are used; rows for other
    ''' roles are ignored.
    ''' </summary>
    Public Function CreateRoleProductCategoryUpdate(ByVal RoleNo As Integer, ByVal RoleData As List(Of RoleCategory)) As List(Of RoleProductCategoryInherit)
        Dim _Result As List(Of RoleProductCategoryInherit) = Nothing

        Using _DB As New ZentavioDataContext(_SQLCon)
            Using _TSC As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})

                With _DB
                    ' Tracking is off because the rows are only read and projected, never
                    ' submitted back.
                    .ObjectTrackingEnabled = False
                    .Transaction = _Transac
                    .CommandTimeout = _TimeOut

                    ' The in-memory RoleData list is used inside the database query, where LINQ to
                    ' SQL turns Contains into an IN list of CategoryNo values.
                    Dim _ListParentCategory As List(Of Category) =
                (From p In .Categories
                Where (From q As RoleCategory In RoleData
                       Where q.RoleNo = RoleNo
                       Select q.CategoryNo).Contains(p.CategoryNo)
                Order By p.CategoryName
                Select p).ToList

                    'ADD PARENT YG GA PUNYA CHILD
                    'Node yang ada ChildNya
                    _Result = (From p In _ListParentCategory Group Join q As RoleCategory In RoleData
                       On p.CategoryNo Equals q.CategoryNo Into grB = Group
                       From ls As RoleCategory In grB.DefaultIfEmpty
                       Where ls.RoleNo = RoleNo
                       Order By p.CategoryName
                       Select New RoleProductCategoryInherit With {.IsChecked = False, .CategoryName = p.CategoryName, .CategoryNo = p.CategoryNo, .RoleNo = RoleNo}).ToList
                    'Node Yang tidak Ada ChildNya
                    Dim _ListParentWithoutChilds As List(Of RoleProductCategoryInherit) =
                                    (From p In .Categories
                                     Where (From q As RoleCategory In RoleData
                                            Where q.RoleNo = RoleNo
                                            Select q.CategoryNo).Contains(p.CategoryNo) = False
                                     Order By p.CategoryName
                                     Select New RoleProductCategoryInherit With {.IsChecked = False, .CategoryName = p.CategoryName, .CategoryNo = p.CategoryNo, .RoleNo = RoleNo}).ToList

                    ' The join gives one entry for each matching RoleData row, so a category
                    ' listed twice for the role appears twice. Union merges in the unassigned
                    ' categories before sorting by name; for example, assigned Bread plus
                    ' unassigned Apple gives Apple, Bread.
                    _Result = (From n In _Result.Union(_ListParentWithoutChilds.ToList)
                                Order By n.CategoryName).ToList
                End With
                ' Completing the scope before it is disposed keeps it from rolling back; an
                ' exception skips this call.
                _TSC.Complete()
            End Using
            _DB.Dispose()
        End Using

        Return _Result
    End Function

    Public Function CreateRoleKitchenCategory() As List(Of RoleKitchenCategoryinherit)
        Dim _Result As List(Of RoleKitchenCategoryinherit) = Nothing
        Using _DB As New ZentavioDataContext(_SQLCon)
            Using _TSC As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                With _DB
                    .ObjectTrackingEnabled = False
                    .Transaction = _Transac
                    .CommandTimeout = _TimeOut
                    ' Gives one entry per category row, ordered by CategoryName, each with
                    ' IsChecked False.
                    _Result =
                        (From p In .Categories
                         Order By p.CategoryName
                         Select New RoleKitchenCategoryinherit With {.CategoryNo = p.CategoryNo, .CategoryName = p.CategoryName, .IsChecked = False}).ToList()
                End With
                _TSC.Complete()
            End Using
            _DB.Dispose()
        End Using

        Return _Result
    End Function

End Class
End Namespace
