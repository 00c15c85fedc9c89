' Lists taken vouchers for printing, each paired with company profile details, optionally limited
' to vouchers whose expiry date falls in a given range. The single query method runs inside a
' transaction scope and takes its connection, transaction, timeout and isolation settings from
' fields of the partial Query class.
Imports System.Transactions
Imports ZENTAVIO.SQLProvider
Imports Newtonsoft.Json
Imports System.Web
Imports System.Web.Mail
Imports System.Net.Mail

Namespace AlriVio
Partial Public Class Query
    Inherits IxroRel.AdoNetOOP.SQLFramework

    ''' <summary>
    ''' FromDate alone picks the query; when it is set, Todate is read too, and both bounds are
    ''' compared by date only and are inclusive.
    ''' </summary>
    Public Function CreateVoucherDiambil(FromDate As Date?, Todate As Date?) As List(Of PrintVoucher)
        Dim HasilQ As List(Of PrintVoucher) = Nothing
        Using Conx As New ZentavioDataContext(_SQLCon)
            ' Scope option, isolation level, transaction and timeout are shared class fields, so
            ' they must be set before this is called.
            Using _Scope As New Transactions.TransactionScope(_ScopeOption, New TransactionOptions With {.IsolationLevel = _OtherIsoLevel})
                ' Results are only read, so change tracking is switched off.
                Conx.ObjectTrackingEnabled = False
                Conx.Transaction = _Transac
                Conx.CommandTimeout = _TimeOut

                If FromDate IsNot Nothing Then
                    ' Each taken voucher appears once per company profile row. Vouchers with no
                    ' expiry date are dropped here. For a range of 1 to 31 March, a voucher
                    ' expiring 31 March at 23:00 is kept because the time part is ignored.
                    HasilQ = (From p In Conx.Vouchers
                              From h In Conx.CompanyProfiles
                              Where p.IsTaken = True AndAlso p.ExpiredDate.HasValue AndAlso p.ExpiredDate.Value.Date >= FromDate.Value.Date AndAlso p.ExpiredDate.Value.Date <= Todate.Value.Date
                              Select New PrintVoucher With {.Amount = If(p.Amount.HasValue, p.Amount.Value, 0),
                              .ExpiredDate = p.ExpiredDate.Value.ToString,
                              .VoucherId = p.VoucherID,
                              .CompanyAddress = h.Address,
                              .CompanyEmail = h.Email,
                              .CompanyFax = h.FirstFaxNumber,
                              .CompanyName = h.CompanyName,
                              .CompanyNPWP = h.NPWP,
                              .CompanyPhone = h.FirstPhoneNumber,
                              .CompanyWebsite = h.WebAddress
                             }).ToList
                Else
                    ' No date filter here; a missing expiry becomes an empty string and a missing
                    ' amount becomes 0.
                    HasilQ = (From p In Conx.Vouchers
                              From h In Conx.CompanyProfiles
                              Where p.IsTaken = True
                              Select New PrintVoucher With {.Amount = If(p.Amount.HasValue, p.Amount.Value, 0),
                              .ExpiredDate = If(p.ExpiredDate.HasValue, p.ExpiredDate.Value.ToString, ""),
                              .VoucherId = p.VoucherID,
                              .CompanyAddress = h.Address,
                              .CompanyEmail = h.Email,
                              .CompanyFax = h.FirstFaxNumber,
                              .CompanyName = h.CompanyName,
                              .CompanyNPWP = h.NPWP,
                              .CompanyPhone = h.FirstPhoneNumber,
                              .CompanyWebsite = h.WebAddress
                             }).ToList
                End If



                ' Completing the scope lets it commit when disposed; otherwise disposal rolls it
                ' back.
                _Scope.Complete()
            End Using
            Conx.Dispose()
        End Using
        ' The list is empty, not Nothing, when no vouchers match.
        Return HasilQ
    End Function

End Class
End Namespace
