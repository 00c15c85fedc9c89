' Finds a product's latest purchase price, ignoring the document numbered ExNo, and returns 0 when
' nothing matches. Inventory products read BasePrice from COGSAverages under the AVG method, or
' from COGSFIFOs under FIFO or LIFO, keeping only purchase rows. Other products read Price from
' purchase details joined to their purchase header. The read uses the class's connection,
' transaction, timeout and scope settings.
Option Strict Off
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports System.Transactions

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "Purchase"
    ''' <summary>
    ''' ExNo is matched against RefNo for inventory and against PurchaseNo otherwise, so that
    ''' document never supplies its own price.
    ''' </summary>
    Private Function GetLastPurchasePrice(ByVal ExNo As String, ByVal Product As Product) As Decimal
        ' Stays 0 when no row matches, or when an inventory product's COGS method is not AVG, FIFO
        ' or LIFO.
        Dim lastPP As Decimal = 0

        Using Context As New BisDataContext(_SQLCon)
            ' The scope option and isolation level come from instance fields, so the caller's
            ' settings decide whether this joins an ambient transaction.
            Using Scope = New TransactionScope(Me._ScopeOption, New TransactionOptions() With {.IsolationLevel = Me._OtherIsoLevel})
                'SourceNo
                ' 3 Purchase
                ' 4 Sales
                ' 5 PurchaseReturn
                Context.ObjectTrackingEnabled = False
                Context.Transaction = _Transac
                Context.CommandTimeout = _TimeOut

                'Product.ProductTypeNo = 1(Jika Inventory/Stock Part)
                If Product.ProductTypeNo = EnumProductType.Inventory Then
                    'PurchaseDetail Stock
                    If Me._COGSMethod = EnumCOGSMethod.AVG Then
                        ' The newest row wins, and OrderNo breaks ties on RefDate: two purchases
                        ' on one date with OrderNo 1 and 2 return the price of OrderNo 2.
                        Dim results = From p In Context.COGSAverages
                                      Where p.ProductNo = Product.ProductNo AndAlso p.RefNo <> ExNo AndAlso p.SourceNo = 3
                                      Order By p.RefDate Descending, p.OrderNo Descending
                                      Select p.BasePrice Take 1
                        If results IsNot Nothing Then
                            If results.Count > 0 Then
                                lastPP = results.ToList(0)
                            End If
                        End If
                    End If

                    'PurchaseDetail Stock
                    If Me._COGSMethod = EnumCOGSMethod.LIFO Or Me._COGSMethod = EnumCOGSMethod.FIFO Then
                        ' FIFO and LIFO share the COGSFIFOs table and use the average branch's
                        ' filter and order.
                        Dim results = From p In Context.COGSFIFOs
                                      Where p.ProductNo = Product.ProductNo AndAlso p.RefNo <> ExNo AndAlso p.SourceNo = 3
                                      Order By p.RefDate Descending, p.OrderNo Descending
                                      Select p.BasePrice Take 1
                        If results IsNot Nothing Then
                            If results.Count > 0 Then
                                lastPP = results.ToList(0)
                            End If
                        End If
                    End If
                Else
                    'PurchaseDetail NON Stock
                    Dim results = From p In Context.PurchaseDetails
                                  Join a In Context.Purchases On p.PurchaseNo Equals a.PurchaseNo
                                  Where p.ProductNo = Product.ProductNo AndAlso p.PurchaseNo <> ExNo
                                  Order By a.PurchaseDate Descending
                                  Select p.Price Take 1
                    ' Only PurchaseDate orders these rows, so the query does not fix which of
                    ' several same-date purchases is taken.
                    If results IsNot Nothing Then
                        If results.Count > 0 Then
                            lastPP = results.ToList(0)
                        End If
                    End If
                End If

                ' Completing the scope lets it commit instead of rolling back when the Using block
                ' ends.
                Scope.Complete()
            End Using
            Context.Dispose()
        End Using

        Return lastPP

    End Function

#End Region
End Class
End Namespace
