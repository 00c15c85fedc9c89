' Lists every category for one role with a flag showing whether the role is linked to it, reading
' Categories and RoleKitchenCategories inside one transaction scope. Linked and unlinked
' categories are fetched by separate queries, then merged and sorted by name.
Imports IxroRel.AdoNetOOP
Imports System.Linq
Imports System.Linq.Dynamic

Imports System.Data.SqlClient

Imports System.Xml.XPath
Imports System.Xml.Serialization

Imports System.Net.Mail


Imports System.Windows.Forms

Imports System.Transactions

Imports IxroRel
Namespace AlriVio

Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework


    Public Function CreateRoleKitchenCategoryUpdate(RoleNo As Integer) As List(Of RoleKitchenCategoryinherit)

        Dim result As List(Of RoleKitchenCategoryinherit) = Nothing

        Using _DataContex As New BisDataContext(_SQLCon)
            Using _TransScope As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
                    ' Change tracking is turned off because the rows are only read, never saved.
                    _DataContex.ObjectTrackingEnabled = False
                    _DataContex.Transaction = _Transac
                    _DataContex.CommandTimeout = _TimeOut

                    ' Rows here come only from categories that have a link for RoleNo, so each one
                    ' is marked checked; RoleNo is left unset on these rows.
                    result = (From p In _DataContex.Categories
                            Group Join x In (_DataContex.RoleKitchenCategories) On p.CategoryNo Equals x.CategoryNo Into grp1 = Group
                            From b In grp1
                            Where b.RoleNo = RoleNo
                            Order By p.CategoryName
                            Select New RoleKitchenCategoryinherit With {.CategoryNo = p.CategoryNo, .CategoryName = p.CategoryName, .IsChecked = If(b Is Nothing, False, True)}).ToList()


                    'tambah
                    Dim miss = (From p In _DataContex.Categories
                                Where (From q In _DataContex.RoleKitchenCategories
                                       Where q.RoleNo = RoleNo
                                       Select q.CategoryNo).
                                      Contains(p.CategoryNo) = False
                                Order By p.CategoryName
                                Select New RoleKitchenCategoryinherit With {.IsChecked = False, .CategoryName = p.CategoryName, .CategoryNo = p.CategoryNo, .RoleNo = RoleNo}).ToList()

                    ' Example: categories Apple, Bread and Cake with only Bread linked give Apple
                    ' unchecked, Bread checked and Cake unchecked, in that order.
                    result = result.Union(miss.ToList()).OrderBy(Function(x) x.CategoryName).ToList()

                    ' Without Complete, disposing the scope rolls the transaction back.
                    _TransScope.Complete()
            End Using
            _DataContex.Dispose()
        End Using
    Return result
End Function


End Class

End Namespace
