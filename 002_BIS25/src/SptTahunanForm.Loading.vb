' Loads an annual tax return (SPT) into the form, either as a new blank return, a stored return
' reread by its number, or the old copy saved in a user-log entry. On Load it reads the accounts
' and fixed assets into AccountObj and FixedAsset, sets up the grid columns, and then branches on
' the current status. LoadData fills the header controls and rebuilds every detail grid from rows
' selected by SPTNo through SptRows and FillRow. It also adds the stored 1771-I figures and
' account choices to datanya. Status, and in Edit mode EditedObject, must be set before the form
' loads, because Load reads _state and the object's SPTNo.
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors
Imports IxroRel.AdoNetOOP
Imports IxroRel.Control

Partial Public Class SPTTahunanForm
	Inherits DevExpress.XtraEditors.XtraForm

	''' <summary>
	''' Read only when Status is neither Add nor Edit. Its OldObject XML is turned back into
	''' objects, and the first SPT among them is shown with Save disabled.
	''' </summary>
	Property EditedUserLog As ZENTAVIO.UserLog

	''' <summary>
	''' Raised by the Status setter only when the new status differs from the current one; it
	''' carries the new value.
	''' </summary>
	Public Event StatusFormChanged As StatusFormChangedEventHandler
	Property [Status] As StatusForm
		Set(value As StatusForm)
			' The event fires before _state changes, so a handler reading Status still sees the
			' old status while its argument holds the new one. Setting the same status again
			' raises nothing.
			If value <> _state Then
				RaiseEvent StatusFormChanged(Me, value)
			End If
			_state = value
		End Set
		Get
			Return _state
		End Get
	End Property


	''' <summary>
	''' In Edit mode its SPTNo must be set before the form loads. Load then replaces it with the
	''' freshly read record, and the log view sets it to Nothing.
	''' </summary>
	Property EditedObject As ZENTAVIO.SPT

	''' <summary>
	''' Cleared whenever a row is deleted from one of the detail grids.
	''' </summary>
	Private IsOverrideable As Boolean

	''' <summary>
	''' Paints the tool strip, Close, Save and the navigation buttons of the 1771-I and 1771-II
	''' pages with the main window's theme colour. A theme change made after Load needs another
	''' call.
	''' </summary>
	Public Sub SetbuttonBackColor()
		VToolStrip1.BackColor = MainForm.ThemeColor
		CloseButton.BackColor = MainForm.ThemeColor
		SaveButton.BackColor = MainForm.ThemeColor
		KananButton1771i.BackColor = MainForm.ThemeColor
		KiriButton1771i.BackColor = MainForm.ThemeColor
		KanakKananButton1771i.BackColor = MainForm.ThemeColor
		KiriKiriButton1771i.BackColor = MainForm.ThemeColor
		Kanan1771iiButton.BackColor = MainForm.ThemeColor
		Kiri1771iiButton.BackColor = MainForm.ThemeColor
		KananKanan1771iiButton.BackColor = MainForm.ThemeColor
		KiriKiri1771iiButton.BackColor = MainForm.ThemeColor
	End Sub

	''' <summary>
	''' Disposes the form as soon as it closes, so a closed instance cannot be shown again and each
	''' opening needs a new form.
	''' </summary>
	Private Sub SPTTahunanForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

		Me.Dispose()
	End Sub

	''' <summary>
	''' An empty list or Nothing leaves the form untouched, and so does a list holding no SPT.
	''' OfType skips every other object in the log entry.
	''' </summary>
	Private Sub LoadLogData(Allobj As List(Of Object))
		If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
			Dim obj = Allobj.OfType(Of ZENTAVIO.SPT)().FirstOrDefault()
			If obj Is Nothing Then
				Return
			End If
			LoadData(obj)
		End If
	End Sub

	''' <summary>
	''' Order matters here: accounts and fixed assets are read first, because the combo handlers,
	''' the grid builders and LoadData all work from AccountObj and FixedAsset. Columns are typed
	''' before any rows are added.
	''' </summary>
	Private Sub SPTTahunanForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

		' The loading and ready status calls are skipped while IsInitializing is set.
		If Not IsInitializing Then
			SetStatusLoading()
		End If

		SetFormIcon(Me)

		SetbuttonBackColor()
		' Keeps only rows whose TotalChild column is zero. They feed the account grids and
		' LoadData's name lookups, so an account outside this list shows an empty name there.
		AccountObj = SQL.SelectTable(Of ZENTAVIO.Account)(DbColumns.TotalChild & " = 0", -1, "")
		FixedAsset = SQL.SelectTable(Of ZENTAVIO.FixedAsset)()

		' Typing unbound columns as Decimal makes typed text parse as numbers, so DecimalFormat
		' can apply to how they are shown.
		LebihDariColumnDatagridBatasan.ValueType = GetType(Decimal)
		LebihDariColumnDatagridBatasan.DefaultCellStyle.Format = DecimalFormat
		SampaiDenganColumnDatagridBatasan.ValueType = GetType(Decimal)
		SampaiDenganColumnDatagridBatasan.DefaultCellStyle.Format = DecimalFormat
		TarifColumnDatagridBatasan.ValueType = GetType(Decimal)
		TarifColumnDatagridBatasan.DefaultCellStyle.Format = DecimalFormat

		' AutoGenerateColumns is off so the bound list fills only the designed columns, matched
		' through DataPropertyName.
		Akun1771iiDataGridView.AutoGenerateColumns = False
		NoAkunColumnAkun1771iiDataGridView.DataPropertyName = DbColumns.AccountNo
		NamaAkunColumnAkun1771iiDataGridView.DataPropertyName = DbColumns.AccountName


		' The voucher date column is typed as Date so MySettings.DateFormat governs its display.
		TglBuktiColumnKreditPajakdalamNegeriDataGridView.ValueType = GetType(Date)
		TglBuktiColumnKreditPajakdalamNegeriDataGridView.DefaultCellStyle.Format = MySettings.DateFormat
		RupiahColumnKreditPajakdalamNegeriDataGridView.ValueType = GetType(Decimal)
		RupiahColumnKreditPajakdalamNegeriDataGridView.DefaultCellStyle.Format = DecimalFormat
		PajakPenghColumnKreditPajakdalamNegeriDataGridView.ValueType = GetType(Decimal)
		PajakPenghColumnKreditPajakdalamNegeriDataGridView.DefaultCellStyle.Format = DecimalFormat

		PPhColumnPPhFinalDataGridView.ValueType = GetType(Decimal)
		PPhColumnPPhFinalDataGridView.DefaultCellStyle.Format = DecimalFormat
		TarifPersenColumnPPhFinalDataGridView.ValueType = GetType(Decimal)
		TarifPersenColumnPPhFinalDataGridView.DefaultCellStyle.Format = DecimalFormat
		DasarPajakColumnPPhFinalDataGridView.ValueType = GetType(Decimal)
		DasarPajakColumnPPhFinalDataGridView.DefaultCellStyle.Format = DecimalFormat

		PenghBrutoColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView.ValueType = GetType(Decimal)
		PenghBrutoColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView.DefaultCellStyle.Format = DecimalFormat

		ModalDisektorColumnDaftarPemegangSahamDataGridView.ValueType = GetType(Decimal)
		ModalDisektorColumnDaftarPemegangSahamDataGridView.DefaultCellStyle.Format = DecimalFormat
		ModalColumnDaftarPenyertaanModalDataGridView.ValueType = GetType(Decimal)
		ModalColumnDaftarPenyertaanModalDataGridView.DefaultCellStyle.Format = DecimalFormat

		PinjamanDisektorColumnDaftarUtangDariPemegangDataGridView.ValueType = GetType(Decimal)
		PinjamanDisektorColumnDaftarUtangDariPemegangDataGridView.DefaultCellStyle.Format = DecimalFormat
		PinjamanColumnDaftarPiutangPemegangSahamDataGridView.ValueType = GetType(Decimal)
		PinjamanColumnDaftarPiutangPemegangSahamDataGridView.DefaultCellStyle.Format = DecimalFormat

		RupiahColumnDataGridView1771.ValueType = GetType(Decimal)
		RupiahColumnDataGridView1771.DefaultCellStyle.Format = DecimalFormat

		DataGridViewAkunAkun1771I.AutoGenerateColumns = False
		NoAkunColumnDataGridViewAkunAkun1771I.DataPropertyName = DbColumns.AccountNo
		NamaAkunColumnDataGridViewAkunAkun1771I.DataPropertyName = DbColumns.AccountName

		KoreksiFiskalDataGridView.AutoGenerateColumns = False
		NoAkunColumnKoreksiFiskalDataGridView.DataPropertyName = DbColumns.AccountNo
		NamaAkunColumnKoreksiFiskalDataGridView.DataPropertyName = DbColumns.AccountName
		SaldoAkuntansiColumnKoreksiFiskalDataGridView.DataPropertyName = DbColumns.Balance
		KoreksiFiskalColumnKoreksiFiskalDataGridView.DataPropertyName = DbColumns.KoreksiFiskal
		SaldoFiskalColumnKoreksiFiskalDataGridView.DataPropertyName = DbColumns.SaldoFiskal

		SaldoFiskalColumnKoreksiFiskalDataGridView.ValueType = GetType(Decimal)
		SaldoFiskalColumnKoreksiFiskalDataGridView.DefaultCellStyle.Format = DecimalFormat
		KoreksiFiskalColumnKoreksiFiskalDataGridView.ValueType = GetType(Decimal)
		KoreksiFiskalColumnKoreksiFiskalDataGridView.DefaultCellStyle.Format = DecimalFormat
		SaldoAkuntansiColumnKoreksiFiskalDataGridView.ValueType = GetType(Decimal)
		SaldoAkuntansiColumnKoreksiFiskalDataGridView.DefaultCellStyle.Format = DecimalFormat

		AktivaTetapDataGridView.AutoGenerateColumns = False
		NoAktivaColumnAktivaTetapDataGridView.DataPropertyName = DbColumns.FixedAssetNo
		PersenDiperbolehkanColumnAktivaTetapDataGridView.DataPropertyName = DbColumns.PercentageDiPerbolehkan
		NamaAktivaColumnAktivaTetapDataGridView.DataPropertyName = DbColumns.FixedAssetName



		' The combo boxes are bound before the Add branch reads their SelectedValue. CDbl turns a
		' Nothing selection into 0.
		Binding.BindAccountTypeSPTTahunan1771iToComboBox(TipeAkun1771IComboBox)
		Binding.BindAccountTypeSPTTahunan1771iiToComboBox(TipeAkun1771iiComboBox)

		' Load branches on the raw _state, so a status set after the form is shown has no effect
		' on what is loaded.
		If _state = StatusForm.Add Then
			' A new return starts from grids built out of the loaded accounts and assets, plus the
			' next form number generated for the SPT table.
			DataGridViewAkunAkun1771I.DataSource = SQL.CreateAccountSPTTahunan1771i(AccountObj, CDbl(TipeAkun1771IComboBox.SelectedValue), Nothing)
			Akun1771iiDataGridView.DataSource = SQL.CreateAccountSPTTahunan1771ii(AccountObj, CDbl(TipeAkun1771iiComboBox.SelectedValue), Nothing)
			KoreksiFiskalDataGridView.DataSource = SQL.CreateKoreksiFiskal(AccountObj)
			AktivaTetapDataGridView.DataSource = SQL.CreateAktivaTetap(FixedAsset)
			NoFormulirMultiTypeTextBox.Text = SQL.GenerateID(DbTable.SPTTahunan, DbColumns.NoFormulir, PrimaryColumns.StrSptTahunan)

		ElseIf _state = StatusForm.Edit Then
			' Rereads the record by SPTNo so the form shows the stored version. If none is found,
			' the form stays blank and EditedObject keeps the object that was passed in.
			Dim l = SQL.SelectObject(Of ZENTAVIO.SPT)(DbColumns.SPTNo, _EditedObject.SPTNo, "")
			If Not l Is Nothing Then
				_EditedObject = l
				LoadData(l)
				SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.SPTTahunan, ZENTAVIO.AlriVio.Query.ObjectTypes.UserLog)
			End If
		Else
			' Any other status only shows a logged old copy: the XML is deserialized with ListType
			' and Save is turned off. A log entry without OldObject shows nothing.
			If EditedUserLog IsNot Nothing Then
				Dim objs As List(Of Object) = Nothing
				If EditedUserLog.OldObject IsNot Nothing Then
					objs = SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString(), ListType)
					LoadLogData(objs)
				End If
				_EditedObject = Nothing
			End If
			SaveButton.Enabled = False
		End If
		If Not IsInitializing Then
			SetStatusReady()
		End If
	End Sub



	''' <summary>
	''' Changing the 1771-I account type rebuilds that account grid from AccountObj, replacing the
	''' rows shown before.
	''' </summary>
	Private Sub TipeAkun1771IComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TipeAkun1771IComboBox.SelectedIndexChanged
		DataGridViewAkunAkun1771I.DataSource = SQL.CreateAccountSPTTahunan1771i(AccountObj, CDbl(TipeAkun1771IComboBox.SelectedValue), Nothing)
	End Sub




	''' <summary>
	''' The tax-year box is visible only while its radio is checked; LoadData checks this radio when
	''' TahunPajak is nonzero.
	''' </summary>
	Private Sub TahunPajakSPTRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles TahunPajakSPTRadioButton.CheckedChanged
		TahunPajakMultiTypeTextBox.Visible = TahunPajakSPTRadioButton.Checked
	End Sub

	''' <summary>
	''' The book-year date range and its label are visible only while the book-year radio is
	''' checked.
	''' </summary>
	Private Sub TahunBukuSPTRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles TahunBukuSPTRadioButton.CheckedChanged
		TahunBukuDariDateTimePicker.Visible = TahunBukuSPTRadioButton.Checked
		TahunBukuKeDateTimePicker.Visible = TahunBukuSPTRadioButton.Checked
		SampaiDenganLabel.Visible = TahunBukuSPTRadioButton.Checked
	End Sub

	Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
		Close()
	End Sub

	Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
		Save(False)
	End Sub
	''' <summary>
	''' Shows a stored return: the header, each attachment grid and the fiscal correction and fixed-asset
	''' lists, as Save writes them. Save follows the update right.
	''' </summary>
	Private Sub LoadData(obj As ZENTAVIO.SPT)
		SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.SPTTahunan, ZENTAVIO.AlriVio.Query.ObjectTypes.UserLog)
		NoFormulirMultiTypeTextBox.Text = obj.NoFormulir
		TanggalDateTimePicker.Value = obj.TanggalFormulir
		' Zero means no tax year. For example, TahunPajak 0 gives an empty box and checks the
		' book-year radio, while any other number is shown and checks the tax-year radio.
		TahunPajakMultiTypeTextBox.Text = If(obj.TahunPajak = 0, "", obj.TahunPajak.ToString)
		TahunPajakSPTRadioButton.Checked = obj.TahunPajak <> 0
		TahunBukuSPTRadioButton.Checked = obj.TahunPajak = 0
		TahunBukuDariDateTimePicker.Value = obj.FromDate
		TahunBukuKeDateTimePicker.Value = obj.ToDate
		NamaWajibPajakMultiTypeTextBox.Text = obj.NamaWajiibPajak
		AlamatMultiTypeTextBox.Text = obj.Alamat
		KelurahanKecamatanMultiTypeTextBox.Text = obj.KelurahanKecamatan
		KotaMultiTypeTextBox.Text = obj.City
		' A stored postal code of 0 shows as an empty box rather than "0".
		KodePosMultiTypeTextBox.Text = If(obj.KodePOS = 0, "", obj.KodePOS.ToString)
		NoTelponMultiTypeTextBox.Text = obj.Phone
		NoFaksimiliMultiTypeTextBox.Text = obj.Fax
		NegaraMultiTypeTextBox.Text = obj.CountryName
		JenisUsahaMultiTypeTextBox.Text = obj.Business
		KLUMultiTypeTextBox.Text = obj.KLU
		NamaKantorAkuntanPublikMultiTypeTextBox.Text = obj.NamaKantorAkuntanPublik
		NamaKantorAkuntanPublikNPWPMultiTypeTextBox.Text = obj.NamaKantorAkuntanPublikNPWP
		NamaAkuntanPublikMultiTypeTextBox.Text = obj.NamaAkuntanPublik
		NamaAkuntanPublikNPWPMultiTypeTextBox.Text = obj.NamaAkuntanPublikNPWP
		NamaKantorKonsultanPajakMultiTypeTextBox.Text = obj.NamaKantorKonsultanPajak
		NamaKantorKonsultanPajakNPWPMultiTypeTextBox.Text = obj.NamaKantorKonsultanPajakNPWP
		NamaKonsultanPublikMultiTypeTextBox.Text = obj.NamaKonsultanPajak
		NamaKonsultanPublikNPWPMultiTypeTextBox.Text = obj.NamaKonsultanPajakNPWP
		' Each radio is set from a comparison with the stored enum, so a value that matches none
		' of them leaves the whole group unchecked.
		PembukuanDiauditRadioButton.Checked = obj.PembukuanType = EnumSPTTahunanPemeriksa.Diaudit
		PembukuanTidakDiauditRadioButton.Checked = obj.PembukuanType = EnumSPTTahunanPemeriksa.TidakDiaudit
		OpiniWajarTanpaPengecualianRadioButton.Checked = obj.OpiniAkuntan = EnumSPTTahunanPemeriksa.WajarTanpaPengecualian
		OpiniWajarDngnPengecualianRadioButton.Checked = obj.OpiniAkuntan = EnumSPTTahunanPemeriksa.WajarDngnPengecualian
		OpiniTdakWajarRadioButton.Checked = obj.OpiniAkuntan = EnumSPTTahunanPemeriksa.OpiniTdakWajar
		OpiniTdakAdaOpiniRadioButton.Checked = obj.OpiniAkuntan = EnumSPTTahunanPemeriksa.TidakAdaOpini
		UndangUndangNoMultiTypeTextBox.Text = obj.UndangUndangNo
		TentangMultiTypeTextBox.Text = obj.Tentang
		PasalMultiTypeTextBox.Text = obj.Pasal
		AyatMultiTypeTextBox.Text = obj.Ayat
		PendapatanSebelumPajak3MultiTypeTextBox.Text = obj.PendapatanSebelumPajak.ToString
		KompensasiKerugianMultiTypeTextBox.Text = obj.KompensasiKeuangan.ToString
		PenghasilanKenaPajakMultiTypeTextBox.Text = obj.PenghasilanKenaPajak.ToString
		PPhYgTerutangMultiTypeTextBox.Text = obj.PPHTerhutang.ToString
		PengembalianPenguranganKreditPajakMultiTypeTextBox.Text = obj.PengembalianPenguranganKreditPajak.ToString
		JumlahPPhYgTerutangMultiTypeTextBox.Text = obj.JumlahPPHTerhutang.ToString

		' SPTNo links every detail table to this return. Each grid is cleared before it is filled,
		' so reloading does not double its rows.
		Dim no As String = obj.SPTNo
		BatasanPenghasilanKenaPajakDataGridView.Rows.Clear()
		' Rows are sorted by each table's own row key, so the grid order follows the keys whatever
		' order the query returns.
		For Each x In SptRows(Of ZENTAVIO.SPTBatasanPenghasilanKenaPajak)(no).OrderBy(Function(r) r.SPTBatasanPenghasilanKenaPajakNo)
			FillRow(BatasanPenghasilanKenaPajakDataGridView, {LebihDariColumnDatagridBatasan, SampaiDenganColumnDatagridBatasan, TarifColumnDatagridBatasan}, {x.LebihDari, x.SampaiDengan, x.Tarif})
		Next
		DaftarPenyertaanModalDataGridView.Rows.Clear()
		For Each x In SptRows(Of ZENTAVIO.SPT1771VIBagianA)(no).OrderBy(Function(r) r.SPT1771VIBagianANo)
			' Save reads the name through the shareholder grid's column index, so it is written there.
			FillRow(DaftarPenyertaanModalDataGridView, {NoColumnDaftarPenyertaanModalDataGridView, NamaDanAlamatColumnDaftarPemegangSahamDataGridView, NPWPColumnDaftarPenyertaanModalDataGridView, ModalColumnDaftarPenyertaanModalDataGridView, PersenColumnDaftarPenyertaanModalDataGridView},
					{x.No, x.NamaDanAlamat, x.NPWP, x.Modal, x.Percentage})
		Next
		DaftarUtangDariPemegangDataGridView.Rows.Clear()
		For Each x In SptRows(Of ZENTAVIO.SPT1771VIBagianB)(no).OrderBy(Function(r) r.SPT1771VIBagianBNo)
			Dim idx As Integer = FillRow(DaftarUtangDariPemegangDataGridView, {NoColumnDaftarUtangDariPemegangDataGridView, NamaDanAlamatColumnDaftarUtangDariPemegangDataGridView, NPWPColumnDaftarUtangDariPemegangDataGridView, PinjamanDisektorColumnDaftarUtangDariPemegangDataGridView, TahunColumnDaftarUtangDariPemegangDataGridView, BungaThColumnDaftarUtangDariPemegangDataGridView},
					{x.No, x.NamaDanAlamat, x.NPWP, x.Pinjaman, x.Tahun, x.BungaPerTahun})
			' Save reads the interest through the receivables grid's column index.
			DaftarUtangDariPemegangDataGridView.Rows(idx).Cells(BungaColumnDaftarPiutangPemegangSahamDataGridView.Index).Value = x.BungaPerTahun
		Next
		DaftarPiutangPemegangSahamDataGridView.Rows.Clear()
		For Each x In SptRows(Of ZENTAVIO.SPT1771VIBagianC)(no).OrderBy(Function(r) r.SPT1771VIBagianCNo)
			FillRow(DaftarPiutangPemegangSahamDataGridView, {NoColumnDaftarPiutangPemegangSahamDataGridView, NAmaDanAlamatColumnDaftarPiutangPemegangSahamDataGridView, NPWPColumnDaftarPiutangPemegangSahamDataGridView, PinjamanColumnDaftarPiutangPemegangSahamDataGridView, TahunColumnDaftarPiutangPemegangSahamDataGridView},
					{x.No, x.NamaDanAlamat, x.NPWP, x.Pinjaman, x.Tahun})
		Next
		DaftarPemegangSahamDataGridView.Rows.Clear()
		For Each x In SptRows(Of ZENTAVIO.SPT1771VBagianA)(no).OrderBy(Function(r) r.SPT1771VBagianANo)
			FillRow(DaftarPemegangSahamDataGridView, {NoColumnDaftarPemegangSahamDataGridView, NamaDanAlamatColumnDaftarPemegangSahamDataGridView, NPWPColumnDaftarPemegangSahamDataGridView, ModalDisektorColumnDaftarPemegangSahamDataGridView, PersenColumnDaftarPemegangSahamDataGridView, DividenColumnDaftarPemegangSahamDataGridView},
					{x.No, x.NamaDanAlamat, x.NPWP, x.ModalDiSetor, x.Percentage, x.Dividen})
		Next
		DaftarSusunanPengurusDataGridView.Rows.Clear()
		For Each x In SptRows(Of ZENTAVIO.SPT1771VBagianB)(no).OrderBy(Function(r) r.SPT1771VBagianBNo)
			FillRow(DaftarSusunanPengurusDataGridView, {NoColumnDaftarSusunanPengurusDataGridView, NamaDanAlamatColumnDaftarSusunanPengurusDataGridView, NPWPColumnDaftarSusunanPengurusDataGridView, JabatanColumnDaftarSusunanPengurusDataGridView},
					{x.No, x.NamaDanAlamat, x.NPWP, x.Jabatan})
		Next
		PPhFinalDataGridView.Rows.Clear()
		For Each x In SptRows(Of ZENTAVIO.SPT1771IVBagianA)(no).OrderBy(Function(r) r.SPT1771IVBagianANo)
			FillRow(PPhFinalDataGridView, {NoColumnPPhFinalDataGridView, JenisPenghasilanColumnPPhFinalDataGridView, DasarPajakColumnPPhFinalDataGridView, TarifPersenColumnPPhFinalDataGridView, PPhColumnPPhFinalDataGridView},
					{x.No, x.JenisPenghasilan, x.DasarPajak, x.Tarif, x.PPH})
		Next
		PenghasilanYgTdkTrmsukObjekPajakDataGridView.Rows.Clear()
		For Each x In SptRows(Of ZENTAVIO.SPT1771IVBagianB)(no).OrderBy(Function(r) r.fgv)
			FillRow(PenghasilanYgTdkTrmsukObjekPajakDataGridView, {NoColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView, JenisPenghasilanColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView, PenghBrutoColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView},
					{x.No, x.JenisPenghasilan, x.PenghasilanBruto})
		Next
		KreditPajakdalamNegeriDataGridView.Rows.Clear()
		For Each x In SptRows(Of ZENTAVIO.SPT1771III)(no).OrderBy(Function(r) r.SPTP1771IIINo)
			FillRow(KreditPajakdalamNegeriDataGridView, {NoColumnKreditPajakdalamNegeriDataGridView, NamadanNPWPColumnKreditPajakdalamNegeriDataGridView, JenisPenghColumnKreditPajakdalamNegeriDataGridView, RupiahColumnKreditPajakdalamNegeriDataGridView, PajakPenghColumnKreditPajakdalamNegeriDataGridView, NomorBuktiColumnKreditPajakdalamNegeriDataGridView},
					{x.No, x.NamaDanNPWP, x.JenisPenghasilan, x.Jumlah, x.PajakPenghasilan, x.NomorBukti})
		Next

		' Each 1771-I row keeps its own settings; the boxes show the first row's, and the 1771-II settings, stored on every row.
		Dim l1771I = SptRows(Of ZENTAVIO.SPT1771I)(no).OrderBy(Function(r) r.SPT1771INo).ToList
		DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Rows.Clear()
		For Each x In l1771I
			Dim idx As Integer = FillRow(DataGridViewPERHITUNGANPENGHASILANNETOFISKAL, {NoColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL, UraianColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL, Kosong2ColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL},
					{x.No, x.Uraian, x.SubNo})
			' The row's stored figure and settings, kept as Perhitungan1771I and Simpan1771I keep them, so RowEnter shows
			' them and Print and Save give them back until the row is worked out again.
			datanya.Add(New ZENTAVIO.SPT1771I With {.No = Kunci1771I(idx), .Nilai = x.Nilai, .KondisiNilai = x.KondisiNilai, .SelisihPenyusutan = x.SelisihPenyusutan,
					.AtauBarisDiIsiNilai = x.AtauBarisDiIsiNilai, .AtauBarisDiIsiNilaiValue = x.AtauBarisDiIsiNilaiValue, .TotalNilaiBarisDikali = x.TotalNilaiBarisDikali})
		Next
		' With no stored 1771-I rows, the settings boxes keep their current values. KondisiNilai
		' Besar0 selects index 0 and any other value selects 1; SelisihPenyusutan Penyusutan
		' selects 0 and anything else selects 1.
		If l1771I.Count > 0 Then
			KondisiNilaiComboBox1771i.SelectedIndex = If(l1771I(0).KondisiNilai = EnumKondisiSelisihFiskal.Besar0, 0, 1)
			SelisihPenyusulanAmortisasiFiskalComboBox1771i.SelectedIndex = If(l1771I(0).SelisihPenyusutan = EnumKondisiSelisihFiskal.Penyusutan, 0, 1)
			AtauBarisIniDiisiDngnNilaiCheckBox1771i.Checked = l1771I(0).AtauBarisDiIsiNilai
			AtauBaris1771IMultiTypeTextBox.Text = l1771I(0).AtauBarisDiIsiNilaiValue.ToString
			TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.Text = l1771I(0).TotalNilaiBarisDikali.ToString
		End If
		DataGridViewAkunAkun21771i.Rows.Clear()
		' Every stored account is kept in datanya for its fiscal row, but only those of the row at
		' barisTag are put in the visible grid.
		For Each x In SptRows(Of ZENTAVIO.SPT1771IAccount)(no).OrderBy(Function(r) r.SPT1771INo)
			Dim accNo As String = x.AccountNo
			' The name is looked up in AccountObj; an account that is absent from it shows an
			' empty name.
			Dim acc = AccountObj.FirstOrDefault(Function(a) a.AccountNo = accNo)
			' The fiscal row it was chosen for: the stored row whose SPT1771INo it carries, as Save writes it.
			Dim rowNo As String = x.SPT1771INo
			' FindIndex gives the position in the sorted 1771-I list. For account 1100 on the
			' third stored row, baris is 2 and the key becomes "11002". With no matching row,
			' baris is -1 and the key becomes "1100-1".
			Dim baris As Integer = l1771I.FindIndex(Function(r) r.SPT1771INo = rowNo)
			If baris = barisTag Then FillRow(DataGridViewAkunAkun21771i, {NoAkunDataGridViewAkunAkun21771i, NamaAkunDataGridViewAkunAkun21771i}, {x.AccountNo, If(acc Is Nothing, "", acc.AccountName)})
			' Its stored name and balance, on its row's key as KananButton1771i adds a chosen account.
			datanya.Add(New ZENTAVIO.SPT1771IAccount With {.AccountNo = accNo & baris.ToString, .AccName = x.AccName, .AccValue = x.AccValue})
		Next
		Dim l1771II = SptRows(Of ZENTAVIO.SPT1771II)(no).OrderBy(Function(r) r.SPT1771IINo).ToList
		PerincianHargaPokokDataGridView.Rows.Clear()
		For Each x In l1771II
			FillRow(PerincianHargaPokokDataGridView, {NoColumnPerincianHargaPokokDataGridView, UraianColumnPerincianHargaPokokDataGridView}, {x.No, x.Uraian})
		Next
		' As with 1771-I, the 1771-II boxes take the first stored row's values and keep their
		' contents when no row exists.
		If l1771II.Count > 0 Then
			AtauBarisIniDisiNilaiChechkBox1771ii.Checked = l1771II(0).AtauBarisDiIsiNilai
			HargaPokokPenjualan1771iiMultiTypeTextBox.Text = l1771II(0).HargaPokokPenjualan.ToString
			Beban1771iiMultiTypeTextBox.Text = l1771II(0).Beban.ToString
			BebanLainLain1771iiMultiTypeTextBox.Text = l1771II(0).BebanLainLain.ToString
		End If
		Akun21771iiDataGridView.Rows.Clear()
		' Every stored 1771-II account is shown, unlike 1771-I, where the grid shows only the
		' current row's accounts.
		For Each x In SptRows(Of ZENTAVIO.SPT1771IIAccount)(no).OrderBy(Function(r) r.SPT1771IINo)
			Dim accNo As String = x.AccountNo
			Dim acc = AccountObj.FirstOrDefault(Function(a) a.AccountNo = accNo)
			FillRow(Akun21771iiDataGridView, {NoAkunColumnAkun21771iiDataGridView, NamaAkunColumnAkun21771iiDataGridView}, {x.AccountNo, If(acc Is Nothing, "", acc.AccountName)})
		Next
		DataGridView1771.Rows.Clear()
		' SubNo, TypeNo and TypeName go into the three spare columns of the 1771 grid.
		For Each x In SptRows(Of ZENTAVIO.SPT1771)(no).OrderBy(Function(r) r.SPT1771No)
			FillRow(DataGridView1771, {NoColumnDataGridView1771, UraianColumnDataGridView1771, KosongColumnDataGridView1771, Kosong2ColumnDataGridView1771, Kosong3ColumnDataGridView1771},
					{x.No, x.Uraian, x.SubNo, x.TypeNo, x.TypeName})
		Next

		' The correction and fixed-asset lists are built from the accounts and assets, then given the
		' stored fiscal balances and allowed percentages.
		Dim koreksi = SptRows(Of ZENTAVIO.SPTKoreksiFiskal)(no)
		KoreksiFiskalDataGridView.DataSource = SQL.CreateKoreksiFiskal(AccountObj)
		' Rows whose account has a stored correction get its SaldoFiskal; other rows keep the
		' builder's value. Stored corrections for accounts no longer in AccountObj have no row and
		' are dropped.
		For Each row As DataGridViewRow In KoreksiFiskalDataGridView.Rows
			Dim accNo As String = CStr(row.Cells(NoAkunColumnKoreksiFiskalDataGridView.Index).Value)
			Dim k = koreksi.FirstOrDefault(Function(x) x.AccountNo = accNo)
			If k IsNot Nothing Then row.Cells(SaldoFiskalColumnKoreksiFiskalDataGridView.Index).Value = k.SaldoFiskal
		Next
		Dim aktiva = SptRows(Of ZENTAVIO.SPTAktivaTetap)(no)
		AktivaTetapDataGridView.DataSource = SQL.CreateAktivaTetap(FixedAsset)
		' Fixed assets are matched by number in the same way. Unmatched assets keep the builder's
		' percentage, and stored assets missing from FixedAsset are dropped.
		For Each row As DataGridViewRow In AktivaTetapDataGridView.Rows
			Dim faNo As String = CStr(row.Cells(NoAktivaColumnAktivaTetapDataGridView.Index).Value)
			Dim a = aktiva.FirstOrDefault(Function(x) x.FixedAssetNo = faNo)
			If a IsNot Nothing Then row.Cells(PersenDiperbolehkanColumnAktivaTetapDataGridView.Index).Value = a.PercentageDiPerbolehkan
		Next
	End Sub

	''' <summary>
	''' Selects every row of table T that belongs to one return, passing SPTNo as a separate
	''' parameter for the {0} placeholder.
	''' </summary>
	Private Function SptRows(Of T As {New, Class})(ByVal SPTNo As String) As List(Of T)
		Return SQL.SelectTable(Of T)(DbColumns.SPTNo & "={0}", New Object() {SPTNo})
	End Function

	''' <summary>
	''' Adds a row to the grid and writes the values into the given columns, in order.
	''' </summary>
	Private Function FillRow(ByVal grid As DataGridView, ByVal columns As DataGridViewColumn(), ByVal values As Object()) As Integer
		' Rows.Add works only on a grid without a DataSource, so the grids filled through here are
		' never bound. The returned index lets callers write more cells afterwards, as LoadData
		' does for the interest column.
		Dim idx As Integer = grid.Rows.Add()
		' The values are read at the same positions as the columns, so the values array needs at
		' least as many items as the columns array; any extra values are ignored.
		For i As Integer = 0 To columns.Length - 1
			grid.Rows(idx).Cells(columns(i).Index).Value = values(i)
		Next
		Return idx
	End Function
End Class
