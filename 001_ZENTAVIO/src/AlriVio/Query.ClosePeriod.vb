' Closes an accounting period inside one database transaction. For periodic costing it
' recalculates COGS starting from the earliest transaction order dated in the range, then
' processes recurring details and CheckFADueDate items that fall due in that range. The due-date
' checks take a flag saying whether to open their own transaction. ClosePeriod passes False, so
' their work joins its transaction and their errors come back to its single rollback. The private
' helper adds amounts to two columns with a direct UPDATE through the shared command.
Imports Microsoft.Win32
Imports VBMathExtension
Imports System.Xml.XPath
Imports System.Runtime.CompilerServices
Imports ZENTAVIO.AlriVio.WS
Imports System.Transactions

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

    ''' <summary>
    ''' When StartTransaction is False, the caller must already hold the open transaction, because
    ''' the context is bound to _Transac.
    ''' </summary>
    Public Sub CheckRecurringDueDate(ByVal FromDate As Date, ByVal ToDate As Date, ByVal StartTransaction As Boolean)
        If StartTransaction Then BeginTransaction(_TransactionIsoLevel)
        Try
            Using ContextLinq As New BisDataContext(_SQLCon)
                ContextLinq.ObjectTrackingEnabled = False
                ContextLinq.Transaction = _Transac
                ContextLinq.CommandTimeout = _TimeOut
                ' Group Join followed by From over the group acts as an inner join, so details
                ' without a header are dropped. Dates compare by day only and both ends are
                ' inclusive, so a detail due 31 Jan 23:00 is picked by a range ending 31 Jan.
                Dim ListOfRecurring As List(Of RecurringDetail) = (From p In ContextLinq.RecurringDetails
                                                                   Group Join Ord In ContextLinq.Recurrings On p.RecurringNo Equals Ord.RecurringNo Into grp1 = Group
                                                                   From a In grp1
                                                                   Where a.IsStop = False AndAlso p.IsProceed = False AndAlso p.IsStop = False AndAlso p.DueDate.Date >= FromDate.Date AndAlso p.DueDate.Date <= ToDate.Date
                                                                   Select p).ToList
                Dim [Protected] = 1
                For Ct = 0 To ListOfRecurring.Count - 1
                    Dim RecurringDetailItem = ListOfRecurring(Ct)
                    ' Only the first matching header is used; a detail without one is skipped and
                    ' stays unproceeded.
                    Dim QueryRecurring = (From p In ContextLinq.Recurrings
                                          Where p.RecurringNo = RecurringDetailItem.RecurringNo
                                          Select p)
                    If QueryRecurring.Count > 0 Then
                        CreateRecurringAccountHistory(QueryRecurring.ToList()(0), RecurringDetailItem, [Protected])
                        ' Object tracking is off, so the context will not save this flag; the
                        ' database change is requested through AddUpdateQuery instead.
                        RecurringDetailItem.IsProceed = True
                        AddUpdateQuery(DbTable.RecurringDetails, _
                                       DbColumns.IsProceed, DbColumns.RecurringDetailNo, RecurringDetailItem.RecurringDetailNo, True)
                    End If
                Next
                ContextLinq.Dispose()
            End Using
            If StartTransaction Then Commit()
        Catch ex As Exception
            ' With its own transaction the exception is reported here; otherwise it is rethrown
            ' to the caller that owns the transaction.
            If StartTransaction Then RollBack()
            ' Throw with no argument keeps the original stack trace for the caller.
            If Not StartTransaction Then Throw
            OnErrorOccured(Me, New ErrorInfo(60, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Sub

    '''<summary>To Close Period, both periodic and perpetual</summary>
    '''<param name="FromDate">Start Date to be closed</param>
    '''<param name="ToDate">End Date to be Closed</param>
    Public Function ClosePeriod(ByVal FromDate As Date, ByVal ToDate As Date, ByVal OnlyJournal As Boolean) As Boolean
        BeginTransaction(_TransactionIsoLevel)
        InsertLog(EnumActionType.Update, Nothing, Nothing, Nothing, "Tutup Periode", Nothing, Nothing)
        Try
            'Must Calculate COGS if periodic
            If _TransactionType <> TransactionTypes.Perpetual Then
                Dim LastTransaction As TransactionOrder = Nothing
                Using ContextLinq As New BisDataContext(_SQLCon)
                    Using TransScope As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
                        ContextLinq.ObjectTrackingEnabled = False
                        ContextLinq.Transaction = _Transac
                        ContextLinq.CommandTimeout = _TimeOut
                        Dim listOfTransacOrd = From p In ContextLinq.TransactionOrders
                                               Where p.RefDate.Date >= FromDate.Date AndAlso p.RefDate.Date <= ToDate.Date
                                               Order By p.RefDate, p.OrderNo
                                               Select p
                        ' LastTransaction gets the first row ordered by RefDate then OrderNo,
                        ' which is the earliest order in the range. Count and ToList each run the
                        ' query.
                        If listOfTransacOrd.Count > 0 Then LastTransaction = listOfTransacOrd.ToList()(0)
                        ' Completing the scope keeps it from rolling back when it is disposed.
                        TransScope.Complete()
                    End Using
                    ContextLinq.Dispose()
                End Using
                If Not LastTransaction Is Nothing Then UpdateCOGSByTransactioNo(LastTransaction, OnlyJournal)
            End If
            ' Passing False makes both checks reuse this transaction and rethrow, so a failure in
            ' either reaches the Catch below and also undoes the COGS update.
            CheckRecurringDueDate(FromDate, ToDate, False)
            CheckFADueDate(FromDate, ToDate, False)
            Commit()
            Return True
        Catch ex As Exception
            ' After the Catch the function ends without a Return, so it yields the default False.
            RollBack()
            RaiseEvent ErrorOccured(Me, New ErrorInfo(60, ex.Message, ErrorInfo.ErrorType.Critical))
        End Try
    End Function

    '''<summary>To Update In Query And in Database by executing direct query</summary>
    '''<param name="TableName">The table to be updated</param>
    '''<param name="DPValue">The DP value to be added</param>
    '''<param name="Balance">The balance value to be added or substracted</param>
    '''<param name="WhereColumn">The Where Column</param>
    '''<param name="WhereValue">The Where Value</param>
    '''<return>The rows affected by the update process</return>
    Private Function UpdateBalanceAndDP(ByVal TableName As String, ByVal DPValue As Decimal, ByVal Balance As Decimal, ByVal WhereColumn As String, ByVal WhereValue As String) As Integer
        Dim QryStr As String = "UPDATE @TableName SET @ColumnName1=@ColumnName1+@Value1,@ColumnName2=@ColumnName2+@Value2 WHERE @WhereColumn=@WhereValue"
        ' Table and column names cannot be SQL parameters, so they are pasted into the text; only
        ' the values travel as parameters.
        QryStr = QryStr.Replace("@TableName", TableName).Replace("@ColumnName1", DbColumns.DP).Replace("@ColumnName2", DbColumns.Balance).Replace("@WhereColumn", WhereColumn)

        ' An upper bound of 2 gives three slots, indexes 0 to 2.
        Dim SQLParam(2) As SqlClient.SqlParameter
        ' Values are rounded to four decimals, so 2.50001234 becomes 2.5000. Both columns are
        ' incremented, so a negative amount subtracts.
        SQLParam(0) = New SqlClient.SqlParameter("@Value1", RoundDecimal(DPValue, 4))
        SQLParam(1) = New SqlClient.SqlParameter("@Value2", RoundDecimal(Balance, 4))
        SQLParam(2) = New SqlClient.SqlParameter("@WhereValue", WhereValue)
        _SQLCmd.CommandText = QryStr
        _SQLCmd.CommandType = CommandType.Text
        ' Clearing before and after keeps parameters from another use of the shared _SQLCmd out of
        ' this command, and this command's parameters out of the next use.
        _SQLCmd.Parameters.Clear()
        If SQLParam IsNot Nothing Then _SQLCmd.Parameters.AddRange(SQLParam)
        Dim RowCount As Integer = _SQLCmd.ExecuteNonQuery()
        _SQLCmd.Parameters.Clear()
        'Cleaning
        SQLParam = Nothing
        Return RowCount
    End Function

End Class
End Namespace
