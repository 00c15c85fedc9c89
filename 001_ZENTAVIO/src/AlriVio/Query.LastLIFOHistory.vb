' Finds a product's most recent cost-layer row dated on or before a given day and turns it into a
' single summary row as of that day. The query left-joins each row to its source for the name and
' runs in a transaction scope built from the class's shared scope, isolation, transaction and
' timeout settings. The newest row keeps its remaining quantity and running totals, while its
' per-movement fields are cleared.
#Region "Imports"

Imports System.Data
Imports System.Data.SqlClient
Imports System.Transactions
Imports ZENTAVIO.SQLProvider.BLL
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Web

#End Region


Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

#Region "Properties"


#End Region

#Region "More Function"

    Public Function SelectLastLIFOHistory(ByVal ProductNo As String, ByVal FromDate As Date) As ItemHistory
        Dim ListObj As List(Of ItemHistory) = Nothing
        Using _ZentavioDataContext As New ZentavioDataContext(_SQLCon)
            ' The scope option and isolation level come from shared fields, so every query in the
            ' class runs under the same transaction settings.
            Using s As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                With _ZentavioDataContext
                    ' Tracking is off because the rows are only read and never saved back.
                    .ObjectTrackingEnabled = False
                    .Transaction = _Transac
                    .CommandTimeout = _TimeOut

                    ' The group join with DefaultIfEmpty makes this a left outer join, so rows
                    ' with no matching source are still returned. Only the date part of RefDate is
                    ' compared, so a row from any time on FromDate is included.
                    ListObj = (From p In .COGSFIFOs
                        Group Join a In .Sources On p.SourceNo Equals a.SourceNo Into grp1 = Group From a In grp1.DefaultIfEmpty
                        Where p.ProductNo = ProductNo AndAlso p.RefDate.Date <= FromDate
                        Order By p.RefDate Descending, p.OrderNo Descending
                        Select New ItemHistory With {
                            .BasePrice = 0,
                            .COGS = 0,
                            .No = p.FIFONo,
                            .OrderNo = p.OrderNo,
                            .ProductNo = p.ProductNo,
                            .QtyIn = p.QtyIn,
                            .QtyLeft = p.QtyLeft,
                            .QtyOut = p.QtyOut,
                            .RefDate = p.RefDate,
                            .RefID = p.RefID,
                            .RefNo = p.RefNo,
                            .SourceName = a.SourceName,
                            .SourceNo = p.SourceNo,
                            .TotalIn = p.TotalIn,
                            .TotalOut = p.TotalOut,
                            .WarehouseNo = p.WarehouseNo,
                            .Total = p.TotalValue}).ToList
                End With
                ' Completing the scope lets it commit when disposed; otherwise the ambient
                ' transaction is rolled back.
                s.Complete()
            End Using
            _ZentavioDataContext.Dispose()
        End Using

        ' ToList always returns a list, so an empty result reaches this check rather than a null.
        If ListObj.Count > 0 Then
            ' The list is sorted descending, so this index takes the latest RefDate and, within
            ' it, the highest OrderNo.
            Dim LastObj As ItemHistory = ListObj(0)
            ' Labels the row with the requested day, for example "Per Tanggal 05-March-2024". The
            ' month name follows the current culture.
            LastObj.SourceName = "Per Tanggal " & FromDate.ToString("dd-MMMM-yyyy")
            LastObj.RefID = ""
            LastObj.QtyIn = 0
            LastObj.QtyOut = 0
            LastObj.BasePrice = 0
            LastObj.SourceNo = 0
            LastObj.COGS = LastObj.COGS
            LastObj.RefDate = FromDate

            Return LastObj
        End If

        ' No rows on or before FromDate gives Nothing, so callers must check for it.
        Return Nothing

    End Function
#End Region

End Class
End Namespace
