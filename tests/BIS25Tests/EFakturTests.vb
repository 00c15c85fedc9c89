Imports System.Data.Linq
Imports System.IO
Imports System.Reflection
Imports HarmonyLib
Imports Xunit
Imports ZENTAVIO

''' <summary>eFaktur's Pajak Keluaran CSV (eFakturForm) as the program writes it, the form made as the program makes it; its
''' Load, which reads SQL Server, is left out, and the grid columns the export reads are bound as Load binds them. What the export reads from SQL Server
''' is taken from the rows below.</summary>
Public Class EFakturTests
    Private Shared ReadOnly Rows As Object() = {New Customer With {.CustomerNo = "C1", .CustomerName = "Toko A"},
                                                New SalesDetail With {.SalesNo = "S1", .SalesDetailNo = "S1-1", .ProductNo = "P1", .Qty = 2},
                                                New Supplier With {.SupplierNo = "V1", .SupplierName = "Toko B", .Address = "Jl. B"}}

    ''' <summary>DataContext.ExecuteMethodCall, which each SelectTable(Where) hands its query to: the rows of its type.</summary>
    Private Shared Function Query(methodInfo As MethodInfo, ByRef __result As IExecuteResult) As Boolean
        Dim T = methodInfo.GetGenericArguments()(0)
        Dim List = CType(Activator.CreateInstance(GetType(List(Of )).MakeGenericType(T)), IList)
        For Each R In Rows.Where(Function(X) T.IsInstanceOfType(X))
            List.Add(R)
        Next
        __result = New PostingTests.Result(List)
        Return False
    End Function


    ''' <summary>SqlProvider's IProvider.Execute, to which SQLFramework.SelectTable(Of Product)(), a LINQ to SQL query, hands its
    ''' table: the product sold, whose code differs from its number.</summary>
    Private Shared Function Products(ByRef __result As IExecuteResult) As Boolean
        __result = New PostingTests.Result(New List(Of Product) From {New Product With {.ProductNo = "P1", .ProductID = "KODE-1", .ProductName = "Kursi", .SalesPrice = 100}})
        Return False
    End Function

    ''' <summary>A sale of 2 of product P1 (code KODE-1) gets its OF line, with the product's code and name.</summary>
    <Fact>
    Public Sub EachSaleLineIsWrittenWithItsProduct()
        Dim Framework = GetType(IxroRel.AdoNetOOP.SQLFramework)
        Dim Patches As New Harmony("BIS25Tests.EFaktur")
        Dim Csv = Path.GetTempFileName()
        Try
            Patches.Patch(AccessTools.Method(GetType(DataContext), "ExecuteMethodCall"), New HarmonyMethod(GetType(EFakturTests), NameOf(Query)))
            Patches.Patch(AccessTools.Method(AccessTools.TypeByName("System.Data.Linq.SqlClient.SqlProvider"), "System.Data.Linq.Provider.IProvider.Execute"), New HarmonyMethod(GetType(EFakturTests), NameOf(Products)))
            Using f As New BIS25.eFakturForm
                Part(Of DataGridViewColumn)(f, "TanggalFakturColumn").DataPropertyName = AlriVio.DbColumns.FakturPajakDate
                Part(Of DataGridViewColumn)(f, "CustomerNameColumnDatagrid1").DataPropertyName = AlriVio.DbColumns.CustomerName
                Part(Of DataGridViewColumn)(f, "PPNColumn").DataPropertyName = AlriVio.DbColumns.PPNPajakKeluaran
                Dim Grid = Part(Of DataGridView)(f, "VDataGridView1")
                Grid.AutoGenerateColumns = False
                Grid.DataSource = New List(Of AlriVio.PajakKeluaranInherit) From {New AlriVio.PajakKeluaranInherit With {.SalesNo = "S1", .CustomerNo = "C1", .CustomerName = "Toko A", .FakturPajakDate = #1/5/2026#, .PPNPajakKeluaran = 20}}
                f.CreateControl()
                Part(Of DateTimePicker)(f, "DariDatetimePicker").Value = #1/5/2026#
                Part(Of SaveFileDialog)(f, "SaveFileDialog1").FileName = Csv
                POSSalesFormTests.Messages(f, "EksportPajakKeluaran")
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.EFaktur")
        End Try
        Dim Lines = File.ReadAllLines(Csv)
        File.Delete(Csv)
        Assert.Contains(Lines, Function(L) L.StartsWith("OF;KODE-1;Kursi;100;2;"))
    End Sub

    ''' <summary>A sale of January after one of December in the grid gets its FK line from its own row: its name and PPN.</summary>
    <Fact>
    Public Sub EachSaleIsWrittenFromItsOwnRow()
        Dim Patches As New Harmony("BIS25Tests.EFaktur")
        Dim Csv = Path.GetTempFileName()
        Try
            Patches.Patch(AccessTools.Method(GetType(DataContext), "ExecuteMethodCall"), New HarmonyMethod(GetType(EFakturTests), NameOf(Query)))
            Patches.Patch(AccessTools.Method(AccessTools.TypeByName("System.Data.Linq.SqlClient.SqlProvider"), "System.Data.Linq.Provider.IProvider.Execute"), New HarmonyMethod(GetType(EFakturTests), NameOf(Products)))
            Using f As New BIS25.eFakturForm
                Part(Of DataGridViewColumn)(f, "TanggalFakturColumn").DataPropertyName = AlriVio.DbColumns.FakturPajakDate
                Part(Of DataGridViewColumn)(f, "CustomerNameColumnDatagrid1").DataPropertyName = AlriVio.DbColumns.CustomerName
                Part(Of DataGridViewColumn)(f, "PPNColumn").DataPropertyName = AlriVio.DbColumns.PPNPajakKeluaran
                Dim Grid = Part(Of DataGridView)(f, "VDataGridView1")
                Grid.AutoGenerateColumns = False
                Grid.DataSource = New List(Of AlriVio.PajakKeluaranInherit) From {
                    New AlriVio.PajakKeluaranInherit With {.SalesNo = "S0", .CustomerNo = "C1", .CustomerName = "Toko Lama", .FakturPajakDate = #12/5/2025#, .PPNPajakKeluaran = 7},
                    New AlriVio.PajakKeluaranInherit With {.SalesNo = "S1", .CustomerNo = "C1", .CustomerName = "Toko A", .FakturPajakDate = #1/5/2026#, .PPNPajakKeluaran = 20}}
                f.CreateControl()
                Part(Of DateTimePicker)(f, "DariDatetimePicker").Value = #1/5/2026#
                Part(Of SaveFileDialog)(f, "SaveFileDialog1").FileName = Csv
                POSSalesFormTests.Messages(f, "EksportPajakKeluaran")
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.EFaktur")
        End Try
        Dim Lines = File.ReadAllLines(Csv)
        File.Delete(Csv)
        Dim Line = Lines.Single(Function(L) L.StartsWith("FK;0;"))
        Assert.Contains(";Toko A;", Line)
        Assert.Contains(";20;", Line)
    End Sub

    ''' <summary>A purchase of January whose tax invoice number is not yet saved gets its FM line from its own row, after a
    ''' purchase of December in the grid, the number left empty.</summary>
    <Fact>
    Public Sub EachPurchaseIsWrittenBeforeItsTaxInvoiceNumberIsSaved()
        Dim Patches As New Harmony("BIS25Tests.EFaktur")
        Dim Csv = Path.GetTempFileName()
        Try
            Patches.Patch(AccessTools.Method(GetType(DataContext), "ExecuteMethodCall"), New HarmonyMethod(GetType(EFakturTests), NameOf(Query)))
            Using f As New BIS25.eFakturForm
                Part(Of DataGridViewColumn)(f, "NoFakturColumnDatagrid2").DataPropertyName = AlriVio.DbColumns.EFakturPajakMasukNo
                Part(Of DataGridViewColumn)(f, "TglFakturColumnDatagrid2").DataPropertyName = AlriVio.DbColumns.FakturPajakDate
                Part(Of DataGridViewColumn)(f, "PemasokColumnDatagrid2").DataPropertyName = AlriVio.DbColumns.Pemasok
                Part(Of DataGridViewColumn)(f, "PPNColumnDatagrid2").DataPropertyName = AlriVio.DbColumns.PPNPajakMasukan
                Dim Grid = Part(Of DataGridView)(f, "VDataGridView2")
                Grid.AutoGenerateColumns = False
                Grid.DataSource = New List(Of AlriVio.PajakMasukanInherit) From {New AlriVio.PajakMasukanInherit With {.SupplierNo = "V1", .Pemasok = "Toko Lama", .FakturPajakDate = #12/5/2025#, .PPNPajakMasukan = 7},
                                                                                  New AlriVio.PajakMasukanInherit With {.SupplierNo = "V1", .Pemasok = "Toko B", .FakturPajakDate = #1/5/2026#, .PPNPajakMasukan = 10}}
                f.CreateControl()
                Part(Of DateTimePicker)(f, "DariDatetimePicker").Value = #1/5/2026#
                Part(Of SaveFileDialog)(f, "SaveFileDialog1").FileName = Csv
                POSSalesFormTests.Messages(f, "EksportPajakMasukan")
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.EFaktur")
        End Try
        Dim Lines = File.ReadAllLines(Csv)
        File.Delete(Csv)
        Assert.Contains(Lines, Function(L) L.StartsWith("FM;1;0;;1;2026;") AndAlso L.Contains(";Toko B;Jl. B;;10;"))
    End Sub

    ''' <summary>Dokumen Lain: a sale without a tax invoice number gets its DK line from its own grid row, after a row that has
    ''' one, with as many fields as the header.</summary>
    <Fact>
    Public Sub EachOtherDocumentIsWrittenFromItsOwnRow()
        Dim Patches As New Harmony("BIS25Tests.EFakturDokumenLain")
        Dim Csv = Path.GetTempFileName()
        Try
            Patches.Patch(AccessTools.Method(GetType(DataContext), "ExecuteMethodCall"), New HarmonyMethod(GetType(EFakturTests), NameOf(Query)))
            Using f As New BIS25.eFakturForm
                Part(Of DataGridViewColumn)(f, "NoFakturColumnDatagrid1").DataPropertyName = AlriVio.DbColumns.EFakturPajakKeluarNo
                Part(Of DataGridViewColumn)(f, "TanggalFakturColumn").DataPropertyName = AlriVio.DbColumns.FakturPajakDate
                Part(Of DataGridViewColumn)(f, "CustomerNameColumnDatagrid1").DataPropertyName = AlriVio.DbColumns.CustomerName
                Part(Of DataGridViewColumn)(f, "PPNColumn").DataPropertyName = AlriVio.DbColumns.PPNPajakKeluaran
                Dim Grid = Part(Of DataGridView)(f, "VDataGridView1")
                Grid.AutoGenerateColumns = False
                Grid.DataSource = New List(Of AlriVio.PajakKeluaranInherit) From {
                    New AlriVio.PajakKeluaranInherit With {.EFakturPajakKeluarNo = "FP-1", .FakturPajakKeluarId = "010.000-26.00000001", .CustomerNo = "C1", .CustomerName = "Toko A", .FakturPajakDate = #1/5/2026#, .PPNPajakKeluaran = 10},
                    New AlriVio.PajakKeluaranInherit With {.EFakturPajakKeluarNo = "DOC-2", .CustomerNo = "C1", .CustomerName = "Toko A", .FakturPajakDate = #1/6/2026#, .PPNPajakKeluaran = 20}}
                f.CreateControl()
                Part(Of SaveFileDialog)(f, "SaveFileDialog1").FileName = Csv
                POSSalesFormTests.Messages(f, "EksportDokumenLain")
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.EFakturDokumenLain")
        End Try
        Dim Lines = File.ReadAllLines(Csv)
        File.Delete(Csv)
        Dim Line = Lines.Single(Function(L) L.StartsWith("DK;"))
        Assert.Contains(";DOC-2;", Line)
        Assert.Contains(";Toko A;", Line)
        Assert.Equal(Lines(0).Split(";"c).Length, Line.Split(";"c).Length)
    End Sub

    Private Shared Shown As Form

    ''' <summary>BISGlobalFunction.ShowForm: the report tab the preview opens, kept and not shown.</summary>
    Private Shared Function Show(frm As Form) As Boolean
        Shown = frm
        Return False
    End Function

    ''' <summary>XtraReport.LoadLayout(path): no layout file here; the report keeps its data source.</summary>
    Private Shared Function NoLayout() As Boolean
        Return False
    End Function

    ''' <summary>The 1111 AB preview (its menu item) sums the output tax of a taxed sale of PPN 20 into I.B1.</summary>
    <Fact>
    Public Sub PreviewABSumsTheOutputTaxOfTheSales()
        Dim Patches As New Harmony("BIS25Tests.EFakturAB")
        Try
            Patches.Patch(AccessTools.Method(GetType(BIS25.BISGlobalFunction), "ShowForm"), New HarmonyMethod(GetType(EFakturTests), NameOf(Show)))
            Patches.Patch(AccessTools.Method(GetType(DevExpress.XtraReports.UI.XtraReport), "LoadLayout", {GetType(String)}), New HarmonyMethod(GetType(EFakturTests), NameOf(NoLayout)))
            Using f As New BIS25.eFakturForm
                Part(Of DataGridViewColumn)(f, "Pajak1ColumnDatagrid1").DataPropertyName = AlriVio.DbColumns.Pajak1
                Part(Of DataGridViewColumn)(f, "PPNColumn").DataPropertyName = AlriVio.DbColumns.PPNPajakKeluaran
                Dim Grid = Part(Of DataGridView)(f, "VDataGridView1")
                Grid.AutoGenerateColumns = False
                Grid.DataSource = New List(Of AlriVio.PajakKeluaranInherit) From {New AlriVio.PajakKeluaranInherit With {.SalesNo = "S1", .Pajak1 = True, .PPNPajakKeluaran = 20}}
                f.CreateControl()
                f.GetType().GetMethod("ABToolStripMenuItem_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {Nothing, EventArgs.Empty})
            End Using
        Finally
            Patches.UnpatchAll("BIS25Tests.EFakturAB")
        End Try
        Dim Report = CType(Part(Of DevExpress.XtraPrinting.Preview.DocumentViewer)(Shown, "DocumentViewer1").DocumentSource, DevExpress.XtraReports.UI.XtraReport)
        Assert.Equal(20D, CType(Report.DataSource, List(Of BIS25.PrintEFaktur)).Single.PPN_IB1)
        Shown.Dispose()
    End Sub
End Class
