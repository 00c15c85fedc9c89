' Finds the records that come after a given record, using calendar date first and then OrderNo,
' for the same serial number or the same product. A later OrderNo on the same day counts before
' any row from a later day. Each method opens its own data context on the shared connection with
' tracking off. It joins the shared transaction and timeout and runs inside a TransactionScope
' built from the shared scope option and isolation level.
Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports IxroRel.AdoNetOOP
Imports CogsHelperLibrary.COGSHelper
Imports System.Data.Common
Imports ZENTAVIOLinqHelper.Utilities.LinqHelper
Imports System.Transactions
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Linq
Imports System.Linq.Expressions


Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework


#Region "Get"
    ''' <summary>
    ''' Returns every history row for the same serial number that follows SNhis, or an empty list if
    ''' none does. For example, if SNhis is on day 5 with OrderNo 3, the result is day 5 rows with
    ''' OrderNo 4 and up, then all rows from day 6 onward.
    ''' </summary>
    Private Function GetNextSNHistory(SNhis As SNHistory) As List(Of SNHistory)


        Dim _Results As New List(Of SNHistory)


        Using MyContext As New ZentavioDataContext(_SQLCon)
            Using MyScope As New TransactionScope(_ScopeOption, New System.Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking is turned off because the rows are only read, which keeps the context
                ' from caching them for updates.
                MyContext.ObjectTrackingEnabled = False

                MyContext.Transaction = _Transac
                MyContext.CommandTimeout = _TimeOut

                Dim a = _
                From p In MyContext.SNHistories
                Where p.RefDate.Date = SNhis.RefDate.Date AndAlso p.ProductSerialNumberNo = SNhis.ProductSerialNumberNo AndAlso p.OrderNo > SNhis.OrderNo
                Order By p.RefDate, p.OrderNo
                Select p
                Dim b = _
                From p In MyContext.SNHistories
                Where p.RefDate.Date > SNhis.RefDate.Date AndAlso p.ProductSerialNumberNo = SNhis.ProductSerialNumberNo
                Order By p.RefDate, p.OrderNo
                Select p
                Dim c = a.Union(b)

                _Results = c.ToList

                ' Union does not keep the order of its inputs, so the combined rows are sorted
                ' again in memory by RefDate and then OrderNo.
                _Results = _
                         (From p In _Results
                          Order By p.RefDate, p.OrderNo
                          Select p).ToList

                MyScope.Complete()
            End Using
            MyContext.Dispose()
        End Using

        Return _Results
    End Function
    ''' <summary>
    ''' Returns only the single next average row for the same product, not a list.
    ''' </summary>
    Private Function GetNextCOGSAvg1(CogsAvg As COGSAverage) As COGSAverage
        Dim _Results As COGSAverage = Nothing

        Using MyContext As New ZentavioDataContext(_SQLCon)
            Using MyScope As New TransactionScope(_ScopeOption, New System.Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                MyContext.ObjectTrackingEnabled = False

                MyContext.Transaction = _Transac
                MyContext.CommandTimeout = _TimeOut

                Dim a = From p In MyContext.COGSAverages
                        Where p.RefDate.Date = CogsAvg.RefDate.Date AndAlso p.ProductNo = CogsAvg.ProductNo AndAlso p.OrderNo > CogsAvg.OrderNo
                        Order By p.RefDate, p.OrderNo
                        Take 1
                        Select p
                ' The same-day query is tried first. The earliest row from a later day is fetched
                ' only when the same day has no higher OrderNo.
                If a.Count > 0 Then
                    _Results = a.ToList(0)
                Else
                    Dim b = From p In MyContext.COGSAverages
                            Where p.RefDate.Date > CogsAvg.RefDate.Date AndAlso p.ProductNo = CogsAvg.ProductNo
                            Order By p.RefDate, p.OrderNo
                            Take 1
                            Select p
                    If b.Count > 0 Then
                        _Results = b.ToList(0)
                    Else

                    End If
                End If


                MyScope.Complete()
            End Using
            MyContext.Dispose()
        End Using

        ' Nothing if neither query matched.
        Return _Results
    End Function

#End Region

End Class
End Namespace
