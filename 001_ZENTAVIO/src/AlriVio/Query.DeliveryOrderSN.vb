' Reads delivery-order serial numbers and owing supplier purchases through a LINQ to SQL data
' context, with one overload that filters an in-memory list instead. Each database method opens a
' new context on the class's connection and wraps the query in a TransactionScope built from the
' class's scope option and isolation level. It then attaches the shared transaction and timeout,
' materializes the rows with ToList inside the scope, and completes the scope before disposal.
Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

    Public Function SelectSerialNumberByDONo(ByVal DONo As String) As List(Of ProductSerialNumberInherit)
        Dim Result As List(Of ProductSerialNumberInherit) = Nothing

        Using DBX As New ZentavioDataContext(_SQLCon)
            Using Scope As New Transactions.TransactionScope _
                (_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Results are read-only; LINQ to SQL only accepts this setting before the context
                ' runs its first query.
                DBX.ObjectTrackingEnabled = False
                DBX.Transaction = _Transac
                DBX.CommandTimeout = _TimeOut
                ' The Group Join followed by From a In Group acts as an inner join, so order rows
                ' without a matching serial number are dropped. In the projection, a.p is the
                ' order row and a.a the serial row. DetailNo and Qty come from the order line, the
                ' rest from the serial record.
                Result = (From p In DBX.DeliveryOrderSNs
                          Group Join a In DBX.ProductSerialNumbers _
                          On p.ProductSerialNumberNo Equals a.ProductSerialNumberNo _
                          Into Group
                          From a In Group
                          Where p.DeliveryOrderNo = DONo).Select(Function(a) New ProductSerialNumberInherit() With
                                                                                 {
                                                                        .DetailNo = a.p.DeliveryOrderDetailNo,
                                                                        .ExpiredDate = a.a.ExpiredDate,
                                                                        .ProductNo = a.a.ProductNo,
                                                                        .ProductSerialNumberID = a.a.ProductSerialNumberID,
                                                                        .ProductSerialNumberNo = a.a.ProductSerialNumberNo,
                                                                        .Qty = a.p.Qty
                                                                    }).ToList
                ' The query has already run through ToList, so completing here keeps the scope
                ' from rolling back on disposal.
                Scope.Complete()
            End Using
        End Using

        Return Result
    End Function

    Public Function SelectVoucherByDODetailNo(ByVal DODetailNo As String) As List(Of VoucherInherit)
        Dim Result As List(Of VoucherInherit) = Nothing

        Return Result
    End Function

    Public Function SelectOwingPurchase(ByVal SupplierNo As String) As List(Of Purchase)
        Dim Result As List(Of Purchase) = Nothing
        Using DBX As New ZentavioDataContext(_SQLCon)
            Using Scope As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                DBX.ObjectTrackingEnabled = False
                DBX.Transaction = _Transac
                DBX.CommandTimeout = _TimeOut
                ' Any nonzero MustPay counts as owing, so negative balances are included too.
                Result = (From p In DBX.Purchases
                          Where p.MustPay <> 0D AndAlso p.SupplierNo = SupplierNo
                          Select p).ToList

                Scope.Complete()
            End Using
        End Using
        Return Result
    End Function

    Public Function SelectOwingPurchase(ByVal SupplierNo As String, ByVal Purchase As List(Of Purchase)) As List(Of Purchase)
        ' Applies the same filter as the database overload to a supplied list and returns a new
        ' list. A Nothing list throws here.
        Return Purchase.Where(Function(a) a.MustPay <> 0D And a.SupplierNo = SupplierNo).Select(Function(p) p).ToList
    End Function

End Class
End Namespace
