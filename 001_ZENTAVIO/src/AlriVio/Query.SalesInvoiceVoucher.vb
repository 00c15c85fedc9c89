' Returns the vouchers linked to one sales invoice by joining sales detail voucher rows to voucher
' rows on voucher number, filtered by sales number. The query runs in a transaction scope built
' from connection, scope, isolation, transaction and timeout settings held by the class, and each
' match becomes a VoucherInherit carrying voucher fields plus the detail and sales numbers.
Imports ZENTAVIO.AlriVio.Base
Imports System.Transactions
Imports Newtonsoft.Json
Imports System.Data.Linq
Imports IxroRel.AdoNetOOP
Imports System.Linq.Dynamic
Namespace AlriVio
    Partial Public Class Query
        Inherits SQLFramework

        Public Function SelectVoucherBySINo(ByVal SINo As String) As List(Of VoucherInherit)
            Dim ListOfVoucherInherit As List(Of VoucherInherit) = Nothing
            Using DB As New ZentavioDataContext(_SQLCon)
                Using ts As New TransactionScope(_ScopeOption,
                                                 New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})


                    DB.ObjectTrackingEnabled = False
                    DB.Transaction = _Transac
                    DB.CommandTimeout = _TimeOut

                    ' Group Join followed by From over the group acts as an inner join, so detail
                    ' rows without a matching voucher are dropped, and a voucher tied to two
                    ' detail rows appears twice. ToList runs the query here, while the context is
                    ' still open.
                    ListOfVoucherInherit = (From p In DB.SalesDetailVouchers
                                            Group Join a In DB.Vouchers On p.VoucherNo Equals a.VoucherNo Into grp1 = Group
                                            From a In grp1
                                            Where p.SalesNo = SINo
                                            Select New VoucherInherit With {.Amount = a.Amount,
                                                     .CreatedBy = a.CreatedBy,
                                                     .CreatedOn = a.CreatedOn,
                                                     .ExpiredDate = a.ExpiredDate,
                                                     .IsTaken = a.IsTaken,
                                                     .IsUsed = a.IsUsed,
                                                     .Detailno = p.SalesDetailNo,
                                                     .RefNo = p.SalesNo,
                                                     .StartDate = a.StartDate,
                                                     .UpdateBy = a.UpdateBy,
                                                     .UpdateOn = a.UpdateOn,
                                                     .VoucherID = a.VoucherID,
                                                     .VoucherNo = a.VoucherNo}).ToList

                    ts.Complete()
                End Using
                DB.Dispose()
            End Using
            ' An invoice with no matches yields an empty list.
            Return ListOfVoucherInherit
        End Function
    End Class
End Namespace
