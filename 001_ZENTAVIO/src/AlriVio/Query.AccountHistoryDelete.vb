' Reverses account history for a reference and finds a product's most recent sales price. Both
' delete routines read the matching history rows first, because their debit and credit amounts are
' still needed after the delete is registered. Each nonzero amount is then backed out of the
' account's balance and passed to UpdateParentAccount. GetLastSalesPrice picks its source table
' from the product type and the configured costing method. It runs on the class's shared
' connection, transaction, isolation level and timeout.
Imports System.Data.Linq.SqlClient
Imports System.Data.SqlClient
Imports System.Transactions
Imports Microsoft.SqlServer.Management.Common
Imports Microsoft.SqlServer.Management.Smo
Imports IxroRel.AdoNetOOP
Imports System.Linq
Imports System.Text.RegularExpressions
Imports System.Web.Script.Serialization
Imports CalcEngine
Imports Newtonsoft
Imports Newtonsoft.Json

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework



    ''' <summary>
    ''' Backs out every history row whose RefNo matches, so balances read as if the reference had
    ''' never been posted.
    ''' </summary>
    Private Sub DeleteAccountHistory(ByVal RefNo As String)

        ' Quotes are doubled so a value with an apostrophe stays inside the SQL literal; O'Brien
        ' becomes 'O''Brien'.
        Dim _lstAccountHistory As List(Of AccountHistory) = Me.SelectTable(Of AccountHistory)(DbColumns.RefNo & "='" & Replace(RefNo, "'", "''") & "'", -1, "")
        Me.AddDeleteQuery(DbTable.AccountHistory, DbColumns.RefNo, RefNo)

        For i = 0 To _lstAccountHistory.Count - 1

            With _lstAccountHistory(i)

                ' A debit was added to the balance, so it is reversed by adding its negative; a
                ' row with Debit 100 moves the account and its parent by -100.
                If Not .Debit = 0 Then
                    Me.AddIncrementUpdate(DbTable.Account, DbColumns.Balance, DbColumns.AccountNo, .AccountNo, -.Debit)
                    Me.UpdateParentAccount(.AccountNo, -.Debit)
                End If
                ' A credit lowered the balance, so it is reversed by adding it back; Credit 40
                ' moves both by +40. A row with both amounts set gets both adjustments.
                If Not .Credit = 0 Then
                    Me.AddIncrementUpdate(DbTable.Account, DbColumns.Balance, DbColumns.AccountNo, .AccountNo, .Credit)
                    Me.UpdateParentAccount(.AccountNo, .Credit)
                End If

            End With
        Next
    End Sub

    ''' <summary>
    ''' Same reversal as DeleteAccountHistory, but it is scoped to a single detail line rather than
    ''' a whole reference.
    ''' </summary>
    Private Sub DeleteAccountHistoryByRefDetail(ByVal RefDetailNo As String)

        Dim _lstAccountHistory As List(Of AccountHistory) = Me.SelectTable(Of AccountHistory)(DbColumns.RefDetailNo & "='" & Replace(RefDetailNo, "'", "''") & "'", -1, "")
        Me.AddDeleteQuery(DbTable.AccountHistory, DbColumns.RefDetailNo, RefDetailNo)

        For i = 0 To _lstAccountHistory.Count - 1

            With _lstAccountHistory(i)

                If Not .Debit = 0 Then
                    Me.AddIncrementUpdate(DbTable.Account, DbColumns.Balance, DbColumns.AccountNo, .AccountNo, -.Debit)
                    Me.UpdateParentAccount(.AccountNo, -.Debit)
                End If
                If Not .Credit = 0 Then
                    Me.AddIncrementUpdate(DbTable.Account, DbColumns.Balance, DbColumns.AccountNo, .AccountNo, .Credit)
                    Me.UpdateParentAccount(.AccountNo, .Credit)
                End If

            End With

        Next
    End Sub

    Private Function GetLastSalesPrice(ExNo As String, Product As Product) As Decimal
        ' Stays 0 when no earlier sale is found.
        Dim _result As Decimal = 0
        Using _db As New BisDataContext(_SQLCon)
            Using _scope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' The context only reads here, so change tracking is turned off.
                _db.ObjectTrackingEnabled = False
                _db.Transaction = _Transac
                _db.CommandTimeout = _TimeOut

                'Get last price from Invoice
                If Product.ProductTypeNo = EnumProductType.Inventory Then
                    ' Inventory prices come from the costing table the configured method fills,
                    ' skipping rows of the excluded reference.
                    If _COGSMethod = EnumCOGSMethod.AVG Then
                        Dim _lastPrice = (From p In _db.COGSAverages
                                          Where p.ProductNo = Product.ProductNo And p.RefNo <> ExNo And p.SourceNo = EnumSource.Sales
                                          Order By p.RefDate Descending, p.OrderNo Descending
                                          Take 1 Select p.SellPrice).ToList
                        If Not _lastPrice Is Nothing Then
                            If _lastPrice.Count > 0 Then
                                _result = _lastPrice(0)
                            End If
                        End If
                    ElseIf _COGSMethod = EnumCOGSMethod.LIFO Or _COGSMethod = EnumCOGSMethod.FIFO Then
                        ' LIFO and FIFO share one table, so both are read the same way.
                        Dim _lastPrice = (From p In _db.COGSFIFOs
                                        Where p.ProductNo = Product.ProductNo And p.RefNo <> ExNo And p.SourceNo = EnumSource.Sales
                                        Order By p.RefDate Descending, p.OrderNo Descending
                                        Take 1 Select p.SellPrice).ToList
                        If Not _lastPrice Is Nothing Then
                            If _lastPrice.Count > 0 Then
                                _result = _lastPrice(0)
                            End If
                        End If
                    End If
                Else
                    ' Other products take the price from sales detail lines joined to their sale
                    ' header and ordered by that header's date. Here the exclusion is tested
                    ' against SalesNo.
                    Dim _lastPrice = (From p In _db.SalesDetails
                                Group Join q In _db.Sales On p.SalesNo Equals q.SalesNo Into grp = Group
                                From a In grp
                                Where p.ProductNo = Product.ProductNo And p.SalesNo <> ExNo
                                Order By a.SalesDate Descending
                                Take 1 Select p.Price).ToList
                    If Not _lastPrice Is Nothing Then
                        If _lastPrice.Count > 0 Then
                            _result = _lastPrice(0)
                        End If
                    End If
                End If
                ' Without Complete, disposing the scope rolls back the ambient transaction.
                _scope.Complete()
            End Using
        End Using

        Return _result
    End Function
End Class
End Namespace
