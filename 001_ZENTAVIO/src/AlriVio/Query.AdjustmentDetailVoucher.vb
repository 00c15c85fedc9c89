' Reads the vouchers linked to one adjustment detail, joining link rows to vouchers inside a
' transaction scope.
Imports System.Data.SqlClient
Imports System.Transactions
Imports System.Web
Imports Newtonsoft.Json
Imports IxroRel
Imports IxroRel.AdoNetOOP

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    Public Function SelectVoucherByAdjustmentDetailNo(AdjustmentDetailNo As String) As List(Of VoucherInherit)
        Dim _Results As List(Of VoucherInherit) = Nothing
        Using _Context As New ZentavioDataContext(_SQLCon)
            ' Scope option, isolation level, transaction and timeout come from fields not set in
            ' this method.
            Using _Scope As New TransactionScope(_ScopeOption, New TransactionOptions() With {.IsolationLevel = _OtherIsoLevel})
                _Context.ObjectTrackingEnabled = False
                _Context.Transaction = _Transac
                _Context.CommandTimeout = _TimeOut
                ' GroupJoin then SelectMany acts as an inner join, dropping link rows without a
                ' matching VoucherNo; Detailno and RefNo come from the link row, the rest from the
                ' voucher, and no match yields an empty list.
                _Results = ((_Context.AdjustmentDetailVouchers.GroupJoin(_Context.Vouchers, Function(p) p.VoucherNo, Function(p) p.VoucherNo, Function(p, grp1) New With {Key .p = p, Key .grp1 = grp1})).SelectMany(Function(grp1) grp1.grp1, Function(grp1, a) New With {Key .p = grp1.p, Key .grp1 = grp1.grp1, Key .a = a})).Where(Function(p) p.p.AdjustmentDetailNo = AdjustmentDetailNo).Select(Function(p) New VoucherInherit() With {.Amount = p.a.Amount, .CreatedBy = p.a.CreatedBy, .CreatedOn = p.a.CreatedOn, .ExpiredDate = p.a.ExpiredDate, .IsTaken = p.a.IsTaken, .IsUsed = p.a.IsUsed, .Detailno = p.p.AdjustmentDetailNo, .RefNo = p.p.AdjustmentNo, .StartDate = p.a.StartDate, .UpdateBy = p.a.UpdateBy, .UpdateOn = p.a.UpdateOn, .VoucherID = p.a.VoucherID, .VoucherNo = p.a.VoucherNo}).ToList()
                ' Reached only if the query succeeds, so an exception leaves the scope
                ' uncompleted.
                _Scope.Complete()
            End Using
            _Context.Dispose()
        End Using
        Return _Results
    End Function

End Class
End Namespace
