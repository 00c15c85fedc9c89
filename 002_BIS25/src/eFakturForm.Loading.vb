' Loads and saves an e-Faktur return form. On load, the form binds two grids, one of PajakKeluaran
' rows and one of PajakMasukan rows, to their data columns. It then fills the grids and header
' fields according to the form state: new, edit, or an old version taken from a user log. LoadData
' copies a stored EFaktur into the controls, and Save reads those same controls back into an
' EFaktur, numbers each grid row under its SPTNo and writes everything through SQL. Amount is the
' text-to-decimal conversion Save relies on, and the per-row working arrays are sized only after
' the grids receive their data.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports BISFramework.VLookupLibrary
Imports IxroRel.Control
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports ZENTAVIO.AlriVio.GlobalModule
Imports BIS.RecordedDocumentType
Imports IxroRel
Imports IxroRel.AdoNetOOP

Partial Public Class eFakturForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Runs once when the form opens. Column bindings are set first, then the data source for the
    ''' current state is chosen, and only after that are the row arrays sized and the document-type
    ''' lookups bound, because those steps read the grids' row counts and columns.
    ''' </summary>
    Private Sub AboutForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The loading and ready status calls are skipped while IsInitializing is set, so they
        ' bracket only a normal open.
        If Not IsInitializing Then SetStatusLoading()
        SetFormIcon(Me)
        SetbuttonBackColor()
        'Set MyGridView1
        TanggalFakturColumn.ValueType = GetType(DateTime)
        TanggalFakturColumn.DefaultCellStyle.Format = MySettings.DateFormat
        PPNColumn.ValueType = GetType(Decimal)
        PPNColumn.DefaultCellStyle.Format = DecimalFormat
        ' With AutoGenerateColumns off, only the designer columns are shown, and each one reads
        ' the property named by its DataPropertyName.
        VDataGridView1.AutoGenerateColumns = False
        CustomerNameColumnDatagrid1.DataPropertyName = DbColumns.CustomerName
        NoFakturColumnDatagrid1.DataPropertyName = DbColumns.EFakturPajakKeluarNo
        IdFakturColumnDatagrid1.DataPropertyName = DbColumns.FakturPajakKeluarId
        TanggalFakturColumn.DataPropertyName = DbColumns.FakturPajakDate
        Pajak1ColumnDatagrid1.DataPropertyName = DbColumns.Pajak1
        PPNColumn.DataPropertyName = DbColumns.PPNPajakKeluaran
        AbaikanColumn.DataPropertyName = DbColumns.Abaikan
        I1Column.DataPropertyName = DbColumns.I1
        I2Column.DataPropertyName = DbColumns.I2
        I3Column.DataPropertyName = DbColumns.I3
        II1Column.DataPropertyName = DbColumns.II1
        II2Column.DataPropertyName = DbColumns.II2
        II3Column.DataPropertyName = DbColumns.II3
        II4Column.DataPropertyName = DbColumns.II4
        II5Column.DataPropertyName = DbColumns.II5
        II6Column.DataPropertyName = DbColumns.II6
        II7Column.DataPropertyName = DbColumns.II7
        II8Column.DataPropertyName = DbColumns.II8
        II9Column.DataPropertyName = DbColumns.II9

        'Set MyGridView2
        TglFakturColumnDatagrid2.ValueType = GetType(DateTime)
        TglFakturColumnDatagrid2.DefaultCellStyle.Format = MySettings.DateFormat
        TglSSPColumnDatagrid2.ValueType = GetType(DateTime)
        TglSSPColumnDatagrid2.DefaultCellStyle.Format = MySettings.DateFormat
        PPNColumnDatagrid2.ValueType = GetType(Decimal)
        PPNColumnDatagrid2.DefaultCellStyle.Format = DecimalFormat
        VDataGridView2.AutoGenerateColumns = False
        PemasokColumnDatagrid2.DataPropertyName = DbColumns.Pemasok
        NoFakturColumnDatagrid2.DataPropertyName = DbColumns.EFakturPajakMasukNo
        IdFakturColumnDatagrid2.DataPropertyName = DbColumns.FakturPajakMasukId
        TglFakturColumnDatagrid2.DataPropertyName = DbColumns.FakturPajakDate
        TglSSPColumnDatagrid2.DataPropertyName = DbColumns.FakturPajakDate
        Pajak1ColumnDatagrid2.DataPropertyName = DbColumns.Pajak1
        PPNColumnDatagrid2.DataPropertyName = DbColumns.PPNPajakMasukan
        AbaikanColumnDatagrid2.DataPropertyName = DbColumns.Abaikan
        I1ColumnDatagrid2.DataPropertyName = DbColumns.I1
        I2ColumnDatagrid2.DataPropertyName = DbColumns.I2
        I3ColumnDatagrid2.DataPropertyName = DbColumns.I3
        II1ColumnDatagrid2.DataPropertyName = DbColumns.II1

        II3ColumnDatagrid2.DataPropertyName = DbColumns.II3
        II4ColumnDatagrid2.DataPropertyName = DbColumns.II4
        II6ColumnDatagrid2.DataPropertyName = DbColumns.II6
        II9ColumnDatagrid2.DataPropertyName = DbColumns.II9

        III1ColumnDatagrid2.DataPropertyName = DbColumns.III1
        III2ColumnDatagrid2.DataPropertyName = DbColumns.III2
        III3ColumnDatagrid2.DataPropertyName = DbColumns.III3
        III4ColumnDatagrid2.DataPropertyName = DbColumns.III4
        III6ColumnDatagrid2.DataPropertyName = DbColumns.III6
        III7ColumnDatagrid2.DataPropertyName = DbColumns.III7
        III8ColumnDatagrid2.DataPropertyName = DbColumns.III8
        III9ColumnDatagrid2.DataPropertyName = DbColumns.III9
        NPWPColumnDatagrid2.DataPropertyName = DbColumns.NPWP

        'End of -Set MyGridView2

        If _state = StatusForm.Add Then
            ' A new return gets a freshly generated SPTID, and both grids get new lists from SQL
            ' instead of stored rows.
            NoSPTMultiTypeTextBox.Text = SQL.GenerateID(DbTable.EFaktur, DbColumns.SPTID, PrimaryColumns.StrEFakur)
            VDataGridView1.DataSource = SQL.CreatePajakKeluaran
            VDataGridView2.DataSource = SQL.CreatePajakMasukan
            Dim comp As CompanyProfile = SQL.TheCompanyProfile

            ' Header fields are prefilled from the company profile only when one exists; otherwise
            ' they keep whatever they held.
            If Not comp Is Nothing Then
                PKPNameMultiTypeTextBox.Text = comp.CompanyName
                NPWPMultiTypeTextBox.Text = comp.NPWP
                AddressTextBox.Text = comp.Address
                CityMultiTypeTextBox.Text = comp.City
                PhoneMultiTypeTextBox.Text = comp.FirstPhoneNumber

            End If
        ElseIf _state = StatusForm.Edit Then
            ' The record is read again by SPTNo rather than trusting the object handed to the
            ' form, and that fresh copy replaces _EditedObject.
            Dim obj As EFaktur = SQL.SelectObject(Of EFaktur)(DbColumns.SPTNo, _EditedObject.SPTNo, "")
            If Not obj Is Nothing Then
                VDataGridView1.DataSource = SQL.EditPajakKeluaran(obj.SPTNo)
                VDataGridView2.DataSource = SQL.EditPajakMasukan(obj.SPTNo)
                _EditedObject = obj
                LoadData(obj)
            End If
        Else
            ' In any other state the form shows a logged version: the old object's XML is
            ' deserialized into a list and shown through LoadLogData, and Save and Next are
            ' disabled so nothing can be written.
            If Not _EditedUserLog Is Nothing Then


                If Not _EditedUserLog.OldObject Is Nothing Then
                    Dim listObj As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(listObj)

                End If
                ' Cleared so nothing later treats the logged version as the stored record.
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled

        End If

        ' ReDim takes an upper bound, so each array has one more slot than there are rows; with 5
        ' rows the arrays have 6 entries, indexes 0 to 5.
        ReDim kolom1(VDataGridView1.Rows.Count)
        For i As Integer = 0 To kolom1.Length - 1
            ' -1 marks a row with no column chosen yet, while the value arrays start at 0.
            kolom1(i) = -1
        Next
        ReDim nilaiEkspor(VDataGridView1.Rows.Count)
        For i As Integer = 0 To nilaiEkspor.Length - 1
            nilaiEkspor(i) = 0
        Next
        ReDim nilai1DPP(VDataGridView1.Rows.Count)
        For i As Integer = 0 To nilai1DPP.Length - 1
            nilai1DPP(i) = 0
        Next

        ReDim nilai1PPN(VDataGridView1.Rows.Count)
        For i As Integer = 0 To nilai1PPN.Length - 1
            nilai1PPN(i) = 0
        Next

        ReDim kolom(VDataGridView2.Rows.Count)
        For i As Integer = 0 To kolom.Length - 1
            kolom(i) = -1
        Next
        ReDim nilaiPajakDiperhitungkan(VDataGridView2.Rows.Count)
        For i As Integer = 0 To nilaiPajakDiperhitungkan.Length - 1
            nilaiPajakDiperhitungkan(i) = 0
        Next
        ' One query returns both document-type kinds in a single list, and OfType splits it so
        ' each grid's lookup column receives only its own type.
        Dim listParent As List(Of Object) = SQL.SelectTable(Of EFakturPajakMasukDocumentType, EFakturPajakKeluarDocumentType)("")
        Binding.BindTipeDokumenPajakMasuk(TipeDokColumnDatagrid2, listParent.OfType(Of EFakturPajakMasukDocumentType).ToList)
        Binding.BindTipeDokumenPajakKeluar(TipeDokColumn, listParent.OfType(Of EFakturPajakKeluarDocumentType).ToList)
        DelimiterComboBox.SelectedIndex = 0
        If Not IsInitializing Then SetStatusReady()
    End Sub

    ''' <summary>
    ''' Copies a stored return into the controls. Save and Next are enabled from the update right
    ''' before the null check, so a missing object still sets the buttons but leaves every field
    ''' untouched.
    ''' </summary>
    Private Sub LoadData(obj As EFaktur)
        SaveButton.Enabled = SQL.CanUpdate(1, Query.ObjectTypes.EFaktur)
        NextButton.Enabled = SaveButton.Enabled
        If obj Is Nothing Then
            Exit Sub
        Else
            NoSPTMultiTypeTextBox.Text = obj.SPTID
            TanggalDateTimePicker.Value = obj.SPTDate
            PKPNameMultiTypeTextBox.Text = obj.PKPName
            AddressTextBox.Text = obj.Address
            CityMultiTypeTextBox.Text = obj.City
            PhoneMultiTypeTextBox.Text = obj.Phone
            KLUMultiTypeTextBox.Text = obj.KLU
            KodeCabangMultiTypeTextBox.Text = obj.BranchCode

            NPWPMultiTypeTextBox.Text = obj.NPWP
            ' Each nullable amount is shown as "0" when it has no value. Because Save reads these
            ' boxes back through Amount, a null stored here is written back as 0, not as null.
            If obj.DPPPajakKeluaranDigunggung IsNot Nothing Then
                DPPMultiTypeTextBox.Text = obj.DPPPajakKeluaranDigunggung.ToString
            Else
                DPPMultiTypeTextBox.Text = "0"
            End If

            If obj.PPNPajakKeluaranDigunggung IsNot Nothing Then
                PPNMultiTypeTextBox.Text = obj.PPNPajakKeluaranDigunggung.ToString
            Else
                PPNMultiTypeTextBox.Text = "0"
            End If
            If obj.PPNBMPajakKeluaranDigunggung IsNot Nothing Then
                PPNBMMultiTypeTextBox.Text = obj.PPNBMPajakKeluaranDigunggung.ToString
            Else
                PPNBMMultiTypeTextBox.Text = "0"
            End If

            If obj.PenyerahanBarangKenaPajakPercent IsNot Nothing Then
                PenyerahanBarangKenaPajakMultiTypeTextBox.Text = obj.PenyerahanBarangKenaPajakPercent.ToString
            Else
                PenyerahanBarangKenaPajakMultiTypeTextBox.Text = "0"
            End If

            If obj.PenyerahanBarangKenaPajakAmount IsNot Nothing Then
                PenyerahanBarangKenaPajakRpMultiTypeTextBox.Text = obj.PenyerahanBarangKenaPajakAmount.ToString
            Else
                PenyerahanBarangKenaPajakRpMultiTypeTextBox.Text = "0"
            End If

            If obj.PenyerahanBarangKenaPajakTotal IsNot Nothing Then
                PenyerahanBarangKenaPajakHasilMultiTypeTextBox.Text = obj.PenyerahanBarangKenaPajakTotal.ToString
            Else
                PenyerahanBarangKenaPajakHasilMultiTypeTextBox.Text = "0"
            End If

            If obj.PenyerahanJasaKenaPajakPercent IsNot Nothing Then
                PenyerahanJasaKenaPajakMultiTypeTextBox.Text = obj.PenyerahanJasaKenaPajakPercent.ToString
            Else
                PenyerahanJasaKenaPajakMultiTypeTextBox.Text = "0"
            End If

            If obj.PenyerahanJasaKenaPajakAmount IsNot Nothing Then
                PenyerahanJasaKenaPajakRpMultiTypeTextBox.Text = obj.PenyerahanJasaKenaPajakAmount.ToString
            Else
                PenyerahanJasaKenaPajakRpMultiTypeTextBox.Text = "0"
            End If

            If obj.PenyerahanJasaKenaPajakTotal IsNot Nothing Then
                PenyerahanJasaKenaPajakHasilMultiTypeTextBox.Text = obj.PenyerahanJasaKenaPajakTotal.ToString
            Else
                PenyerahanJasaKenaPajakHasilMultiTypeTextBox.Text = "0"
            End If

            If obj.KompensasiKelebihanPPNMasaPajakSebelumnya IsNot Nothing Then
                KompensasiKelebihanPPnMultyTypeTextbox.Text = obj.KompensasiKelebihanPPNMasaPajakSebelumnya.ToString
            Else
                KompensasiKelebihanPPnMultyTypeTextbox.Text = "0"
            End If

            If obj.KompensasiKelebihanPPNPembetulanSPTPPNMasaPajakValue IsNot Nothing Then
                KompensasiPembetulanSptMultyTypeTextBox.Text = obj.KompensasiKelebihanPPNPembetulanSPTPPNMasaPajakValue.ToString
            Else
                KompensasiPembetulanSptMultyTypeTextBox.Text = "0"
            End If

            ' This field and the others assigned without a fallback are copied exactly as stored.
            KompensasiPembetulanSpt2MultyTypeTextBox.Text = obj.KompensasiKelebihanPPNPembetulanSPTPPNMasaPajak

            If obj.HasilPerhitunganKembaliPajakMasukkanTelahDiKreditkan IsNot Nothing Then
                HasilPerhitunganPMMultiTypeTextBox.Text = obj.HasilPerhitunganKembaliPajakMasukkanTelahDiKreditkan.ToString
            Else
                HasilPerhitunganPMMultiTypeTextBox.Text = "0"
            End If

            If obj.TidakTerhutangPPN IsNot Nothing Then
                TidakTerutangPPNMultiTypeTextBox.Text = obj.TidakTerhutangPPN.ToString
            Else
                TidakTerutangPPNMultiTypeTextBox.Text = "0"
            End If

            If obj.PPNSetorDiMuka IsNot Nothing Then
                PPNDisetorDimukaMultyTypeTextbox.Text = obj.PPNSetorDiMuka.ToString
            Else
                PPNDisetorDimukaMultyTypeTextbox.Text = "0"
            End If

            PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.Text = obj.PPNBayarSPTDibetulkan.ToString

            JumlahPengenaaanPajakMultyTypeTextBox.Text = obj.JumlahDasarPenganaanPajakNTPN

            If obj.PajakJualBarangMewahPPNBmSetorMuka IsNot Nothing Then
                PPnBMDisetorDimukaTextBox.Text = obj.PajakJualBarangMewahPPNBmSetorMuka.ToString
            Else
                PPnBMDisetorDimukaTextBox.Text = "0"
            End If

            NamaLampiranTextBox.Text = obj.LampiranNama
            JabatanLampiranTextBox.Text = obj.LampiranJabatan

            A1CheckBox.Checked = obj.Lampiran1111A1
            A2CheckBox.Checked = obj.Lampiran1111A2
            B1CheckBox.Checked = obj.Lampiran1111B1
            B2CheckBox.Checked = obj.Lampiran1111B2
            B3CheckBox.Checked = obj.Lampiran1111B3
            ABCheckBox.Checked = obj.Lampiran1111AB


            SSPPPNTextBox.Text = obj.LampiranSSPPPNLembar.ToString
            SSPPPnBMTextBox.Text = obj.LampiranSSPPPNBmLembar.ToString

            SSPPPNCheckBox.Checked = obj.LampiranSSPPPN
            SSPPPnBMCheckBox.Checked = obj.LampiranSSPPPNBm

            NTPNMultyTypeTextBox.Text = obj.PPNKurangBayarLunasiTanggalNPTN

            ' With no stored date the picker keeps its current value, and Save later writes that
            ' value, so an empty date is stored as whatever the picker showed.
            If obj.PPNKurangBayarLunasiTanggal IsNot Nothing Then
                JumlahKurangBayarTglDateTimePicker.Value = obj.PPNKurangBayarLunasiTanggal.Value
            End If


        End If
    End Sub

    ''' <summary>
    ''' Enables or disables the four Penyerahan percent and amount boxes together to match the
    ''' checkbox; both branches produce the same result, and the Hasil total boxes are never changed
    ''' here.
    ''' </summary>
    Private Sub BagiPKPCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles BagiPKPCheckBox.CheckedChanged
        If BagiPKPCheckBox.Checked Then
            PenyerahanBarangKenaPajakMultiTypeTextBox.Enabled = BagiPKPCheckBox.Checked
            PenyerahanBarangKenaPajakRpMultiTypeTextBox.Enabled = PenyerahanBarangKenaPajakMultiTypeTextBox.Enabled

            PenyerahanJasaKenaPajakMultiTypeTextBox.Enabled = PenyerahanBarangKenaPajakMultiTypeTextBox.Enabled
            PenyerahanJasaKenaPajakRpMultiTypeTextBox.Enabled = PenyerahanBarangKenaPajakMultiTypeTextBox.Enabled
        Else
            PenyerahanBarangKenaPajakMultiTypeTextBox.Enabled = BagiPKPCheckBox.Checked
            PenyerahanBarangKenaPajakRpMultiTypeTextBox.Enabled = PenyerahanBarangKenaPajakMultiTypeTextBox.Enabled

            PenyerahanJasaKenaPajakMultiTypeTextBox.Enabled = PenyerahanBarangKenaPajakMultiTypeTextBox.Enabled
            PenyerahanJasaKenaPajakRpMultiTypeTextBox.Enabled = PenyerahanBarangKenaPajakMultiTypeTextBox.Enabled
        End If


    End Sub

    ''' <summary>
    ''' Save(False) skips the save-and-continue prompt, so a successful save closes the form with
    ''' OK.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    ''' <summary>
    ''' Only controls directly inside the form whose type is TextBox are emptied; controls inside
    ''' containers and other control types keep their text, and the grids keep their rows.
    ''' </summary>
    Private Sub ClearField()
        For Each ctrl As System.Windows.Forms.Control In Me.Controls
            If TypeOf ctrl Is TextBox Then
                ctrl.Text = ""
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets the window title from the new state; any state other than Add or Edit is titled as
    ''' View.
    ''' </summary>
    Private Sub eFakturForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "e-Faktur [Baru]"
        ElseIf e = StatusForm.Edit Then
            Me.Text = "e-Faktur [Ubah]"
        Else
            Me.Text = "e-Faktur [View]"
        End If
    End Sub

    ''' <summary>
    ''' Reacts only to clicks in the Pajak1 column, and commits the pending cell edit at once so the
    ''' bound row holds the new value without waiting for the cell to lose focus.
    ''' </summary>
    Private Sub VDataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick
        If e.ColumnIndex = Pajak1ColumnDatagrid1.Index Then
            If VDataGridView1.CurrentRow Is Nothing Then Exit Sub
            VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        Else
            Return
        End If
    End Sub
    ''' <summary>
    ''' Saves the return from the fields LoadData fills and the output and input tax lists in the two
    ''' grids. A new return takes a fresh number; an edited one is deleted and saved again in one
    ''' posting. IsNext offers a new entry afterwards.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean)
        ' Ending both grid edits first ensures a cell still being typed into is written to its row
        ' before the rows are read below.
        VDataGridView1.EndEdit()
        VDataGridView2.EndEdit()
        ' View and None states never write anything.
        If _state = StatusForm.View Or _state = StatusForm.None Then Exit Sub
        Dim obj As New EFaktur
        If _state = StatusForm.Add Then
            ' When the SPTID in the box is already taken, the user can accept a newly generated
            ' one or go back to the box; declining cancels the whole save.
            If SQL.CheckCode(DbTable.EFaktur, DbColumns.SPTID, NoSPTMultiTypeTextBox.Text) Then
                If MessageBox.ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                    NoSPTMultiTypeTextBox.Text = SQL.GenerateID(DbTable.EFaktur, DbColumns.SPTID, PrimaryColumns.StrEFakur)
                Else
                    NoSPTMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
            ' SPTNo is generated on its own and is separate from the SPTID shown to the user; it
            ' becomes the key for the return and for the numbers given to every grid row.
            obj.SPTNo = SQL.GenerateNo(DbTable.EFaktur, DbColumns.SPTNo, PrimaryColumns.StrEFakur, 10)
            obj.CreatedBy = SQL.LoginUser.UserName
            obj.CreatedOn = Now
        Else
            ' The stored record is read again before editing. If it has disappeared, the user may
            ' save it as a new record under the same SPTNo; otherwise a clone of the stored
            ' version is kept in _EditedObject for the delete step, and the stored object itself
            ' receives the form values.
            Dim cur As EFaktur = SQL.SelectObject(Of EFaktur)(DbColumns.SPTNo, _EditedObject.SPTNo, "")
            If cur Is Nothing Then
                If MessageBox.ShowReSave() <> MsgBoxResult.Yes Then Exit Sub
                Status = StatusForm.Add
                obj.SPTNo = _EditedObject.SPTNo
                obj.CreatedBy = SQL.LoginUser.UserName
                obj.CreatedOn = Now
            Else
                _EditedObject = CType(IxroRel.Objects.Reflection.Clone(cur), EFaktur)
                obj = cur
            End If
        End If

        ' Every field from here down is overwritten from the controls, so any value LoadData did
        ' not show is replaced by what the control currently holds.
        obj.SPTID = NoSPTMultiTypeTextBox.Text
        obj.SPTDate = TanggalDateTimePicker.Value
        obj.PKPName = PKPNameMultiTypeTextBox.Text
        obj.Address = AddressTextBox.Text
        obj.City = CityMultiTypeTextBox.Text
        obj.Phone = PhoneMultiTypeTextBox.Text
        obj.KLU = KLUMultiTypeTextBox.Text
        obj.BranchCode = KodeCabangMultiTypeTextBox.Text
        obj.NPWP = NPWPMultiTypeTextBox.Text
        obj.DPPPajakKeluaranDigunggung = Amount(DPPMultiTypeTextBox)
        obj.PPNPajakKeluaranDigunggung = Amount(PPNMultiTypeTextBox)
        obj.PPNBMPajakKeluaranDigunggung = Amount(PPNBMMultiTypeTextBox)
        obj.PenyerahanBarangKenaPajakPercent = Amount(PenyerahanBarangKenaPajakMultiTypeTextBox)
        obj.PenyerahanBarangKenaPajakAmount = Amount(PenyerahanBarangKenaPajakRpMultiTypeTextBox)
        obj.PenyerahanBarangKenaPajakTotal = Amount(PenyerahanBarangKenaPajakHasilMultiTypeTextBox)
        obj.PenyerahanJasaKenaPajakPercent = Amount(PenyerahanJasaKenaPajakMultiTypeTextBox)
        obj.PenyerahanJasaKenaPajakAmount = Amount(PenyerahanJasaKenaPajakRpMultiTypeTextBox)
        obj.PenyerahanJasaKenaPajakTotal = Amount(PenyerahanJasaKenaPajakHasilMultiTypeTextBox)
        obj.KompensasiKelebihanPPNMasaPajakSebelumnya = Amount(KompensasiKelebihanPPnMultyTypeTextbox)
        obj.KompensasiKelebihanPPNPembetulanSPTPPNMasaPajakValue = Amount(KompensasiPembetulanSptMultyTypeTextBox)
        obj.KompensasiKelebihanPPNPembetulanSPTPPNMasaPajak = KompensasiPembetulanSpt2MultyTypeTextBox.Text
        obj.HasilPerhitunganKembaliPajakMasukkanTelahDiKreditkan = Amount(HasilPerhitunganPMMultiTypeTextBox)
        obj.TidakTerhutangPPN = Amount(TidakTerutangPPNMultiTypeTextBox)
        obj.PPNSetorDiMuka = Amount(PPNDisetorDimukaMultyTypeTextbox)
        ' This amount falls back to 0 instead of null, so empty or non-numeric text stores 0 here
        ' while the other amounts store null.
        obj.PPNBayarSPTDibetulkan = If(Amount(PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox), 0D)
        obj.JumlahDasarPenganaanPajakNTPN = JumlahPengenaaanPajakMultyTypeTextBox.Text
        obj.PajakJualBarangMewahPPNBmSetorMuka = Amount(PPnBMDisetorDimukaTextBox)
        obj.LampiranNama = NamaLampiranTextBox.Text
        obj.LampiranJabatan = JabatanLampiranTextBox.Text
        obj.Lampiran1111A1 = A1CheckBox.Checked
        obj.Lampiran1111A2 = A2CheckBox.Checked
        obj.Lampiran1111B1 = B1CheckBox.Checked
        obj.Lampiran1111B2 = B2CheckBox.Checked
        obj.Lampiran1111B3 = B3CheckBox.Checked
        obj.Lampiran1111AB = ABCheckBox.Checked
        ' A non-numeric sheet count is stored as null rather than causing a conversion error.
        obj.LampiranSSPPPNLembar = If(IsNumeric(SSPPPNTextBox.Text), CInt(SSPPPNTextBox.Text), CType(Nothing, Integer?))
        obj.LampiranSSPPPNBmLembar = If(IsNumeric(SSPPPnBMTextBox.Text), CInt(SSPPPnBMTextBox.Text), CType(Nothing, Integer?))
        obj.LampiranSSPPPN = SSPPPNCheckBox.Checked
        obj.LampiranSSPPPNBm = SSPPPnBMCheckBox.Checked
        obj.PPNKurangBayarLunasiTanggalNPTN = NTPNMultyTypeTextBox.Text
        obj.PPNKurangBayarLunasiTanggal = JumlahKurangBayarTglDateTimePicker.Value
        obj.UpdateBy = SQL.LoginUser.UserName
        obj.UpdateOn = Now

        Dim keluaran As New List(Of PajakKeluaranInherit)
        ' If the grid's data source is not a sequence of PajakKeluaranInherit, the empty list is
        ' kept, so no rows are saved for that grid.
        If TypeOf VDataGridView1.DataSource Is IEnumerable(Of PajakKeluaranInherit) Then keluaran = CType(VDataGridView1.DataSource, IEnumerable(Of PajakKeluaranInherit)).ToList
        For Each k In keluaran
            k.SPTNo = obj.SPTNo
            ' Row numbers are the SPTNo, a dash and the 1-based list position padded to four
            ' digits: the second row becomes SPTNo followed by "-0002". Because rows are numbered
            ' again on every save, deleting a row shifts the numbers of all rows after it.
            k.EFakturPajakKeluarNo = obj.SPTNo & "-" & (keluaran.IndexOf(k) + 1).ToString("0000")
        Next
        Dim masukan As New List(Of PajakMasukanInherit)
        If TypeOf VDataGridView2.DataSource Is IEnumerable(Of PajakMasukanInherit) Then masukan = CType(VDataGridView2.DataSource, IEnumerable(Of PajakMasukanInherit)).ToList
        For Each m In masukan
            m.SPTNo = obj.SPTNo
            m.EFakturPajakMasukNo = obj.SPTNo & "-" & (masukan.IndexOf(m) + 1).ToString("0000")
        Next

        Dim oldxml As XElement = Nothing
        Dim result As Boolean
        ' A new return is saved directly. An edited one first deletes the stored version kept in
        ' _EditedObject, and AndAlso means the new version is written only if that delete
        ' succeeds.
        If _state = StatusForm.Add Then
            result = SQL.SaveEFaktur(obj, masukan, keluaran, oldxml, True)
        Else
            result = SQL.DeleteEFakturWithSP(New List(Of EFaktur) From {_EditedObject}, oldxml, False) AndAlso
                     SQL.SaveEFaktur(obj, masukan, keluaran, oldxml, False)
        End If
        If Not result Then
            MessageBox.ShowSaveFailed()
            Exit Sub
        End If
        ' Only a Save(True) call can offer to continue. On yes, the form switches to Add and
        ' clears the text boxes, but the grids keep their rows.
        If IsNext AndAlso MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
            Status = StatusForm.Add
            _EditedObject = Nothing
            ClearField()
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns the control's text as a Decimal, or Nothing when the text is missing or not numeric:
    ''' "12" gives 12D, while "" or "abc" gives Nothing.
    ''' </summary>
    Private Function Amount(ByVal tb As System.Windows.Forms.Control) As Decimal?
        If tb.Text Is Nothing OrElse Not IsNumeric(tb.Text) Then Return Nothing
        Return CDec(tb.Text)
    End Function
End Class
