' Reads tax-report (SPT) source data, role and report permissions, and custom report definitions
' through the shared _db context, returning each result as a list or single object. Most queries
' use "Group Join ... Into grp, From x In grp" without DefaultIfEmpty, which acts as an inner
' join: a row with no partner is dropped, and a row with several partners appears once per
' partner. Only the role and report pickers add DefaultIfEmpty, which turns the join into a left
' join that keeps unmatched rows. Many projections run after AsEnumerable, so the server returns
' whole rows and the result objects are built in memory. The methods keep no state between calls,
' and each query runs only when ToList or SingleOrDefault is called.
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Data.Linq.SqlClient
Imports System.Transactions
Imports System.Data.SqlClient

Namespace AlriVio
Partial Public Class Query
    Inherits SQLFramework

    Public Function SelectAktivaTetapInherit() As List(Of AktivaTetapInherit)
        Dim retval As List(Of AktivaTetapInherit)

        ' The grouped join is flattened without DefaultIfEmpty, so only assets with at least one
        ' SPTAktivaTetaps row come out here. There is one entry per matching row, each carrying
        ' that row's PercentageDiPerbolehkan; an asset with two SPT rows yields two entries.
        Dim FixedAssets = From p In _db.FixedAssets
                          Group Join q In _db.SPTAktivaTetaps
                          On p.FixedAssetNo Equals q.FixedAssetNo Into grp1 = Group
                          From a In grp1
                          Select New AktivaTetapInherit With {
                              .FixedAssetNo = p.FixedAssetNo,
                              .FixedAssetName = p.FixedAssetName,
                              .PercentageDiPerbolehkan = a.PercentageDiPerbolehkan
                          }

        retval = FixedAssets.ToList

        ' Assets already found are excluded by checking SPTAktivaTetaps on the server, so the
        ' query does not grow with the number of assets already found.
        Dim qNotAdded = From p In _db.FixedAssets
                        Where Not _db.SPTAktivaTetaps.Any(Function(s) s.FixedAssetNo = p.FixedAssetNo)
                        Select New AktivaTetapInherit With {
                            .FixedAssetNo = p.FixedAssetNo,
                            .FixedAssetName = p.FixedAssetName
                        }

        ' Unmatched assets are appended after the matched ones, with PercentageDiPerbolehkan left
        ' at its default. The list therefore holds every asset at least once: matched assets
        ' first, then the rest, with no sorting by number or name.
        retval.AddRange(qNotAdded.ToList)

        Return retval
    End Function

    ''' <summary>
    ''' Copies only No, SubNo and Uraian of each SPT1771Is row into a new SPT1771I, so any other
    ''' property keeps its default. There is no Order By, so row order is whatever the server
    ''' returns, and an empty table gives an empty list.
    ''' </summary>
    Public Function SelectSPT1771I() As List(Of SPT1771I)
        Dim retval As List(Of SPT1771I)

        Dim q2 = From p In _db.SPT1771Is
                    Select p

        retval = q2.AsEnumerable.Select(Function(p) New SPT1771I With {
                               .No = p.No,
                               .SubNo = p.SubNo,
                               .Uraian = p.Uraian
                           }).ToList()

        Return retval

    End Function

    ''' <summary>
    ''' Same pattern as SelectSPT1771I, but only No and Uraian are copied.
    ''' </summary>
    Public Function SelectSPT1771II() As List(Of SPT1771II)
        Dim retval As List(Of SPT1771II)

        Dim q2 = From p In _db.SPT1771IIs
                 Select p

        retval = q2.AsEnumerable.Select(Function(p) New SPT1771II With {
                                            .No = p.No,
                                            .Uraian = p.Uraian
                                        }).ToList()

        Return retval
    End Function

    ''' <summary>
    ''' Returns new objects holding just AccountNo, one per SPT1771IAccounts row, with no filtering
    ''' or ordering.
    ''' </summary>
    Public Function SelectSPT1771IAccount() As List(Of SPT1771IAccount)
        Dim retval As List(Of SPT1771IAccount)

        Dim q = From p In _db.SPT1771IAccounts
                Select p

        retval = q.AsEnumerable.Select(Function(p) New SPT1771IAccount With {
                                           .AccountNo = p.AccountNo
                                       }).ToList()

        Return retval
    End Function

    ''' <summary>
    ''' Same as SelectSPT1771IAccount, reading SPT1771IIAccounts instead.
    ''' </summary>
    Public Function SelectSPT1771IIAccount() As List(Of SPT1771IIAccount)
        Dim retval As List(Of SPT1771IIAccount)

        Dim q = From p In _db.SPT1771IIAccounts
                Select p

        retval = q.AsEnumerable.Select(Function(p) New SPT1771IIAccount With {
                                           .AccountNo = p.AccountNo
                                       }).ToList()

        Return retval
    End Function

    Public Function SelectPajakKeluaran() As List(Of PajakKeluaranInherit)
        Dim retval As List(Of PajakKeluaranInherit)

        ' Inner join on SalesNo: an e-faktur sale with no SPTPajakKeluarans row is left out, and
        ' one with two SPT rows appears twice.
        Dim q1 = From p In _db.EFakturPajakKeluars
                 Group Join x In _db.SPTPajakKeluarans
                 On p.SalesNo Equals x.SalesNo Into grp3 = Group
                 From c In grp3
                 Select p, grp3, c

        ' The e-faktur row supplies the customer, date, document type and PPN amount, while
        ' Abaikan and the I, II and Pajak1 flags come from the matched SPT row.
        ' EFakturPajakKeluarNo is filled from SalesNo, so anything matching on it compares sales
        ' numbers.
        retval = q1.AsEnumerable.Select(Function(p) New PajakKeluaranInherit With {
                                  .CustomerName = p.p.CustomerName,
                                  .EFakturPajakKeluarNo = p.p.SalesNo,
                                  .FakturPajakDate = p.p.FakturPajakDate,
                                  .DocumentType = p.p.DocumentType,
                                  .PPNPajakKeluaran = p.p.PPNPajakKeluaran,
                                  .Abaikan = p.c.Abaikan,
                                  .I1 = p.c.I1,
                                  .I2 = p.c.I2,
                                  .I3 = p.c.I3,
                                  .II1 = p.c.II1,
                                  .II2 = p.c.II2,
                                  .II3 = p.c.II3,
                                  .II4 = p.c.II4,
                                  .II5 = p.c.II5,
                                  .II6 = p.c.II6,
                                  .II7 = p.c.II7,
                                  .II8 = p.c.II8,
                                  .II9 = p.c.II9,
                                  .Pajak1 = p.c.Pajak1
                             }).ToList

        Return retval
    End Function

    Public Function SelectPajakKeluaranExcept(ByVal authorQuery As AuthorQuery) As List(Of PajakKeluaranInherit)
        Dim retval As List(Of PajakKeluaranInherit)

        ' Two inner joins: a sale must have both a SPTPajakKeluarans row and a Customers row to
        ' appear. Each extra match multiplies its entries; for example, two SPT rows and one
        ' customer give two entries.
        Dim qSales = From p In _db.EFakturPajakKeluars
                     Group Join q In _db.SPTPajakKeluarans
                         On p.SalesNo Equals q.SalesNo Into grp1 = Group
                     From a In grp1
                     Group Join q In _db.Customers
                         On p.CustomerNo Equals q.CustomerNo Into grp2 = Group
                     From b In grp2
                     Select p, grp1, a, grp2, b

        ' Unlike SelectPajakKeluaran, Abaikan and every flag here are read from the e-faktur row
        ' itself, and the SPT join only decides which rows appear. The customer name comes from
        ' Customers, not from the e-faktur row.
        retval = qSales.AsEnumerable.Select(Function(p) New PajakKeluaranInherit With {
                                           .EFakturPajakKeluarNo = p.p.EFakturPajakKeluarNo,
                                           .FakturPajakKeluarId = p.p.FakturPajakKeluarId,
                                           .SalesNo = p.p.SalesNo,
                                           .FakturPajakDate = p.p.FakturPajakDate,
                                           .CustomerName = p.b.CustomerName,
                                           .PPNPajakKeluaran = p.p.PPNPajakKeluaran,
                                           .Abaikan = p.p.Abaikan,
                                           .I1 = p.p.I1,
                                           .I2 = p.p.I2,
                                           .I3 = p.p.I3,
                                           .II1 = p.p.II1,
                                           .II2 = p.p.II2,
                                           .II3 = p.p.II3,
                                           .II4 = p.p.II4,
                                           .II5 = p.p.II5,
                                           .II6 = p.p.II6,
                                           .II7 = p.p.II7,
                                           .II8 = p.p.II8,
                                           .II9 = p.p.II9,
                                           .Pajak1 = p.p.Pajak1
                                       }).ToList()
        Return retval
    End Function

    Public Function SelectPajakMasukan() As List(Of PajakMasukanInherit)
        Dim retval As List(Of PajakMasukanInherit)

        ' Inner joins on PurchaseNo to SPTPajakMasukans and on SupplierNo to Suppliers. A purchase
        ' lacking either partner is dropped, and duplicate partners repeat the purchase.
        Dim qEnterTax = From p In _db.EFakturPajakMasuks
                        Group Join q In _db.SPTPajakMasukans
                        On p.PurchaseNo Equals q.PurchaseNo
                        Into grp1 = Group
                        From a In grp1
                        Group Join q In _db.Suppliers
                        On p.SupplierNo Equals q.SupplierNo
                        Into grp2 = Group
                        From b In grp2
                        Select p, grp1, a, grp2, b

        ' The supplier number and name (as Pemasok) come from Suppliers, and Abaikan and the flags
        ' from the e-faktur row. Only the listed flags are copied, so any other property of
        ' PajakMasukanInherit keeps its default.
        retval = qEnterTax.AsEnumerable.Select(Function(p) New PajakMasukanInherit With {
                                          .FakturPajakMasukId = p.p.FakturPajakMasukId,
                                          .SupplierNo = p.b.SupplierNo,
                                          .Pemasok = p.b.SupplierName,
                                          .PurchaseNo = p.p.PurchaseNo,
                                          .FakturPajakDate = p.p.FakturPajakDate,
                                          .PPNPajakMasukan = p.p.PPNPajakMasukan,
                                          .Abaikan = p.p.Abaikan,
                                          .I1 = p.p.I1,
                                          .I2 = p.p.I2,
                                          .I3 = p.p.I3,
                                          .II1 = p.p.II1,
                                          .II3 = p.p.II3,
                                          .II4 = p.p.II4,
                                          .II6 = p.p.II6,
                                          .II9 = p.p.II9,
                                          .III1 = p.p.III1,
                                          .III2 = p.p.III2,
                                          .III3 = p.p.III3,
                                          .III4 = p.p.III4,
                                          .III6 = p.p.III6,
                                          .III7 = p.p.III7,
                                          .III8 = p.p.III8,
                                          .III9 = p.p.III9,
                                          .Pajak1 = p.p.Pajak1
                                      }).ToList


        Return retval
    End Function

    Public Function SelectPajakMasukanExcept(ByVal authorQuery As AuthorQuery) As List(Of PajakMasukanInherit)
        Dim retval As List(Of PajakMasukanInherit)

        ' A single inner join to SPTPajakMasukans with no supplier lookup. Pemasok therefore comes
        ' from the e-faktur row, and SupplierNo is never set.
        Dim qPurchase = From p In _db.EFakturPajakMasuks
                        Group Join q In _db.SPTPajakMasukans
                            On p.PurchaseNo Equals q.PurchaseNo Into grp2 = Group
                        From b In grp2
                        Select p, grp2, b

        ' EFakturPajakMasukNo, Abaikan and all flags are taken from the matched SPT row. The
        ' purchase number, date and PPN amount come from the e-faktur row.
        retval = qPurchase.AsEnumerable.Select(Function(p) New PajakMasukanInherit With {
                                           .EFakturPajakMasukNo = p.b.EFakturPajakMasukNo,
                                           .FakturPajakMasukId = p.p.FakturPajakMasukId,
                                           .Pemasok = p.p.Pemasok,
                                           .PurchaseNo = p.p.PurchaseNo,
                                           .FakturPajakDate = p.p.FakturPajakDate,
                                           .PPNPajakMasukan = p.p.PPNPajakMasukan,
                                           .Abaikan = p.b.Abaikan,
                                           .I1 = p.b.I1,
                                           .I2 = p.b.I2,
                                           .I3 = p.b.I3,
                                           .II1 = p.b.II1,
                                           .II3 = p.b.II3,
                                           .II4 = p.b.II4,
                                           .II6 = p.b.II6,
                                           .II9 = p.b.II9,
                                           .III1 = p.b.III1,
                                           .III2 = p.b.III2,
                                           .III3 = p.b.III3,
                                           .III4 = p.b.III4,
                                           .III6 = p.b.III6,
                                           .III7 = p.b.III7,
                                           .III8 = p.b.III8,
                                           .III9 = p.b.III9,
                                           .Pajak1 = p.b.Pajak1
                                       }).ToList

        Return retval
    End Function

    Public Function SelectAllowedRoleInherit() As List(Of AllowedRoleInherit)

        ' Left join: DefaultIfEmpty keeps every role and sets b to Nothing when no AllowedRoles
        ' row has that role as AllowedRoleNo. The AllowedRoles rows are not narrowed to one
        ' report, so a role listed for any report counts. A role with three such rows appears
        ' three times.
        Dim q = From p In _db.Roles
                Group Join x In _db.AllowedRoles
                    On p.RoleNo Equals x.AllowedRoleNo Into grp1 = Group
                From b In grp1.DefaultIfEmpty
                Order By p.RoleName

        ' With no Select clause, pr exposes the range variables p, grp1 and b. IsChecked is True
        ' exactly when the left join found a row. The in-memory OrderBy repeats the server-side
        ' Order By, so the list stays in RoleName order after projection.
        Dim retval = q.AsEnumerable.Select(Function(pr) New AllowedRoleInherit With {
                                                       .AllowedRoleNo = pr.p.RoleNo,
                                                       .RoleName = pr.p.RoleName,
                                                       .IsChecked = If(pr.b Is Nothing, False, True)
                                                   }).OrderBy(Function(p) p.RoleName).ToList

        Return retval
    End Function

    ''' <summary>
    ''' Filtered on the server by reportNo, this returns the AllowedRoles rows themselves rather
    ''' than projections. A report with no rows gives an empty list.
    ''' </summary>
    Public Function SelectAllowedRoleByReportNo(ByVal reportNo As Integer) As List(Of AllowedRole)
        Dim retVal As List(Of AllowedRole)

        Dim q = From p In _db.AllowedRoles
                Where p.ReportNo = reportNo
                Select p

        retVal = q.ToList()

        Return retVal
    End Function

    Public Function SelectRoleReportInherit() As List(Of RoleReportInherit)
        Dim retval As List(Of RoleReportInherit)

        ' Reports are left-joined to RoleReports for any role and inner-joined to
        ' ReportCategories. A report with no category is dropped, while one with no RoleReports
        ' row is kept with b set to Nothing. Several RoleReports rows for one report repeat that
        ' report.
        Dim qReport = From p In _db.Reports
                      Group Join x In _db.RoleReports
                          On p.ReportNo Equals x.ReportNo Into grp1 = Group
                      From b In grp1.DefaultIfEmpty
                      Group Join q In _db.ReportCategories
                          On p.ReportCategoryNo Equals q.ReportCategoryNo Into grp2 = Group
                      From a In grp2
                      Order By p.ReportName

        ' ReportType is set to 1 for every entry. IsChecked marks reports having at least one
        ' RoleReports row, and the final OrderBy keeps ReportName order after projection.
        retval = qReport.AsEnumerable.Select(Function(pr) New RoleReportInherit With {
                                           .ReportNo = pr.p.ReportNo,
                                           .ReportName = pr.p.ReportName,
                                           .ReportCategoryName = pr.a.ReportCategoryName,
                                           .ReportType = 1,
                                           .IsChecked = If(pr.b Is Nothing, False, True)
                                       }).OrderBy(Function(p) p.ReportName).ToList

        Return retval
    End Function

    Public Function SelectCustomReportByReportNo(ByVal reportNo As Integer) As CustomReport
        Dim retVal As CustomReport

        Dim q = From p In _db.CustomReports
                Where p.ReportNo = reportNo
                Select p

        ' SingleOrDefault returns Nothing when no CustomReports row has this reportNo, and throws
        ' InvalidOperationException when more than one does. Callers must therefore handle
        ' Nothing, and ReportNo must be unique in CustomReports.
        retVal = q.SingleOrDefault()

        Return retVal
    End Function

End Class
End Namespace
