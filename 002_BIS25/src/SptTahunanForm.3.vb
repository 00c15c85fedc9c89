Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors
Imports IxroRel.AdoNetOOP
Imports IxroRel.Control

Partial Public Class SPTTahunanForm
	Inherits DevExpress.XtraEditors.XtraForm

	Property EditedUserLog As ZENTAVIO.UserLog

	Public Event StatusFormChanged As StatusFormChangedEventHandler
	''' <summary>
	''' Handlers run before _state is updated, so reading Status inside a StatusFormChanged handler
	''' returns the old value; the new one comes only through the event argument. Assigning the
	''' current value again raises nothing.
	''' </summary>
	Property [Status] As StatusForm
		Set(value As StatusForm)
			If value <> _state Then
				RaiseEvent StatusFormChanged(Me, value)
			End If
			_state = value
		End Set
		Get
			Return _state
		End Get
	End Property


	Property EditedObject As ZENTAVIO.SPT

	''' <summary>
	''' Cleared whenever a row is deleted from one of the detail grids.
	''' </summary>
	Private IsOverrideable As Boolean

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

	Private Sub SPTTahunanForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

		Me.Dispose()
	End Sub

	Private Sub LoadLogData(Allobj As List(Of Object))
		If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
			' Only the first SPT in the list is shown and other object types are skipped. A null
			' or empty list, or one without an SPT, leaves the form unchanged.
			Dim obj = Allobj.OfType(Of ZENTAVIO.SPT)().FirstOrDefault()
			If obj Is Nothing Then
				Return
			End If
			LoadData(obj)
		End If
	End Sub

	Private Sub SPTTahunanForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

		' The loading status is skipped while IsInitializing is set, and is paired with the ready
		' status at the end of this method.
		If Not IsInitializing Then
			SetStatusLoading()
		End If

		SetFormIcon(Me)

		SetbuttonBackColor()
		' Only accounts whose TotalChild is 0 are loaded, so every grid built from AccountObj
		' lists accounts without children.
		AccountObj = SQL.SelectTable(Of ZENTAVIO.Account)(DbColumns.TotalChild & " = 0", -1, "")
		FixedAsset = SQL.SelectTable(Of ZENTAVIO.FixedAsset)()

		' ValueType is set to Decimal so DecimalFormat applies. A numeric format has no effect on
		' cells that hold strings.
		LebihDariColumnDatagridBatasan.ValueType = GetType(Decimal)
		LebihDariColumnDatagridBatasan.DefaultCellStyle.Format = DecimalFormat
		SampaiDenganColumnDatagridBatasan.ValueType = GetType(Decimal)
		SampaiDenganColumnDatagridBatasan.DefaultCellStyle.Format = DecimalFormat
		TarifColumnDatagridBatasan.ValueType = GetType(Decimal)
		TarifColumnDatagridBatasan.DefaultCellStyle.Format = DecimalFormat

		Akun1771iiDataGridView.AutoGenerateColumns = False
		NoAkunColumnAkun1771iiDataGridView.DataPropertyName = DbColumns.AccountNo
		NamaAkunColumnAkun1771iiDataGridView.DataPropertyName = DbColumns.AccountName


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



		' Binding fills the type combos, and the Add branch below reads their SelectedValue, so
		' this must come first. If binding raises SelectedIndexChanged, that handler uses
		' AccountObj, which is why the accounts are loaded above.
		Binding.BindAccountTypeSPTTahunan1771iToComboBox(TipeAkun1771IComboBox)
		Binding.BindAccountTypeSPTTahunan1771iiToComboBox(TipeAkun1771iiComboBox)

		If _state = StatusForm.Add Then
			DataGridViewAkunAkun1771I.DataSource = SQL.CreateAccountSPTTahunan1771i(AccountObj, CDbl(TipeAkun1771IComboBox.SelectedValue), Nothing)
			Akun1771iiDataGridView.DataSource = SQL.CreateAccountSPTTahunan1771ii(AccountObj, CDbl(TipeAkun1771iiComboBox.SelectedValue), Nothing)
			KoreksiFiskalDataGridView.DataSource = SQL.CreateKoreksiFiskal(AccountObj)
			AktivaTetapDataGridView.DataSource = SQL.CreateAktivaTetap(FixedAsset)
			' A new form number is generated only when adding. Edit and log views take it from the
			' loaded return.
			NoFormulirMultiTypeTextBox.Text = SQL.GenerateID(DbTable.SPTTahunan, DbColumns.NoFormulir, PrimaryColumns.StrSptTahunan)

		ElseIf _state = StatusForm.Edit Then
			' The return is re-read by SPTNo instead of trusting the passed object, and the fresh
			' copy replaces EditedObject. If no row matches, nothing is loaded and the Save button
			' keeps its designer state.
			Dim l = SQL.SelectObject(Of ZENTAVIO.SPT)(DbColumns.SPTNo, _EditedObject.SPTNo, "")
			If Not l Is Nothing Then
				_EditedObject = l
				LoadData(l)
				' Save depends on the user's update right for SPT, so a user without it can view
				' an existing return but not save it.
				SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.SPTTahunan, ZENTAVIO.AlriVio.Query.ObjectTypes.UserLog)
			End If
		Else
			' Log view: the return is rebuilt from the logged old object, and EditedObject is
			' cleared even when OldObject is Nothing. Save stays disabled, so this view is
			' read-only.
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



	Private Sub TipeAkun1771IComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TipeAkun1771IComboBox.SelectedIndexChanged
		' Rebuilds the account list from AccountObj for the newly chosen type and replaces the
		' grid's source, as the Add path does when the form opens.
		DataGridViewAkunAkun1771I.DataSource = SQL.CreateAccountSPTTahunan1771i(AccountObj, CDbl(TipeAkun1771IComboBox.SelectedValue), Nothing)
	End Sub




	Private Sub TahunPajakSPTRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles TahunPajakSPTRadioButton.CheckedChanged
		' The tax-year box is shown only when the tax-year option is chosen. The fiscal-year date
		' range below follows its own option the same way.
		TahunPajakMultiTypeTextBox.Visible = TahunPajakSPTRadioButton.Checked
	End Sub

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
End Class
