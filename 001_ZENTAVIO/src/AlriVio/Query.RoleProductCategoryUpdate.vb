' Builds the category checklist for a role: every category comes back with a flag showing whether
' the role is linked to it. The method reads the linked and unlinked categories in two queries
' within one transaction scope, then joins the two lists and sorts them by category name.
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports IxroRel.Data.SQLClient
Imports System.Transactions
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Windows.Forms
Imports ZENTAVIO.AlriVio
Imports System.Math
Imports System.Drawing.Printing
Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
#Region "User And Role And Category Authorization"
    Public Function CreateRoleProductCategoryUpdate(RoleNo As Integer) As List(Of RoleProductCategoryInherit)
        Dim m_dt As List(Of RoleProductCategoryInherit) = Nothing
        Using bizDb As New ZentavioDataContext(_SQLCon)
            Using scope As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
                bizDb.ObjectTrackingEnabled = False
                bizDb.Transaction = _Transac
                bizDb.CommandTimeout = _TimeOut
                ' Each category that has a RoleCategories row for this role is marked checked;
                ' RoleNo is not set on these items.
                Dim m_RoleChecked = From p In bizDb.Categories
                                    Group Join b In bizDb.RoleCategories On p.CategoryNo _
                                    Equals b.CategoryNo Into grp1 = Group
                                    From b In grp1
                                    Where b.RoleNo = RoleNo
                                    Order By p.CategoryName
                                    Select New RoleProductCategoryInherit With {
                                        .CategoryNo = p.CategoryNo,
                                        .CategoryName = p.CategoryName,
                                        .IsChecked = If(b Is Nothing, False, True)
                                                }
                m_dt = m_RoleChecked.ToList
                ' Categories with no RoleCategories row for this role come back unchecked and
                ' carry the role number.
                Dim m_RoleUnChecked = From p In bizDb.Categories
                                      Where (From q In bizDb.RoleCategories Where q.RoleNo = RoleNo Select q.CategoryNo).Contains(p.CategoryNo) = False
                                      Order By p.CategoryName
                                      Select New RoleProductCategoryInherit With {
                                        .IsChecked = False,
                                        .CategoryName = p.CategoryName,
                                        .CategoryNo = p.CategoryNo,
                                        .RoleNo = RoleNo
                                               }
                Dim m_dt2 = m_RoleUnChecked.ToList

                ' The two lists are joined and sorted again by name. For example, with categories
                ' A, B and C and only B linked to the role, the result is A unchecked, B checked,
                ' C unchecked.
                m_dt = (From q In m_dt.Union(m_dt2.ToList)
                        Order By q.CategoryName).ToList

                ' The scope is marked complete only after both reads have finished.
                scope.Complete()
            End Using
            bizDb.Dispose()
        End Using
        Return m_dt
    End Function
#End Region
End Class
End Namespace
