' Looks up the vouchers tied to one purchase detail line by joining purchase-voucher link rows to
' voucher rows and projecting each match into a VoucherInherit. The query runs inside a
' transaction scope built from class-level connection, transaction, scope option, isolation level
' and timeout settings.
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq.Mapping
Imports System.Linq
Imports System.Linq.Expressions
Imports System.Transactions
Imports IxroRel.AdoNetOOP
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

#Region "QUERY"
    Public Function SelectVoucherByPIDetailNo(PIDetailNo As String) As List(Of VoucherInherit)
        Dim dataVoucher As List(Of VoucherInherit) = Nothing
        Using db As New ZentavioDataContext(_SQLCon)
            Using scope As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking is switched off before any query runs, since LINQ to SQL rejects the
                ' change afterwards; the context then cannot submit changes.
                db.ObjectTrackingEnabled = False
                db.Transaction = _Transac
                db.CommandTimeout = _TimeOut

                ' Group Join followed by From over the group acts as an inner join, so link rows
                ' whose VoucherNo has no voucher are dropped; no matches yields an empty list.
                dataVoucher = (From p In db.PurchaseVouchers
                               Group Join a In db.Vouchers On p.VoucherNo Equals a.VoucherNo Into grp1 = Group
                               From a In grp1
                               Where p.PurchaseDetailNo = PIDetailNo
                               Select New VoucherInherit With {
                               .Amount = a.Amount,
                                .CreatedBy = a.CreatedBy,
                                .CreatedOn = a.CreatedOn,
                                .ExpiredDate = a.ExpiredDate,
                                .IsTaken = a.IsTaken,
                                .IsUsed = a.IsUsed,
                                .Detailno = p.PurchaseDetailNo,
                                .RefNo = p.PurchaseNo,
                                .StartDate = a.StartDate,
                                .UpdateBy = a.UpdateBy,
                                .UpdateOn = a.UpdateOn,
                                .VoucherID = a.VoucherID,
                                .VoucherNo = a.VoucherNo}).ToList
                ' Without Complete the scope rolls back when disposed.
                scope.Complete()
            End Using
            db.Dispose()
        End Using
        Return dataVoucher
    End Function
#End Region
End Class
End Namespace
