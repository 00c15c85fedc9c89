' Turns the annual return form into an SPT record with its detail rows and writes them through
' SQL, and lets the user remove rows from three grids with the Delete key. Save checks the tax
' year and form number, takes a new SPTNo on add or reloads the stored record on edit, and copies
' the header controls onto it. It then calls SptDetails, which rebuilds every detail list field
' from the grids, keyed under that SPTNo. The lists are shared form state, so SptDetails has to
' run after SPTNo is set and before SQL.SaveSPTTahunan reads them. An edit deletes the stored
' return first and then saves the rebuilt one under the same SPTNo.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports Pelsanix.Controls
Imports DevExpress.XtraEditors
Imports Pelsanix.Reports
Imports IxroRel
Imports <xmlns:ns="SPT_Tahunan_Badan.xsd">
Imports DevExpress.DataAccess.Sql
Imports DevExpress.XtraEditors.Controls

Partial Public Class SPTTahunanForm

    ''' <summary>
    ''' Validates, fills and persists the return. IsNext only changes what follows a successful
    ''' save: the user is asked whether to start another entry instead of the form simply closing.
    ''' </summary>
    Private Sub Save(IsNext As Boolean)

        ' The tax year is required only when TahunPajakSPTRadioButton is selected. With the box
        ' empty, the warning shows, focus moves to the box and nothing is saved.
        If TahunPajakSPTRadioButton.Checked = True Then
            If TahunPajakMultiTypeTextBox.Text = "" Then
                MessageBox.ShowTahunPajakWarning()
                TahunPajakSPTRadioButton.Checked = True
                TahunPajakMultiTypeTextBox.Focus()
                Exit Sub
            End If
        End If

        If _state <> StatusForm.View Or _state <> StatusForm.None Then

            ' savedObject starts empty on add. On edit it is replaced by the record read back from
            ' the database, so any field not assigned below keeps its stored value.
            Dim savedObject As New SPT


            If _state = StatusForm.Add Then
                ' A new return gets its generated SPTNo before anything else, because SptDetails
                ' copies it into every detail row's key.
                savedObject.SPTNo = SQL.GenerateNo(DbTable.SPTTahunan, DbColumns.SPTNo, PrimaryColumns.StrSptTahunan, 10)

                ' A form number that already exists in DbTable.SPTTahunan is not saved as typed.
                ' Yes replaces the text with a generated ID and carries on; any other answer
                ' returns focus to the box and stops the save.
                If SQL.CheckCode(DbTable.SPTTahunan, DbColumns.NoFormulir, NoFormulirMultiTypeTextBox.Text) Then
                    If MessageBox.ShowIDHasBeenUsedContinuous = MsgBoxResult.Yes Then
                        NoFormulirMultiTypeTextBox.Text = SQL.GenerateID(DbTable.SPTTahunan, DbColumns.NoFormulir, PrimaryColumns.StrSptTahunan)
                    Else
                        NoFormulirMultiTypeTextBox.Focus()
                        Exit Sub
                    End If
                End If
            Else
                ' On edit the SPTNo is kept, so the re-saved return and all its detail rows keep
                ' the same keys.
                savedObject.SPTNo = _EditedObject.SPTNo

                ' Reloads the stored record to learn whether it still exists and to start from its
                ' current values.
                Dim retrievedDB = SQL.SelectObject(Of SPT)(DbColumns.SPTNo, _EditedObject.SPTNo, "")

                If retrievedDB Is Nothing Then
                    ' When the record is no longer in the database, Yes sets Status to Add and the
                    ' save goes on with the existing SPTNo; No abandons the save.
                    If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                Else
                    _EditedObject = retrievedDB
                    savedObject = retrievedDB

                    ' The uniqueness check runs only when the form number differs, ignoring case,
                    ' from the stored one. Keeping the record's own number therefore never counts
                    ' as a clash.
                    If _EditedObject.NoFormulir.ToUpper <> NoFormulirMultiTypeTextBox.Text.ToUpper Then
                        If SQL.CheckCode(DbTable.SPTTahunan, DbColumns.NoFormulir, NoFormulirMultiTypeTextBox.Text) Then
                            MessageBox.ShowIDHasBeenUsed()
                            NoFormulirMultiTypeTextBox.Focus()
                            Exit Sub
                        End If
                    End If
                End If

            End If

            With savedObject
                ' Creation stamps are written only on add. On edit they come from the reloaded
                ' record, while the update stamps are refreshed on every save.
                If _state = StatusForm.Add Then
                    .CreatedBy = SQL.LoginUser.UserName
                    .CreatedOn = Now()
                End If

                .UpdateBy = SQL.LoginUser.UserName
                .UpdateOn = Now()

                .NoFormulir = NoFormulirMultiTypeTextBox.Text
                .TanggalFormulir = TanggalDateTimePicker.Value
                ' An empty numeric box stores 0. Any other text goes through CInt or CDec, so it
                ' has to be numeric.
                .TahunPajak = If(TahunPajakMultiTypeTextBox.Text <> "", CInt(TahunPajakMultiTypeTextBox.Text), 0)
                .FromDate = TahunBukuDariDateTimePicker.Value
                .ToDate = TahunBukuKeDateTimePicker.Value
                .NamaWajiibPajak = NamaWajibPajakMultiTypeTextBox.Text
                .Alamat = AlamatMultiTypeTextBox.Text
                .KelurahanKecamatan = KelurahanKecamatanMultiTypeTextBox.Text
                .City = KotaMultiTypeTextBox.Text
                .KodePOS = If(KodePosMultiTypeTextBox.Text <> "", CInt(KodePosMultiTypeTextBox.Text), 0)
                .Phone = NoTelponMultiTypeTextBox.Text
                .Fax = NoFaksimiliMultiTypeTextBox.Text
                .CountryName = NegaraMultiTypeTextBox.Text
                .Business = JenisUsahaMultiTypeTextBox.Text
                .KLU = KLUMultiTypeTextBox.Text
                .NamaKantorAkuntanPublik = NamaKantorAkuntanPublikMultiTypeTextBox.Text
                .NamaKantorAkuntanPublikNPWP = NamaKantorAkuntanPublikNPWPMultiTypeTextBox.Text
                .NamaAkuntanPublik = NamaAkuntanPublikMultiTypeTextBox.Text
                .NamaAkuntanPublikNPWP = NamaAkuntanPublikNPWPMultiTypeTextBox.Text
                .NamaKantorKonsultanPajak = NamaKantorKonsultanPajakMultiTypeTextBox.Text
                .NamaKantorKonsultanPajakNPWP = NamaKantorKonsultanPajakNPWPMultiTypeTextBox.Text
                .NamaKonsultanPajak = NamaKonsultanPublikMultiTypeTextBox.Text
                .NamaKonsultanPajakNPWP = NamaKonsultanPublikNPWPMultiTypeTextBox.Text

                ' If neither bookkeeping button is checked, PembukuanType keeps the value
                ' savedObject already held: the stored one on edit, the initial one on add.
                ' OpiniAkuntan below follows the same rule.
                If PembukuanDiauditRadioButton.Checked Then
                    .PembukuanType = EnumSPTTahunanPemeriksa.Diaudit
                ElseIf PembukuanTidakDiauditRadioButton.Checked Then
                    .PembukuanType = EnumSPTTahunanPemeriksa.TidakDiaudit
                End If

                If OpiniWajarTanpaPengecualianRadioButton.Checked Then
                    .OpiniAkuntan = EnumSPTTahunanPemeriksa.WajarTanpaPengecualian
                ElseIf OpiniWajarDngnPengecualianRadioButton.Checked Then
                    .OpiniAkuntan = EnumSPTTahunanPemeriksa.WajarDngnPengecualian
                ElseIf OpiniTdakWajarRadioButton.Checked Then
                    .OpiniAkuntan = EnumSPTTahunanPemeriksa.OpiniTdakWajar
                ElseIf OpiniTdakAdaOpiniRadioButton.Checked Then
                    .OpiniAkuntan = EnumSPTTahunanPemeriksa.TidakAdaOpini
                End If

                .UndangUndangNo = UndangUndangNoMultiTypeTextBox.Text
                .Tentang = TentangMultiTypeTextBox.Text
                .Pasal = PasalMultiTypeTextBox.Text
                .Ayat = AyatMultiTypeTextBox.Text
                ' Amounts come from the text boxes, and an empty box stores 0 in the same way as
                ' the year and postal code above.
                .PendapatanSebelumPajak = If(PendapatanSebelumPajak3MultiTypeTextBox.Text <> "", CDec(PendapatanSebelumPajak3MultiTypeTextBox.Text), 0)
                .KompensasiKeuangan = If(KompensasiKerugianMultiTypeTextBox.Text <> "", CDec(KompensasiKerugianMultiTypeTextBox.Text), 0)
                .PenghasilanKenaPajak = If(PenghasilanKenaPajakMultiTypeTextBox.Text <> "", CDec(PenghasilanKenaPajakMultiTypeTextBox.Text), 0)
                .PPHTerhutang = If(PPhYgTerutangMultiTypeTextBox.Text <> "", CDec(PPhYgTerutangMultiTypeTextBox.Text), 0)
                .PengembalianPenguranganKreditPajak = If(PengembalianPenguranganKreditPajakMultiTypeTextBox.Text <> "", CDec(PengembalianPenguranganKreditPajakMultiTypeTextBox.Text), 0)
                .JumlahPPHTerhutang = If(JumlahPPhYgTerutangMultiTypeTextBox.Text <> "", CDec(JumlahPPhYgTerutangMultiTypeTextBox.Text), 0)
            End With

            ' Must come after SPTNo is assigned above, since every detail row built here copies
            ' it. It also refills the list fields passed to SaveSPTTahunan below.
            SptDetails(savedObject)

            Dim isSuccess = False

            Dim listOfSPT = New List(Of SPT)

            ' A new return is saved with Nothing and True. An edit first removes the stored return
            ' through DeleteSPTTahunanWithSP and then writes the rebuilt one under the same SPTNo,
            ' passing the same temParam variable to both calls along with False.
            If _state = StatusForm.Add Then
                isSuccess = SQL.SaveSPTTahunan(savedObject, listOfBatasanPenghasilanKenaPajak, listOf1771I, listOf1771IAccount, listOf1771II, listOf1771IIAccount, listOf1771III, listOf1771IVBagianA, listOf1771IVBagianB, listOf1771VBagianA, listOf1771VBagianB, listOf1771VIBagianA, listOf1771VIBagianB, listOf1771VIBagianC, listOf1771, ListOfKoreksiFiskal, ListOfAktivaTetap, Nothing, True)
            Else
                Dim temParam As XElement = Nothing
                ' The delete call takes a list, so the single edited record is wrapped in one.
                listOfSPT.Add(_EditedObject)
                SQL.DeleteSPTTahunanWithSP(listOfSPT, temParam, False)

                isSuccess = SQL.SaveSPTTahunan(savedObject, listOfBatasanPenghasilanKenaPajak, listOf1771I, listOf1771IAccount, listOf1771II, listOf1771IIAccount, listOf1771III, listOf1771IVBagianA, listOf1771IVBagianB, listOf1771VBagianA, listOf1771VBagianB, listOf1771VIBagianA, listOf1771VIBagianB, listOf1771VIBagianC, listOf1771, ListOfKoreksiFiskal, ListOfAktivaTetap, temParam, False)
            End If

            ' On success with IsNext, Yes resets the form to Add and clears _EditedObject so the
            ' next save creates a new record. No, or a plain save, closes the form with
            ' DialogResult OK.
            If isSuccess Then
                If IsNext Then
                    If MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                    Else
                        DialogResult = DialogResult.OK
                        Me.Close()
                    End If
                Else
                    DialogResult = DialogResult.OK
                    Me.Close()
                End If

            Else
                ' On failure the form stays open with everything the user entered.
                MessageBox.ShowSaveFailed()
            End If
        End If
    End Sub

    ' The detail rows of a return, built from the grids by SptDetails for Save and for Print.
    Private listOfBatasanPenghasilanKenaPajak As List(Of SPTBatasanPenghasilanKenaPajak)
    Private listOf1771VIBagianA As List(Of SPT1771VIBagianA)
    Private listOf1771VIBagianB As List(Of SPT1771VIBagianB)
    Private listOf1771VIBagianC As List(Of SPT1771VIBagianC)
    Private listOf1771VBagianA As List(Of SPT1771VBagianA)
    Private listOf1771VBagianB As List(Of SPT1771VBagianB)
    Private listOf1771IVBagianA As List(Of SPT1771IVBagianA)
    Private listOf1771IVBagianB As List(Of SPT1771IVBagianB)
    Private listOf1771III As List(Of SPT1771III)
    ''' <summary>
    ''' listOf1771I and listOf1771IAccount are filled in the same loop, and each account row points
    ''' at its 1771I row through SPT1771INo.
    ''' </summary>
    Private listOf1771I As List(Of SPT1771I)
    Private listOf1771IAccount As List(Of SPT1771IAccount)
    Private listOf1771II As List(Of SPT1771II)
    Private listOf1771IIAccount As List(Of SPT1771IIAccount)
    Private listOf1771 As List(Of SPT1771)
    ''' <summary>
    ''' KoreksiFiskal and AktivaTetap rows carry only SPTNo, with no numbered key of their own.
    ''' </summary>
    Private ListOfKoreksiFiskal As List(Of SPTKoreksiFiskal)
    Private ListOfAktivaTetap As List(Of SPTAktivaTetap)

    ''' <summary>
    ''' Builds every detail list of the return from its grids, each row keyed under savedObject's SPTNo.
    ''' </summary>
    Private Sub SptDetails(ByVal savedObject As SPT)
        ' Each list is created anew on every call, so rows from an earlier Save or Print never
        ' carry over.
        listOfBatasanPenghasilanKenaPajak = New List(Of SPTBatasanPenghasilanKenaPajak)
        Dim idxBatasanPenghasilanKenaPajak = 1
        For Each row As DataGridViewRow In BatasanPenghasilanKenaPajakDataGridView.Rows
            Dim BatasanPenghasilanKenaPajak As New SPTBatasanPenghasilanKenaPajak
            With BatasanPenghasilanKenaPajak
                ' The grid's new-row placeholder and any row without a Tarif are skipped. Skipped
                ' rows do not use up a number, so the keys stay contiguous.
                If row.Cells(TarifColumnDatagridBatasan.Index).Value Is Nothing Or row.IsNewRow Then
                    Continue For
                End If
                ' An empty amount cell becomes 0. A filled cell is assigned as it is and converted
                ' to the property's type on assignment.
                .LebihDari = If(row.Cells(LebihDariColumnDatagridBatasan.Index).Value Is Nothing, 0, row.Cells(LebihDariColumnDatagridBatasan.Index).Value)
                .SampaiDengan = If(row.Cells(SampaiDenganColumnDatagridBatasan.Index).Value Is Nothing, 0, row.Cells(SampaiDenganColumnDatagridBatasan.Index).Value)
                .Tarif = If(row.Cells(TarifColumnDatagridBatasan.Index).Value IsNot Nothing, row.Cells(TarifColumnDatagridBatasan.Index).Value, 0)
                .SPTNo = savedObject.SPTNo
                ' A key is SPTNo, a dash and the row's position padded to four digits. With SPTNo
                ' S and three kept rows, the keys are S-0001, S-0002 and S-0003. Past 9999 the
                ' number simply grows to five digits.
                .SPTBatasanPenghasilanKenaPajakNo = .SPTNo & "-" & idxBatasanPenghasilanKenaPajak.ToString("0000")
            End With
            listOfBatasanPenghasilanKenaPajak.Add(BatasanPenghasilanKenaPajak)
            idxBatasanPenghasilanKenaPajak = idxBatasanPenghasilanKenaPajak + 1
        Next

        listOf1771VIBagianA = New List(Of SPT1771VIBagianA)
        Dim idx1771VIBagianA = 1
        For Each row As DataGridViewRow In DaftarPenyertaanModalDataGridView.Rows
            Dim BagianA As New SPT1771VIBagianA
            With BagianA
                ' A row is kept only when Persen is filled. On a kept row, No, name and NPWP must
                ' also hold values, since ToString is called on them directly.
                If row.Cells(PersenColumnDaftarPenyertaanModalDataGridView.Index).Value Is Nothing Or row.IsNewRow Then
                    Continue For
                End If
                .No = row.Cells(NoColumnDaftarPenyertaanModalDataGridView.Index).Value.ToString
                .NamaDanAlamat = row.Cells(NamaDanAlamatColumnDaftarPemegangSahamDataGridView.Index).Value.ToString
                .NPWP = row.Cells(NPWPColumnDaftarPenyertaanModalDataGridView.Index).Value.ToString
                .Modal = If(row.Cells(ModalColumnDaftarPenyertaanModalDataGridView.Index).Value Is Nothing, 0, row.Cells(ModalColumnDaftarPenyertaanModalDataGridView.Index).Value)
                .Percentage = If(row.Cells(PersenColumnDaftarPenyertaanModalDataGridView.Index).Value IsNot Nothing, row.Cells(PersenColumnDaftarPenyertaanModalDataGridView.Index).Value, 0)

                .SPTNo = savedObject.SPTNo
                .SPT1771VIBagianANo = .SPTNo & "-" & idx1771VIBagianA.ToString("0000")
            End With
            ' The counter is advanced before the Add here, but the key was already assigned inside
            ' the With block, so the order does not change it.
            idx1771VIBagianA = idx1771VIBagianA + 1
            listOf1771VIBagianA.Add(BagianA)
        Next

        listOf1771VIBagianB = New List(Of SPT1771VIBagianB)
        Dim idx1771VIBagianB = 1
        For Each row As DataGridViewRow In DaftarUtangDariPemegangDataGridView.Rows
            ' A debt row is kept only when BungaTh is filled. Empty Pinjaman and Tahun become 0,
            ' while No, name and NPWP must be filled.
            If row.Cells(BungaThColumnDaftarUtangDariPemegangDataGridView.Index).Value Is Nothing Or row.IsNewRow Then
                Continue For
            End If
            Dim BagianB As New SPT1771VIBagianB
            With BagianB
                .No = row.Cells(NoColumnDaftarUtangDariPemegangDataGridView.Index).Value.ToString
                .NamaDanAlamat = row.Cells(NamaDanAlamatColumnDaftarUtangDariPemegangDataGridView.Index).Value.ToString
                .NPWP = row.Cells(NPWPColumnDaftarUtangDariPemegangDataGridView.Index).Value.ToString
                .Pinjaman = If(row.Cells(PinjamanDisektorColumnDaftarUtangDariPemegangDataGridView.Index).Value Is Nothing, 0, row.Cells(PinjamanDisektorColumnDaftarUtangDariPemegangDataGridView.Index).Value)
                .Tahun = If(row.Cells(TahunColumnDaftarUtangDariPemegangDataGridView.Index).Value Is Nothing, 0, row.Cells(TahunColumnDaftarUtangDariPemegangDataGridView.Index).Value)
                .BungaPerTahun = If(row.Cells(BungaColumnDaftarPiutangPemegangSahamDataGridView.Index).Value IsNot Nothing, row.Cells(BungaColumnDaftarPiutangPemegangSahamDataGridView.Index).Value, 0)
                .SPTNo = savedObject.SPTNo
                .SPT1771VIBagianBNo = .SPTNo & "-" & idx1771VIBagianB.ToString("0000")
                'Cell 0 ini isi no
                'cell 1 ini isi nama
                'cell 2 ini isi npwp
                'cell 3 pinjaman
                'cell 4 tahun
                'cell 5 bunga
            End With
            idx1771VIBagianB = idx1771VIBagianB + 1
            listOf1771VIBagianB.Add(BagianB)
        Next

        listOf1771VIBagianC = New List(Of SPT1771VIBagianC)
        Dim idx1771VIBagianC = 1
        For Each row As DataGridViewRow In DaftarPiutangPemegangSahamDataGridView.Rows
            ' A receivable row needs Bunga to be kept, but no interest value is copied onto
            ' SPT1771VIBagianC.
            If row.IsNewRow Or row.Cells(BungaColumnDaftarPiutangPemegangSahamDataGridView.Index).Value Is Nothing Then
                Continue For
            End If
            Dim BagianC As New SPT1771VIBagianC
            With BagianC
                .No = row.Cells(NoColumnDaftarPiutangPemegangSahamDataGridView.Index).Value.ToString
                .NamaDanAlamat = row.Cells(NAmaDanAlamatColumnDaftarPiutangPemegangSahamDataGridView.Index).Value.ToString
                .NPWP = row.Cells(NPWPColumnDaftarPiutangPemegangSahamDataGridView.Index).Value.ToString
                .Pinjaman = If(row.Cells(PinjamanColumnDaftarPiutangPemegangSahamDataGridView.Index).Value Is Nothing, 0, row.Cells(PinjamanColumnDaftarPiutangPemegangSahamDataGridView.Index).Value)
                .Tahun = If(row.Cells(TahunColumnDaftarPiutangPemegangSahamDataGridView.Index).Value Is Nothing, 0, row.Cells(TahunColumnDaftarPiutangPemegangSahamDataGridView.Index).Value)
                .SPTNo = savedObject.SPTNo
                .SPT1771VIBagianCNo = .SPTNo & "-" & idx1771VIBagianC.ToString("0000")

            End With
            idx1771VIBagianC = idx1771VIBagianC + 1
            listOf1771VIBagianC.Add(BagianC)
        Next

        listOf1771VBagianA = New List(Of SPT1771VBagianA)
        Dim idx1771VBagianA = 1
        For Each row As DataGridViewRow In DaftarPemegangSahamDataGridView.Rows
            ' Every row apart from the placeholder is kept. NPWP may be empty and becomes an empty
            ' string, while No and name must be filled.
            If row.IsNewRow Then
                Continue For
            End If
            Dim BagianA As New SPT1771VBagianA
            With BagianA
                .No = row.Cells(NoColumnDaftarPemegangSahamDataGridView.Index).Value.ToString
                .NamaDanAlamat = row.Cells(NamaDanAlamatColumnDaftarPemegangSahamDataGridView.Index).Value.ToString
                .NPWP = If(row.Cells(NPWPColumnDaftarPemegangSahamDataGridView.Index).Value Is Nothing, "", row.Cells(NPWPColumnDaftarPemegangSahamDataGridView.Index).Value.ToString)
                .ModalDiSetor = If(row.Cells(ModalDisektorColumnDaftarPemegangSahamDataGridView.Index).Value Is Nothing, 0, row.Cells(ModalDisektorColumnDaftarPemegangSahamDataGridView.Index).Value)
                .Percentage = If(row.Cells(PersenColumnDaftarPemegangSahamDataGridView.Index).Value Is Nothing, 0, row.Cells(PersenColumnDaftarPemegangSahamDataGridView.Index).Value)
                .Dividen = If(row.Cells(DividenColumnDaftarPemegangSahamDataGridView.Index).Value Is Nothing, 0, row.Cells(DividenColumnDaftarPemegangSahamDataGridView.Index).Value)
                .SPTNo = savedObject.SPTNo
                .SPT1771VBagianANo = .SPTNo & "-" & idx1771VBagianA.ToString("0000")

            End With
            idx1771VBagianA = idx1771VBagianA + 1
            listOf1771VBagianA.Add(BagianA)
        Next

        listOf1771VBagianB = New List(Of SPT1771VBagianB)
        Dim idx1771VBagianB = 1
        For Each row As DataGridViewRow In DaftarSusunanPengurusDataGridView.Rows
            If row.IsNewRow Then
                Continue For
            End If
            Dim BagianB As New SPT1771VBagianB
            With BagianB
                .No = row.Cells(NoColumnDaftarSusunanPengurusDataGridView.Index).Value.ToString
                .NamaDanAlamat = row.Cells(NamaDanAlamatColumnDaftarSusunanPengurusDataGridView.Index).Value.ToString
                .NPWP = row.Cells(NPWPColumnDaftarSusunanPengurusDataGridView.Index).Value.ToString
                ' An empty Jabatan is stored as the text 0, not as an empty string. No, name and
                ' NPWP must be filled.
                .Jabatan = If(row.Cells(JabatanColumnDaftarSusunanPengurusDataGridView.Index).Value IsNot Nothing, row.Cells(JabatanColumnDaftarSusunanPengurusDataGridView.Index).Value.ToString, "0")
                .SPTNo = savedObject.SPTNo
                .SPT1771VBagianBNo = .SPTNo & "-" & idx1771VBagianB.ToString("0000")
            End With
            idx1771VBagianB = idx1771VBagianB + 1
            listOf1771VBagianB.Add(BagianB)
        Next

        listOf1771IVBagianA = New List(Of SPT1771IVBagianA)
        Dim idx1771IVBagianA = 1
        For Each row As DataGridViewRow In PPhFinalDataGridView.Rows
            If row.IsNewRow Then
                Continue For
            End If
            Dim BagianA As New SPT1771IVBagianA
            With BagianA
                ' Every cell here is optional: text cells fall back to an empty string and amounts
                ' to 0.
                .No = If(row.Cells(NoColumnPPhFinalDataGridView.Index).Value Is Nothing, "", row.Cells(NoColumnPPhFinalDataGridView.Index).Value.ToString)
                .JenisPenghasilan = If(row.Cells(JenisPenghasilanColumnPPhFinalDataGridView.Index).Value Is Nothing, "", row.Cells(JenisPenghasilanColumnPPhFinalDataGridView.Index).Value.ToString)
                .DasarPajak = If(row.Cells(DasarPajakColumnPPhFinalDataGridView.Index).Value Is Nothing, 0, row.Cells(DasarPajakColumnPPhFinalDataGridView.Index).Value)
                .Tarif = If(row.Cells(TarifPersenColumnPPhFinalDataGridView.Index).Value Is Nothing, 0, row.Cells(TarifPersenColumnPPhFinalDataGridView.Index).Value)
                .PPH = If(row.Cells(PPhColumnPPhFinalDataGridView.Index).Value Is Nothing, 0, row.Cells(PPhColumnPPhFinalDataGridView.Index).Value)

                .SPTNo = savedObject.SPTNo
                .SPT1771IVBagianANo = .SPTNo & "-" & idx1771IVBagianA.ToString("0000")
            End With
            idx1771IVBagianA = idx1771IVBagianA + 1
            listOf1771IVBagianA.Add(BagianA)
        Next

        listOf1771IVBagianB = New List(Of SPT1771IVBagianB)
        Dim idx1771IVBagianB = 1
        For Each row As DataGridViewRow In PenghasilanYgTdkTrmsukObjekPajakDataGridView.Rows
            If row.IsNewRow Then
                Continue For
            End If
            Dim BagianB As New SPT1771IVBagianB
            With BagianB
                .No = If(row.Cells(NoColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView.Index).Value Is Nothing, "", row.Cells(NoColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView.Index).Value.ToString)
                .JenisPenghasilan = If(row.Cells(JenisPenghasilanColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView.Index).Value Is Nothing, "", row.Cells(JenisPenghasilanColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView.Index).Value.ToString)
                .PenghasilanBruto = If(row.Cells(PenghBrutoColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView.Index).Value Is Nothing, 0, row.Cells(PenghBrutoColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView.Index).Value)
                .SPTNo = savedObject.SPTNo
                ' This section's numbered key goes into .fgv and is built the same way as the
                ' other sections' keys.
                .fgv = .SPTNo & "-" & idx1771IVBagianB.ToString("0000")
            End With
            idx1771IVBagianB = idx1771IVBagianB + 1
            listOf1771IVBagianB.Add(BagianB)
        Next

        listOf1771III = New List(Of SPT1771III)
        Dim idx1771III = 1
        For Each row As DataGridViewRow In KreditPajakdalamNegeriDataGridView.Rows
            If row.IsNewRow Then
                Continue For
            End If
            Dim BagianB As New SPT1771III
            With BagianB
                ' All cells are optional here too; text falls back to an empty string and amounts
                ' to 0.
                .No = If(row.Cells(NoColumnKreditPajakdalamNegeriDataGridView.Index).Value Is Nothing, "", row.Cells(NoColumnKreditPajakdalamNegeriDataGridView.Index).Value.ToString)
                .NamaDanNPWP = If(row.Cells(NamadanNPWPColumnKreditPajakdalamNegeriDataGridView.Index).Value Is Nothing, "", row.Cells(NamadanNPWPColumnKreditPajakdalamNegeriDataGridView.Index).Value.ToString)
                .JenisPenghasilan = If(row.Cells(JenisPenghColumnKreditPajakdalamNegeriDataGridView.Index).Value Is Nothing, "", row.Cells(JenisPenghColumnKreditPajakdalamNegeriDataGridView.Index).Value.ToString)
                .Jumlah = If(row.Cells(RupiahColumnKreditPajakdalamNegeriDataGridView.Index).Value Is Nothing, 0, row.Cells(RupiahColumnKreditPajakdalamNegeriDataGridView.Index).Value)
                .PajakPenghasilan = If(row.Cells(PajakPenghColumnKreditPajakdalamNegeriDataGridView.Index).Value Is Nothing, 0, row.Cells(PajakPenghColumnKreditPajakdalamNegeriDataGridView.Index).Value)
                .NomorBukti = If(row.Cells(NomorBuktiColumnKreditPajakdalamNegeriDataGridView.Index).Value Is Nothing, "", row.Cells(NomorBuktiColumnKreditPajakdalamNegeriDataGridView.Index).Value.ToString)
                .SPTNo = savedObject.SPTNo
                .SPTP1771IIINo = .SPTNo & "-" & idx1771III.ToString("0000")
            End With
            idx1771III = idx1771III + 1
            listOf1771III.Add(BagianB)
        Next

        ' Builds the 1771I rows and, in the same pass, the account rows linked to each of them.
        listOf1771I = New List(Of SPT1771I)
        listOf1771IAccount = New List(Of SPT1771IAccount)
        Dim idx1771I = 1
        For Each row As DataGridViewRow In DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Rows
            If row.IsNewRow Then
                Continue For
            End If
            Dim sptTemp As New SPT1771I
            With sptTemp
                .No = If(row.Cells(NoColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Index).Value IsNot Nothing, row.Cells(NoColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Index).Value.ToString, "")
                ' Uraian and the Kosong2 cell, stored as SubNo, must be filled on every row, since
                ' ToString is called on them without a check.
                .Uraian = row.Cells(UraianColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Index).Value.ToString
                ' The settings controls are first copied onto every row, and rows other than the
                ' shown one are overridden below. SelectedIndex 0 gives Besar0 and Penyusutan; any
                ' other index, including -1 when nothing is selected, gives Kecil0 and Amortisasi.
                .KondisiNilai = If(KondisiNilaiComboBox1771i.SelectedIndex = 0, EnumKondisiSelisihFiskal.Besar0, EnumKondisiSelisihFiskal.Kecil0)
                .SelisihPenyusutan = If(SelisihPenyusulanAmortisasiFiskalComboBox1771i.SelectedIndex = 0, EnumKondisiSelisihFiskal.Penyusutan, EnumKondisiSelisihFiskal.Amortisasi)
                .AtauBarisDiIsiNilai = AtauBarisIniDiisiDngnNilaiCheckBox1771i.Checked
                .AtauBarisDiIsiNilaiValue = If(AtauBaris1771IMultiTypeTextBox.Text <> "", CDec(AtauBaris1771IMultiTypeTextBox.Text), 0)
                ' Unlike the other amounts, an empty TotalNilaiBarisDikali box gives 1 instead of
                ' 0.
                .TotalNilaiBarisDikali = If(TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.Text <> "", CDec(TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.Text), 1)
                .SubNo = row.Cells(Kosong2ColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Index).Value.ToString
                .SPTNo = savedObject.SPTNo
                .SPT1771INo = .SPTNo & "-" & idx1771I.ToString("0000")
                ' Nilai is taken from Nilai1771I by the row's position, not from a grid cell.
                .Nilai = Nilai1771I(row.Index)
                ' A row other than the one shown keeps its own settings: its latest record in datanya, as RowEnter
                ' shows them (the boxes hold the shown row's).
                Dim RowKey = Kunci1771I(row.Index)
                ' LastOrDefault picks the most recent entry for the row's key, so later settings
                ' recorded in datanya win over earlier ones.
                Dim Kept = datanya.OfType(Of SPT1771I).LastOrDefault(Function(c) c.No = RowKey)
                ' The row at barisTag keeps the control values, because those are its own current
                ' settings. Another row falls back to the control values only when datanya holds
                ' nothing for its key.
                If Kept IsNot Nothing AndAlso row.Index <> barisTag Then
                    .KondisiNilai = Kept.KondisiNilai
                    .SelisihPenyusutan = Kept.SelisihPenyusutan
                    .AtauBarisDiIsiNilai = Kept.AtauBarisDiIsiNilai
                    .AtauBarisDiIsiNilaiValue = Kept.AtauBarisDiIsiNilaiValue
                    .TotalNilaiBarisDikali = Kept.TotalNilaiBarisDikali
                End If
            End With
            ' The accounts chosen for this row (its keys in datanya, as RowEnter lists them), each once, under the row's
            ' SPT1771INo, so LoadData gives them back on it.
            For Each akun In AccountObj
                ' Keys in datanya join the account number and the row index with no separator, so
                ' account 5100 on row 3 is looked up as 51003. An account with no entry for this
                ' row is left out.
                Dim dipilih = datanya.OfType(Of SPT1771IAccount).LastOrDefault(Function(c) c.AccountNo = akun.AccountNo & row.Index.ToString)
                If dipilih IsNot Nothing Then listOf1771IAccount.Add(New SPT1771IAccount With {.AccountNo = akun.AccountNo, .SPTNo = savedObject.SPTNo, .SPT1771INo = sptTemp.SPT1771INo, .AccName = dipilih.AccName, .AccValue = dipilih.AccValue})
            Next
            idx1771I = idx1771I + 1
            listOf1771I.Add(sptTemp)
        Next

        listOf1771II = New List(Of SPT1771II)
        Dim idx1771II = 1
        For Each row As DataGridViewRow In PerincianHargaPokokDataGridView.Rows
            If row.IsNewRow Then
                Continue For
            End If
            Dim sptTemp As New SPT1771II
            With sptTemp
                ' No and Uraian must be filled on every row.
                .No = row.Cells(NoColumnPerincianHargaPokokDataGridView.Index).Value.ToString
                .Uraian = row.Cells(UraianColumnPerincianHargaPokokDataGridView.Index).Value.ToString
                ' Unlike 1771I, every 1771II row takes the same control values, with no per-row
                ' override.
                .AtauBarisDiIsiNilai = AtauBarisIniDisiNilaiChechkBox1771ii.Checked
                .HargaPokokPenjualan = If(HargaPokokPenjualan1771iiMultiTypeTextBox.Text <> "", CDec(HargaPokokPenjualan1771iiMultiTypeTextBox.Text), 0)
                .Beban = If(Beban1771iiMultiTypeTextBox.Text <> "", CDec(Beban1771iiMultiTypeTextBox.Text), 0)
                .BebanLainLain = If(BebanLainLain1771iiMultiTypeTextBox.Text <> "", CDec(BebanLainLain1771iiMultiTypeTextBox.Text), 0)
                .SPTNo = savedObject.SPTNo
                .SPT1771IINo = .SPTNo & "-" & idx1771II.ToString("0000")
            End With
            idx1771II = idx1771II + 1
            listOf1771II.Add(sptTemp)
        Next

        ' The 1771II account rows are numbered in their own sequence, S-0001 upward, and that key
        ' is stored in SPT1771IINo.
        listOf1771IIAccount = New List(Of SPT1771IIAccount)
        Dim idx1771IIAccount = 1
        For Each row As DataGridViewRow In Akun21771iiDataGridView.Rows
            If row.IsNewRow Then
                Continue For
            End If
            Dim sptTemp As New SPT1771IIAccount
            With sptTemp
                ' An empty account cell is stored as the text 0.
                .AccountNo = If(row.Cells(NoAkunColumnAkun21771iiDataGridView.Index).Value IsNot Nothing, row.Cells(NoAkunColumnAkun21771iiDataGridView.Index).Value.ToString, "0")
                .SPTNo = savedObject.SPTNo
                .SPT1771IINo = .SPTNo & "-" & idx1771IIAccount.ToString("0000")
                ' Names and values are looked up under the account number joined to barisTag, the
                ' row being shown. With barisTag 2, account 4100 is looked up as 41002. Without a
                ' match, AccName and AccValue are left unset.
                Dim dipilih = datanya.OfType(Of SPT1771IIAccount).LastOrDefault(Function(c) c.AccountNo = sptTemp.AccountNo & barisTag.ToString)
                ' The colon puts both assignments inside the single-line If.
                If dipilih IsNot Nothing Then .AccName = dipilih.AccName : .AccValue = dipilih.AccValue
            End With
            idx1771IIAccount = idx1771IIAccount + 1
            listOf1771IIAccount.Add(sptTemp)
        Next

        listOf1771 = New List(Of SPT1771)
        Dim idx1771 = 1
        For Each row As DataGridViewRow In DataGridView1771.Rows
            If row.IsNewRow Then
                Continue For
            End If
            Dim sptTemp As New SPT1771
            With sptTemp
                .No = row.Cells(NoColumnDataGridView1771.Index).Value.ToString
                .Uraian = row.Cells(UraianColumnDataGridView1771.Index).Value.ToString
                ' SubNo falls back to the text 0, while No, Uraian, TypeNo and TypeName must be
                ' filled.
                .SubNo = If(row.Cells(KosongColumnDataGridView1771.Index).Value IsNot Nothing, row.Cells(KosongColumnDataGridView1771.Index).Value.ToString, "0")
                .TypeNo = row.Cells(Kosong2ColumnDataGridView1771.Index).Value.ToString
                .TypeName = row.Cells(Kosong3ColumnDataGridView1771.Index).Value.ToString
                .SPTNo = savedObject.SPTNo
                .SPT1771No = .SPTNo & "-" & idx1771.ToString("0000")
            End With
            idx1771 = idx1771 + 1
            listOf1771.Add(sptTemp)
        Next

        ListOfKoreksiFiskal = New List(Of SPTKoreksiFiskal)
        Dim idxKoreksiFiskal = 1
        For Each row As DataGridViewRow In KoreksiFiskalDataGridView.Rows
            ' Only accounts with a nonzero SaldoFiskal are kept. Or evaluates every test, so CDec
            ' also runs on an empty cell, where the conversion of Nothing gives 0.
            If row.IsNewRow Or row.Cells(SaldoFiskalColumnKoreksiFiskalDataGridView.Index).Value Is Nothing Or CDec(row.Cells(SaldoFiskalColumnKoreksiFiskalDataGridView.Index).Value) = 0 Then
                Continue For
            End If
            Dim temlistOfKoreksiFiskal As New SPTKoreksiFiskal
            With temlistOfKoreksiFiskal

                .AccountNo = row.Cells(NoAkunColumnKoreksiFiskalDataGridView.Index).Value.ToString
                ' SaldoFiskal is assigned from the cell as it is, and the account number must be
                ' filled.
                .SaldoFiskal = row.Cells(SaldoFiskalColumnKoreksiFiskalDataGridView.Index).Value
                .SPTNo = savedObject.SPTNo
            End With
            idxKoreksiFiskal = idxKoreksiFiskal + 1
            ListOfKoreksiFiskal.Add(temlistOfKoreksiFiskal)
        Next

        ListOfAktivaTetap = New List(Of SPTAktivaTetap)
        Dim idxAktivaTetap = 1
        For Each row As DataGridViewRow In AktivaTetapDataGridView.Rows
            ' A fixed asset is kept only with a nonzero allowed percentage; CDec turns an empty
            ' cell into 0, so such rows are skipped as well.
            If row.IsNewRow Or CDec(row.Cells(PersenDiperbolehkanColumnAktivaTetapDataGridView.Index).Value) = 0 Then
                Continue For
            End If
            Dim temlistOfAktivaTetap As New SPTAktivaTetap
            With temlistOfAktivaTetap

                ' NoAktiva must be filled on every kept row.
                .FixedAssetNo = row.Cells(NoAktivaColumnAktivaTetapDataGridView.Index).Value.ToString
                .PercentageDiPerbolehkan = If(row.Cells(PersenDiperbolehkanColumnAktivaTetapDataGridView.Index).Value IsNot Nothing, row.Cells(PersenDiperbolehkanColumnAktivaTetapDataGridView.Index).Value, 0)
                .SPTNo = savedObject.SPTNo

            End With
            idxAktivaTetap = idxAktivaTetap + 1
            ListOfAktivaTetap.Add(temlistOfAktivaTetap)
        Next
    End Sub

#Region "Pemerolehan Harta"

    ''' <summary>
    ''' In any state other than View or None, the Delete key asks for confirmation and, on yes,
    ''' removes the row that holds the current cell.
    ''' </summary>
    Private Sub DaftarPenyertaanModalDataGridView_KeyDown(sender As Object, e As KeyEventArgs) Handles DaftarPenyertaanModalDataGridView.KeyDown

        If _state = StatusForm.View Or _state = StatusForm.None Then Exit Sub

        If e.KeyCode = Keys.Delete Then
            Dim message = MessageBox.ShowDeleteConfirmation(-1)
            ' The dialog result is compared through its lowercased text, so only a Yes answer
            ' deletes.
            If message.ToString.ToLower = "yes" Then
                Dim rowIndex = DaftarPenyertaanModalDataGridView.CurrentCell.RowIndex

                Dim row As DataGridViewRow
                row = DaftarPenyertaanModalDataGridView.Rows(rowIndex)
                row.SetValues(DaftarPenyertaanModalDataGridView.NewRowIndex)
                DaftarPenyertaanModalDataGridView.Rows.Remove(row)
            End If
            ' IsOverrideable is cleared whenever Delete is pressed, whether or not a row was
            ' removed.
            IsOverrideable = False
        End If
    End Sub

    ''' <summary>
    ''' Same Delete handling as above, applied to DaftarUtangDariPemegangDataGridView.
    ''' </summary>
    Private Sub DaftarUtangDariPemegangDataGridView_KeyDown(sender As Object, e As KeyEventArgs)

        If _state = StatusForm.View Or _state = StatusForm.None Then Exit Sub

        If e.KeyCode = Keys.Delete Then

            Dim message = MessageBox.ShowDeleteConfirmation(-1)
            If message.ToString.ToLower = "yes" Then
                Dim rowIndex = DaftarUtangDariPemegangDataGridView.CurrentCell.RowIndex

                Dim row As DataGridViewRow
                row = DaftarUtangDariPemegangDataGridView.Rows(rowIndex)
                row.SetValues(DaftarUtangDariPemegangDataGridView.NewRowIndex)
                DaftarUtangDariPemegangDataGridView.Rows.Remove(row)
            End If
            IsOverrideable = False
        End If
    End Sub

    ''' <summary>
    ''' Same Delete handling, applied to PenghasilanYgTdkTrmsukObjekPajakDataGridView.
    ''' </summary>
    Private Sub PenghasilanYgTdkTrmsukObjekPajakDataGridView_KeyDown(sender As Object, e As KeyEventArgs)

        If _state = StatusForm.View Or _state = StatusForm.None Then Exit Sub

        If e.KeyCode = Keys.Delete Then

            Dim message = MessageBox.ShowDeleteConfirmation(-1)
            If message.ToString.ToLower = "yes" Then
                Dim rowIndex = PenghasilanYgTdkTrmsukObjekPajakDataGridView.CurrentCell.RowIndex

                Dim row As DataGridViewRow
                row = PenghasilanYgTdkTrmsukObjekPajakDataGridView.Rows(rowIndex)
                row.SetValues(PenghasilanYgTdkTrmsukObjekPajakDataGridView.NewRowIndex)
                PenghasilanYgTdkTrmsukObjekPajakDataGridView.Rows.Remove(row)
            End If
            IsOverrideable = False
        End If

    End Sub

#End Region
End Class
