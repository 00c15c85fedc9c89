' Handlers of the SPT Tahunan form that copy accounts from a list grid into a chosen-accounts
' grid, work out figures for the 1771-I and 1771-II parts, and keep per-row state in the shared
' list datanya. Every record for a 1771-I fiscal row is keyed by text plus that row's index, held
' in barisTag. RowEnter sets barisTag, so it must run for a row before the buttons,
' Perhitungan1771I or Simpan1771I act on that row. Perhitungan1771I updates or appends records in
' datanya, Simpan1771I appends them, and RowEnter reads them back, taking the latest record for a
' row. The 1771-II figures live only in three text boxes, which Perhitungan1771II adds onto.
Imports IxroRel
Imports BIS.Framework

Partial Public Class SPTTahunanForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Ticking shows the fixed-value group box. Unticking runs Perhitungan1771II with no account,
    ''' which only rewrites each of the three boxes as its own Decimal value: an empty box becomes
    ''' 0, and non-numeric text makes CDec throw.
    ''' </summary>
    Private Sub AtauBarisIniDisiNilaiChechkBox1771ii_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AtauBarisIniDisiNilaiChechkBox1771ii.CheckedChanged
        AtatuBarisNilai1771IIGroupBox.Visible = AtauBarisIniDisiNilaiChechkBox1771ii.Checked
        If AtauBarisIniDisiNilaiChechkBox1771ii.Checked = False Then
            Perhitungan1771II()
        End If
    End Sub

    ''' <summary>
    ''' Rebinds the 1771-II account list to the accounts of the chosen type each time the selection
    ''' changes. The third argument is Nothing here, while the 1771-I reload passes AccountObjBaru.
    ''' </summary>
    Private Sub TipeAkun1771iiComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TipeAkun1771iiComboBox.SelectedIndexChanged
        Akun1771iiDataGridView.DataSource = GlobalModule.SQL.CreateAccountSPTTahunan1771ii(AccountObj, CDec(TipeAkun1771iiComboBox.SelectedValue), Nothing)
    End Sub

    ''' <summary>
    ''' Any status other than Add or Edit gives the View title.
    ''' </summary>
    Private Sub SPTTahunanForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged

        If e = StatusForm.Add Then
            Me.Text = ("SPT Tahunan [Baru]")
        ElseIf e = StatusForm.Edit Then
            Me.Text = ("SPT Tahunan [Ubah]")
        Else
            Me.Text = ("SPT Tahunan [View]")
        End If
    End Sub

    ''' <summary>
    ''' Copies only the source row last clicked, as held in barisDatagrid. A header click leaves
    ''' that at -1, and then nothing happens. The new entry is keyed with barisTag, so it belongs to
    ''' the fiscal row that RowEnter last entered.
    ''' </summary>
    Private Sub KananButton1771i_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KananButton1771i.Click
        If barisDatagrid >= 0 Then
            ' Rows.Add returns the new row's index. Both this and the Rows.Clear in RowEnter need
            ' the chosen-accounts grid to stay unbound, because a DataGridView with a DataSource
            ' rejects both calls.
            Dim N As Integer = DataGridViewAkunAkun21771i.Rows.Add

            DataGridViewAkunAkun21771i.Rows(N).Cells(NoAkunDataGridViewAkunAkun21771i.Index).Value = DataGridViewAkunAkun1771I.Rows(barisDatagrid).Cells(NoAkunColumnDataGridViewAkunAkun1771I.Index).Value
            DataGridViewAkunAkun21771i.Rows(N).Cells(NamaAkunDataGridViewAkunAkun21771i.Index).Value = DataGridViewAkunAkun1771I.Rows(barisDatagrid).Cells(NamaAkunColumnDataGridViewAkunAkun1771I.Index).Value

            Dim obj As New ZENTAVIO.SPT1771IAccount

            ' For example, account 4100 on fiscal row index 3 gives the key 41003. An empty
            ' account-number cell makes ToString throw.
            obj.AccountNo = DataGridViewAkunAkun21771i.Rows(N).Cells(NoAkunDataGridViewAkunAkun21771i.Index).Value.ToString & barisTag.ToString

            Perhitungan1771I()
            datanya.Add(obj)
        End If
    End Sub

    ''' <summary>
    ''' A header click gives -1, which KananButton1771i treats as no choice.
    ''' </summary>
    Private Sub DataGridViewAkunAkun1771I_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewAkunAkun1771I.CellClick
        barisDatagrid = e.RowIndex
    End Sub

    ''' <summary>
    ''' Copies every source row, not only the clicked one, and records an SPT1771IAccount for each
    ''' under the current fiscal row.
    ''' </summary>
    Private Sub KanakKananButton1771i_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KanakKananButton1771i.Click
        Dim n As Integer = 0
        For Each baris As DataGridViewRow In DataGridViewAkunAkun1771I.Rows
            If baris.IsNewRow = True Then Continue For

            n = DataGridViewAkunAkun21771i.Rows.Add()
            DataGridViewAkunAkun21771i.Rows(n).Cells(NoAkunDataGridViewAkunAkun21771i.Index).Value = baris.Cells(NoAkunColumnDataGridViewAkunAkun1771I.Index).Value
            DataGridViewAkunAkun21771i.Rows(n).Cells(NamaAkunDataGridViewAkunAkun21771i.Index).Value = baris.Cells(NamaAkunColumnDataGridViewAkunAkun1771I.Index).Value
            ' Kept on the shown row's key as KananButton1771i keeps a chosen account, so RowEnter and Save find it.
            datanya.Add(New ZENTAVIO.SPT1771IAccount With {.AccountNo = baris.Cells(NoAkunColumnDataGridViewAkunAkun1771I.Index).Value.ToString & barisTag.ToString})
            n += 1
        Next
        ' Runs after all the new entries are in datanya, so each of them gets its account name and
        ' balance.
        Perhitungan1771I()
        ' Reloads the source list for the chosen 1771-I account type, passing AccountObjBaru.
        DataGridViewAkunAkun1771I.DataSource = GlobalModule.SQL.CreateAccountSPTTahunan1771ii(AccountObj, TipeAkun1771IComboBox.SelectedValue, AccountObjBaru)
    End Sub

    ''' <summary>
    ''' Copies every chosen row back to the source grid. The chosen grid and datanya are left as
    ''' they are, and no figure is recomputed.
    ''' </summary>
    Private Sub KiriKiriButton1771i_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KiriKiriButton1771i.Click
        Dim n As Integer = 0
        For Each baris As DataGridViewRow In DataGridViewAkunAkun21771i.Rows
            If baris.IsNewRow = True Then Continue For

            n = DataGridViewAkunAkun1771I.Rows.Add()
            DataGridViewAkunAkun1771I.Rows(n).Cells(NoAkunColumnDataGridViewAkunAkun1771I.Index).Value = baris.Cells(NoAkunDataGridViewAkunAkun21771i.Index).Value
            DataGridViewAkunAkun1771I.Rows(n).Cells(NamaAkunColumnDataGridViewAkunAkun1771I.Index).Value = baris.Cells(NamaAkunDataGridViewAkunAkun21771i.Index).Value
            n += 1
        Next
    End Sub

    Private Sub KiriButton1771i_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KiriButton1771i.Click

    End Sub

    ''' <summary>
    ''' Works like KananButton1771i for the 1771-II grids, with two differences. The entry goes into
    ''' datanya before the figures are worked out. Perhitungan1771II gets the plain account number,
    ''' without the barisTag suffix, to look it up in AccountObj.
    ''' </summary>
    Private Sub Kanan1771iiButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Kanan1771iiButton.Click
        If barisDatagrid1771II >= 0 Then
            Dim N As Integer = Akun21771iiDataGridView.Rows.Add

            Akun21771iiDataGridView.Rows(N).Cells(NoAkunColumnAkun21771iiDataGridView.Index).Value = Akun1771iiDataGridView.Rows(barisDatagrid1771II).Cells(NoAkunColumnAkun1771iiDataGridView.Index).Value
            Akun21771iiDataGridView.Rows(N).Cells(NamaAkunColumnAkun21771iiDataGridView.Index).Value = Akun1771iiDataGridView.Rows(barisDatagrid1771II).Cells(NamaAkunColumnAkun1771iiDataGridView.Index).Value

            Dim obj As New ZENTAVIO.SPT1771IIAccount
            obj.AccountNo = Akun21771iiDataGridView.Rows(N).Cells(NoAkunColumnAkun21771iiDataGridView.Index).Value.ToString & barisTag.ToString
            datanya.Add(obj)

            Perhitungan1771II(obj, Akun21771iiDataGridView.Rows(N).Cells(NoAkunColumnAkun21771iiDataGridView.Index).Value.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the three 1771-II boxes as running totals: each call adds the moved account's balance
    ''' to the box for its type and writes the sums back, and nothing here subtracts. For example,
    ''' with 1000 in HargaPokokPenjualan1771iiMultiTypeTextBox, moving an HPP account with balance
    ''' 250 leaves 1250.
    ''' </summary>
    Private Sub Perhitungan1771II(Optional ByVal akun As ZENTAVIO.SPT1771IIAccount = Nothing, Optional ByVal AccountNo As String = Nothing)
        Dim f1 As Decimal = 0
        Dim f2 As Decimal = 0
        Dim f3 As Decimal = 0
        ' With no account given, as from the checkbox handler, AccountNo is ignored and the totals
        ' take only the box values.
        If akun IsNot Nothing Then
            For Each x In AccountObj.Where(Function(c) c.AccountNo = AccountNo).Select(Function(c) c)
                ' The moved account keeps its name and balance, as the 1771-I accounts do.
                akun.AccName = x.AccountName
                akun.AccValue = x.Balance
                ' Only HPP, Beban and BebanLainLain balances are routed. An account of any other
                ' type still gets its name and balance but adds to no box. If several accounts
                ' shared the number, the last one's balance would count, because these are plain
                ' assignments.
                If x.AccountTypeNo = EnumAccountType.HPP Then
                    f1 = x.Balance
                ElseIf x.AccountTypeNo = EnumAccountType.Beban Then
                    f2 = x.Balance
                ElseIf x.AccountTypeNo = EnumAccountType.BebanLainLain Then
                    f3 = x.Balance
                End If
            Next
        End If

        ' An empty box counts as 0. Non-numeric text makes CDec throw before any box is written.
        f1 += CDec(If(HargaPokokPenjualan1771iiMultiTypeTextBox.Text = "", "0", HargaPokokPenjualan1771iiMultiTypeTextBox.Text))
        f2 += CDec(If(Beban1771iiMultiTypeTextBox.Text = "", "0", Beban1771iiMultiTypeTextBox.Text))
        f3 += CDec(If(BebanLainLain1771iiMultiTypeTextBox.Text = "", "0", BebanLainLain1771iiMultiTypeTextBox.Text))

        HargaPokokPenjualan1771iiMultiTypeTextBox.Text = f1.ToString
        Beban1771iiMultiTypeTextBox.Text = f2.ToString
        BebanLainLain1771iiMultiTypeTextBox.Text = f3.ToString
    End Sub


    ''' <summary>
    ''' Remembers the 1771-II source row for Kanan1771iiButton; a header click gives -1.
    ''' </summary>
    Private Sub Akun1771iiDataGridView_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Akun1771iiDataGridView.CellClick
        barisDatagrid1771II = e.RowIndex
    End Sub

    ''' <summary>
    ''' Rebuilds the 1771-I panels for the fiscal row just entered: its chosen accounts, its latest
    ''' add/subtract batch and its saved settings. All of them are found by keys that end in this
    ''' row's index.
    ''' </summary>
    Private Sub DataGridViewPERHITUNGANPENGHASILANNETOFISKAL_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.RowEnter
        ' Every later key is built from barisTag, so it must change here before anything reads
        ' datanya.
        barisTag = e.RowIndex
        DataGridViewAkunAkun21771i.Rows.Clear()

        Dim row = DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Rows(e.RowIndex)
        Dim obj = datanya.OfType(Of ZENTAVIO.SPT1771IAccount)()
        If obj IsNot Nothing AndAlso obj.Count > 0 Then

            Dim index As Integer
            Dim n As Integer

            For Each i In obj

                ' Entries whose key is not an account number plus this row's index are skipped,
                ' which keeps other rows' entries hidden. For example, the key 41003 shows account
                ' 4100 on row index 3.
                Dim x = AccountObj.Where(Function(c) c.AccountNo & e.RowIndex.ToString = i.AccountNo).Select(Function(c) c).FirstOrDefault

                If x Is Nothing Then Continue For

                ' n is the key's length, so trimming the index's digits from it leaves the account
                ' number.
                n = Len(i.AccountNo)

                index = DataGridViewAkunAkun21771i.Rows.Add()
                ' Cells here are addressed by the source grid's column indexes, so both grids must
                ' keep the same column order.
                With DataGridViewAkunAkun21771i.Rows(index)

                    ' Shows the stored key without the trailing row index.
                    .Cells(NoAkunColumnDataGridViewAkunAkun1771I.Index).Value = Microsoft.VisualBasic.Left(i.AccountNo, n - Len(e.RowIndex.ToString))
                    .Cells(NamaAkunColumnDataGridViewAkunAkun1771I.Index).Value = x.AccountName

                End With

            Next

        End If

        'perhitungan 1771I
        DataGridViewDenganPerhitunganIsian1771i.Rows.Clear()
        If datanya.OfType(Of Spt1771IInherit)() IsNot Nothing Then
            ' Picks the Spt1771IInherit records under this row's key, the same No-plus-index key
            ' that Kunci1771I builds, in the order Simpan1771I added them.
            Dim obs = datanya.OfType(Of Spt1771IInherit).Where(Function(db) db.No = If(DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Rows(e.RowIndex).Cells(NoColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Index).Value Is Nothing, "", DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Rows(e.RowIndex).Cells(NoColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Index).Value.ToString) & e.RowIndex.ToString).Select(Function(db) db)
            Dim num As Integer = 1
            Dim fi = obs.Select(Function(o) o).FirstOrDefault

            If fi IsNot Nothing Then

                ' Each save appends a whole batch stamped with its size in Jlh. Skipping the first
                ' count-minus-last-Jlh records therefore leaves only the newest batch. For
                ' example, saves of 3 rows and then 2 rows give 5 records and res 3, so records 4
                ' and 5 are shown.
                Dim cnt = obs.Count
                Dim lst = obs.Select(Function(o) o.Jlh).Last
                Dim res = cnt - lst

                For Each obfi In obs

                    If num > res Then
                        Dim indexz = DataGridViewDenganPerhitunganIsian1771i.Rows.Add
                        With DataGridViewDenganPerhitunganIsian1771i.Rows(indexz)
                            .Cells(DitambahDikurangColumnDataGridViewDenganPerhitunganIsian1771i.Index).Value = obfi.DitambahDikurang
                            .Cells(NamaAkunColumnDataGridViewAkunAkun1771I.Index).Value = obfi.Baris
                        End With
                    End If

                    num += 1
                Next
            End If
        End If

        ' Restores the settings of the row's latest SPT1771I record. When there is none, it sets
        ' multiplier 1 and fixed value 0 and unticks the box.
        If datanya.OfType(Of ZENTAVIO.SPT1771I) IsNot Nothing Then
            Dim savedEntries = datanya.OfType(Of ZENTAVIO.SPT1771I).Where(Function(c) c.No = If(DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Rows(e.RowIndex).Cells(NoColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Index).Value Is Nothing, "", DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Rows(e.RowIndex).Cells(NoColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Index).Value.ToString) & e.RowIndex.ToString).Select(Function(c) c)
            Dim firstEntry = savedEntries.Select(Function(g) g).FirstOrDefault

            If firstEntry IsNot Nothing Then
                Dim last = savedEntries.Last
                AtauBarisIniDiisiDngnNilaiCheckBox1771i.Checked = last.AtauBarisDiIsiNilai
                AtauBaris1771IMultiTypeTextBox.Text = last.AtauBarisDiIsiNilaiValue.ToString
                TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.Text = last.TotalNilaiBarisDikali.ToString

                ' A KondisiNilai or SelisihPenyusutan that matches neither choice leaves that
                ' combo box as the previous row left it.
                If last.KondisiNilai = EnumKondisiSelisihFiskal.Besar0 Then
                    KondisiNilaiComboBox1771i.SelectedIndex = 0
                ElseIf last.KondisiNilai = EnumKondisiSelisihFiskal.Kecil0 Then
                    KondisiNilaiComboBox1771i.SelectedIndex = 1
                End If

                If last.SelisihPenyusutan = EnumKondisiSelisihFiskal.Penyusutan Then
                    SelisihPenyusulanAmortisasiFiskalComboBox1771i.SelectedIndex = 0
                ElseIf last.SelisihPenyusutan = EnumKondisiSelisihFiskal.Amortisasi Then
                    SelisihPenyusulanAmortisasiFiskalComboBox1771i.SelectedIndex = 1
                End If

            Else
                TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.Text = "1"
                AtauBaris1771IMultiTypeTextBox.Text = "0"
                AtauBarisIniDiisiDngnNilaiCheckBox1771i.Checked = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Appends the current row's add/subtract lines as a new batch, then one SPT1771I holding the
    ''' row's settings. Earlier records stay in datanya, and readers take the latest.
    ''' </summary>
    Private Sub Simpan1771I()
        ' Counted with the same filter as the loop, so Jlh equals the number of records this call
        ' appends.
        Dim jumlahDisimpan As Integer = DataGridViewDenganPerhitunganIsian1771i.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow AndAlso r.Cells(DitambahDikurangColumnDataGridViewDenganPerhitunganIsian1771i.Index).Value IsNot Nothing)
        For Each baris As DataGridViewRow In DataGridViewDenganPerhitunganIsian1771i.Rows
            If baris.IsNewRow = True Or baris.Cells(DitambahDikurangColumnDataGridViewDenganPerhitunganIsian1771i.Index).Value Is Nothing Then Continue For
            Dim skn1771i As New Spt1771IInherit
            With skn1771i
                .No = Kunci1771I(barisTag)
                ' Counts the grid rows that are stored. RowEnter uses it to find
                ' where the newest batch starts.
                .Jlh = jumlahDisimpan
                .DitambahDikurang = baris.Cells(DitambahDikurangColumnDataGridViewDenganPerhitunganIsian1771i.Index).Value.ToString
                .Baris = If(baris.Cells(BarisColumnDataGridViewDenganPerhitunganIsian1771i.Index).Value Is Nothing, "", baris.Cells(BarisColumnDataGridViewDenganPerhitunganIsian1771i.Index).Value.ToString)
            End With
            datanya.Add(skn1771i)
        Next

        Dim skn As New ZENTAVIO.SPT1771I
        With skn
            .No = Kunci1771I(barisTag)
            ' The figure that Perhitungan1771I worked out last for this row.
            .Nilai = Nilai1771I(barisTag)
            ' With no selection (SelectedIndex -1), KondisiNilai is left unset.
            If KondisiNilaiComboBox1771i.SelectedIndex = 0 Then
                .KondisiNilai = EnumKondisiSelisihFiskal.Besar0
            ElseIf KondisiNilaiComboBox1771i.SelectedIndex = 1 Then
                .KondisiNilai = EnumKondisiSelisihFiskal.Kecil0
            End If

            If SelisihPenyusulanAmortisasiFiskalComboBox1771i.SelectedIndex = 0 Then
                .SelisihPenyusutan = EnumKondisiSelisihFiskal.Penyusutan
            ElseIf SelisihPenyusulanAmortisasiFiskalComboBox1771i.SelectedIndex = 1 Then
                .SelisihPenyusutan = EnumKondisiSelisihFiskal.Amortisasi
            End If

            .AtauBarisDiIsiNilai = AtauBarisIniDiisiDngnNilaiCheckBox1771i.Checked
            ' An empty box is stored as 0, and non-numeric text makes CDec throw.
            .AtauBarisDiIsiNilaiValue = If(AtauBaris1771IMultiTypeTextBox.Text <> "", CDec(AtauBaris1771IMultiTypeTextBox.Text), 0)
            ' An empty multiplier is stored as 1, the same value Perhitungan1771I uses for an
            ' empty box.
            .TotalNilaiBarisDikali = If(TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.Text <> "", CDec(TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.Text), 1)
        End With
        datanya.Add(skn)
    End Sub

    ''' <summary>
    ''' The figure of the fiscal row in barisTag: the balances of its chosen accounts, plus or minus the
    ''' figures of the rows that the calculation grid names by their running number, times the
    ''' multiplier (empty is 1). The condition makes it 0 when it is below 0 (first choice) or above 0
    ''' (second choice), and a ticked fixed value replaces it. Each chosen account's name and balance
    ''' go on its SPT1771IAccount in datanya, the figure on the row's SPT1771I. For example,
    ''' balances 1,000 and 500 less row 2's figure 300, times 2, give 2,400.
    ''' </summary>
    Private Sub Perhitungan1771I()
        Dim Nilai As Decimal = 0
        For Each baris As DataGridViewRow In DataGridViewAkunAkun21771i.Rows
            If baris.IsNewRow Then Continue For
            Dim NoAkun As String = CStr(baris.Cells(NoAkunDataGridViewAkunAkun21771i.Index).Value)
            ' Accounts are looked up by the plain number shown in the grid. An account missing
            ' from AccountObj adds nothing.
            Dim akun = AccountObj.FirstOrDefault(Function(c) c.AccountNo = NoAkun)
            If akun Is Nothing Then Continue For
            Nilai += akun.Balance
            ' Only the entries of the current fiscal row, keyed with barisTag, get the name and
            ' balance.
            For Each dipilih In datanya.OfType(Of ZENTAVIO.SPT1771IAccount).Where(Function(c) c.AccountNo = NoAkun & barisTag.ToString)
                dipilih.AccName = akun.AccountName
                dipilih.AccValue = akun.Balance
            Next
        Next
        For Each baris As DataGridViewRow In DataGridViewDenganPerhitunganIsian1771i.Rows
            If baris.IsNewRow Or baris.Cells(DitambahDikurangColumnDataGridViewDenganPerhitunganIsian1771i.Index).Value Is Nothing Or baris.Cells(BarisColumnDataGridViewDenganPerhitunganIsian1771i.Index).Value Is Nothing Then Continue For
            ' The Baris cell holds a 1-based running number, so 2 reads the figure of row index 1.
            ' Nilai1771I gives 0 for a row with no figure yet. A Baris of 0, one past the last
            ' row, or non-numeric text makes the lookup throw.
            Dim lain = Nilai1771I(CInt(baris.Cells(BarisColumnDataGridViewDenganPerhitunganIsian1771i.Index).Value) - 1)
            ' Only the exact text DIKURANG subtracts; any other text adds.
            Nilai += If(baris.Cells(DitambahDikurangColumnDataGridViewDenganPerhitunganIsian1771i.Index).Value.ToString = "DIKURANG", -lain, lain)
        Next
        ' Non-numeric multiplier text makes CDec throw.
        Nilai *= CDec(If(TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.Text = "", "1", TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.Text))
        If (KondisiNilaiComboBox1771i.SelectedIndex = 0 AndAlso Nilai < 0) OrElse (KondisiNilaiComboBox1771i.SelectedIndex = 1 AndAlso Nilai > 0) Then Nilai = 0
        ' The fixed value is applied after the condition, so a ticked negative value stays even
        ' under the first choice.
        If AtauBarisIniDiisiDngnNilaiCheckBox1771i.Checked Then Nilai = CDec(If(AtauBaris1771IMultiTypeTextBox.Text = "", "0", AtauBaris1771IMultiTypeTextBox.Text))
        ' The figure goes on the row's latest record, whose settings RowEnter shows; a row with none
        ' gets one with the settings RowEnter shows for a row with nothing saved.
        Dim Kunci = Kunci1771I(barisTag)
        ' LastOrDefault takes the newest record with this key, whichever Simpan1771I or an earlier
        ' run added last.
        Dim Catatan = datanya.OfType(Of ZENTAVIO.SPT1771I).LastOrDefault(Function(c) c.No = Kunci)
        If Catatan Is Nothing Then Catatan = New ZENTAVIO.SPT1771I With {.No = Kunci, .TotalNilaiBarisDikali = 1, .AtauBarisDiIsiNilaiValue = 0} : datanya.Add(Catatan)
        Catatan.Nilai = Nilai
    End Sub

    ''' <summary>
    ''' The key of a fiscal row's records in datanya: its No text followed by its index.
    ''' </summary>
    Private Function Kunci1771I(ByVal baris As Integer) As String
        ' A row index outside the grid makes Rows throw. For example, No 5 on row index 4 gives
        ' 54.
        Dim no = DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Rows(baris).Cells(NoColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Index).Value
        Return If(no Is Nothing, "", no.ToString) & baris.ToString
    End Function

    ''' <summary>
    ''' The latest figure worked out for a fiscal row, 0 before any (the row's add/subtract records,
    ''' Spt1771IInherit, carry none).
    ''' </summary>
    Private Function Nilai1771I(ByVal baris As Integer) As Decimal
        Dim kunci = Kunci1771I(baris)
        ' Records without a figure are passed over. When none is left, LastOrDefault gives Nothing
        ' and If turns it into 0.
        Return If(datanya.OfType(Of ZENTAVIO.SPT1771I).Where(Function(c) c.No = kunci AndAlso c.Nilai.HasValue).Select(Function(c) c.Nilai).LastOrDefault, 0D)
    End Function
End Class
