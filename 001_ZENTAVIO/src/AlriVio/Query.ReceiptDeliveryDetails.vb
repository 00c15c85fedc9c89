' Reads detail lines for receipts, delivery orders and sales vouchers through a LINQ to SQL data
' context, without tracking the returned entities. Each method opens a context on _SQLCon and a
' TransactionScope built from the class's _ScopeOption and _OtherIsoLevel. It then joins _Transac
' and applies _TimeOut before querying. The receipt and delivery-order lookups can also split
' lines into closed and open by comparing returned plus invoiced quantity against the total.
Imports System.Transactions
Imports IxroRel.AdoNetOOP
Imports IxroRel.ConvertTo
Imports Newtonsoft.Json
Imports ZENTAVIO.AlriVio.Stream
Imports System.Web
Imports System.Data
Imports IxroRel
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "ReceivedItemDetail"

    ''' <summary>
    ''' Returns the receipt's lines filtered by IsClosed, or every line for the receipt number when
    ''' IsClosed is Nothing; no match yields an empty list.
    ''' </summary>
    Public Function SelectReceivedItemDetailsByReceivedNo(ReceivedNo As String, IsClosed As Boolean?) As List(Of ReceivedItemDetail)
        Dim data As List(Of ReceivedItemDetail) = Nothing

        Using db As New ZentavioDataContext(_SQLCon)
            Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking must be switched off before any query runs on this context, so the rows
                ' come back read-only and cannot be submitted through it.
                db.ObjectTrackingEnabled = False
                db.Transaction = _Transac
                db.CommandTimeout = _TimeOut

                ' A line counts as closed once QtyReturn + QtyInvoice reaches TotalQty. For
                ' example, with TotalQty 10 and QtyInvoice 6, QtyReturn 4 gives 10 >= 10, which is
                ' closed, while QtyReturn 3 gives 9 < 10, which is open.
                If IsClosed IsNot Nothing Then
                    If CBool(IsClosed) Then
                        data = db.ReceivedItemDetails.Where(Function(p) p.ReceiptNo = ReceivedNo AndAlso (p.QtyReturn + p.QtyInvoice) >= (p.TotalQty)).Select(Function(p) p).ToList()
                    Else
                        data = db.ReceivedItemDetails.Where(Function(p) p.ReceiptNo = ReceivedNo AndAlso (p.QtyReturn + p.QtyInvoice) < (p.TotalQty)).Select(Function(p) p).ToList()
                    End If
                Else
                    ' ToList runs the query here, while the context and scope are still open;
                    ' deferred results would fail once the context is disposed.
                    data = db.ReceivedItemDetails.Where(Function(p) p.ReceiptNo = ReceivedNo).Select(Function(p) p).ToList()
                End If

                ' Without Complete the scope ends as aborted when it is disposed.
                scope.Complete()
            End Using

            db.Dispose()
        End Using
        Return data
    End Function

#End Region
#Region "DeliveryOrderDetail"

    ''' <summary>
    ''' Uses the same closed/open/all rule as the receipt lookup, keyed on the delivery order
    ''' number.
    ''' </summary>
    Public Function SelectDeliveryOrderDetailsByDeliveryOrderNo(DeliveryOrderNo As String, IsClosed As Boolean?) As List(Of DeliveryOrderDetail)
        Dim data As List(Of DeliveryOrderDetail) = Nothing

        Using db As New ZentavioDataContext(_SQLCon)
            Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                db.ObjectTrackingEnabled = False
                db.Transaction = _Transac
                db.CommandTimeout = _TimeOut

                If IsClosed IsNot Nothing Then
                    If CBool(IsClosed) Then
                        data = db.DeliveryOrderDetails.Where(Function(p) p.DeliveryOrderNo = DeliveryOrderNo AndAlso (p.QtyReturn + p.QtyInvoice) >= (p.TotalQty)).Select(Function(p) p).ToList()
                    Else
                        data = db.DeliveryOrderDetails.Where(Function(p) p.DeliveryOrderNo = DeliveryOrderNo AndAlso (p.QtyReturn + p.QtyInvoice) < (p.TotalQty)).Select(Function(p) p).ToList()
                    End If
                Else
                    data = db.DeliveryOrderDetails.Where(Function(p) p.DeliveryOrderNo = DeliveryOrderNo).Select(Function(p) p).ToList()
                End If

                scope.Complete()
            End Using

            db.Dispose()
        End Using
        Return data
    End Function

#End Region
#Region "SalesVoucherDetail"

    ''' <summary>
    ''' Has no closed filter and returns every line for the voucher number.
    ''' </summary>
    Public Function SelectSalesVoucherDetailBySalesVoucherNo(SalesVoucherNo As String) As List(Of SalesVoucherDetail)
        Dim data As List(Of SalesVoucherDetail) = Nothing

        Using db As New ZentavioDataContext(_SQLCon)
            Using scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                db.ObjectTrackingEnabled = False
                db.Transaction = _Transac
                db.CommandTimeout = _TimeOut

                data = db.SalesVoucherDetails.Where(Function(p) p.SalesVoucherNo = SalesVoucherNo).Select(Function(p) p).ToList()

                scope.Complete()
            End Using

            db.Dispose()
        End Using
        Return data
    End Function

#End Region
End Class
End Namespace
