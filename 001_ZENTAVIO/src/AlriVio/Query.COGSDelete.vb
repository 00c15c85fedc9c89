' Deletes cost and serial-number history rows tied to transaction orders from a cutoff onward, and
' shifts serial history order numbers up to open a slot. Each query is a text template: table and
' column names from DbTable and DbColumns are spliced in with String.Replace, while filter values
' are bound as SqlParameters. The one exception is the FIFO pre-read, where the date is inlined as
' a yyyy-MM-dd literal. The average and FIFO deletes filter transaction orders by RefDate, and the
' serial history delete filters them by OrderNo.
Imports System.Data.SqlClient
Imports ZENTAVIO.AlriVio
Imports Newtonsoft.Json
Imports IxroRel

Namespace AlriVio
Partial Public Class Query
    Inherits AdoNetOOP.SQLFramework
    ''' <summary>
    ''' Adds one to OrderNo on each row with this serial number and reference date whose OrderNo is
    ''' at least the given one. For example, with OrderNo 3, rows numbered 3, 4 and 5 become 4, 5
    ''' and 6, so number 3 is left free.
    ''' </summary>
    Private Sub UpdateSNHIstoryOrder(OrderNo As Long, ProductSerialNumberNo As String, RefDate As Date, TableName As String)
        Dim query As String = "UPDATE @TableName SET @ColumnName1=@ColumnName1+1 WHERE @WhereColumn1=@ProductNo AND @WhereColumn2=@RefDate AND @ColumnName1>=@WhereValue"
        ' Only the name placeholders are replaced as text; @WhereValue, @ProductNo and @RefDate
        ' stay in the SQL and are bound as parameters below.
        query = query.Replace("@ColumnName1", DbColumns.OrderNo).Replace("@TableName", TableName).Replace("@WhereColumn1", DbColumns.ProductSerialNumberNo).
            Replace("@WhereColumn2", DbColumns.RefDate)
        Dim listParam(2) As SqlParameter
        listParam(0) = New SqlParameter("@WhereValue", OrderNo)
        listParam(1) = New SqlParameter("@ProductNo", ProductSerialNumberNo)
        listParam(2) = New SqlParameter("@RefDate", RefDate)
        Dim rowEffect = ExecuteNonQuery(CommandType.Text, query, listParam, True)
    End Sub
    ''' <summary>
    ''' Removes average-cost rows whose RefNo belongs to any transaction order dated on or after
    ''' this order's RefDate; the cutoff is inclusive.
    ''' </summary>
    Private Function DeleteAllCOGSAverage(TransactionOrderNo As TransactionOrder) As Boolean
        Dim Result As Boolean
        Dim query As String = "Delete From @TableCogsAverage Where @ColRefNo IN (SELECT @ColRefNo From @TableTransactionOrder Where @RefDate>=@WhereValue)"
        query = query.Replace("@TableCogsAverage", DbTable.COGSAverage).
            Replace("@ColRefNo", DbColumns.RefNo).
            Replace("@RefDate", DbColumns.RefDate).
            Replace("@TableTransactionOrder", DbTable.TransactionOrder)
        Dim ListParam(0) As SqlParameter
        ListParam(0) = New SqlParameter("@WhereValue", TransactionOrderNo.RefDate)
        ExecuteNonQuery(CommandType.Text, query, ListParam, True)
        Return Result
    End Function
    Private Function DeleteAllCOGSFifo(TransactionOrderNo As TransactionOrder) As Boolean
        Dim Result As Boolean
        Dim query As String = "SELECT * From @TableCogsAverage Where @ColRefNo IN (SELECT @ColRefNo From @TableTransactionOrder Where @RefDate>=@WhereValue)"
        query = query.Replace("@TableCogsAverage", DbTable.COGSFifo).
            Replace("@ColRefNo", DbColumns.RefNo).
            Replace("@RefDate", DbColumns.RefDate).
            Replace("@TableTransactionOrder", DbTable.TransactionOrder)
        Dim ListParam(0) As SqlParameter
        ListParam(0) = New SqlParameter("@WhereValue", TransactionOrderNo.RefDate)
        ' The FIFO rows are read before the delete below, because their FIFONo values are needed
        ' afterwards to find the in/out detail rows.
        Dim listData = SelectData(Of COGSFIFO)(query.Replace("@WhereValue", "'" + TransactionOrderNo.RefDate.ToString("yyyy-MM-dd") + "'"))

        ' The delete uses the same filter as the select, so it reuses the parameter array built
        ' before the read.
        query = "DELETE From @TableCogsAverage Where @ColRefNo IN (SELECT @ColRefNo From @TableTransactionOrder Where @RefDate>=@WhereValue)"
        query = query.Replace("@TableCogsAverage", DbTable.COGSFifo).
            Replace("@ColRefNo", DbColumns.RefNo).
            Replace("@RefDate", DbColumns.RefDate).
            Replace("@TableTransactionOrder", DbTable.TransactionOrder)
        ExecuteNonQuery(CommandType.Text, query, ListParam, True)

        Dim ListRefNo As String = ""
        ' Without this guard, an empty result would produce " IN ()", which is not valid SQL.
        If listData.Count > 0 Then


            ' For example, FIFONo values 7 and 9 give " IN (7,9)", which is appended directly
            ' after a column name in the queries below.
            Dim ListIdName = (From A In listData Select CStr(A.FIFONo)).ToArray()
            ListRefNo = String.Join(",", ListIdName)
            ListRefNo = " IN (" + ListRefNo + ")"

            ' The deleted rows' draws on layers dated before the close date, which stay, are given
            ' back to those layers, as the rows are posted again from them.
            For Each dr In SelectTable(Of COGSFIFOOutDetail)(DbColumns.FIFOOutNo + ListRefNo)
                ' For example, a draw with FIFOOutNo 9 and FIFOInNo 3 returns its quantity to
                ' layer 3, but one with FIFOInNo 7 is skipped because layer 7 was deleted too.
                ' This loop must run before the detail deletes below, since it reads those rows.
                If Not ListIdName.Contains(CStr(dr.FIFOInNo)) Then ReturnFifoQty(dr)
            Next

            ' Detail rows are removed when a deleted FIFONo appears as either their FIFOInNo
            ' or their FIFOOutNo.
            query = "DELETE From @TableCogsAverage Where @ColRefNo " + ListRefNo
            query = query.Replace("@TableCogsAverage", DbTable.COGSFifoOutDetail).
            Replace("@ColRefNo", DbColumns.FIFOInNo)
            ' No parameters are passed here because the IN list is already written into the text
            ' as numbers.
            ExecuteNonQuery(CommandType.Text, query, Nothing, True)

            query = "DELETE From @TableCogsAverage Where @ColRefNo " + ListRefNo
            query = query.Replace("@TableCogsAverage", DbTable.COGSFifoOutDetail).
            Replace("@ColRefNo", DbColumns.FIFOOutNo)
            ExecuteNonQuery(CommandType.Text, query, Nothing, True)
        End If


        Return Result
    End Function
    ''' <summary>
    ''' Unlike the date-based deletes, this one selects transaction orders by OrderNo greater than
    ''' or equal to the given number.
    ''' </summary>
    Private Function DeleteAllSNHistory(TransactionOrderNo As Long) As Boolean
        Dim Result As Boolean
        Dim query As String = "Delete From @TableCogsAverage Where @ColRefNo IN (SELECT @ColRefNo From @TableTransactionOrder Where @OrderNo>=@WhereValue)"
        query = query.Replace("@TableCogsAverage", DbTable.SNHistory).
            Replace("@ColRefNo", DbColumns.RefNo).
            Replace("@OrderNo", DbColumns.OrderNo).
            Replace("@TableTransactionOrder", DbTable.TransactionOrder)
        Dim ListParam(0) As SqlParameter
        ListParam(0) = New SqlParameter("@WhereValue", TransactionOrderNo)
        ExecuteNonQuery(CommandType.Text, query, ListParam, True)
        Return Result
    End Function

End Class
End Namespace
