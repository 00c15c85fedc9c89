' Reads the supplier types linked to a role through RoleSupplierTypes, then the supplier types not
' linked to it, and merges both into one list sorted by name. Both reads run inside a transaction
' scope on the class's shared connection, transaction, timeout and isolation level, with change
' tracking off.
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports Newtonsoft.Json
Imports System.Data.Linq
Imports System.Web.HttpContext
Imports System.Data.SqlClient
Imports ZENTAVIO.ZENTAVIOBusinessObject
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.CommonFunction
Imports ZENTAVIO.Constant
Imports System.Transactions

Namespace AlriVio
    Partial Public Class Query
        Inherits IxroRel.AdoNetOOP.SQLFramework

        ''' <summary>
        ''' Linked types carry IsChecked True and unlinked ones IsChecked False plus RoleNo. For
        ''' example, with A and C linked and B not, the result is A (checked), B (unchecked), C
        ''' (checked).
        ''' </summary>
        Public Function CreateRoleSupplierTypeUpdate(ByVal RoleNo As Integer) As List(Of RoleSupplierTypeInherit)
            Dim tTRoleSupplierTypeInherit As List(Of RoleSupplierTypeInherit) = Nothing
            Using db As New ZentavioDataContext(_SQLCon)
                Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                    ' Nothing is submitted, so change tracking is not needed; it must be switched
                    ' off before the first query runs.
                    db.ObjectTrackingEnabled = False
                    db.Transaction = _Transac
                    db.CommandTimeout = _TimeOut
                    ' Flattening grp1 without a default keeps only supplier types that have a
                    ' RoleSupplierTypes row for RoleNo; this list leaves RoleNo unset.
                    tTRoleSupplierTypeInherit = (
                                        From p In db.SupplierTypes
                                        Group Join b In db.RoleSupplierTypes On p.SupplierTypeNo Equals b.SupplierTypeNo Into grp1 = Group
                                        From b In grp1
                                        Where b.RoleNo = RoleNo
                                        Order By p.SupplierTypeName
                                        Select New RoleSupplierTypeInherit With {.SupplierTypeNo = p.SupplierTypeNo,
                                                                                 .SupplierTypeName = p.SupplierTypeName,
                                                                                 .IsChecked = If(b Is Nothing, False, True)}).ToList
                    ' The NOT IN subquery selects exactly the supplier types the first query left
                    ' out, so the two lists share no SupplierTypeNo.
                    Dim tTSupplierType As List(Of RoleSupplierTypeInherit) = (
                                    From p In db.SupplierTypes
                                    Where (From q In db.RoleSupplierTypes
                                    Where q.RoleNo = RoleNo
                                    Select q.SupplierTypeNo).Contains(p.SupplierTypeNo) = False
                                    Order By p.SupplierTypeName
                                    Select New RoleSupplierTypeInherit With {.IsChecked = False,
                                                                             .SupplierTypeName = p.SupplierTypeName,
                                                                             .SupplierTypeNo = p.SupplierTypeNo,
                                                                             .RoleNo = RoleNo}).ToList
                    ' Sorting again after Union puts both lists into a single name order.
                    tTRoleSupplierTypeInherit = tTRoleSupplierTypeInherit.Union(tTSupplierType.ToList).OrderBy(Function(x) x.SupplierTypeName).ToList

                    ' Without Complete, disposing the scope rolls the transaction back.
                    scope.Complete()
                End Using
                db.Dispose()
            End Using
            Return tTRoleSupplierTypeInherit

        End Function
    End Class
End Namespace
