Imports System.Reflection
Imports HarmonyLib
Imports Xunit
Imports ReportTypes = ZENTAVIO.AlriVio.Query.ReportTypes

''' <summary>The Report tab's filter forms and ReportForm.SetDataSource: each report opens its pick list, hands its builder
''' the picks, and the statements FilterReportForm lays out itself are drawn. The forms are made as the program makes them;
''' the program's connection goes to a listener on this machine, which answers as SQL Server does with no rows and keeps
''' the queries the builders send.</summary>
Public Class ReportPickListTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Private Shared ReadOnly GlobalModule As Type = GetType(BIS25.RegistrationForm).Assembly.GetType("BIS25.GlobalModule")

    ''' <summary>Runs Work with the program's connection pointed at a listener, and hands back the queries it sent. The
    ''' builders run on the connection the program opens at login (Open); a form's lists open their own.</summary>
    Private Shared Function QueriesSent(Work As Action, Optional Open As Boolean = True) As List(Of String)
        Dim SQL = CType(GlobalModule.GetProperty("SQL").GetValue(Nothing), ZENTAVIO.AlriVio.Query)
        Dim Connection = SQL.ConnectionString, Encrypted = SQL.UseEncryption
        Dim Server As New SqlServerListener(Nothing)
        SQL.UseEncryption = False
        SQL.ConnectionString = Server.ConnectionString
        Try
            If Open Then SQL.Open()
            Work()
        Finally
            If Open Then SQL.Close()
            SQL.ConnectionString = Connection
            SQL.UseEncryption = Encrypted
        End Try
        Return Server.Queries()
    End Function

    ''' <summary>Shows the form, closing each dialog it shows while it loads, and hands back their texts.</summary>
    Private Shared Function Opened(f As Form) As List(Of String)
        Dim Shown As New List(Of String)
        Using Closer As New Timer With {.Interval = 200}
            AddHandler Closer.Tick, Sub()
                                        For Each Dialog In Application.OpenForms.Cast(Of Form)().Where(Function(d) d.Modal).ToList()
                                            Dim Text = Dialog.GetType().GetField("msgbox_text", Flags)
                                            Shown.Add(If(Text Is Nothing, Dialog.Text, CStr(Text.GetValue(Dialog))))
                                            Dialog.Close()
                                        Next
                                    End Sub
            Closer.Start()
            f.Show()
        End Using
        Return Shown
    End Function

    ''' <summary>The account history (a name from 335 on, now the general ledger's number): its filter form lists the
    ''' accounts, and the accounts ticked there reach CreateGLHistoryReport through SetDataSource.</summary>
    <Fact>
    Public Sub AccountHistoryHandsItsBuilderTheAccountsPicked()
        Dim Shown As New List(Of String)
        Dim Lists As New List(Of String), Queries As New List(Of String)
        Using f As New BIS25.FilterReportForm With {.Report = New BIS25.ReportView With {.ReportNo = ReportTypes.AkunHistoriReport}}
            Lists = QueriesSent(Sub() Shown.AddRange(Opened(f)), False)
            ' The account the user ticks: its list is dropped down with Select, and Check All ticks what it lists.
            Dim Picks = Part(Of IxroRel.Control.vCheckedListBox)(Part(Of BIS25.CheckedListBoxUserControl)(f, "ChkCombo"), "VCheckedListBox1")
            Picks.DataSource = New List(Of ZENTAVIO.Account) From {New ZENTAVIO.Account With {.AccountNo = "1-1100", .AccountName = "Kas"}}
            Part(Of Button)(f, "SelectButton").PerformClick()
            Application.DoEvents()
            Part(Of CheckBox)(f, "CheckAllCheckBox").Checked = True
            Part(Of CheckBox)(f, "DateCheckBox").Checked = False
            Queries = QueriesSent(Sub() Shown.AddRange(POSSalesFormTests.Messages(f, "PrintOrPreview", False, True, False)))
        End Using
        Assert.Empty(Shown)
        Assert.Contains(Lists, Function(q) q.Contains("FROM [dbo].[Accounts]"))
        Assert.Contains(Queries, Function(q) q.Contains("IN ('1-1100')"))
    End Sub

    ''' <summary>A statement drawn on a blank report (the multi-period, budget and consolidation statements): DynamicReport
    ''' adds the report header it puts the column headers in, and the rows print under them.</summary>
    <Fact>
    Public Sub StatementOnABlankReportShowsItsHeadersAndRows()
        Dim Table As New DataTable("Neraca")
        Table.Columns.Add("AccountName")
        Table.Columns.Add("Total")
        Table.Rows.Add("Kas", "100")
        Dim Report As New DevExpress.XtraReports.UI.XtraReport With {.DataSource = Table}
        Using f As New BIS25.FilterReportForm
            GetType(BIS25.FilterReportForm).GetMethod("DynamicReport", Flags).Invoke(f, New Object() {Report, False})
        End Using
        Assert.Equal({"AccountName" & vbTab & "Total", "Kas" & vbTab & "100"}, Report.ToText().Split(New String() {Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries))
    End Sub

    Private Shared Prints As Integer

    ''' <summary>ReportForm.PrintReport: counted, no printer here.</summary>
    Private Shared Function Printed() As Boolean
        Prints += 1
        Return False
    End Function

    ''' <summary>The level-filtered report (cost against selling price) picked with Print: the report it builds is printed,
    ''' and the dialog ends with Yes, as the other filter forms' Print does, so the Report tab shows no window for it.</summary>
    <Fact>
    Public Sub LevelReportPrintsWhenPrintIsPicked()
        Dim Folder = ZENTAVIO.AlriVio.MySettings.CustomReportFolder
        ZENTAVIO.AlriVio.MySettings.CustomReportFolder = IO.Path.GetTempPath.TrimEnd("/"c)
        Dim Layout = ZENTAVIO.AlriVio.MySettings.CustomReportFolder & "\ModalTerhadapHargaJual.repx"
        IO.File.WriteAllText(Layout, "<XtraReport/>")
        Prints = 0
        Dim Shown As New List(Of String), Result As DialogResult
        Dim Patches As New Harmony("BIS25Tests.ReportPickList")
        Try
            Patches.Patch(AccessTools.Method(GetType(BIS25.ReportForm), "PrintReport"), New HarmonyMethod(GetType(ReportPickListTests), NameOf(Printed)))
            Using f As New BIS25.LevelFilterReportForm With {.ReportType = ReportTypes.ModalTerhadapHargaJual, .FileName = "ModalTerhadapHargaJual"}
                QueriesSent(Sub() Shown.AddRange(Opened(f)), False)
                Dim Picks = Part(Of IxroRel.Control.vCheckedListBox)(Part(Of BIS25.CheckedListBoxUserControl)(f, "ChkCombo"), "VCheckedListBox1")
                Picks.DataSource = New List(Of ZENTAVIO.Product) From {New ZENTAVIO.Product With {.ProductNo = "P-1", .ProductName = "Kopi"}}
                Part(Of Button)(f, "SelectButton").PerformClick()
                Application.DoEvents()
                Part(Of CheckBox)(f, "CheckAllCheckBox").Checked = True
                QueriesSent(Sub() Shown.AddRange(POSSalesFormTests.Messages(Part(Of ToolStripMenuItem)(f, "PrintToolStripMenuItem"), "PerformClick")))
                Result = f.DialogResult
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.ReportPickList")
            IO.File.Delete(Layout)
            ZENTAVIO.AlriVio.MySettings.CustomReportFolder = Folder
        End Try
        Assert.Empty(Shown)
        Assert.Equal(1, Prints)
        Assert.Equal(DialogResult.Yes, Result)
    End Sub

    ''' <summary>The sales report by other columns, opened by its catalogue number, gets the form that sets its filters:
    ''' FilterReportKolomLainForm reads its lists, the warehouses first (the listener answers that one alone).</summary>
    <Fact>
    Public Sub SalesByOtherColumnsOpensTheFormThatListsItsPicks()
        Dim Queries = QueriesSent(Sub()
                                      Using f As New BIS25.FilterReportKolomLainForm With {.ReportType = ReportTypes.LaporanPenjualanByKolomLain}
                                          Opened(f)
                                          f.Close()
                                      End Using
                                  End Sub, False)
        Assert.Contains(Queries, Function(q) q.Contains("FROM [dbo].[Warehouses]"))
    End Sub

    ''' <summary>Each builder gets the picks its report's form sets: the salesman visit report reads the customers the
    ''' picked salesmen serve, for their visits; the POS sales recap takes the salesmen picked on its dialog.</summary>
    <Fact>
    Public Sub SalesmanVisitsAndPOSRecapTakeTheSalesmenPicked()
        Dim Picked As New List(Of Object) From {New ZENTAVIO.Salesman With {.SalesmanNo = "S-7"}}
        Dim Sent As New List(Of String)
        ' The listener answers one connection, so each report runs against its own.
        For Each Kind In {ReportTypes.POSSalesRecap, ReportTypes.LaporanKunjunganSalesman}
            Sent.AddRange(QueriesSent(Sub()
                                          Using f As New BIS25.ReportForm With {.ReportType = Kind, .SelectedAccount = Picked, .SelectObject = Picked}
                                              Part(Of DevExpress.XtraPrinting.Preview.DocumentViewer)(f, "DocumentViewer1").DocumentSource = New DevExpress.XtraReports.UI.XtraReport
                                              f.SetDataSource()
                                          End Using
                                      End Sub))
        Next
        Assert.Contains(Sent, Function(q) q.Contains("FROM [dbo].[Customers]"))
        Assert.Contains(Sent, Function(q) q.Contains("POSSales") AndAlso q.Contains("IN ('S-7')"))
    End Sub

    ''' <summary>Each builder filters on what its report's query holds: the POS sales recap on the area of the sale's table
    ''' (query 40 reaches Area through Tables), payables by supplier type on the suppliers' type, the bank book on the
    ''' accounts' entries of the period picked, and the stock by brand reports (per warehouse and overall) on the products'
    ''' brand.</summary>
    <Fact>
    Public Sub POSRecapPayablesByTypeBankBookAndStockByBrandFilterOnWhatTheirQueriesHold()
        Dim Brands As New List(Of Object) From {New ZENTAVIO.Brand With {.BrandNo = 4}}
        Dim Forms As New List(Of BIS25.ReportForm) From {
            New BIS25.ReportForm With {.ReportType = ReportTypes.POSSalesRecap, .SelectedObject2 = New List(Of Object) From {New ZENTAVIO.Area With {.AreaNo = 3}}},
            New BIS25.ReportForm With {.ReportType = ReportTypes.LaporanHutangByTipe, .SelectedAccount = New List(Of Object) From {New ZENTAVIO.SupplierType With {.SupplierTypeNo = 2}}},
            New BIS25.ReportForm With {.ReportType = ReportTypes.StokBarangPerGudangByBrandReport, .SelectedAccount = Brands},
            New BIS25.ReportForm With {.ReportType = ReportTypes.StokByBrandReport, .SelectedAccount = Brands},
            New BIS25.ReportForm With {.ReportType = ReportTypes.BukuBankReport, .FromDate = #12/1/2026#, .ToDate = #12/31/2026#,
                                       .SelectedAccount = New List(Of Object) From {New ZENTAVIO.Account With {.AccountNo = "1-1100"}}}}
        Dim Sent As New List(Of String)
        ' The listener answers one connection, so each report runs against its own.
        For Each f In Forms
            Sent.AddRange(QueriesSent(Sub()
                                          Part(Of DevExpress.XtraPrinting.Preview.DocumentViewer)(f, "DocumentViewer1").DocumentSource = New DevExpress.XtraReports.UI.XtraReport
                                          f.SetDataSource()
                                          f.Dispose()
                                      End Sub))
        Next
        Assert.Equal({True, True, True, True, True}, {Sent.Exists(Function(q) q.Contains("Tables.AreaNo IN ('3')")),
                                                      Sent.Exists(Function(q) q.Contains("Suppliers.SupplierTypeNo IN ('2')")),
                                                      Sent.Exists(Function(q) q.Contains("Products.BrandNo IN (4)")),
                                                      Sent.Exists(Function(q) q.Contains("Products.BrandNo IN ('4')")),
                                                      Sent.Exists(Function(q) q.Contains("RefDate>='2026-12-01' AND RefDate<='2026-12-31'"))})
    End Sub
End Class
