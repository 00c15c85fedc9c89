' Reads the vouchers attached to one adjustment by joining its detail rows to the voucher table
' inside a transaction scope, and returns each voucher tagged with the detail number and
' adjustment number it came from.
Imports System.Transactions

Imports IxroRel.AdoNetOOP
Imports System.Data.Common
Imports System.Data.SqlClient

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework


    '===================================================== SELECT ==========================================================================================
    Public Function SelectVoucherByAdjustmentNo(AdjustmentNo As String) As List(Of VoucherInherit)
        Dim Retval As List(Of VoucherInherit) = Nothing

        Using DB As New ZentavioDataContext(_SQLCon)
            '------ UBAH -----------
            Using transcope As New TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Tracking is off because the rows are only read and copied into new objects,
                ' never submitted back.
                DB.ObjectTrackingEnabled = False

                '--------- Gunain klo pake DTC / MSDTC---------
                DB.Transaction = _Transac
                DB.CommandTimeout = _TimeOut

                ' Group Join followed by From over the group acts as an inner join, so a detail
                ' row with no matching voucher is dropped. ToList runs the query here, before the
                ' scope completes.
                Retval = (From p In DB.AdjustmentDetailVouchers
                          Group Join a In DB.Vouchers On p.VoucherNo Equals a.VoucherNo
                          Into grp1 = Group
                          From a In grp1
                          Where p.AdjustmentNo = AdjustmentNo
                          Select New VoucherInherit With {.Amount = a.Amount, .CreatedBy = a.CreatedBy, .CreatedOn = a.CreatedOn,
                                                          .ExpiredDate = a.ExpiredDate, .IsTaken = a.IsTaken, .IsUsed = a.IsUsed,
                                                          .Detailno = p.AdjustmentDetailNo, .RefNo = p.AdjustmentNo, .StartDate = a.StartDate,
                                                          .UpdateBy = a.UpdateBy, .UpdateOn = a.UpdateOn, .VoucherID = a.VoucherID, .VoucherNo = a.VoucherNo}).ToList()

                transcope.Complete()
            End Using
            DB.Dispose()
        End Using

        ' An adjustment with no detail rows yields an empty list rather than Nothing, since ToList
        ' always assigns.
        Return Retval
    End Function

End Class
End Namespace
