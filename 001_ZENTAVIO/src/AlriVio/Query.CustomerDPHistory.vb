' Builds the usage history of one customer down payment by reading, inside a transaction scope,
' every customer payment and every sale that drew on it. Source names come from the Sources table,
' which is loaded once and then filtered in memory. Each matching row becomes a DownPaymentHistory
' tagged with SourceNo 11 for payments or 4 for sales. The two lists are merged and sorted by
' source name.
Imports System.Transactions
Imports IxroRel
Imports ZENTAVIO.SQLBuilder
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports ZENTAVIO.QueryBuilder

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

    ''' <summary>
    ''' Rows are matched on the argument's CustomerDownPaymentNo, and its CustomerDownPaymentID is
    ''' copied into every row.
    ''' </summary>
    Function CreateCustomerDownPaymentHistory(CustomerDownPaymentNo As CustomerDownPayment) As List(Of DownPaymentHistory)
        Dim result As List(Of DownPaymentHistory) = Nothing
        Using db As New ZentavioDataContext(_SQLCon)
            ' Scope option, isolation level, transaction and timeout all come from shared fields
            ' of the class.
            Using trans As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                With db
                    ' Tracking is switched off because the query only reads rows and never submits
                    ' changes.
                    .ObjectTrackingEnabled = False
                    .Transaction = _Transac
                    .CommandTimeout = _TimeOut
                    ' Both source rows are fetched in one round trip, and the filters below run
                    ' against this in-memory list.
                    Dim SourceList As List(Of Source) = (From A In .Sources
                                     Where A.SourceNo = 4 Or A.SourceNo = 11
                                     Select A).ToList
                    Dim SourceName As String = ""
                    Dim SelectedSource As IEnumerable(Of Source) = From A In SourceList
                                     Where A.SourceNo = EnumSource.CustomerPayment
                                     Select A
                    ' If no row matches, SourceName stays empty. The payment query below runs at
                    ' its ToList, so its rows keep this name even after SourceName is reassigned.
                    If SelectedSource.Count > 0 Then
                        SourceName = SelectedSource.ToList(0).SourceName
                    End If

                    'IN
                    result = (From CDP In .CustomerPaymentDPs
                                  Group Join Ctv In .CustomerPayments On CDP.CustomerPaymentNo Equals Ctv.CustomerPaymentNo
                              Into grp1 = Group
                              From Ctv In grp1
                              Where CDP.CustomerDownPaymentNo = CustomerDownPaymentNo.CustomerDownPaymentNo
                              Select New DownPaymentHistory With {
                                 .CustomerDownPaymentID = CustomerDownPaymentNo.CustomerDownPaymentID,
                                 .SourceName = SourceName,
                                 .SourceNo = 11,
                                 .RefNo = Ctv.CustomerPaymentNo,
                                 .RefID = Ctv.CustomerPaymentID,
                                 .DPUsed = CDP.DPUsed}).ToList

                    SelectedSource = From A In SourceList
                                     Where A.SourceNo = EnumSource.Sales
                                     Select A
                    ' If no Sales source row exists, SourceName keeps the customer payment name
                    ' set above.
                    If SelectedSource.Count > 0 Then
                        SourceName = SelectedSource.ToList(0).SourceName
                    End If
                    ' Like the payment query, the group join followed by From keeps only down
                    ' payment lines that have a matching sale.
                    result = result.Union((From CDP In .SalesDownPayments
                        Group Join Trx In .Sales
                        On CDP.SalesNo Equals Trx.SalesNo Into grp3 = Group
                                 From Trx In grp3
                        Where CDP.CustomerDownPaymentNo = CustomerDownPaymentNo.CustomerDownPaymentNo
                                     Select New DownPaymentHistory With {
                                        .CustomerDownPaymentID = CustomerDownPaymentNo.CustomerDownPaymentID,
                                        .SourceName = SourceName,
                                        .RefID = Trx.SalesID,
                                        .DPUsed = CDP.DPUsed,
                                        .SourceNo = 4,
                                        .RefNo = Trx.SalesNo
                                     }).ToList).OrderBy(Function(n) n.SourceName).ToList

                End With
                ' Marks the scope as completed so it commits when it is disposed.
                trans.Complete()
            End Using
            db.Dispose()
        End Using
        Return result
    End Function

End Class
End Namespace
