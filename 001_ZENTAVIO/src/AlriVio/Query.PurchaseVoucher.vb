' Looks up the vouchers linked to a purchase number by joining purchase-voucher rows to voucher
' rows through a LINQ to SQL context, returning flat VoucherInherit objects. The query runs in a
' transaction scope built from the class's _ScopeOption, _OtherIsoLevel, _Transac and _TimeOut
' members, so they must be set before calling.
Imports System.Data.SqlClient
Imports IxroRel
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.Text.RegularExpressions
Namespace AlriVio
Partial Public Class Query
	Inherits IxroRel.AdoNetOOP.SQLFramework

    Public Function SelectVoucherByPINo(ByVal PINo As String) As List(Of VoucherInherit)
        ' An unmatched PINo leaves this as an empty list, not Nothing.
        Dim r As List(Of VoucherInherit) = Nothing

        Using db As New ZentavioDataContext(_SQLCon)
            With db

                Using ts As New Transactions.TransactionScope(_ScopeOption, New Transactions.TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
                    ' Tracking is off since rows are only read and projected, never updated
                    ' through this context.
                    .ObjectTrackingEnabled = False
                    .Transaction = _Transac
                    .CommandTimeout = _TimeOut

                    ' Group Join followed by From over the group acts as an inner join, so
                    ' purchase rows without a matching voucher are dropped; Detailno and RefNo
                    ' come from the purchase row.
                    Dim q = From p In .PurchaseVouchers
                            Group Join v In .Vouchers On p.VoucherNo Equals v.VoucherNo Into grp1 = Group
                            From a In grp1
                            Where p.PurchaseNo = PINo
                            Select New VoucherInherit With {.Amount = a.Amount, _
                                                            .CreatedBy = a.CreatedBy, _
                                                            .CreatedOn = a.CreatedOn, _
                                                            .ExpiredDate = a.ExpiredDate, _
                                                            .IsTaken = a.IsTaken, _
                                                            .IsUsed = a.IsUsed, _
                                                            .Detailno = p.PurchaseDetailNo, _
                                                            .RefNo = p.PurchaseNo, _
                                                            .StartDate = a.StartDate, _
                                                            .UpdateBy = a.UpdateBy, _
                                                            .UpdateOn = a.UpdateOn, _
                                                            .VoucherID = a.VoucherID, _
                                                            .VoucherNo = a.VoucherNo}

                    ' ToList executes the query here, inside the scope and before Complete.
                    r = q.ToList()
                    ts.Complete()
                End Using
                .Dispose()
            End With
        End Using

        Return r

    End Function
End Class
End Namespace
