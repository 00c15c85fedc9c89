' Derives and stores the workflow status of purchase orders, sales orders, sales quotations and
' purchase requisitions from their detail rows, and advances quantities on individual detail rows.
' The detail updaters (UpdatePODetail, UpdateRequisitionDetail, UpdateQuotationDetail) change a
' line's quantities and closed flag, and record each distinct parent document number in a
' caller-supplied list. The status methods then count closed and started detail rows to choose
' Tutup, Selesai, BelumProses or SedangDiProses. Every change is handed to
' AddUpdateTransactionObject. UpdateReportFileName is the one method that opens and commits its
' own transaction.
Imports System.Data.SqlClient

Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio.Utilities
Imports Newtonsoft.Json

Namespace AlriVio

Partial Public Class Query
    Inherits SQLFramework

#Region "Class Variables"
#End Region

    ''' <summary>
    ''' Finds the COGS FIFO row just before a given point for one product. Given RefDate D and
    ''' OrderNo 10, it takes the highest order number below 10 on day D; if there is none, it takes
    ''' the latest row dated before D. Without an OrderNo, it takes the latest row dated on or
    ''' before D. Returns Nothing when no row matches.
    ''' </summary>
    Private Function GetLastCOGSFifo(RefDate As Date, ProductNo As String, OrderNo As Integer?) As COGSFIFO
        Dim cogs As COGSFIFO = Nothing
        Using db As New ZentavioDataContext(_SQLCon)
            ' Runs inside a scope that uses the class's shared scope option, isolation level,
            ' transaction and timeout, so the read joins whatever transaction the class currently
            ' holds.
            Using sc As New Transactions.TransactionScope(_ScopeOption, New System.Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                db.ObjectTrackingEnabled = False
                db.Transaction = _Transac
                db.CommandTimeout = _TimeOut

                If OrderNo IsNot Nothing Then
                    ' The sort is by date and then order number, so Take 1 yields the most recent
                    ' entry before this order.
                    Dim cogsFifoList = (From p In db.COGSFIFOs Where p.RefDate.Date = RefDate.Date AndAlso p.OrderNo < OrderNo.Value AndAlso p.ProductNo = ProductNo Order By p.RefDate Descending, p.OrderNo Descending Take 1 Select p)
                    If cogsFifoList.Count > 0 Then
                        cogs = cogsFifoList.ToList(0)
                    Else
                        Dim cogsFifoListBefore = (From p In db.COGSFIFOs Where p.RefDate.Date < RefDate.Date AndAlso p.ProductNo = ProductNo Order By p.RefDate Descending, p.OrderNo Descending Take 1 Select p)
                        If cogsFifoListBefore.Count > 0 Then
                            cogs = cogsFifoListBefore.ToList(0)
                        End If
                    End If
                Else
                    Dim cogsFifoListBefore = (From p In db.COGSFIFOs Where p.RefDate.Date <= RefDate.Date AndAlso p.ProductNo = ProductNo Order By p.RefDate Descending, p.OrderNo Descending Take 1 Select p)
                    If cogsFifoListBefore.Count > 0 Then
                        cogs = cogsFifoListBefore.ToList(0)
                    End If
                End If


                sc.Complete()
            End Using
            db.Dispose()
        End Using
        Return cogs
    End Function


    ''' <summary>
    ''' A closed PO is marked Tutup, and its detail rows are not counted. Otherwise the status
    ''' follows from its detail rows. If all of them are closed, it is Selesai at 100 percent. A PO
    ''' with zero detail rows also matches this case, because 0 equals 0. If no row has received
    ''' anything, it is BelumProses at 0 percent. Otherwise it is SedangDiProses.
    ''' </summary>
    Private Function UpdatePOStatus(pur As PurchaseOrder, Update As Boolean) As Boolean
        If pur.IsClosed Then
            pur.POStatusNo = EnumOrderStatus.Tutup
        Else
            Dim POCount = SelectRecord("Count", DbTable.PurchaseOrderDetail & _NOLOCK, "*", DbColumns.PurchaseOrderNo, pur.PurchaseOrderNo)
            ' Doubling single quotes keeps the order number intact inside the quoted SQL literal
            ' of the hand-built filter.
            Dim POClosedCount = SelectRecord("Count", DbTable.PurchaseOrderDetail & _NOLOCK, "*", DbColumns.PurchaseOrderNo & "='" & Replace(pur.PurchaseOrderNo, "'", "''") & "' AND " & DbColumns.IsClosed & "=1")
            If POClosedCount = POCount Then
                pur.POStatusNo = EnumOrderStatus.Selesai
                pur.ProgressPercentage = 100
            Else
                Dim InProgress = SelectRecord("Count", DbTable.PurchaseOrderDetail, "*", DbColumns.PurchaseOrderNo & "='" & Replace(pur.PurchaseOrderNo, "'", "''") & "' AND " & DbColumns.QtyReceived & ">0")
                If InProgress = 0 Then
                    pur.ProgressPercentage = 0
                    pur.POStatusNo = EnumOrderStatus.BelumProses
                Else
                    ' Progress is the plain average of the detail percentages. For example,
                    ' details at 100, 50 and 0 give a sum of 150, and 150 divided by 3 is 50.
                    Dim tmp = SelectRecord("SUM", DbTable.PurchaseOrderDetail, DbColumns.ProgressPercentage, DbColumns.PurchaseOrderNo & "='" & Replace(pur.PurchaseOrderNo, "'", "''") & "'")

                    pur.ProgressPercentage = RoundDecimal(RoundDecimal(tmp, 4) / RoundDecimal(POCount, 4), 4)
                    pur.POStatusNo = EnumOrderStatus.SedangDiProses
                End If
            End If

            ' With Update set to False, only the in-memory object changes. A closed PO is never
            ' passed on here.
            If Update Then AddUpdateTransactionObject(pur)
        End If
    End Function
    ''' <summary>
    ''' The flags are set on the object before the call. If AddUpdateTransactionObject throws, the
    ''' method returns False, but the object keeps IsClosed and Tutup.
    ''' </summary>
    Public Function SetPOStatusToClose(PO As PurchaseOrder) As Boolean
        Try
            PO.IsClosed = True
            PO.POStatusNo = EnumOrderStatus.Tutup
            AddUpdateTransactionObject(PO)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    Public Function SetSOStatusToClose(SO As SalesOrder) As Boolean
        Try
            SO.IsClosed = True
            SO.SOStatusNo = EnumOrderStatus.Tutup
            AddUpdateTransactionObject(SO)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Mirrors UpdatePOStatus for sales orders. Here a detail line counts as started once
    ''' QtyShipped is above zero, instead of QtyReceived.
    ''' </summary>
    Private Function UpdateSOStatus(pur As SalesOrder, Update As Boolean) As Boolean
        If pur.IsClosed Then
            pur.SOStatusNo = EnumOrderStatus.Tutup
        Else
            Dim POCount = SelectRecord("Count", DbTable.SalesOrderDetail & _NOLOCK, "*", DbColumns.SalesOrderNo, pur.SalesOrderNo)
            Dim POClosedCount = SelectRecord("Count", DbTable.SalesOrderDetail & _NOLOCK, "*", DbColumns.SalesOrderNo & "='" & Replace(pur.SalesOrderNo, "'", "''") & "' AND " & DbColumns.IsClosed & "=1")
            If POClosedCount = POCount Then
                pur.ProgressPercentage = 100
                pur.SOStatusNo = EnumOrderStatus.Selesai
            Else
                Dim InProgress = SelectRecord("Count", DbTable.SalesOrderDetail, "*", DbColumns.SalesOrderNo & "='" & Replace(pur.SalesOrderNo, "'", "''") & "' AND " & DbColumns.QtyShipped & ">0")
                If InProgress = 0 Then
                    pur.ProgressPercentage = 0
                    pur.SOStatusNo = EnumOrderStatus.BelumProses
                Else
                    Dim tmp = SelectRecord("SUM", DbTable.SalesOrderDetail, DbColumns.ProgressPercentage, DbColumns.SalesOrderNo & "='" & Replace(pur.SalesOrderNo, "'", "''") & "'")

                    pur.ProgressPercentage = RoundDecimal(RoundDecimal(tmp, 4) / RoundDecimal(POCount, 4), 4)
                    pur.SOStatusNo = EnumOrderStatus.SedangDiProses
                End If
            End If

            If Update Then AddUpdateTransactionObject(pur)
        End If
    End Function


    ''' <summary>
    ''' Only runs for a non-empty detail number. The requisition number is added to POList only if
    ''' it is not already there. IsUpdateOrder chooses whether Qty goes to QtyOrder or QtyReceived.
    ''' Either way, closure is judged by QtyOrder alone. For example, TotalQty 10 with QtyOrder 6
    ''' plus 4 gives 10, and the line closes.
    ''' </summary>
    Private Function UpdateRequisitionDetail(DetailNo As String, No As String, Qty As Decimal, POList As List(Of String), IsUpdateOrder As Boolean) As Boolean
        If DetailNo IsNot Nothing AndAlso DetailNo <> "" Then

            Dim findpo = (From p In POList Where p = No Select p)
            If findpo.Count = 0 Then POList.Add(No)

            Dim pur = SelectObject(Of PurchaseRequisitionDetail)(DbColumns.PurchaseRequisitionDetailNo, DetailNo, "")
            If pur IsNot Nothing Then
                pur.QtyOrder = RoundDecimal(pur.QtyOrder, 4)
                If IsUpdateOrder Then
                    pur.QtyOrder += RoundDecimal(Qty, 4)
                Else
                    pur.QtyReceived += RoundDecimal(Qty, 4)
                End If

                pur.TotalQty = RoundDecimal(pur.TotalQty, 4)
                If pur.QtyOrder >= pur.TotalQty Then
                    pur.IsClosed = True
                Else
                    pur.IsClosed = False
                End If
                AddUpdateTransactionObject(pur)
            End If


        End If

    End Function
    ''' <summary>
    ''' Point is added as given, so a negative value lowers the total. An empty customer number or
    ''' an unknown customer changes nothing.
    ''' </summary>
    Public Function UpdateCustomerPoint(CustomerNo As String, Point As Integer) As Boolean
        If CustomerNo IsNot Nothing AndAlso CustomerNo <> "" Then
            Dim pur = SelectObject(Of Customer)(DbColumns.CustomerNo, CustomerNo, "")
            If pur IsNot Nothing Then
                pur.TotalPoint += Point

                AddUpdateTransactionObject(pur)
            End If
        End If

    End Function
    ''' <summary>
    ''' Qty is rounded to four places both before and after it is added to QtyProceeded. This keeps
    ''' the comparison with TotalQty at that precision. For example, TotalQty 5 with QtyProceeded 3
    ''' plus 2 closes the line.
    ''' </summary>
    Private Function UpdateQuotationDetail(DetailNo As String, No As String, Qty As Decimal, POList As List(Of String)) As Boolean
        If DetailNo IsNot Nothing AndAlso DetailNo.Trim <> "" Then
            Qty = RoundDecimal(Qty, 4)
            Dim findpo = (From p In POList Where p = No Select p)
            If findpo.Count = 0 Then POList.Add(No)

            Dim pur = SelectObject(Of SalesQuotationDetail)(DbColumns.SalesQuotationDetailNo, DetailNo, "")
            If pur IsNot Nothing Then
                pur.TotalQty = RoundDecimal(pur.TotalQty, 4)
                pur.QtyProceeded = RoundDecimal(pur.QtyProceeded, 4)
                pur.QtyProceeded += Qty
                pur.QtyProceeded = RoundDecimal(pur.QtyProceeded, 4)
                If pur.QtyProceeded >= pur.TotalQty Then
                    pur.IsClosed = True

                Else
                    pur.IsClosed = False
                End If

                AddUpdateTransactionObject(pur)
            End If


        End If

    End Function
    ''' <summary>
    ''' Same counting scheme as UpdatePOStatus, but with no progress percentage. A line counts as
    ''' started once its QtyProceed is above zero.
    ''' </summary>
    Private Function UpdateSQStatus(pur As SalesQuotation, Update As Boolean) As Boolean
        If pur.IsClosed Then
            pur.QuoteStatusNo = EnumOrderStatus.Tutup
        Else

            Dim POCount = SelectRecord("Count", DbTable.SalesQuotationDetail & _NOLOCK, "*", DbColumns.SalesQuotationNo, pur.SalesQuotationNo)
            Dim POClosedCount = SelectRecord("Count", DbTable.SalesQuotationDetail & _NOLOCK, "*", DbColumns.SalesQuotationNo & "='" & Replace(pur.SalesQuotationNo, "'", "''") & "' AND " & DbColumns.IsClosed & "=1")

            If POClosedCount = POCount Then
                pur.QuoteStatusNo = EnumOrderStatus.Selesai
            Else
                Dim InProgress = SelectRecord("Count", DbTable.SalesQuotationDetail, "*", DbColumns.SalesQuotationNo & "='" & Replace(pur.SalesQuotationNo, "'", "''") & "' AND " & DbColumns.QtyProceed & ">0")
                If InProgress = 0 Then
                    pur.QuoteStatusNo = EnumOrderStatus.BelumProses

                Else
                    pur.QuoteStatusNo = EnumOrderStatus.SedangDiProses


                End If

            End If

            If Update Then AddUpdateTransactionObject(pur)
        End If

    End Function

    ''' <summary>
    ''' A requisition line counts as started once QtyOrder is above zero. Unlike the other status
    ''' methods, the update call sits outside the IsClosed check. So when Update is True, a
    ''' requisition marked Tutup is passed on as well.
    ''' </summary>
    Private Function UpdatePQStatus(pur As PurchaseRequisition, Update As Boolean) As Boolean
        If pur.IsClosed Then
            pur.RequisitionStatusNo = EnumOrderStatus.Tutup
        Else

            Dim POCount = SelectRecord("Count", DbTable.PurchaseRequisitionDetail & _NOLOCK, "*", DbColumns.PurchaseRequisitionNo, pur.PurchaseRequisitionNo)
            Dim POClosedCount = SelectRecord("Count", DbTable.PurchaseRequisitionDetail & _NOLOCK, "*", DbColumns.PurchaseRequisitionNo & "='" & Replace(pur.PurchaseRequisitionNo, "'", "''") & "' AND " & DbColumns.IsClosed & "=1")

            If POClosedCount = POCount Then
                pur.RequisitionStatusNo = EnumOrderStatus.Selesai
            Else
                Dim InProgress = SelectRecord("Count", DbTable.PurchaseRequisitionDetail, "*", DbColumns.PurchaseRequisitionNo & "='" & Replace(pur.PurchaseRequisitionNo, "'", "''") & "' AND " & DbColumns.QtyOrder & ">0")
                If InProgress = 0 Then
                    pur.RequisitionStatusNo = EnumOrderStatus.BelumProses

                Else
                    pur.RequisitionStatusNo = EnumOrderStatus.SedangDiProses


                End If

            End If


        End If
        If Update Then AddUpdateTransactionObject(pur)
    End Function

    ''' <summary>
    ''' Receives Qty against one PO line. The same Qty is pushed into the linked requisition line's
    ''' QtyReceived, and the requisition number is recorded in rq.
    ''' </summary>
    Private Function UpdatePODetail(DetailNo As PurchaseOrderDetail, No As String, Qty As Decimal, POList As List(Of String), rq As List(Of String)) As Boolean
        If DetailNo IsNot Nothing Then
            Qty = RoundDecimal(Qty, 4)
            Dim findpo = (From p In POList Where p = No Select p)
            If findpo.Count = 0 Then POList.Add(No)

            Dim pur = DetailNo
            UpdateRequisitionDetail(pur.PurchaseRequisitionDetailNo, pur.PurchaseRequisitionNo, Qty, rq, False)
            pur.QtyReceived += Qty
            pur.QtyReceived = RoundDecimal(pur.QtyReceived, 4)
            pur.TotalQty = RoundDecimal(pur.TotalQty, 4)
            ' A TotalQty of zero with a non-negative received quantity lands in this branch, so
            ' the division below is not reached.
            If pur.QtyReceived >= pur.TotalQty Then
                pur.ProgressPercentage = 100
                pur.IsClosed = True
            Else
                ' For example, receiving 3 of 8 gives 37.5 percent. The cap at 100 is a guard on
                ' the ratio after rounding.
                pur.ProgressPercentage = RoundDecimal((pur.QtyReceived / pur.TotalQty * 100), 4)
                If pur.ProgressPercentage > 100 Then pur.ProgressPercentage = 100
                pur.IsClosed = False
            End If

            AddUpdateTransactionObject(pur)
        End If


    End Function
    ''' <summary>
    ''' Runs in its own transaction. When no report matches ReportNo, nothing is changed, yet the
    ''' method still commits and returns True. Any exception rolls back and yields False.
    ''' </summary>
    Public Function UpdateReportFileName(ReportNo As ReportTypes, FileName As String) As Boolean
        Try
            BeginTransaction(_TransactionIsoLevel)
            Dim report = SelectObject(Of Report)(DbColumns.ReportNo, ReportNo, "")
            If report IsNot Nothing Then
                report.FileName = FileName
                AddUpdateTransactionObject(report)

            End If
            Commit()

            Return True
        Catch ex As Exception
            RollBack()
            Return False
        End Try

    End Function
End Class
End Namespace
