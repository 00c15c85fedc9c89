' Looks up single cost-layer rows from COGSFIFO for one product, optionally limited to rows whose
' RefDate is on or before a given date. Each of the three functions follows the same steps. It
' opens a BisDataContext on the shared connection and wraps the read in a TransactionScope. It
' joins the class-level transaction and timeout, and returns the first row of an ordered query, or
' Nothing when none matches. The three functions differ only in their filter and sort direction,
' with OrderNo breaking ties between rows that share a RefDate.
Imports System.Data
Imports System.Data.SqlClient
Imports IxroRel.AdoNetOOP
Imports IxroRel.PublicClass
Imports ZENTAVIO.AlriVio.Configuration
Imports IxroRel
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq
Imports System.Transactions

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework
#Region "Query Non Composite BIS.BISFramework All Table"

#Region "COGSFIFO"

    ''' <summary>
    ''' Returns the oldest row that still has stock left. For example, take day-1 rows A (QtyLeft 0)
    ''' and B (QtyLeft 5), and a day-3 row C (QtyLeft 8): the result is B.
    ''' </summary>
    Private Function GetFirstFifo(ProductNo As String, Optional CurrentDate As Date? = Nothing) As ZENTAVIO.COGSFIFO
        Dim fifo As COGSFIFO = Nothing
        Using dbx As New BisDataContext(_SQLCon)
            ' The scope uses the class-wide scope option and isolation level, so these reads run
            ' under the same transactional settings as the caller's other queries.
            Using Scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' LINQ to SQL only accepts this before the context runs its first query. The
                ' returned entity is therefore read-only and detached from change tracking.
                dbx.ObjectTrackingEnabled = False
                dbx.Transaction = _Transac
                dbx.CommandTimeout = _TimeOut


                If Not CurrentDate.HasValue Then
                    Dim linResults = (From p In dbx.COGSFIFOs
                                          Where p.ProductNo = ProductNo And p.QtyLeft > 0 Order By p.RefDate, p.OrderNo Take 1
                                          Select p)
                    If linResults.Count > 0 Then
                        fifo = linResults.ToList(0)
                    End If
                Else
                    ' The date filter is inclusive. A row dated exactly CurrentDate is still a
                    ' candidate.
                    Dim linResults = (From p In dbx.COGSFIFOs
                                          Where p.ProductNo = ProductNo And p.QtyLeft > 0 And p.RefDate <= CurrentDate
                                          Order By p.RefDate, p.OrderNo Take 1 Select p)
                    If linResults.Count > 0 Then
                        fifo = linResults.ToList(0)
                    End If
                End If

                ' Without Complete, disposing the scope votes to abort. That would doom any outer
                ' ambient transaction this scope joined, even though only reads were done.
                Scope.Complete()
            End Using
            dbx.Dispose()
        End Using
        ' Nothing means the product has no matching row, so callers must check for it.
        Return fifo
    End Function

    ''' <summary>
    ''' Newest row with QtyIn above zero, taking the highest OrderNo on the newest date. Using the
    ''' rows A, B and C with CurrentDate on day 2, the day-3 row C is filtered out, and B wins over
    ''' A on OrderNo.
    ''' </summary>
    Public Function GetLastInFifo(ProductNo As String, Optional CurrentDate As Date? = Nothing) As ZENTAVIO.COGSFIFO
        Dim fifo As COGSFIFO = Nothing
        Using dbx As New BisDataContext(_SQLCon)
            Using Scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                dbx.ObjectTrackingEnabled = False
                dbx.Transaction = _Transac
                dbx.CommandTimeout = _TimeOut

                If Not CurrentDate.HasValue Then
                    Dim linResults = (From p In dbx.COGSFIFOs
                                          Where p.ProductNo = ProductNo And p.QtyIn > 0 Order By p.RefDate Descending, p.OrderNo Descending Take 1
                                          Select p)
                    If linResults.Count > 0 Then
                        fifo = linResults.ToList(0)
                    End If
                Else
                    Dim linResults = (From p In dbx.COGSFIFOs
                                          Where p.ProductNo = ProductNo And p.QtyIn > 0 And p.RefDate <= CurrentDate
                                          Order By p.RefDate Descending, p.OrderNo Descending Take 1
                                          Select p)
                    If linResults.Count > 0 Then
                        fifo = linResults.ToList(0)
                    End If
                End If

                Scope.Complete()
            End Using
            dbx.Dispose()
        End Using
        Return fifo
    End Function

    ''' <summary>
    ''' Like GetFirstFifo, but it ignores QtyLeft. It can return a layer that is already fully
    ''' consumed, for example row A above.
    ''' </summary>
    Private Function GetFirstInFifo(ProductNo As String, Optional CurrentDate As Date? = Nothing) As ZENTAVIO.COGSFIFO
        Dim fifo As COGSFIFO = Nothing
        Using dbx As New BisDataContext(_SQLCon)
            Using Scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                dbx.ObjectTrackingEnabled = False
                dbx.Transaction = _Transac
                dbx.CommandTimeout = _TimeOut

                If Not CurrentDate.HasValue Then
                    Dim linResults = (From p In dbx.COGSFIFOs
                                          Where p.ProductNo = ProductNo And p.QtyIn > 0 Order By p.RefDate, p.OrderNo Take 1
                                          Select p)
                    If linResults.Count > 0 Then
                        fifo = linResults.ToList(0)
                    End If
                Else
                    Dim linResults = (From p In dbx.COGSFIFOs
                                          Where p.ProductNo = ProductNo And p.QtyIn > 0 And p.RefDate <= CurrentDate
                                          Order By p.RefDate, p.OrderNo Take 1
                                          Select p)
                    If linResults.Count > 0 Then
                        fifo = linResults.ToList(0)
                    End If
                End If

                Scope.Complete()
            End Using
            dbx.Dispose()
        End Using
        Return fifo
    End Function
#End Region

#End Region

End Class
End Namespace
