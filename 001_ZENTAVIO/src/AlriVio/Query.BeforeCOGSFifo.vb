' Finds the row that comes right before a given FIFO cost row or serial-number history row. The
' earlier row must have the same product or the same serial number. The search looks first within
' the same day by order number, and otherwise takes the latest row from an earlier day. Each
' method opens its own data context on the class's connection and enlists it in the class's
' transaction. It then runs two read-only queries inside a transaction scope and returns Nothing
' when neither query finds a row.
Imports System.Data.SqlClient
Imports IxroRel.XtraMessageBox
Imports IxroRel.AdoNetOOP
Imports System.Data
Imports IxroRel.XtraMessageBox.XtraMessageBoxEx
Imports IxroRel.AdoNetOOP.SQL
Imports System.Transactions
Imports System.Data.OleDb
Imports ZENTAVIO.AlriVio.ZENTAVIOBusinessFunction
Imports ZENTAVIO.AlriVio
Imports System.Data.Common
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Data.Linq.SqlClient

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework


    Private Function GetBeforeCOGSFifo(CogsFifo As COGSFIFO) As COGSFIFO
        Dim Result As COGSFIFO = Nothing
        Using DB As New ZentavioDataContext(_SQLCon)
            Using ST As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                With DB
                    ' The rows are only read and returned, so change tracking is turned off.
                    .ObjectTrackingEnabled = False
                    .Transaction = _Transac
                    .CommandTimeout = _TimeOut

                    ' Same-day candidates need the same product, a different FIFONo and a lower
                    ' OrderNo. Sorting descending and taking one row gives the nearest one. For
                    ' example, with rows of OrderNo 1 and 3 and an input OrderNo of 5, this picks
                    ' 3.
                    Dim CogsFifos = (From p In .COGSFIFOs
                                     Where p.RefDate.Date = CogsFifo.RefDate.Date _
                                            AndAlso p.FIFONo <> CogsFifo.FIFONo _
                                            AndAlso p.ProductNo = CogsFifo.ProductNo AndAlso p.OrderNo < CogsFifo.OrderNo
                                     Order By p.RefDate Descending, p.OrderNo Descending
                                    ).Take(1).Select(Function(p) p)

                    ' Fallback candidates come from any strictly earlier date. OrderNo is not
                    ' compared because an earlier day always comes first, and the latest such row
                    ' wins.
                    Dim CogsFifosBefore = (From p In .COGSFIFOs
                                           Where p.RefDate.Date < CogsFifo.RefDate.Date _
                                            AndAlso p.FIFONo <> CogsFifo.FIFONo _
                                            AndAlso p.ProductNo = CogsFifo.ProductNo
                                            Order By p.RefDate Descending, p.OrderNo Descending
                                            ).Take(1).Select(Function(p) p)

                    ' A same-day match always wins over an earlier-day match. Count runs its own
                    ' query, and ToList runs the query again to fetch the row.
                    If CogsFifos.Count > 0 Then
                        Result = CogsFifos.ToList()(0)
                    Else
                        If CogsFifosBefore.Count > 0 Then
                            Result = CogsFifosBefore.ToList()(0)
                        End If
                    End If

                    ' Completing the scope marks its work as successful. Without this call,
                    ' disposing the scope would abort the transaction.
                    ST.Complete()
                End With
            End Using
            DB.Dispose()
        End Using

        Return Result
    End Function

    ''' <summary>
    ''' Follows the same steps as GetBeforeCOGSFifo, but matches on ProductSerialNumberNo and
    ''' excludes the input by No instead of FIFONo.
    ''' </summary>
    Private Function GetBeforeSNHistory(CogsAvg As SNHistory) As SNHistory
        Dim Result As SNHistory = Nothing
        Using DB As New ZentavioDataContext(_SQLCon)
            Using ST As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                With DB
                    .ObjectTrackingEnabled = False
                    .Transaction = _Transac
                    .CommandTimeout = _TimeOut

                    ' Takes the nearest same-day history row for the serial number that has a
                    ' lower OrderNo.
                    Dim SNHistoryes = (From p In .SNHistories
                                     Where p.RefDate.Date = CogsAvg.RefDate.Date _
                                            AndAlso p.No <> CogsAvg.No _
                                            AndAlso p.ProductSerialNumberNo = CogsAvg.ProductSerialNumberNo AndAlso p.OrderNo < CogsAvg.OrderNo
                                     Order By p.RefDate Descending, p.OrderNo Descending
                                    ).Take(1).Select(Function(p) p)

                    ' Takes the latest history row for the serial number from any earlier date.
                    Dim SNHistoryesBefore = (From p In .SNHistories
                                           Where p.RefDate.Date < CogsAvg.RefDate.Date _
                                            AndAlso p.No <> CogsAvg.No _
                                            AndAlso p.ProductSerialNumberNo = CogsAvg.ProductSerialNumberNo
                                            Order By p.RefDate Descending, p.OrderNo Descending
                                            ).Take(1).Select(Function(p) p)

                    If SNHistoryes.Count > 0 Then
                        Result = SNHistoryes.ToList()(0)
                    Else
                        If SNHistoryesBefore.Count > 0 Then
                            Result = SNHistoryesBefore.ToList()(0)
                        End If
                    End If

                    ST.Complete()
                End With
            End Using
            DB.Dispose()
        End Using

        ' Nothing here means the serial number has no earlier history row.
        Return Result
    End Function

    
End Class
End Namespace
