' Reads the detail lines of a purchase order, sales order or sales quotation by its document
' number, optionally narrowed to open or closed lines. Each function builds its own data context
' on _SQLCon and wraps the read in a TransactionScope whose scope option, isolation level,
' transaction and timeout come from the shared fields _ScopeOption, _OtherIsoLevel, _Transac and
' _TimeOut. The query is materialised into a List inside the scope, the scope is completed, and
' the list is returned after the context is disposed, so callers get objects no longer tied to a
' live context.
Imports ZENTAVIO.AlriVio
Imports System.Data
Imports System.Data.SqlClient
Imports System.Transactions
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.ZENTAVIOReport
Imports System.Web.HttpContext
Namespace AlriVio
Partial Public Class Query
  Inherits SQLFramework

  ' <Summary>
  ' Do the DB for Select on TABLE [PurchaseOrderDetail]
  ' </Summary>
  Public Function SelectPurchaseOrderDetailByPurchaseOrderNo(
                                                          ByVal PurchaseOrderNo As String,
                                                          ByVal IsClosed As Nullable(Of Boolean)
                                       ) As List(Of PurchaseOrderDetail)

    Dim Result As List(Of PurchaseOrderDetail) = Nothing

    Using _DbContext As New ZentavioDataContext(_SQLCon)

      ' If the query throws, Scope.Complete is never reached and leaving the Using block rolls the
      ' scope back instead of committing it.
      Using Scope As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})

        ' Rows are only read here, so change tracking is switched off; the returned entities are
        ' not tracked by this context for later updates.
        _DbContext.ObjectTrackingEnabled = False

        _DbContext.Transaction = _Transac
        _DbContext.CommandTimeout = _TimeOut

        ' A Nothing IsClosed means no filter: IsClosed = False returns only the open lines of that
        ' order, while Nothing returns open and closed lines together.
        If IsClosed.HasValue Then
          ' ToList runs the query now, while the context is still open; a deferred query
          ' enumerated after the Using blocks would hit a disposed context. No matching rows gives
          ' an empty list.
          Result = (From p In _DbContext.PurchaseOrderDetails
                  Where p.PurchaseOrderNo = PurchaseOrderNo AndAlso
                        p.IsClosed = IsClosed.Value
                  Select p).ToList

        Else
          Result = (From p In _DbContext.PurchaseOrderDetails
                  Where p.PurchaseOrderNo = PurchaseOrderNo
                  Select p).ToList
        End If


        Scope.Complete()
      End Using

      _DbContext.Dispose()

    End Using

    Return Result
  End Function

  ' <Summary>
  ' Do the DB for Select on TABLE [SalesOrderDetail]
  ' </Summary>
  Public Function SelectSalesOrderDetailBySalesOrderNo(
                                                          ByVal SalesOrderNo As String,
                                                          ByVal IsClosed As Nullable(Of Boolean)
                                       ) As List(Of SalesOrderDetail)

    Dim Result As List(Of SalesOrderDetail) = Nothing

    Using _DbContext As New ZentavioDataContext(_SQLCon)

      Using Scope As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})

        _DbContext.ObjectTrackingEnabled = False

        _DbContext.Transaction = _Transac
        _DbContext.CommandTimeout = _TimeOut

        ' Same optional IsClosed filter as the purchase order query, applied to SalesOrderNo.
        If IsClosed.HasValue Then
          Result = (From p In _DbContext.SalesOrderDetails
                  Where p.SalesOrderNo = SalesOrderNo AndAlso
                        p.IsClosed = IsClosed.Value
                  Select p).ToList

        Else
          Result = (From p In _DbContext.SalesOrderDetails
                  Where p.SalesOrderNo = SalesOrderNo
                  Select p).ToList
        End If


        Scope.Complete()
      End Using

      _DbContext.Dispose()

    End Using

    Return Result
  End Function

  ' <Summary>
  ' Do the DB for Select on TABLE [SalesQuotationDetail]
  ' </Summary>
  Public Function SelectSalesQuoationDetailBySalesQuotationNo(
                                                          ByVal SalesQuotationNo As String,
                                                          ByVal IsClosed As Nullable(Of Boolean)
                                       ) As List(Of SalesQuotationDetail)

    Dim Result As List(Of SalesQuotationDetail) = Nothing

    Using _DbContext As New ZentavioDataContext(_SQLCon)

      Using Scope As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})

        _DbContext.ObjectTrackingEnabled = False

        _DbContext.Transaction = _Transac
        _DbContext.CommandTimeout = _TimeOut

        ' Same optional filter, applied to SalesQuotationNo; both branches call ToList before the
        ' scope completes.
        If IsClosed.HasValue Then
          Result = (From p In _DbContext.SalesQuotationDetails
                  Where p.SalesQuotationNo = SalesQuotationNo AndAlso
                        p.IsClosed = IsClosed.Value
                  Select p).ToList

        Else
          Result = (From p In _DbContext.SalesQuotationDetails
                  Where p.SalesQuotationNo = SalesQuotationNo
                  Select p).ToList
        End If


        Scope.Complete()
      End Using

      _DbContext.Dispose()

    End Using

    Return Result
  End Function
End Class
End Namespace
