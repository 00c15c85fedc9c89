' Builds the data for a sales chart report: one row per distinct sale date with that date's summed
' grand total, each row carrying the company profile details. The query runs inside a transaction
' scope and on a data context, both set up from this class's connection, transaction, isolation
' and timeout fields. It is filtered by date range only when a start date is given.
Imports VGSLib.VGSCls
Imports System.Transactions
Imports System.Data.SqlClient
Imports System.Dynamic
Imports IxroRel.AdoNetOOP
Imports IxroRel.AdoNetOOP.tFunctionHandler
Imports System.Data.OleDb
Imports System.Linq.Expressions
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.Web.HttpUtility

Namespace AlriVio
    Partial Public Class Query
        Inherits SQLFramework

#Region "reports"
#Region "grafik"

        ''' <summary>
        ''' Returns rows grouped by the stored SalesDate value, so two sales of 100 and 50 with the
        ''' same SalesDate give one row with GrandTotal 150.
        ''' </summary>
        Public Function CreateGrafikPenjualanReport(ByVal FromDate As Date?, ByVal Todate As Date?) As List(Of PrintGrafikPenjualan)
            Dim results As List(Of PrintGrafikPenjualan) = Nothing
            Using dbx As New ZentavioDataContext(Me._SQLCon)
                ' The scope's option and isolation level come from class fields, and the scope
                ' rolls back on dispose unless Complete is reached.
                Using _transcope As New TransactionScope(Me._ScopeOption, New TransactionOptions With {.IsolationLevel = Me._OtherIsoLevel})
                    ' Change tracking is off because the rows are only read and projected into new
                    ' objects.
                    dbx.ObjectTrackingEnabled = False
                    dbx.Transaction = Me._Transac
                    dbx.CommandTimeout = Me._TimeOut
                    ' With a start date, both ends of the range are compared by calendar day only,
                    ' so each end day is included in full.
                    If FromDate.HasValue Then
                        ' Every date group is crossed with every CompanyProfiles row, so two
                        ' profiles give each date twice and no profile gives no rows.
                        Dim grafik = From p In dbx.Sales
                                   Where p.SalesDate.Date >= FromDate.Value.Date AndAlso p.SalesDate.Date <= Todate.Value.Date
                                   Group p By p.SalesDate Into g = Group
                                   From h In dbx.CompanyProfiles
                                   Select New PrintGrafikPenjualan With {
                                       .SalesDate = SalesDate,
                                       .GrandTotal = g.Sum(Function(j) j.GrandTotal),
                                       .CompanyAddress = h.Address,
                                       .CompanyEmail = h.Email,
                                       .CompanyFax = h.FirstFaxNumber,
                                       .CompanyName = h.CompanyName,
                                       .CompanyNPWP = h.NPWP,
                                       .CompanyPhone = h.FirstPhoneNumber,
                                       .CompanyWebsite = h.WebAddress}
                        ' ToList runs the query here, while the context and scope are still open.
                        results = grafik.ToList
                    Else
                        ' With no start date, all sales are grouped and no range applies.
                        Dim grafik = From p In dbx.Sales
                                   Group p By SalesDate = p.SalesDate Into g = Group
                                   From h In dbx.CompanyProfiles
                                   Select New PrintGrafikPenjualan With {
                                       .SalesDate = SalesDate,
                                       .GrandTotal = g.Sum(Function(j) j.GrandTotal),
                                       .CompanyAddress = h.Address,
                                       .CompanyEmail = h.Email,
                                       .CompanyFax = h.FirstFaxNumber,
                                       .CompanyName = h.CompanyName,
                                       .CompanyNPWP = h.NPWP,
                                       .CompanyPhone = h.FirstPhoneNumber,
                                       .CompanyWebsite = h.WebAddress}
                        results = grafik.ToList
                    End If
                    _transcope.Complete()
                End Using
                dbx.Dispose()
            End Using
            Return results
        End Function

#End Region
#End Region
    End Class
End Namespace
