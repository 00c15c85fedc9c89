' Builds the supplier checklist for one role. Every supplier in the database is returned once,
' sorted by SupplierName. IsChecked is True when RoleData holds a row for that role and supplier,
' and False otherwise. Both database reads run on the shared connection and transaction settings
' inherited from the base framework.
Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework



    ''' <summary>
    ''' Only RoleData rows whose RoleNo equals RoleNo count, so rows for other roles are ignored.
    ''' For example, with RoleNo 5 and RoleData rows (5,10), (5,20) and (6,30), suppliers 10 and 20
    ''' come back checked and 30 unchecked. If no row matches, every supplier is unchecked.
    ''' </summary>
    Public Function CreateRoleSupplierUpdate(ByVal RoleNo As Integer, ByVal RoleData As List(Of RoleSupplier)) As List(Of RoleSupplierInherit)
        Dim Response As List(Of RoleSupplierInherit) = Nothing
        Using Context As New BisDataContext(_SQLCon)
            Using scope As New System.Transactions.TransactionScope(_ScopeOption, New System.Transactions.TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
                ' The entities are only read and projected, so change tracking is switched off.
                Context.ObjectTrackingEnabled = False
                Context.Transaction = _Transac
                Context.CommandTimeout = _TimeOut

                ' The in-memory list of supplier numbers for this role filters the Suppliers
                ' table, giving the suppliers that will be marked checked.
                Dim ExistingData = (From p In Context.Suppliers
                                      Where ((From q In RoleData Where q.RoleNo = RoleNo).Select(Function(q) q.SupplierNo).Contains(p.SupplierNo)) = True
                                      Order By p.SupplierName Select p).ToList


                ' Keeping only non-Nothing j turns the group join into an inner join. A supplier
                ' matching several RoleData rows of this role appears once, with SupplierNo and
                ' RoleNo set.
                Response =
                    (From ld In (From p In ExistingData
                                Group Join q In (From x In RoleData Where x.RoleNo = RoleNo) On p.SupplierNo Equals q.SupplierNo
                                Into r = Group
                                Let j = r.FirstOrDefault()
                                Select p, r, j)
                        Where ld.j IsNot Nothing).OrderBy(Function(p) p.p.SupplierName).Select(Function(p) New RoleSupplierInherit With {
                                                                                                    .IsChecked = True, _
                                                                                                    .SupplierName = p.p.SupplierName, _
                                                                                                    .SupplierID = p.p.SupplierID, _
                                                                                                    .SupplierNo = p.p.SupplierNo, _
                                                                                                    .RoleNo = RoleNo
                }).ToList

                ' This is the exact complement of ExistingData, so each supplier falls in only one
                ' of the two lists.
                Dim NewData = (From p In Context.Suppliers
                              Where ((From q In RoleData Where q.RoleNo = RoleNo).Select(Function(q) q.SupplierNo).Contains(p.SupplierNo)) = False
                              Order By p.SupplierName Select New RoleSupplierInherit With {
                                                                                                    .IsChecked = False, _
                                                                                                    .SupplierName = p.SupplierName, _
                                                                                                    .SupplierID = p.SupplierID, _
                                                                                                    .SupplierNo = p.SupplierNo, _
                                                                                                    .RoleNo = RoleNo
                }).ToList

                ' The two lists do not overlap, so Union here simply merges them before the final
                ' sort by name.
                Response = (From e In Response.Union(NewData.ToList) Order By e.SupplierName).ToList

                ' Completing the scope lets it end normally instead of rolling back when it is
                ' disposed.
                scope.Complete()
            End Using
            Context.Dispose()
        End Using

        Return Response
    End Function


End Class
End Namespace
