' Builds a role's list of leaf products (TotalChild of zero), each flagged by whether the role is
' linked to it. Two read-only LINQ to SQL queries run in one transaction scope, using the class's
' shared connection, transaction, isolation level and timeout. Their results are merged and sorted
' by product number.
Option Explicit On
Option Strict On


Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.Core.ZentavioEnum
Imports ZENTAVIO.VCK
Imports System.Data
Imports System.Data.Linq
Imports System.Transactions
Imports IxroRel.AdoNetOOP.SQLCompare.OPCompare
Imports IxroRel.AdoNetOOP.SQLFramework

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

    Public Function CreateRoleProductUpdate(ByVal RoleNo As Integer) As List(Of RoleProductInherit)
        Dim objList As List(Of RoleProductInherit) = Nothing

        Using _db As New ZentavioDataContext(_SQLCon)
            Using objTransScope As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking must be switched off before this context runs its first query; the
                ' results are only read and never submitted.
                _db.ObjectTrackingEnabled = False
                _db.Transaction = _Transac
                _db.CommandTimeout = _TimeOut
                ' Leaf products that have a RoleProducts row for RoleNo, marked checked.
                objList = (From p In _db.Products
                           Group Join q In _db.RoleProducts
                    On p.ProductNo Equals q.ProductNo
                    Into grp1 = Group
                           From b In grp1
                           Where b.RoleNo = RoleNo And p.TotalChild = 0
                           Order By p.ProductName
                           Select New RoleProductInherit() With
                                 {.ProductID = p.ProductID,
                                  .ProductNo = p.ProductNo,
                                  .ProductName = p.ProductName,
                                  .IsChecked = If(b Is Nothing, False, True)}).ToList()
                ' Leaf products with no RoleProducts row for RoleNo, marked unchecked, so the two
                ' queries together cover every leaf product.
                Dim objList2 = (From p In _db.Products
                                Where Not _
                                        (From q In _db.RoleProducts
                                         Where q.RoleNo = RoleNo
                                         Select q.ProductNo).Contains(p.ProductNo) _
                                         And p.TotalChild = 0
                                Order By p.ProductName
                                Select New RoleProductInherit() With
                                      {.IsChecked = False,
                                       .ProductID = p.ProductID,
                                       .ProductNo = p.ProductNo,
                                       .ProductName = p.ProductName}).ToList()
                ' Sorting by ProductNo replaces each query's ProductName order; for example,
                ' ProductNo 3 from the first list and 1 from the second end up as 1, 3.
                objList = objList.Union(objList2.ToList).OrderBy(Function(i) i.ProductNo).ToList()
                ' Completing the scope before it is disposed lets the transaction commit instead
                ' of rolling back.
                objTransScope.Complete()
            End Using
            _db.Dispose()
        End Using

        Return objList
    End Function

End Class

End Namespace
