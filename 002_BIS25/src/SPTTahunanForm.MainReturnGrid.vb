' Fills the main SPT 1771 grid with the fixed lines of the form, keeps the detail entered for each
' of its rows in a second grid, appends attachment entries to the shared datanya list, and prints
' each form of the return through DevExpress report layouts. Entering a row in DataGridView1771
' sets barisTag, which the save routines and the row-enter handler then use as the key for what
' they store or show. Saving only ever appends to datanya, so showing a row's detail means picking
' out the newest batch of records for its key. Printing builds header records from listOf1771 and
' the form's controls, and picks the data list for the chosen form. It then loads the main and
' sub-report layouts from the report folder and shows the result in a ReportForm.
Imports DevExpress.XtraReports.UI
Imports BIS.SIDBSL

Partial Public Class SPTTahunanForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "SPT 1771"
    ''' <summary>
    ''' Builds the fixed 65 lines of the main form in DataGridView1771, one grid row for each index
    ''' from 0 to 64. The five arrays run in parallel: index i of each array holds one column of row
    ''' i. A line that is added or moved must change at the same index in all five arrays, and the
    ''' loop bound must stay in step. The arrays have 66 slots, and the loop reads only the first
    ''' 65.
    ''' </summary>
    Private Sub Spt1771()
        ' Uraian holds the line text, uraian1 the section letter, uraian2 the section heading
        ' spread over consecutive rows, uraian4 the item number and uraian5 the sub-item letter.
        ' An empty entry leaves its cell blank, which lets one item span several rows; for
        ' example, item 1 has its text at index 0 and its source note at index 1.
        Dim Uraian(65) As String
        Dim uraian1(65) As String
        Dim uraian2(65) As String
        Dim uraian4(65) As String
        Dim uraian5(65) As String
        Uraian(0) = "PENGHASILAN NETO FISKAL"
        Uraian(1) = "(Diisi dari Formulir 1771-I nomor 8 Kolom 3)"
        Uraian(2) = "KOMPENSASI KERUGIAN FISKAL"
        Uraian(3) = "(Diisi dari Lampiran Khusus 2A Jumlah Kolom 8)"
        Uraian(4) = "PENGHASILAN KENA PAJAK (1 - 2)"
        Uraian(5) = "PPh TERUTANG (Pilih salah satu sesuai dengan kriteria Wajib Pajak. Untuk lebih jelasnya, lihat Buku Petunjuk Pengisian SPT)"
        Uraian(6) = "Tarif PPh Ps. 17 Ayat (1) Huruf b X Angka 3"
        Uraian(7) = "Tarif PPh Ps. 17 Ayat (2b) X Angka 3"
        Uraian(8) = "Tarif PPh Ps. 31E ayat (1)"
        Uraian(9) = "PENGEMBALIAN / PENGURANGAN KREDIT PAJAK LN (PPh Ps.24) YANG TELAHDIPERHITUNGKAN TAHUN LALU"
        Uraian(10) = "JUMLAH PPh YANG TERUTANG (4 + 5)"
        Uraian(11) = "PPh DITANGGUNG PEMERINTAH (Proyek Bantuan Luar Negeri)"
        Uraian(12) = "KREDIT PAJAK DALAM NEGERI"
        Uraian(13) = "(Diisi dari Formulir 1771-III Jumlah Kolom 5)"
        Uraian(14) = "KREDIT PAJAK LUAR NEGERI"
        Uraian(15) = "(Diisi dari Lampiran Khusus 7A Jumlah Kolom 7)"
        Uraian(16) = "JUMLAH (8a + 8b)"
        Uraian(17) = "PPh YANG HARUS DIBAYAR SENDIRI"
        Uraian(18) = "----------------------------------------------------------------- (6 - 7 - 8c)"
        Uraian(19) = "PPh YANG LEBIH DIPOTONG / DIPUNGUT"
        Uraian(20) = "PPh YANG DIBAYAR SENDIRI"
        Uraian(21) = "PPh Ps. 25 BULANAN"
        Uraian(22) = "SPT PPh Ps. 25 (Hanya Pokok Pajak)"
        Uraian(23) = "PPh Ps. 25 AYAT (8)/FISKAL LUAR NEGERI"
        Uraian(24) = "JUMLAH (10a + 10b + 10c)"
        Uraian(25) = "PPh YANG KURANG DIBAYAR (PPh Ps. 29)"
        Uraian(26) = "------------------------------------------------------------------ (9 - 10d)"
        Uraian(27) = "PPh YANG LEBIH DIBAYAR (PPh Ps. 28A)"
        Uraian(28) = "PPh YANG KURANG DIBAYAR PADA ANGKA 11.a DISETOR TANGGAL 21/11/2016"
        Uraian(29) = "JUMLAH PPh PADA ANGKA 11.b MOHON :"
        Uraian(30) = "DIRESTITUSIKAN"
        Uraian(31) = "DIPERHITUNGKAN DENGAN UTANG PAJAK"
        Uraian(32) = "NGHASILAN YANG MENJADI DASAR PERHITUNGAN ANGSURAN"
        Uraian(33) = "KOMPENSASI KERUGIAN"
        Uraian(34) = "(Diisi dari Lampiran Khusus 2A Kolom 9)"
        Uraian(35) = "PENGHASILAN KENA PAJAK (14a - 14b)"
        Uraian(36) = "PPh YANG TERUTANG"
        Uraian(37) = "(Tarif PPh dari Bagian B nomor 4 X 14c)"
        Uraian(38) = "KREDIT PAJAK TAHUN PAJAK YANG LALU ATAS PENGHASILAN YANGTERMASUK DALAM ANGKA 14a YANG DIPOTONG / DIPUNGUT OLEHPIHAK LAIN"
        Uraian(39) = "PPh YANG HARUS DIBAYAR SENDIRI (14d - 14e)"
        Uraian(40) = "PPh PASAL 25 : (1/12 X 14f)"
        Uraian(41) = "PPh FINAL :"
        Uraian(42) = "(Diisi dari Formulir 1771-IV Bagian A Jumlah Kolom 5)"
        Uraian(43) = "PENGHASILAN YANG TIDAK TERMASUK OBJEK PAJAK :"
        Uraian(44) = "PENGHASILAN BRUTO"
        Uraian(45) = "(Diisi dari Formulir 1771-IV Bagian B Jumlah Kolom 3)"
        Uraian(46) = "Ada Transaksi Dalam Hubungan Istimewa dan/atau Transaksi dengan Pihak yang Merupakan Penduduk Negara Tax Haven Country."
        Uraian(47) = "(Wajib melampirkan Lampiran Khusus 3A, 3A-1, dan 3A-2 Buku Petunjuk Pengisian SPT)"
        Uraian(48) = "Tidak Ada Transaksi Dalam Hubungan Istimewa dan/atau Transaksi dengan Pihak yang Merupakan Penduduk Negara TaxHaven Country."
        Uraian(49) = "SELAIN LAMPIRAN-LAMPIRAN 1771-I, 1771-II, 1771-III, 1771-IV, 1771-V, 1771-VI"
        Uraian(50) = "BERSAMA INI DILAMPIRKAN PULA :"
        Uraian(51) = "SURAT SETORAN PAJAK LEMBAR KE-3 Pph PASAL 29"
        Uraian(52) = "LAPORAN KEUANGAN"
        Uraian(53) = "TRANSKRIP KUTIPAN ELEMEN-ELEMEN DARI LAPORAN KEUANGAN (Lampiran Khusus8A-1/8A-2/8A-3/8A-4/8A-5/8A-6)"
        Uraian(54) = "DAFTAR PENYUSUTAN DAN AMORTISASI FISKAL (Lampiran Khusus 1A pada Buku Petunjuk Pengisian SPT)"
        Uraian(55) = "PERHITUNGAN KOMPENSASI KERUGIAN FISKAL (Lampiran Khusus 2A Buku Petunjuk Pengisian SPT)"
        Uraian(56) = "DAFTAR FASILITAS PENANAMAN MODAL (Lampiran Khusus 4A Buku Petunjuk Pengisian SPT)"
        Uraian(57) = "DAFTAR CABANG UTAMA PERUSAHAAN (Lampiran Khusus 5A Buku Petunjuk Pengisian SPT)"
        Uraian(58) = "SURAT SETORAN PAJAK LEMBAR KE-3 PPh PASAL 26 AYAT (4) (Khusus bagi BUT)"
        Uraian(59) = "PERHITUNGAN PPh PASAL 26 AYAT (4) (Khusus BUT) (Lampiran Khusus 6A Buku Petunjuk Pengisian SPT)"
        Uraian(60) = "KREDIT PAJAK LUAR NEGERI (Lampiran Khusus 7A Buku Petunjuk Pengisian SPT)"
        Uraian(61) = "SURAT KUASA KHUSUS (Bila dikuasakan)"
        Uraian(62) = "...................................................."
        Uraian(63) = "...................................................."
        Uraian(64) = "...................................................."
        uraian5(0) = ""
        uraian5(1) = ""
        uraian5(2) = ""
        uraian5(3) = ""
        uraian5(4) = ""
        uraian5(5) = ""
        uraian5(6) = "a."
        uraian5(7) = "b."
        uraian5(8) = "c."
        uraian5(9) = ""
        uraian5(10) = ""
        uraian5(11) = ""
        uraian5(12) = "a."
        uraian5(13) = ""
        uraian5(14) = "b."
        uraian5(15) = ""
        uraian5(16) = "c."
        uraian5(17) = "a."
        uraian5(18) = ""
        uraian5(19) = "b."
        uraian5(20) = ""
        uraian5(21) = "a."
        uraian5(22) = "b."
        uraian5(23) = "c."
        uraian5(24) = "d."
        uraian5(25) = "a."
        uraian5(26) = ""
        uraian5(27) = "b."
        uraian5(28) = ""
        uraian5(29) = ""
        uraian5(30) = ""
        uraian5(31) = ""
        uraian5(32) = "a."
        uraian5(33) = "b."
        uraian5(34) = ""
        uraian5(35) = "c."
        uraian5(36) = "d."
        uraian5(37) = ""
        uraian5(38) = "e."
        uraian5(39) = "f."
        uraian5(40) = "g."
        uraian5(41) = "a."
        uraian5(42) = " "
        uraian5(43) = "b."
        uraian5(44) = " "
        uraian5(45) = " "
        uraian5(46) = "a."
        uraian5(47) = ""
        uraian5(48) = "b."
        uraian5(49) = ""
        uraian5(50) = ""
        uraian5(51) = "a."
        uraian5(52) = "b."
        uraian5(53) = "c."
        uraian5(54) = "d."
        uraian5(55) = "e."
        uraian5(56) = "f."
        uraian5(57) = "g."
        uraian5(58) = "h."
        uraian5(59) = "i."
        uraian5(60) = "j."
        uraian5(61) = "k."
        uraian5(62) = "l."
        uraian5(63) = "m."
        uraian5(64) = "n."
        uraian4(0) = "1"
        uraian4(1) = ""
        uraian4(2) = "2"
        uraian4(3) = ""
        uraian4(4) = "3"
        uraian4(5) = "4"
        uraian4(6) = ""
        uraian4(7) = ""
        uraian4(8) = ""
        uraian4(9) = "5"
        uraian4(10) = "6"
        uraian4(11) = "7"
        uraian4(12) = "8"
        uraian4(13) = ""
        uraian4(14) = ""
        uraian4(15) = ""
        uraian4(16) = ""
        uraian4(17) = "9"
        uraian4(18) = ""
        uraian4(19) = ""
        uraian4(20) = "10"
        uraian4(21) = ""
        uraian4(22) = ""
        uraian4(23) = ""
        uraian4(24) = ""
        uraian4(25) = "11"
        uraian4(26) = ""
        uraian4(27) = ""
        uraian4(28) = "12"
        uraian4(29) = "13"
        uraian4(30) = ""
        uraian4(31) = ""
        uraian4(32) = "14"
        uraian4(33) = ""
        uraian4(34) = ""
        uraian4(35) = ""
        uraian4(36) = ""
        uraian4(37) = ""
        uraian4(38) = ""
        uraian4(39) = ""
        uraian4(40) = ""
        uraian4(41) = "15"
        uraian4(42) = ""
        uraian4(43) = ""
        uraian4(44) = ""
        uraian4(45) = ""
        uraian4(46) = "16"
        uraian4(47) = ""
        uraian4(48) = ""
        uraian4(49) = "17"
        uraian4(50) = ""
        uraian4(51) = ""
        uraian4(52) = ""
        uraian4(53) = ""
        uraian4(54) = ""
        uraian4(55) = ""
        uraian4(56) = ""
        uraian4(57) = ""
        uraian4(58) = ""
        uraian4(59) = ""
        uraian4(60) = ""
        uraian4(61) = ""
        uraian4(62) = ""
        uraian4(63) = ""
        uraian4(64) = ""
        uraian2(0) = "PENGHASILAN"
        uraian2(1) = "KENA PAJAK"
        uraian2(2) = ""
        uraian2(3) = ""
        uraian2(4) = ""
        uraian2(5) = "PPh TERUTANG"
        uraian2(6) = ""
        uraian2(7) = ""
        uraian2(8) = ""
        uraian2(9) = ""
        uraian2(10) = ""
        uraian2(11) = "KREDIT PAJAK"
        uraian2(12) = ""
        uraian2(13) = ""
        uraian2(14) = ""
        uraian2(15) = ""
        uraian2(16) = ""
        uraian2(17) = ""
        uraian2(18) = ""
        uraian2(19) = ""
        uraian2(20) = ""
        uraian2(21) = ""
        uraian2(22) = ""
        uraian2(23) = ""
        uraian2(24) = ""
        uraian2(25) = "PPh KURANG /"
        uraian2(26) = "LEBIH BAYAR"
        uraian2(27) = ""
        uraian2(28) = ""
        uraian2(29) = ""
        uraian2(30) = ""
        uraian2(31) = ""
        uraian2(32) = "ANGSURAN PPh"
        uraian2(33) = "PASAL 25"
        uraian2(34) = "TAHUN"
        uraian2(35) = "BERJALAN"
        uraian2(36) = ""
        uraian2(37) = ""
        uraian2(38) = ""
        uraian2(39) = ""
        uraian2(40) = ""
        uraian2(41) = "PPh FINAL DAN"
        uraian2(42) = "PENGHASILAN"
        uraian2(43) = "BUKAN"
        uraian2(44) = "OBJEK PAJAK"
        uraian2(45) = ""
        uraian2(46) = "PERNYATAAN"
        uraian2(47) = "TRANSAKSIDALAM"
        uraian2(48) = "HUBUNGANISTIMEWA"
        uraian2(49) = "LAMPIRAN"
        uraian2(50) = ""
        uraian2(51) = ""
        uraian2(52) = ""
        uraian2(53) = ""
        uraian2(54) = ""
        uraian2(55) = ""
        uraian2(56) = ""
        uraian2(57) = ""
        uraian2(58) = ""
        uraian2(59) = ""
        uraian2(60) = ""
        uraian2(61) = ""
        uraian2(62) = ""
        uraian2(63) = ""
        uraian2(64) = ""

        ' Section letters mark the first row of their section. For example, B at index 5 lines up
        ' with the PPh TERUTANG heading in uraian2(5) and with item 4 in uraian4(5).
        uraian1(0) = "A."
        uraian1(1) = ""
        uraian1(2) = ""
        uraian1(3) = ""
        uraian1(4) = ""
        uraian1(5) = "B."
        uraian1(6) = ""
        uraian1(7) = ""
        uraian1(8) = ""
        uraian1(9) = ""
        uraian1(10) = ""
        uraian1(11) = "C."
        uraian1(12) = ""
        uraian1(13) = ""
        uraian1(14) = ""
        uraian1(15) = ""
        uraian1(16) = ""
        uraian1(17) = ""
        uraian1(18) = ""
        uraian1(19) = ""
        uraian1(20) = ""
        uraian1(21) = ""
        uraian1(22) = ""
        uraian1(23) = ""
        uraian1(24) = ""
        uraian1(25) = "D."
        uraian1(26) = ""
        uraian1(27) = ""
        uraian1(28) = ""
        uraian1(29) = ""
        uraian1(30) = ""
        uraian1(31) = ""
        uraian1(32) = ""
        uraian1(33) = ""
        uraian1(34) = ""
        uraian1(35) = "E."
        uraian1(36) = ""
        uraian1(37) = ""
        uraian1(38) = ""
        uraian1(39) = ""
        uraian1(40) = ""
        uraian1(41) = "F."
        uraian1(42) = ""
        uraian1(43) = ""
        uraian1(44) = ""
        uraian1(45) = ""
        uraian1(46) = "G."
        uraian1(47) = ""
        uraian1(48) = ""
        uraian1(49) = "H."
        uraian1(50) = ""
        uraian1(51) = ""
        uraian1(52) = ""
        uraian1(53) = ""
        uraian1(54) = ""
        uraian1(55) = ""
        uraian1(56) = ""
        uraian1(57) = ""
        uraian1(58) = ""
        uraian1(59) = ""
        uraian1(60) = ""
        uraian1(61) = ""
        uraian1(62) = ""
        uraian1(63) = ""
        uraian1(64) = ""
        ' Each pass appends a row and then writes to Rows(index), so the grid must be empty when
        ' this runs. If rows were already present, the values would land in those old rows instead
        ' of the appended ones.
        For index = 0 To 64
            DataGridView1771.Rows.Add()
            With DataGridView1771.Rows(index)
                ' The first column gets a 1-based running number, so index 0 gives "1" and index
                ' 64 gives "65". This number is separate from the form's item numbers in uraian4.
                .Cells(KosongColumnDataGridView1771.Index).Value = CStr((index + 1))
                .Cells(Kosong2ColumnDataGridView1771.Index).Value = uraian1(index)
                .Cells(Kosong3ColumnDataGridView1771.Index).Value = uraian2(index)
                .Cells(NoColumnDataGridView1771.Index).Value = uraian4(index)
                .Cells(Kosong4ColumnDataGridView1771.Index).Value = uraian5(index)
                .Cells(UraianColumnDataGridView1771.Index).Value = Uraian(index)
            End With
        Next
    End Sub
#End Region

#Region "Controll"
#Region "1771"
    ''' <summary>
    ''' Prints the main 1771 form with no sub-reports; Print builds its data from listOf1771
    ''' together with the amounts in DataGridView1771.
    ''' </summary>
    Private Sub A1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles A1ToolStripMenuItem.Click
        Print(True, ReportSptTahunan1771, EnumSptTahunan.Spt1771, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Form 1771V binds its sub-report layouts in the order given: Sub1 gets part A, Sub2 gets part
    ''' B, and Sub0 gets the header records that Print appends after the parts.
    ''' </summary>
    Private Sub ABToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ABToolStripMenuItem.Click
        Print(True, ReportSptTahunan1771V, EnumSptTahunan.Spt1771V, ReportSptTahunan1771VSub1, ReportSptTahunan1771VSub2, ReportSptTahunan1771VSub0, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Wraps the parts of an attachment into the single record the main report binds to. The
    ''' returned list holds one item, which is itself a list of part A, part B, part C when given,
    ''' and one element of SptD. When SptC is Nothing, the SptD element takes index 2 instead of 3.
    ''' </summary>
    Public Function CreateSpt1771V(SptA As List(Of Object), SptB As List(Of Object), Optional SptC As List(Of Object) = Nothing, Optional SptD As List(Of Object) = Nothing) As List(Of Object)
        Dim x As New List(Of Object)
        Dim SPT1771V As New List(Of Object)
        SPT1771V.Add(SptA)
        SPT1771V.Add(SptB)
        If SptC IsNot Nothing Then SPT1771V.Add(SptC)
        ' Only the last element of SptD is kept, so a 65-row header list contributes only its 65th
        ' record. SptD must not be empty, because Last throws on an empty sequence; Print passes
        ' Nothing instead of an empty list.
        If SptD IsNot Nothing Then SPT1771V.Add(SptD.Select(Function(p) p).Last)
        x.Add(SPT1771V)
        Return x
    End Function

    ''' <summary>
    ''' Form 1771IV uses the same mapping as 1771V: Sub1 gets part A, Sub2 gets part B, and Sub0
    ''' gets the header records.
    ''' </summary>
    Private Sub B3ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles B3ToolStripMenuItem.Click
        Print(True, ReportSptTahunan1771IV, EnumSptTahunan.Spt1771IV, ReportSptTahunan1771IVSub1, ReportSptTahunan1771IVSub2, ReportSptTahunan1771IVSub0, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Form 1771VI passes four sub-reports: Sub1, Sub2 and Sub3 get parts A, B and C, and Sub0 gets
    ''' the header records appended after them.
    ''' </summary>
    Private Sub IndukToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IndukToolStripMenuItem.Click
        Print(True, ReportSptTahunan1771VI, EnumSptTahunan.Spt1771VI, ReportSptTahunan1771VISub1, ReportSptTahunan1771VISub2, ReportSptTahunan1771VISub3, ReportSptTahunan1771VISub0, Nothing)
    End Sub

    ''' <summary>
    ''' Prints listOf1771I as the main report's data with no sub-reports.
    ''' </summary>
    Private Sub A2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles A2ToolStripMenuItem.Click
        Print(True, ReportSptTahunan1771I, EnumSptTahunan.Spt1771I, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Runs on every focus loss, so the calculation and the save repeat each time the user leaves
    ''' the tab control. The calculation always runs before the save.
    ''' </summary>
    Private Sub XtraTabControl2_Leave(sender As Object, e As EventArgs) Handles XtraTabControl2.Leave
        Perhitungan1771I()
        Simpan1771I()
    End Sub

    ''' <summary>
    ''' Appends one SPT1771II record to datanya for the PerincianHargaPokokDataGridView row at index
    ''' barisTag. It never replaces an earlier record, so repeated saves leave several records for
    ''' the same row.
    ''' </summary>
    Private Sub Simpan1771II()
        Dim lapK As New ZENTAVIO.SPT1771II
        With lapK
            ' The key is the row's No cell as text, or an empty string when the cell is Nothing,
            ' followed by barisTag. For example, No "5" on row 3 gives "53".
            .No = If(PerincianHargaPokokDataGridView.Rows(barisTag).Cells(NoColumnPerincianHargaPokokDataGridView.Index).Value IsNot Nothing, PerincianHargaPokokDataGridView.Rows(barisTag).Cells(NoColumnPerincianHargaPokokDataGridView.Index).Value.ToString, "") & barisTag.ToString
            .AtauBarisDiIsiNilai = AtauBarisIniDisiNilaiChechkBox1771ii.Checked
            ' A blank text box stores 0. Any other text goes through CDec, which throws on text
            ' that is not a number; the same rule holds for the next two fields.
            .HargaPokokPenjualan = If(HargaPokokPenjualan1771iiMultiTypeTextBox.Text <> "", CDec(HargaPokokPenjualan1771iiMultiTypeTextBox.Text), 0)
            .Beban = If(Beban1771iiMultiTypeTextBox.Text <> "", CDec(Beban1771iiMultiTypeTextBox.Text), 0)
            .BebanLainLain = If(BebanLainLain1771iiMultiTypeTextBox.Text <> "", CDec(BebanLainLain1771iiMultiTypeTextBox.Text), 0)
        End With
        datanya.Add(lapK)
    End Sub

    ''' <summary>
    ''' Prints listOf1771II as the main report's data with no sub-reports.
    ''' </summary>
    Private Sub A3ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles A3ToolStripMenuItem.Click
        Print(True, ReportSptTahunan1771II, EnumSptTahunan.Spt1771II, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Perhitungan1771II is called with Nothing for both arguments, and it runs before Simpan1771II
    ''' reads the three text boxes.
    ''' </summary>
    Private Sub XtraTabControl3_Leave(sender As Object, e As EventArgs) Handles XtraTabControl3.Leave
        Perhitungan1771II(Nothing, Nothing)
        Simpan1771II()
    End Sub

    ''' <summary>
    ''' Saving on leave stores the detail rows under whatever barisTag holds at that moment, which
    ''' is the main-grid row that was last entered.
    ''' </summary>
    Private Sub DataGridView1771Ke2_Leave(sender As Object, e As EventArgs) Handles DataGridView1771Ke2.Leave
        Simpan1771()
    End Sub

    ''' <summary>
    ''' Appends one batch for the row in barisTag, and earlier batches stay in datanya. If no detail
    ''' row has a DikurangiDitambah value, nothing is added, so RowEnter keeps showing the previous
    ''' batch.
    ''' </summary>
    Private Sub Simpan1771()
        Dim jumlahDisimpan As Integer = DataGridView1771Ke2.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow AndAlso r.Cells(DikurangiDitambahColumnDataGridView1771Ke2.Index).Value IsNot Nothing)
        For Each x As DataGridViewRow In DataGridView1771Ke2.Rows
            If x.IsNewRow Or x.Cells(DikurangiDitambahColumnDataGridView1771Ke2.Index).Value Is Nothing Then Continue For
            Dim lapK As New Spt1771Inherit
            With lapK
                .No = Kunci1771I(barisTag)
                ' This is the batch size that RowEnter uses to find where the newest save starts.
                ' It counts only the rows that this loop stores.
                .Jumlah = jumlahDisimpan
                .DitambahDikurang = x.Cells(DikurangiDitambahColumnDataGridView1771Ke2.Index).Value.ToString
                ' An empty Baris cell is stored as an empty string. DikaliTarifPs17 takes the
                ' cell's value as it stands, Nothing included.
                .Baris = If(x.Cells(BArisColumnDataGridView1771Ke2.Index).Value Is Nothing, "", x.Cells(BArisColumnDataGridView1771Ke2.Index).Value.ToString)
                .DikaliTarifPs17 = x.Cells(DikaliTarifPPhColumnDataGridView1771Ke2.Index).Value
            End With
            datanya.Add(lapK)
        Next
    End Sub

    ''' <summary>
    ''' Shows the stored detail for the entered row in DataGridView1771Ke2, using records whose No
    ''' equals Kunci1771I for that row. It also sets barisTag, which the later saves use as their
    ''' key.
    ''' </summary>
    Private Sub DataGridView1771_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1771.RowEnter
        barisTag = e.RowIndex
        ' Clearing comes first so that a row with no stored records shows an empty detail grid.
        DataGridView1771Ke2.Rows.Clear()
        If datanya.OfType(Of Spt1771Inherit) IsNot Nothing Then

            ' The query is deferred, so it runs again for FirstOrDefault, Count, Last and the
            ' loop. Each run walks datanya in insertion order, so the last match is the most
            ' recently saved record.
            Dim YangDitampilkan = From p As Spt1771Inherit In datanya.OfType(Of Spt1771Inherit)
                                  Where p.No = Kunci1771I(barisTag)
                                Select p


            ' recordPosition is 1-based, so a record is shown only after its position passes
            ' skippedCount.
            Dim recordPosition As Integer = 1
            Dim pertama = YangDitampilkan.FirstOrDefault
            If pertama IsNot Nothing Then
                Dim Jumlah = YangDitampilkan.Count
                Dim barisTerakhir = YangDitampilkan.Select(Function(x) x.Jumlah).Last
                ' Only the newest save for this row is shown. Every save appends a whole batch, so
                ' earlier batches stay in datanya, and Jumlah on the last record is the size of
                ' the newest batch. Records up to position Count - Jumlah are skipped. For
                ' example, saving 3 rows and later 2 rows leaves 5 matching records with a last
                ' Jumlah of 2, so skippedCount is 3 and only records 4 and 5 are shown.
                Dim skippedCount = Jumlah - barisTerakhir
                For Each p As Spt1771Inherit In YangDitampilkan
                    If recordPosition > skippedCount Then
                        Dim row As Integer = Me.DataGridView1771Ke2.Rows.Add()
                        With Me.DataGridView1771Ke2.Rows.Item(row)
                            .Cells(DikurangiDitambahColumnDataGridView1771Ke2.Index).Value = p.DitambahDikurang
                            .Cells(BArisColumnDataGridView1771Ke2.Index).Value = p.Baris
                            .Cells(DikaliTarifPPhColumnDataGridView1771Ke2.Index).Value = p.DikaliTarifPs17
                        End With
                    End If
                    recordPosition += 1
                Next

            End If
        End If
    End Sub

    ''' <summary>
    ''' Prints listOf1771III as the main report's data with no sub-reports.
    ''' </summary>
    Private Sub B2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles B2ToolStripMenuItem.Click
        Print(True, ReportSptTahunan1771III, EnumSptTahunan.Spt1771III, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub
#End Region
#End Region

    ''' <summary>
    ''' Prints or previews one SPT 1771 form. Its rows are the return's detail lists as Save builds
    ''' them; 1771 itself gets one row per line of the main grid with the return's header, and the
    ''' attachments IV, V and VI get one item that carries their parts and that header (CreateSpt1771V).
    ''' The layouts come from the report folder: the sub-reports, given in order, get the parts and
    ''' then the header.
    ''' </summary>
    Private Sub Print(ByVal isPreview As Boolean, ByVal ReportName As String, ByVal SptType As EnumSptTahunan, ByVal SubReport1 As String, ByVal SubReport2 As String, ByVal SubReport3 As String, ByVal SubReport4 As String, ByVal SubReport5 As String)
        ' Falls back to a new SPT with an empty number when _EditedObject is Nothing. This call
        ' runs before the header records are built from listOf1771.
        SptDetails(If(_EditedObject, New SPT With {.SPTNo = ""}))
        Dim Induk As New List(Of Object)
        ' Builds one header record for each listOf1771 line, copying the line's own fields and
        ' adding the same header values from the form controls to every record. Record i takes its
        ' amount from DataGridView1771 row i, so the grid needs at least as many rows as
        ' listOf1771, in the same order. An empty amount cell becomes 0.
        For i = 0 To listOf1771.Count - 1
            Dim x = listOf1771(i)
            ' For the auditor's opinion, the first checked radio button in the written order wins;
            ' with none checked, OpiniAkuntan is 0.
            Induk.Add(New Spt1771Inherit With {.SPT1771No = x.SPT1771No, .SPTNo = x.SPTNo, .No = x.No, .SubNo = x.SubNo, .TypeNo = x.TypeNo, .TypeName = x.TypeName, .Uraian = x.Uraian,
                .Rupiah = CDec(If(DataGridView1771.Rows(i).Cells(RupiahColumnDataGridView1771.Index).Value, 0)),
                .FromDate = TahunBukuDariDateTimePicker.Value.ToString(MySettings.DateFormat), .ToDate = TahunBukuKeDateTimePicker.Value.ToString(MySettings.DateFormat),
                .TahunPajak = TahunPajakMultiTypeTextBox.Text, .NamaWajibPajak = NamaWajibPajakMultiTypeTextBox.Text, .JenisUsaha = JenisUsahaMultiTypeTextBox.Text, .KLU = KLUMultiTypeTextBox.Text,
                .NoTelepon = NoTelponMultiTypeTextBox.Text, .NoFax = NoFaksimiliMultiTypeTextBox.Text, .Negara = NegaraMultiTypeTextBox.Text,
                .Diaudit = PembukuanDiauditRadioButton.Checked, .TidakDiaudit = PembukuanTidakDiauditRadioButton.Checked,
                .OpiniAkuntan = If(OpiniWajarTanpaPengecualianRadioButton.Checked, EnumSPTTahunanPemeriksa.WajarTanpaPengecualian, If(OpiniWajarDngnPengecualianRadioButton.Checked, EnumSPTTahunanPemeriksa.WajarDngnPengecualian, If(OpiniTdakWajarRadioButton.Checked, EnumSPTTahunanPemeriksa.OpiniTdakWajar, If(OpiniTdakAdaOpiniRadioButton.Checked, EnumSPTTahunanPemeriksa.TidakAdaOpini, 0)))),
                .NamaKantorAkuntanPublik = NamaKantorAkuntanPublikMultiTypeTextBox.Text, .NPWPKantorAkuntanPublik = NamaKantorAkuntanPublikNPWPMultiTypeTextBox.Text,
                .NamaAkuntanPublik = NamaAkuntanPublikMultiTypeTextBox.Text, .NPWPAkuntanPublik = NamaAkuntanPublikNPWPMultiTypeTextBox.Text,
                .NamaKantorKonsultanPajak = NamaKantorKonsultanPajakMultiTypeTextBox.Text, .NPWPKantorKonsultanPajak = NamaKantorKonsultanPajakNPWPMultiTypeTextBox.Text,
                .NamaKonsultanPajak = NamaKonsultanPublikMultiTypeTextBox.Text, .NPWPKonsultanPajak = NamaKonsultanPublikNPWPMultiTypeTextBox.Text})
        Next

        ' Bagian collects the parts of the multi-part attachments in order: A, B, and C for
        ' 1771VI. The other forms leave it empty and bind a list directly to the main report.
        Dim Bagian As New List(Of List(Of Object))
        Dim data As Object = Nothing
        Select Case SptType
            Case EnumSptTahunan.Spt1771 : data = Induk
            Case EnumSptTahunan.Spt1771I : data = listOf1771I
            Case EnumSptTahunan.Spt1771II : data = listOf1771II
            Case EnumSptTahunan.Spt1771III : data = listOf1771III
            Case EnumSptTahunan.Spt1771IV : Bagian.AddRange({listOf1771IVBagianA.Cast(Of Object).ToList, listOf1771IVBagianB.Cast(Of Object).ToList})
            Case EnumSptTahunan.Spt1771V : Bagian.AddRange({listOf1771VBagianA.Cast(Of Object).ToList, listOf1771VBagianB.Cast(Of Object).ToList})
            Case EnumSptTahunan.Spt1771VI : Bagian.AddRange({listOf1771VIBagianA.Cast(Of Object).ToList, listOf1771VIBagianB.Cast(Of Object).ToList, listOf1771VIBagianC.Cast(Of Object).ToList})
        End Select
        If Bagian.Count > 0 Then
            ' For an attachment, the main report gets the single record from CreateSpt1771V, and
            ' Induk is appended after the parts so the last sub-report in each caller's list
            ' receives the header. For 1771VI, Bagian becomes A, B, C, Induk, which bind to Sub1,
            ' Sub2, Sub3 and Sub0.
            data = CreateSpt1771V(Bagian(0), Bagian(1), If(Bagian.Count > 2, Bagian(2), Nothing), If(Induk.Count > 0, Induk, Nothing))
            Bagian.Add(Induk)
        End If

        ' The main layout file is checked first; if it is missing, a warning is shown and the
        ' method stops before any form is created.
        Dim ReportFileName = ZENTAVIO.AlriVio.MySettings.ReportFolder & "\" & ReportName & ".repx"
        If Not My.Computer.FileSystem.FileExists(ReportFileName) Then
            ShowReportNotFindWarning()
            Exit Sub
        End If
        Dim SubReports As New List(Of DevExpress.XtraReports.UI.XtraReport)
        ' Sub-report names that are Nothing are skipped, and the rest keep their given order. If
        ' any of their layout files is missing, a warning is shown and the whole print stops.
        For Each SubReportName In {SubReport1, SubReport2, SubReport3, SubReport4, SubReport5}.Where(Function(n) n IsNot Nothing)
            Dim SubReportFileName = ZENTAVIO.AlriVio.MySettings.ReportFolder & "\" & SubReportName & ".repx"
            If Not My.Computer.FileSystem.FileExists(SubReportFileName) Then
                ShowSubReportNotFindWarning()
                Exit Sub
            End If
            Dim crep As New DevExpress.XtraReports.UI.XtraReport
            crep.LoadLayout(SubReportFileName)
            ' The nth loaded sub-report gets Bagian(n). When there are more sub-reports than
            ' entries in Bagian, the extra ones keep no data source.
            If SubReports.Count < Bagian.Count Then crep.DataSource = Bagian(SubReports.Count)
            SubReports.Add(crep)
        Next

        Dim frm As New ReportForm
        Dim rep As New DevExpress.XtraReports.UI.XtraReport
        rep.LoadLayout(ReportFileName)
        ' data is still Nothing here if SptType matches no case above.
        rep.DataSource = data
        frm.ReportPath = ReportFileName
        frm.IsInvoice = False
        ' The form receives the first and second loaded sub-reports through its SubReport1 and
        ' SubReport2 properties.
        If SubReports.Count > 0 Then frm.SubReport1 = SubReports(0)
        If SubReports.Count > 1 Then frm.SubReport2 = SubReports(1)
        frm.DocumentViewer1.DocumentSource = rep
        ' Every caller in this file passes True, so the preview path is the one taken. The other
        ' path prints and then disposes the form at once.
        If isPreview Then
            ShowForm(frm, Nothing)
            SelectForm(frm)
        Else
            frm.PrintReport()
            frm.Dispose()
        End If
    End Sub

End Class
