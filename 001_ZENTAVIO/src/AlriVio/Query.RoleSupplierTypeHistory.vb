' Builds a checklist of every supplier type for one role: types that the supplied role data links
' to that role come out checked, and all others come out unchecked. Both sets are read from the
' data context's SupplierTypes inside a transaction scope, then merged and sorted by supplier type
' name.
Imports ZENTAVIO.SQLServer
Imports Newtonsoft.Json
Imports System.Transactions

Namespace AlriVio

Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Create Function"

    Public Function CreateRoleSupplierTypeUpdate(ByVal RoleNo As Integer, ByVal RoleData As List(Of RoleSupplierType)) As List(Of RoleSupplierTypeInherit)
        Dim Hasil As List(Of RoleSupplierTypeInherit) = Nothing
        Using DC As New ZentavioDataContext(_SQLCon)
            Using TS As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                With DC
                    .ObjectTrackingEnabled = False
                    .Transaction = _Transac
                    .CommandTimeout = _TimeOut
                    ' Only RoleData entries whose RoleNo equals the parameter count here, so links
                    ' belonging to other roles in the same list are ignored.
                    Dim mSupplierType As List(Of SupplierType) = (From p In .SupplierTypes _
                                             Where (From q In RoleData Where q.RoleNo = RoleNo Select q.SupplierTypeNo).Contains(p.SupplierTypeNo) _
                                             Order By p.SupplierTypeName _
                                             Select p).ToList

                    ' The join keeps rows for RoleNo only. With RoleNo 5 and RoleData (5,2),(7,3),
                    ' type 2 comes out checked.
                    Hasil = (From p In mSupplierType _
                             Group Join q In RoleData On p.SupplierTypeNo Equals q.SupplierTypeNo Into ListSupplierType = Group _
                             From Supp In ListSupplierType _
                             Where Supp.RoleNo = RoleNo _
                             Order By p.SupplierTypeName _
                             Select New RoleSupplierTypeInherit With {.IsChecked = True,
                                    .RoleNo = Supp.RoleNo,
                                    .SupplierTypeNo = Supp.SupplierTypeNo,
                                    .SupplierTypeName = p.SupplierTypeName
                            }).ToList

                    ' This is the complement of the first query: each remaining type is unchecked
                    ' and gets the requested RoleNo. In the example above, types 1 and 3 land here
                    ' with RoleNo 5.
                    Dim HasilOther As List(Of RoleSupplierTypeInherit) = (From p In .SupplierTypes _
                        Where Not (From q In RoleData Where q.RoleNo = RoleNo Select q.SupplierTypeNo).Contains(p.SupplierTypeNo) _
                        Order By p.SupplierTypeName _
                        Select New RoleSupplierTypeInherit With {.IsChecked = False,
                            .SupplierTypeName = p.SupplierTypeName,
                            .SupplierTypeNo = p.SupplierTypeNo,
                            .RoleNo = RoleNo
                    }).ToList

                    ' Union merges the two lists, and the merged list is then sorted again by
                    ' name.
                    Hasil = Hasil.Union(HasilOther.ToList).OrderBy(Function(p) p.SupplierTypeName).ToList
                End With
                ' Without Complete, the scope is not marked as successful when it is disposed.
                TS.Complete()
            End Using
            DC.Dispose()
        End Using
        Return Hasil
    End Function


#End Region

End Class
End Namespace
