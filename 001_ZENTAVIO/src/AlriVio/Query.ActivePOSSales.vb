' Reads point-of-sale sales and promotion details through a LINQ to SQL data context. Each method
' opens its own context on the shared connection inside a transaction scope, using the class's
' scope option, isolation level, transaction and timeout. Object tracking is off, so returned rows
' cannot be submitted back through this context. One method finds an open, unpaid sale for a
' table, and the other lists promo details valid on a given date.
Imports IxroRel.AdoNetOOP
Imports System.Data
Imports System.Data.SqlClient
Imports System.Transactions

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    Public Function GetActivePOSSalesFromTable(ByVal TableNo As Integer) As POSSales

        Dim strResultObj As POSSales = Nothing
        Using ZENTAVIO As New ZENTAVIODataContext(_SQLCon)
            Using TransScoop As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ZENTAVIO.ObjectTrackingEnabled = False
                ZENTAVIO.Transaction = _Transac
                ZENTAVIO.CommandTimeout = _TimeOut

                Dim result = (From p In ZENTAVIO.POSSales
                              Where ((p.POSSalesStatusNo = 1 AndAlso p.TableNo.HasValue) AndAlso p.TableNo = TableNo _
                              AndAlso p.PaymentMethodNo.HasValue = False AndAlso p.MustPay > 0)
                              Select p)
                ' Count runs its own query before ToList runs the filter again, and with no
                ' ordering, which matching sale comes first is not fixed.
                If result.Count > 0 Then
                    strResultObj = result.ToList()(0)
                Else
                    'ambil tabel untuk di assign jika di bisa merge dengan nota lain
                    Dim result2 = (From p In ZENTAVIO.POSSales Group Join q In ZENTAVIO.POSTables On p.SalesNo Equals q.SalesNo Into Group
                                   From a In Group
                                   Where ((p.POSSalesStatusNo = 1) AndAlso p.PaymentMethodNo.HasValue = False AndAlso a.TableNo = TableNo)
                                   Select p)
                    ' This fallback skips the MustPay check and matches the table through
                    ' POSTables by SalesNo; if neither query matches, Nothing is returned.
                    If result2.Count > 0 Then
                        strResultObj = result2.ToList()(0)
                    End If
                End If

                TransScoop.Complete()
            End Using
        End Using
        Return strResultObj

    End Function

    Public Function SelectActivePromo(ByVal Tgl As DateTime) As List(Of PromoDetail)
        Dim strResultObj As List(Of PromoDetail) = Nothing
        Using ZENTAVIO As New ZENTAVIODataContext(_SQLCon)
            Using TransScoop As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ZENTAVIO.ObjectTrackingEnabled = False
                ZENTAVIO.Transaction = _Transac
                ZENTAVIO.CommandTimeout = _TimeOut

                ' Group Join followed by From acts as an inner join, so promos without details add
                ' nothing. Only date parts are compared, so a Tgl of 14:30 on the ToDate day still
                ' matches.
                Dim result = (From p In ZENTAVIO.Promos Group Join q In ZENTAVIO.PromoDetails On p.PromoNo Equals q.PromoNo Into Group
                              From a In Group
                              Where p.IsSuspended = False AndAlso Tgl.Date >= p.StartDate.Date AndAlso Tgl.Date <= p.ToDate.Date
                              Select a)
                ' When no promo is active, this gives an empty list rather than Nothing.
                strResultObj = result.ToList()
                TransScoop.Complete()
            End Using
        End Using
        Return strResultObj
    End Function

End Class
End Namespace
