' Fills and recalculates the annual corporate income tax return form. AutoCreateSPT is the entry
' point: it copies the company profile into the header, seeds the fixed rows of the schedule
' grids, and then saves. After that, event handlers keep derived figures current. Editing the
' fiscal correction grid rewrites the row's correction, re-totals the grid, and calls Hitung for
' taxable income and tax due. Entering a cost-of-goods row loads that row's accounts and stored
' amounts from the shared datanya collection, matched on the grid row index. The seeding routines
' must run against empty grids, because they address rows by the same index they add.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Partial Public Class SPTTahunanForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Runs when a cost-of-goods row gains focus. It records the row in barisTag and rebuilds the
    ''' account grid from scratch, so the grid never mixes entries from two rows. It then shows the
    ''' stored amounts and override flag for that row.
    ''' </summary>
    Private Sub PerincianHargaPokokDataGridView_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles PerincianHargaPokokDataGridView.RowEnter
        barisTag = e.RowIndex
        Akun21771iiDataGridView.Rows.Clear()

        With PerincianHargaPokokDataGridView.Rows.Item(e.RowIndex)

            ' Every SPT1771IIAccount in datanya is listed here, not only those tied to the entered
            ' row. Each entry is kept only if its number exists in AccountObj.
            Dim temp = datanya.OfType(Of SPT1771IIAccount)()
                If temp IsNot Nothing AndAlso temp.Count > 0 Then
                    For Each item In temp
                        ' Concatenating with empty strings turns a Nothing AccountNo into an empty
                        ' string, so the comparison does not fail on missing numbers.
                        Dim ac = (From x In AccountObj
                                  Where "" & item.AccountNo & "" = x.AccountNo
                                  Select x).FirstOrDefault
                        If ac Is Nothing Then Continue For
                        ' The shown number drops the stored number's last character. For example,
                        ' "11010" has n = 5, so Left gives "1101".
                        Dim n As Integer = Len("" & item.AccountNo & "")
                        Dim rowindex = Akun21771iiDataGridView.Rows.Add
                        Dim rowValue = Akun21771iiDataGridView.Rows.Item(rowindex)
                        rowValue.Cells(NoAkunColumnAkun21771iiDataGridView.Index).Value = Strings.Left(item.AccountNo, n - 1)
                        rowValue.Cells(NamaAkunColumnAkun21771iiDataGridView.Index).Value = ac.AccountName
                    Next
                End If
            ' The boxes and checkbox are reset first, so a row with no stored SPT1771II entry
            ' shows zeros and unchecked rather than the previous row's values.
            HargaPokokPenjualan1771iiMultiTypeTextBox.Text = "0"
            Beban1771iiMultiTypeTextBox.Text = "0"
            BebanLainLain1771iiMultiTypeTextBox.Text = "0"
            AtauBarisIniDisiNilaiChechkBox1771ii.Checked = False

            If datanya.OfType(Of SPT1771II)() IsNot Nothing Then
                ' The match is on No against the zero-based grid row index, the same index
                ' Spt1771II uses when it adds these rows.
                Dim a = From x In datanya.OfType(Of SPT1771II)()
                        Where x.No = e.RowIndex
                        Select x

                ' b only tests whether any entry matches. The values themselves come from Last, so
                ' when several entries share the same No, the most recently added one wins.
                Dim b = (From x In a
                         Select x).FirstOrDefault()

                If b IsNot Nothing Then

                    Dim c = (From x In a
                             Select x).Last

                    AtauBarisIniDisiNilaiChechkBox1771ii.Checked = c.AtauBarisDiIsiNilai
                    HargaPokokPenjualan1771iiMultiTypeTextBox.Text = c.HargaPokokPenjualan.ToString
                    Beban1771iiMultiTypeTextBox.Text = c.Beban.ToString
                    BebanLainLain1771iiMultiTypeTextBox.Text = c.BebanLainLain.ToString
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Runs after a cell edit ends. It recomputes the row's correction as accounting balance minus
    ''' fiscal balance. For example, 1,000 minus 800 gives 200. An empty cell converts to 0, but
    ''' non-numeric text makes CDec throw. Writing the correction cell raises CellValueChanged, so
    ''' the totals below are refreshed too.
    ''' </summary>
    Private Sub KoreksiFiskalDataGridView_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles KoreksiFiskalDataGridView.CellEndEdit
        If e.RowIndex < 0 Then Exit Sub
        With KoreksiFiskalDataGridView.Rows.Item(e.RowIndex)
            .Cells(KoreksiFiskalColumnKoreksiFiskalDataGridView.Index).Value = CDec(.Cells(SaldoAkuntansiColumnKoreksiFiskalDataGridView.Index).Value) - CDec(.Cells(SaldoFiskalColumnKoreksiFiskalDataGridView.Index).Value)
        End With

    End Sub

    ''' <summary>
    ''' Re-totals all three balance columns on every cell change. The grid's placeholder new row is
    ''' skipped, and empty cells count as 0. The totals are written as formatted text and then feed
    ''' Hitung.
    ''' </summary>
    Private Sub KoreksiFiskalDataGridView_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles KoreksiFiskalDataGridView.CellValueChanged
        Dim SaldoAkuntansi As Decimal = 0
        Dim Koreksi As Decimal = 0
        Dim SaldoFiskal As Decimal = 0

        For Each barisDetil As DataGridViewRow In KoreksiFiskalDataGridView.Rows
            If barisDetil.IsNewRow Then Continue For
            SaldoAkuntansi += CDec(If(barisDetil.Cells(SaldoAkuntansiColumnKoreksiFiskalDataGridView.Index).Value Is Nothing, 0, barisDetil.Cells(SaldoAkuntansiColumnKoreksiFiskalDataGridView.Index).Value))
            Koreksi += CDec(If(barisDetil.Cells(KoreksiFiskalColumnKoreksiFiskalDataGridView.Index).Value Is Nothing, 0, barisDetil.Cells(KoreksiFiskalColumnKoreksiFiskalDataGridView.Index).Value))
            SaldoFiskal += CDec(If(barisDetil.Cells(SaldoFiskalColumnKoreksiFiskalDataGridView.Index).Value Is Nothing, 0, barisDetil.Cells(SaldoFiskalColumnKoreksiFiskalDataGridView.Index).Value))
        Next

        PendapatanSebelumPajak1MultiTypeTextBox.Text = SaldoAkuntansi.ToString(MySettings.CurrencyFormat)
        PendapatanSebelumPajak2MultiTypeTextBox.Text = Koreksi.ToString(MySettings.CurrencyFormat)
        PendapatanSebelumPajak3MultiTypeTextBox.Text = SaldoFiskal.ToString(MySettings.CurrencyFormat)

        Hitung()

    End Sub

    ''' <summary>
    ''' Derives taxable income and tax due purely from text box contents, so it can run from any
    ''' handler that changes one of its inputs. Empty inputs are read as 0.
    ''' </summary>
    Private Sub Hitung()
        ' Taxable income is the fiscal total minus loss compensation. For example, 5,000,000 minus
        ' 1,000,000 gives 4,000,000.
        PenghasilanKenaPajakMultiTypeTextBox.Text = (CDec(If(PendapatanSebelumPajak3MultiTypeTextBox.Text = "", "0", PendapatanSebelumPajak3MultiTypeTextBox.Text)) - CDec(If(KompensasiKerugianMultiTypeTextBox.Text = "", "0", KompensasiKerugianMultiTypeTextBox.Text))).ToString(MySettings.CurrencyFormat)
        ' The result is parsed back from the formatted text just written, so CurrencyFormat must
        ' produce text that CDec can read.
        If CDec(PenghasilanKenaPajakMultiTypeTextBox.Text) >= 0 Then
            ' Dividing by 10 applies a flat 10 percent. For example, 4,000,000 gives 400,000. A
            ' negative taxable income yields zero tax rather than a negative amount.
            PPhYgTerutangMultiTypeTextBox.Text = (CDec(PenghasilanKenaPajakMultiTypeTextBox.Text) / 10).ToString(MySettings.CurrencyFormat)
        Else
            PPhYgTerutangMultiTypeTextBox.Text = "0"
        End If
        ' Empty text in this text box is taken as 0, as for the figures above.
        JumlahPPhYgTerutangMultiTypeTextBox.Text = (CDec(PPhYgTerutangMultiTypeTextBox.Text) + CDec(If(PengembalianPenguranganKreditPajakMultiTypeTextBox.Text = "", "0", PengembalianPenguranganKreditPajakMultiTypeTextBox.Text))).ToString(MySettings.CurrencyFormat)
    End Sub

    ''' <summary>
    ''' Each edit of loss compensation immediately recomputes taxable income and tax due.
    ''' </summary>
    Private Sub KompensasiKerugianMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles KompensasiKerugianMultiTypeTextBox.TextChanged
        Hitung()
    End Sub

    ''' <summary>
    ''' Each edit of this amount immediately recomputes the total tax due through Hitung.
    ''' </summary>
    Private Sub PengembalianPenguranganKreditPajakMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles PengembalianPenguranganKreditPajakMultiTypeTextBox.TextChanged
        Hitung()
    End Sub

    ''' <summary>
    ''' The override text box is visible only while the checkbox is ticked. Perhitungan1771I is
    ''' called only when the box is unticked, not when it is ticked.
    ''' </summary>
    Private Sub AtauBarisIniDiisiDngnNilaiCheckBox1771i_CheckedChanged(sender As Object, e As EventArgs) Handles AtauBarisIniDiisiDngnNilaiCheckBox1771i.CheckedChanged
        AtauBaris1771IMultiTypeTextBox.Visible = AtauBarisIniDiisiDngnNilaiCheckBox1771i.Checked
        If AtauBarisIniDiisiDngnNilaiCheckBox1771i.Checked = False Then
            Perhitungan1771I()
        End If
    End Sub

    ''' <summary>
    ''' Builds a new return in a fixed order: header fields, then each schedule's seed rows, then
    ''' the bracket table, and finally Save(False). The grids must be empty beforehand, since each
    ''' seeding routine addresses rows by loop index.
    ''' </summary>
    Sub AutoCreateSPT()
        Dim company As CompanyProfile = SQL.TheCompanyProfile
        ' Without a company profile the identity fields keep whatever they held, but the year and
        ' the grids are still filled and saved.
        If company IsNot Nothing Then
            NamaWajibPajakMultiTypeTextBox.Text = company.CompanyName
            KotaMultiTypeTextBox.Text = company.City
            NegaraMultiTypeTextBox.Text = company.Country
            AlamatMultiTypeTextBox.Text = company.Address
            NoTelponMultiTypeTextBox.Text = company.FirstPhoneNumber
            NoFaksimiliMultiTypeTextBox.Text = company.FirstFaxNumber
        End If
        ' The tax year is taken from the current clock year, not from any stored setting.
        TahunPajakMultiTypeTextBox.Text = Now.Year.ToString

        Spt1771()

        Spt1771I()

        Spt1771II()

        Spt1771IV()

        BatasanPenghasilanDatagrid()

        Save(False)

    End Sub

    ''' <summary>
    ''' Seeds three income brackets as strings: up to 50,000,000 at 10, from 50,000,000 to
    ''' 100,000,000 at 15, and above that at 30. The arrays hold four slots, but only indices 0 to 2
    ''' are filled and written.
    ''' </summary>
    Private Sub BatasanPenghasilanDatagrid()

        Dim lebihdari(3) As Decimal
        Dim sampaidengan(3) As Decimal
        Dim tarif(3) As Decimal

        lebihdari(0) = 0
        lebihdari(1) = 50000000
        lebihdari(2) = 100000000

        sampaidengan(0) = 50000000
        sampaidengan(1) = 100000000
        ' The last bracket's upper limit is a very large fixed number, so the top bracket has a
        ' finite bound in the grid.
        sampaidengan(2) = 100000000000000D

        tarif(0) = 10
        tarif(1) = 15
        tarif(2) = 30

        For i As Integer = 0 To 2
            BatasanPenghasilanKenaPajakDataGridView.Rows.Add()

            ' Rows.Item(i) assumes the grid held no rows before this loop. Otherwise the values
            ' would land on earlier rows instead of the ones just added.
            With BatasanPenghasilanKenaPajakDataGridView.Rows.Item(i)
                .Cells(LebihDariColumnDatagridBatasan.Index).Value = lebihdari(i).ToString
                .Cells(SampaiDenganColumnDatagridBatasan.Index).Value = sampaidengan(i).ToString
                .Cells(TarifColumnDatagridBatasan.Index).Value = tarif(i).ToString
            End With

        Next

    End Sub

    ''' <summary>
    ''' Seeds the net fiscal income schedule with 34 rows. The arrays have 35 slots, and the loop
    ''' uses indices 0 to 33.
    ''' </summary>
    Private Sub Spt1771I()

        ' The three arrays are parallel. NoArr carries the main item number, KosongArr the
        ' sub-item letter, and UraianArr the label.
        Dim UraianArr(34), NoArr(34), KosongArr(34) As String

        NoArr(0) = "1"
        NoArr(1) = ""
        NoArr(2) = ""
        NoArr(3) = ""
        NoArr(4) = ""
        NoArr(5) = ""
        NoArr(6) = ""
        NoArr(7) = ""
        NoArr(8) = ""
        NoArr(9) = "2"
        NoArr(10) = "3"
        NoArr(11) = "4"
        NoArr(12) = "5"
        NoArr(13) = ""
        NoArr(14) = ""
        NoArr(15) = ""
        NoArr(16) = ""
        NoArr(17) = ""
        NoArr(18) = ""
        NoArr(19) = ""
        NoArr(20) = ""
        NoArr(21) = ""
        NoArr(22) = ""
        NoArr(23) = ""
        NoArr(24) = ""
        NoArr(25) = ""
        NoArr(26) = "6"
        NoArr(27) = ""
        NoArr(28) = ""
        NoArr(29) = ""
        NoArr(30) = ""
        NoArr(31) = ""
        NoArr(32) = "7"
        NoArr(33) = "8"

        KosongArr(0) = ""
        KosongArr(1) = "a"
        KosongArr(2) = "b"
        KosongArr(3) = "c"
        KosongArr(4) = "d"
        KosongArr(5) = "e"
        KosongArr(6) = "f"
        KosongArr(7) = "g"
        KosongArr(8) = "h"
        KosongArr(9) = ""
        KosongArr(10) = ""
        KosongArr(11) = ""
        KosongArr(12) = ""
        KosongArr(13) = "a"
        KosongArr(14) = "b"
        KosongArr(15) = "c"
        KosongArr(16) = "d"
        KosongArr(17) = "e"
        KosongArr(18) = "f"
        KosongArr(19) = "g"
        KosongArr(20) = "h"
        KosongArr(21) = "i"
        KosongArr(22) = "j"
        KosongArr(23) = "k"
        KosongArr(24) = "l"
        KosongArr(25) = "m"
        KosongArr(26) = ""
        KosongArr(27) = "a"
        KosongArr(28) = "b"
        KosongArr(29) = "c"
        KosongArr(30) = "d"
        KosongArr(31) = "e"
        KosongArr(32) = ""
        KosongArr(33) = ""


        UraianArr(0) = "PENGHASILAN NETO KOMERSIAL DALAM NEGERI :"
        UraianArr(1) = "PEREDARAN USAHA"
        UraianArr(2) = "HARGA POKOK PENJUALAN"
        UraianArr(3) = "BIAYA USAHA LAINNYA"
        UraianArr(4) = "PENGHASILAN NETO DARI USAHA (1a - 1b - 1c)"
        UraianArr(5) = "PENGHASILAN DARI LUAR USAHA"
        UraianArr(6) = "BIAYA DARI LUAR USAHA"
        UraianArr(7) = "PENGHASILAN NETO DARI LUAR USAHA (1e - 1f)"
        UraianArr(8) = "JUMLAH (1d + 1g) :"
        UraianArr(9) = "PENGHASILAN NETO KOMERSIAL LUAR NEGERI (Diisi dariLampiran Khusus 7A Kolom 4)"
        UraianArr(10) = "JUMLAH PENGHASILAN NETO KOMERSIAL (1h + 2)"
        UraianArr(11) = "PENGHASILAN YANG DIKENAKAN PPh FINAL DAN YANG TIDAK TERMASUK OBJEK PAJAK"
        UraianArr(12) = "PENYESUAIAN FISKAL POSITIF "
        UraianArr(13) = "BIAYA YANG DIBEBANKAN / DIKELUARKAN UNTUKKEPENTINGAN PEMEGANG SAHAM, SEKUTU, ATAUANGGOTA."
        UraianArr(14) = "PEMBENTUKAN ATAU PEMUPUKAN DANA CADANGAN"
        UraianArr(15) = "PENGGANTIAN ATAU IMBALAN PEKERJAAN ATAU JASADALAM BENTUK NATURA DAN KENIKMATAN"
        UraianArr(16) = "JUMLAH YANG MELEBIHI KEWAJARAN YANG DIBAYARKANKEPADA PEMEGANG SAHAM / PIHAK YANG MEMPUNYAIHUBUNGAN ISTIMEWA SEHUBUNGAN DENGANPEKERJAAN"
        UraianArr(17) = "HARTA YANG DIHIBAHKAN, BANTUAN, ATAU SUMBANGAN"
        UraianArr(18) = "PAJAK PENGHASILAN"
        UraianArr(19) = "GAJI YANG DIBAYARKAN KEPADA ANGGOTAPERSEKUTUAN, FIRMA ATAU CV YANG MODALNYA TIDAKTERBAGI ATAS SAHAM"
        UraianArr(20) = "SANKSI ADMINISTRASI"
        UraianArr(21) = "SELISIH PENYUSUTAN KOMERSIAL DIATAS PENYUSUTANFISKAL"
        UraianArr(22) = "SELISIH AMORTISASI KOMERSIAL DIATAS AMORTISASIFISKAL"
        UraianArr(23) = "BIAYA YANG DITANGGUHKAN PENGAKUANNYA"
        UraianArr(24) = "PENYESUAIAN FISKAL POSITIF LAINNYA"
        UraianArr(25) = "JUMLAH 5a s.d 5l :"
        UraianArr(26) = "NYESUAIAN FISKAL NEGATIF :"
        UraianArr(27) = "SELISIH PENYUSUTAN KOMERSIAL DIBAWAHPENYUSUTAN FISKAL"
        UraianArr(28) = "SELISIH AMORTISASI KOMERSIAL DIBAWAH AMORTISASIFISKAL"
        UraianArr(29) = "PENGHASILAN YANG DITANGGUHKAN PENGAKUANNYA"
        UraianArr(30) = "PENYESUAIAN FISKAL NEGATIF LAINNYA"
        UraianArr(31) = "JUMLAH 6a s.d 6d :"
        UraianArr(32) = "FASILITAS PENANAMAN MODAL BERUPA PENGURANGAN PENGHASILAN NETO : TAHUN KE 2016 (Diisi dari Lampiran Khusus 4A Angka 5b)"
        UraianArr(33) = "PENGHASILAN NETO FISKAL (3 - 4 + 5m - 6e - 7b)"


        ' The first column gets a one-based running count, independent of item numbering. For
        ' example, index 13 shows "14", an empty number, and letter "a", the first sub-item under
        ' item 5 at index 12.
        For i As Integer = 0 To 33 Step 1
            DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Rows.Add()

            With DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Rows.Item(i)
                .Cells(KosongColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Index).Value = CStr(i + 1)
                .Cells(NoColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Index).Value = NoArr(i)
                .Cells(Kosong2ColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Index).Value = KosongArr(i)
                .Cells(UraianColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Index).Value = UraianArr(i)
            End With
        Next

    End Sub

    ''' <summary>
    ''' Seeds 13 cost-of-goods rows, with the last two being opening and closing inventory. The row
    ''' index i is the number that RowEnter later matches against SPT1771II.No.
    ''' </summary>
    Private Sub Spt1771II()

        Dim UraianArr(14) As String

        UraianArr(0) = "PEMBELIAN BAHAN/BARANG DAGANGAN"
        UraianArr(1) = "GAJI, UPAH, BONUS, GRATIFIKASI, HONORARIUM, THR, DSB."
        UraianArr(2) = "BIAYA TRANSPORTASI"
        UraianArr(3) = "BIAYA PENYUSUTAN DAN AMORTISASI"
        UraianArr(4) = "BIAYA SEWA"
        UraianArr(5) = "BIAYA BUNGA PINJAMAN"
        UraianArr(6) = "BIAYA SEHUBUNGAN DENGAN JASA"
        UraianArr(7) = "BIAYA PIUTANG TAK TERTAGIH"
        UraianArr(8) = "BIAYA ROYALTI"
        UraianArr(9) = "BIAYA PEMASARAN/PROMOSI"
        UraianArr(10) = "BIAYA LAINNYA"
        UraianArr(11) = "PERSEDIAAN AWAL"
        UraianArr(12) = "PERSEDIAAN AKHIR (-/-)"

        For i As Integer = 0 To 12 Step 1
            PerincianHargaPokokDataGridView.Rows.Add()

            With PerincianHargaPokokDataGridView.Rows.Item(i)
                ' Both numbering columns receive the same one-based value, so row index 0 shows
                ' "1" in each.
                .Cells(KosongColumnPerincianHargaPokokDataGridView.Index).Value = CStr(i + 1)
                .Cells(NoColumnPerincianHargaPokokDataGridView.Index).Value = CStr(i + 1)
                .Cells(UraianColumnPerincianHargaPokokDataGridView.Index).Value = UraianArr(i)
            End With
        Next

    End Sub

    ''' <summary>
    ''' Seeds two grids. The final-tax income grid gets 17 rows and the non-taxable income grid gets
    ''' 7 rows. UraianYTTOPArr has eight slots, but only seven are filled and written.
    ''' </summary>
    Private Sub Spt1771IV()

        Dim UraianArr(17), NoPhrFinalArr(17), UraianYTTOPArr(7) As String

        UraianYTTOPArr(0) = "BANTUAN / SUMBANGAN"
        UraianYTTOPArr(1) = "HIBAH"
        UraianYTTOPArr(2) = "DIVIDEN / BAGIAN LABA DARI PENYERTAAN MODAL PADA BADAN USAHA DI INDONESIA (Pasal 4 Ayat (3) Huruf f UU PPh)"
        UraianYTTOPArr(3) = "IURAN DAN PENHASILAN TERTENTU YANG DITERIMA DANA PENSIUN"
        UraianYTTOPArr(4) = "BAGIAN LABA YANG DITERIMA PERUSAHAAN MODAL VENTURA DARI BADAN PASANGAN USAHA"
        UraianYTTOPArr(5) = "SISA LEBIH YANG DITERIMA ATAU DIPEROLEH BADAN ATAU LEMBAGA NIRLABA YANG BERGERAK DALAM BIDANG PENDIDIKAN DAN/ATAU BIDANG PENELITIAN DAN PENGEMBANGAN, YANG TELAH TERDAFTAR PADA INSTANSI YANG MEMBIDANGINYA, YANG DITANAMKAN KEMBALI DALAM BENTUK SARANA DAN PRASARANA KEGIATAN PENDIDIKAN DAN/ATAU BIDANG PENELITIAN DAN PENGEMBANGAN (Pasal 4 Ayat(3) Huruf m UU PPh)"
        UraianYTTOPArr(6) = ". . . . . . . . . . . . . . . . . . . "

        UraianArr(0) = "PENGHASILAN PENJUALAN SAHAM YANG DIPERDAGANGKAN DI BURSA EFEK"
        UraianArr(1) = "BUNGA DEPOSITO / TABUNGAN DAN DISKONTO SBI/SBN"
        UraianArr(2) = "BUNGA DISKONTO OBLIGASI YANG DIPERDAGANGKAN / DILAPORKAN PERDAGANGANNYA DI BURSA EFEK"
        UraianArr(3) = "PENGHASILAN PENJUALAN SAHAM MILIK PERUSAHAAN MODAL VENTURA"
        UraianArr(4) = "PENGHASILAN USAHA PENYALUR / DEALER / AGEN PRODUK BBM"
        UraianArr(5) = "PENGHASILAN PENGALIHAN HAK ATAS TANAH/BANGUNAN "
        UraianArr(6) = "PENGHASILAN PERSEWAAN ATAS TANAH / BANGUNAN"
        UraianArr(7) = "IMBALAN JASA KONSTRUKSI :"
        UraianArr(8) = "a. PELAKSANA KONSTRUKSI"
        UraianArr(9) = "b. PERENCANA KONSTRUKSI"
        UraianArr(10) = "c. PENGAWAS KONSTRUKSI"
        UraianArr(11) = "PERWAKILAN DAGANG ASING"
        UraianArr(12) = "PELAYARAN / PENERBANGAN ASING"
        UraianArr(13) = "PELAYARAN DALAM NEGERI"
        UraianArr(14) = "PENILAIAN KEMBALI AKTIVA TETAP"
        UraianArr(15) = "TRANSAKSI DERIVATIF YANG DIPERDAGANGKAN DI BURSA"
        UraianArr(16) = ". . . . . . . . . . . . . . . . . . . "

        NoPhrFinalArr(0) = "1"
        NoPhrFinalArr(1) = "2"
        NoPhrFinalArr(2) = "3"
        NoPhrFinalArr(3) = "4"
        NoPhrFinalArr(4) = "5"
        NoPhrFinalArr(5) = "6"
        NoPhrFinalArr(6) = "7"
        NoPhrFinalArr(7) = "8"
        ' Indices 8 to 10 have no number of their own. They are the a, b and c sub-rows under item
        ' 8, so numbering resumes at 9 on index 11.
        NoPhrFinalArr(8) = ""
        NoPhrFinalArr(9) = ""
        NoPhrFinalArr(10) = ""
        NoPhrFinalArr(11) = "9"
        NoPhrFinalArr(12) = "10"
        NoPhrFinalArr(13) = "11"
        NoPhrFinalArr(14) = "12"
        NoPhrFinalArr(15) = "13"
        NoPhrFinalArr(16) = "14"

        For i As Integer = 0 To 16 Step 1
            PPhFinalDataGridView.Rows.Add()

            With PPhFinalDataGridView.Rows.Item(i)
                .Cells(NoColumnPPhFinalDataGridView.Index).Value = NoPhrFinalArr(i)
                .Cells(JenisPenghasilanColumnPPhFinalDataGridView.Index).Value = UraianArr(i)
            End With
        Next

        ' This grid numbers its rows as i + 1 directly, so it has no separate number array.
        For i As Integer = 0 To 6 Step 1
            PenghasilanYgTdkTrmsukObjekPajakDataGridView.Rows.Add()

            With PenghasilanYgTdkTrmsukObjekPajakDataGridView.Rows.Item(i)
                .Cells(NoColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView.Index).Value = CStr(i + 1)
                .Cells(JenisPenghasilanColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView.Index).Value = UraianYTTOPArr(i)
            End With
        Next

    End Sub

End Class
