' Reads cost-of-goods and serial-number history rows by reference number, and walks an account's
' chain of parent accounts. Every method follows the same steps: open a fresh data context on
' _SQLCon with tracking off, attach the class's transaction and timeout, run the read inside a
' transaction scope at _OtherIsoLevel, then complete the scope. The three Select functions differ
' only in the table they read.
Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework


    ''' <summary>
    ''' Returns the COGSAverages rows whose RefNo equals the argument, ordered by OrderNo, or an
    ''' empty list when none match.
    ''' </summary>
    Public Function SelectAvgCOGS(ByVal RefNo As String) As List(Of COGSAverage)
        Dim Result As List(Of COGSAverage) = Nothing
        Using BISData As New BisDataContext(_SQLCon)
            Using TransScope As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking must be switched off before the context runs any query, and the rows
                ' come back as read-only snapshots.
                BISData.ObjectTrackingEnabled = False
                BISData.Transaction = _Transac
                BISData.CommandTimeout = _TimeOut
                ' ToList runs the query while the scope and context are still open, so the caller
                ' gets loaded rows rather than a deferred query tied to a closed context.
                Result = (From p In BISData.COGSAverages
                            Where p.RefNo = RefNo
                            Order By p.OrderNo
                            Select p).ToList
                ' Completing the scope before it is disposed lets it end normally rather than roll
                ' back.
                TransScope.Complete()
            End Using
            BISData.Dispose()
        End Using
        Return Result
    End Function
    ''' <summary>
    ''' Same read as SelectAvgCOGS, against SNHistories.
    ''' </summary>
    Public Function SelectSNHistory(ByVal RefNo As String) As List(Of SNHistory)
        Dim Result As List(Of SNHistory) = Nothing
        Using BISData As New BisDataContext(_SQLCon)
            Using TransScope As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                BISData.ObjectTrackingEnabled = False
                BISData.Transaction = _Transac
                BISData.CommandTimeout = _TimeOut
                Result = (From p In BISData.SNHistories
                            Where p.RefNo = RefNo
                            Order By p.OrderNo
                            Select p).ToList
                TransScope.Complete()
            End Using
            BISData.Dispose()
        End Using
        Return Result
    End Function
    ''' <summary>
    ''' Same read as SelectAvgCOGS, against COGSFIFOs.
    ''' </summary>
    Public Function SelectFifoCOGS(ByVal RefNo As String) As List(Of COGSFIFO)
        Dim Result As List(Of COGSFIFO) = Nothing
        Using BISData As New BisDataContext(_SQLCon)
            Using TransScope As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                BISData.ObjectTrackingEnabled = False
                BISData.Transaction = _Transac
                BISData.CommandTimeout = _TimeOut
                Result = (From p In BISData.COGSFIFOs
                            Where p.RefNo = RefNo
                            Order By p.OrderNo
                            Select p).ToList
                TransScope.Complete()
            End Using
            BISData.Dispose()
        End Using
        Return Result
    End Function
    ''' <summary>
    ''' Returns the ancestors of the given account, nearest first, without the account itself. For
    ''' example, if C's parent is B and B's parent is A, which has no parent, the result is [B, A].
    ''' </summary>
    Public Function GetParentAccount(ByVal Account As Account) As List(Of Account)
        Dim ParentNo As String = Account.ParentAccountNo
        Dim Result As New List(Of Account)
        Using BISData As New BisDataContext(_SQLCon)
            Using TransScope As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                BISData.ObjectTrackingEnabled = False
                BISData.Transaction = _Transac
                BISData.CommandTimeout = _TimeOut
                ' A Nothing or blank parent number ends the walk, so an account with no parent
                ' gives an empty list.
                While Not (ParentNo Is Nothing OrElse ParentNo = "")
                    Dim GetResult = From p In BISData.Accounts
                                    Where p.AccountNo = ParentNo
                                    Select p
                    ' Count and ToList each query the database. If several rows share the number,
                    ' only the first is followed, and an unknown number stops the walk with the
                    ' ancestors found so far.
                    If GetResult.Count > 0 Then
                        Dim ResultObject As Account = GetResult.ToList(0)
                        Result.Add(ResultObject)
                        ParentNo = ResultObject.ParentAccountNo
                    Else
                        Exit While
                    End If
                End While
                TransScope.Complete()
            End Using
            BISData.Dispose()
        End Using
        Return Result
    End Function
End Class
End Namespace
