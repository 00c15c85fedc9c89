' Loads the vouchers linked to one sales detail number by joining the sales-detail-voucher link
' rows to the voucher rows, and returns them as VoucherInherit objects that carry the voucher
' fields plus the sales number and detail number. The connection, scope option, isolation level,
' transaction and timeout all come from fields shared across the class.
Imports System.Data.SqlClient
Imports Newtonsoft.Json.Linq
Imports IxroRel.AdoNetOOP
Imports System.Transactions
Imports System.Data.Linq.SqlClient

Namespace AlriVio
Partial Public Class Query

    Inherits SQLFramework

#Region "Selecting Based on a SalesDetailNo, there still can be more than 1 record in the TableList"
    ''' <summary>
    ''' The Group Join is flattened with From a In Group and no default, so it acts as an inner
    ''' join: link rows with no matching voucher are dropped, each linked voucher gives one item,
    ''' and no match gives an empty list.
    ''' </summary>
    Function SelectVoucherBySIDetailNo(ByVal SIDetailNo As String) As List(Of VoucherInherit)
        ' ToList below loads the rows while the context and scope are still open.
        Dim psalesDetail As List(Of VoucherInherit) = Nothing

        Using sqlDB As New BisDataContext(_SQLCon)
            Using tr As New TransactionScope(_ScopeOption, New System.Transactions.TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                'start working on the transaction
                With sqlDB
                    ' Tracking is off because rows are only read and copied into new objects,
                    ' never saved back.
                    .ObjectTrackingEnabled = False
                    .Transaction = _Transac
                    .CommandTimeout = _TimeOut

                    'the select filters can be changed as needed.
                    psalesDetail = (From p In .SalesDetailVouchers
                                    Group Join h In .Vouchers On p.VoucherNo Equals h.VoucherNo
                                    Into Group
                                    From a In Group
                                    Where p.SalesDetailNo = SIDetailNo
                                    Select New VoucherInherit With {
                                        .Amount = a.Amount,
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
                                        .VoucherNo = a.VoucherNo
                                        }).ToList                         'end of detail query
                End With
                ' An uncompleted scope is rolled back on dispose, and if it joined an outer
                ' transaction, that outer transaction is aborted too.
                tr.Complete()
            End Using 'tr
            sqlDB.Dispose()
        End Using 'sqlDB
        'return the list of vouchers to the requester
        Return psalesDetail
    End Function

#End Region


End Class
End Namespace
