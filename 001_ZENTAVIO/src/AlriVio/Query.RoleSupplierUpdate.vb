' Builds the supplier checklist for one role: suppliers linked to the role come back checked, all
' others unchecked, merged into one list sorted by supplier name. Both reads share one data
' context inside a transaction scope whose option, isolation level, transaction and timeout come
' from class fields.
Imports System.Data.SqlClient
Imports System.Transactions
Imports IxroRel.AdoNetOOP
Imports IxroRel.ComputerInfo
Imports IxroRel.Reporting
Imports IxroRel.Utility
Imports IxroRel.Validation


Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "User Role Relation"

    Public Function CreateRoleSupplierUpdate(ByVal RoleNo As Integer) As List(Of RoleSupplierInherit)
        Dim newRoleSupplier As List(Of RoleSupplierInherit) = Nothing
        Using _db As New BisDataContext(_SQLCon)
            Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' The queries only read, so change tracking is switched off.
                _db.ObjectTrackingEnabled = False
                _db.Transaction = _Transac
                _db.CommandTimeout = _TimeOut
                ' Only suppliers with a RoleSuppliers row for RoleNo reach the Select, so each row
                ' here is checked; RoleNo stays unset on these items.
                newRoleSupplier = (From p In _db.Suppliers
                                   Group Join a In _db.RoleSuppliers On p.SupplierNo Equals a.SupplierNo Into grp1 = Group
                                   From b In grp1
                                   Where b.RoleNo = RoleNo
                                   Order By p.SupplierName
                                   Select New RoleSupplierInherit With {.SupplierID = p.SupplierID, .SupplierNo = p.SupplierNo, .SupplierName = p.SupplierName, .IsChecked = (If(b Is Nothing, False, True))}).ToList
                ' The complement: suppliers with no row for RoleNo, so neither list shares a
                ' SupplierNo with the other.
                Dim OldRoleSupplier As List(Of RoleSupplierInherit) = (From p In _db.Suppliers
                                                                       Where (From q In _db.RoleSuppliers
                                                                              Where q.RoleNo = RoleNo
                                                                              Select q.SupplierNo).Contains(p.SupplierNo) = False
                                                                       Order By p.SupplierName
                                                                       Select New RoleSupplierInherit With {.IsChecked = False, .SupplierName = p.SupplierName, .SupplierID = p.SupplierID, .SupplierNo = p.SupplierNo, .RoleNo = RoleNo}).ToList
                ' Re-sorting is needed because two separately sorted lists are not sorted once
                ' combined.
                newRoleSupplier = (From p In newRoleSupplier.Union(OldRoleSupplier.ToList)
                                   Order By p.SupplierName).ToList
                scope.Complete()
            End Using
            _db.Dispose()
        End Using

        Return newRoleSupplier
    End Function

#End Region


End Class

End Namespace
