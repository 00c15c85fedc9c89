Partial Class SPTTahunanForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SPTTahunanForm))
        Me.PenghasilanKenaPajakMultiTypeTextBox.Reformat = True
        CType(Me.PenghasilanKenaPajakMultiTypeTextBox, IxroRel.Control.VTextbox).ShowErrorProvider = False
        Me.PenghasilanKenaPajakMultiTypeTextBox.Size = New System.Drawing.Size(125, 21)
        Me.PenghasilanKenaPajakMultiTypeTextBox.TabIndex = 53
        Me.PenghasilanKenaPajakMultiTypeTextBox.Text = "0"
        Me.PenghasilanKenaPajakMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PenghasilanKenaPajakMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        CType(Me.PPhYgTerutangMultiTypeTextBox, IxroRel.Control.VTextbox).AcceptButton = Nothing
        CType(Me.PPhYgTerutangMultiTypeTextBox, IxroRel.Control.VTextbox).AllowTextEmpty = False
        Me.PPhYgTerutangMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PPhYgTerutangMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        CType(Me.PPhYgTerutangMultiTypeTextBox, IxroRel.Control.VTextbox).CancelButton = Nothing
        CType(Me.PPhYgTerutangMultiTypeTextBox, IxroRel.Control.VTextbox).CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        CType(Me.PPhYgTerutangMultiTypeTextBox, IxroRel.Control.VTextbox).CueForeColor = System.Drawing.SystemColors.ActiveBorder
        CType(Me.PPhYgTerutangMultiTypeTextBox, IxroRel.Control.VTextbox).CueText = ""
        Me.PPhYgTerutangMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        CType(Me.PPhYgTerutangMultiTypeTextBox, IxroRel.Control.VTextbox).DefaultValue = ""
        Me.PPhYgTerutangMultiTypeTextBox.Enabled = False
        CType(Me.PPhYgTerutangMultiTypeTextBox, IxroRel.Control.VTextbox).FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PPhYgTerutangMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PPhYgTerutangMultiTypeTextBox.Location = New System.Drawing.Point(609, 298)
        Me.PPhYgTerutangMultiTypeTextBox.MaxLength = 100
        CType(Me.PPhYgTerutangMultiTypeTextBox, IxroRel.Control.VTextbox).MessageBoxTitle = ""
        CType(Me.PPhYgTerutangMultiTypeTextBox, IxroRel.Control.VTextbox).MustFill = False
        Me.PPhYgTerutangMultiTypeTextBox.Name = "PPhYgTerutangMultiTypeTextBox"
        Me.PPhYgTerutangMultiTypeTextBox.Reformat = True
        CType(Me.PPhYgTerutangMultiTypeTextBox, IxroRel.Control.VTextbox).ShowErrorProvider = False
        Me.PPhYgTerutangMultiTypeTextBox.Size = New System.Drawing.Size(125, 21)
        Me.PPhYgTerutangMultiTypeTextBox.TabIndex = 52
        Me.PPhYgTerutangMultiTypeTextBox.Text = "0"
        Me.PPhYgTerutangMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PPhYgTerutangMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        CType(Me.PendapatanSebelumPajak3MultiTypeTextBox, IxroRel.Control.VTextbox).AcceptButton = Nothing
        CType(Me.PendapatanSebelumPajak3MultiTypeTextBox, IxroRel.Control.VTextbox).AllowTextEmpty = False
        Me.PendapatanSebelumPajak3MultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PendapatanSebelumPajak3MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        CType(Me.PendapatanSebelumPajak3MultiTypeTextBox, IxroRel.Control.VTextbox).CancelButton = Nothing
        CType(Me.PendapatanSebelumPajak3MultiTypeTextBox, IxroRel.Control.VTextbox).CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        CType(Me.PendapatanSebelumPajak3MultiTypeTextBox, IxroRel.Control.VTextbox).CueForeColor = System.Drawing.SystemColors.ActiveBorder
        CType(Me.PendapatanSebelumPajak3MultiTypeTextBox, IxroRel.Control.VTextbox).CueText = ""
        Me.PendapatanSebelumPajak3MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        CType(Me.PendapatanSebelumPajak3MultiTypeTextBox, IxroRel.Control.VTextbox).DefaultValue = ""
        Me.PendapatanSebelumPajak3MultiTypeTextBox.Enabled = False
        CType(Me.PendapatanSebelumPajak3MultiTypeTextBox, IxroRel.Control.VTextbox).FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PendapatanSebelumPajak3MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PendapatanSebelumPajak3MultiTypeTextBox.Location = New System.Drawing.Point(609, 217)
        Me.PendapatanSebelumPajak3MultiTypeTextBox.MaxLength = 100
        CType(Me.PendapatanSebelumPajak3MultiTypeTextBox, IxroRel.Control.VTextbox).MessageBoxTitle = ""
        CType(Me.PendapatanSebelumPajak3MultiTypeTextBox, IxroRel.Control.VTextbox).MustFill = False
        Me.PendapatanSebelumPajak3MultiTypeTextBox.Name = "PendapatanSebelumPajak3MultiTypeTextBox"
        Me.PendapatanSebelumPajak3MultiTypeTextBox.Reformat = True
        CType(Me.PendapatanSebelumPajak3MultiTypeTextBox, IxroRel.Control.VTextbox).ShowErrorProvider = False
        Me.PendapatanSebelumPajak3MultiTypeTextBox.Size = New System.Drawing.Size(125, 21)
        Me.PendapatanSebelumPajak3MultiTypeTextBox.TabIndex = 51
        Me.PendapatanSebelumPajak3MultiTypeTextBox.Text = "0"
        Me.PendapatanSebelumPajak3MultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PendapatanSebelumPajak3MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        Me.Label45.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(388, 355)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(215, 13)
        Me.Label45.TabIndex = 50
        Me.Label45.Text = "Jumlah PPh  Yang Terutang (Ps 17 + Ps 24)"
        CType(Me.KompensasiKerugianMultiTypeTextBox, IxroRel.Control.VTextbox).AcceptButton = Nothing
        CType(Me.KompensasiKerugianMultiTypeTextBox, IxroRel.Control.VTextbox).AllowTextEmpty = False
        Me.KompensasiKerugianMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KompensasiKerugianMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        CType(Me.KompensasiKerugianMultiTypeTextBox, IxroRel.Control.VTextbox).CancelButton = Nothing
        CType(Me.KompensasiKerugianMultiTypeTextBox, IxroRel.Control.VTextbox).CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        CType(Me.KompensasiKerugianMultiTypeTextBox, IxroRel.Control.VTextbox).CueForeColor = System.Drawing.SystemColors.ActiveBorder
        CType(Me.KompensasiKerugianMultiTypeTextBox, IxroRel.Control.VTextbox).CueText = ""
        Me.KompensasiKerugianMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        CType(Me.KompensasiKerugianMultiTypeTextBox, IxroRel.Control.VTextbox).DefaultValue = ""
        CType(Me.KompensasiKerugianMultiTypeTextBox, IxroRel.Control.VTextbox).FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.KompensasiKerugianMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.KompensasiKerugianMultiTypeTextBox.Location = New System.Drawing.Point(609, 244)
        Me.KompensasiKerugianMultiTypeTextBox.MaxLength = 100
        CType(Me.KompensasiKerugianMultiTypeTextBox, IxroRel.Control.VTextbox).MessageBoxTitle = ""
        CType(Me.KompensasiKerugianMultiTypeTextBox, IxroRel.Control.VTextbox).MustFill = False
        Me.KompensasiKerugianMultiTypeTextBox.Name = "KompensasiKerugianMultiTypeTextBox"
        Me.KompensasiKerugianMultiTypeTextBox.Reformat = True
        CType(Me.KompensasiKerugianMultiTypeTextBox, IxroRel.Control.VTextbox).ShowErrorProvider = False
        Me.KompensasiKerugianMultiTypeTextBox.Size = New System.Drawing.Size(125, 21)
        Me.KompensasiKerugianMultiTypeTextBox.TabIndex = 49
        Me.KompensasiKerugianMultiTypeTextBox.Text = "0"
        Me.KompensasiKerugianMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.KompensasiKerugianMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        Me.KoreksiFiskalDataGridView.AllowUserToOrderColumns = True
        Me.KoreksiFiskalDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KoreksiFiskalDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.KoreksiFiskalDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.KoreksiFiskalDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NoAkunColumnKoreksiFiskalDataGridView, Me.NamaAkunColumnKoreksiFiskalDataGridView, Me.SaldoAkuntansiColumnKoreksiFiskalDataGridView, Me.KoreksiFiskalColumnKoreksiFiskalDataGridView, Me.SaldoFiskalColumnKoreksiFiskalDataGridView})
        Me.KoreksiFiskalDataGridView.Location = New System.Drawing.Point(9, 12)
        Me.KoreksiFiskalDataGridView.Name = "KoreksiFiskalDataGridView"
        Me.KoreksiFiskalDataGridView.RowHeadersVisible = False
        Me.KoreksiFiskalDataGridView.RowHeadersWidth = 45
        Me.KoreksiFiskalDataGridView.Size = New System.Drawing.Size(725, 199)
        Me.KoreksiFiskalDataGridView.StartFromZero = True
        Me.KoreksiFiskalDataGridView.TabIndex = 48
        Me.NoAkunColumnKoreksiFiskalDataGridView.HeaderText = "No Akun"
        Me.NoAkunColumnKoreksiFiskalDataGridView.Name = "NoAkunColumnKoreksiFiskalDataGridView"
        Me.NoAkunColumnKoreksiFiskalDataGridView.ReadOnly = True
        Me.NamaAkunColumnKoreksiFiskalDataGridView.HeaderText = "Nama Akun"
        Me.NamaAkunColumnKoreksiFiskalDataGridView.Name = "NamaAkunColumnKoreksiFiskalDataGridView"
        Me.NamaAkunColumnKoreksiFiskalDataGridView.ReadOnly = True
        Me.SaldoAkuntansiColumnKoreksiFiskalDataGridView.HeaderText = "Saldo Akuntansi"
        Me.SaldoAkuntansiColumnKoreksiFiskalDataGridView.Name = "SaldoAkuntansiColumnKoreksiFiskalDataGridView"
        Me.SaldoAkuntansiColumnKoreksiFiskalDataGridView.ReadOnly = True
        Me.KoreksiFiskalColumnKoreksiFiskalDataGridView.HeaderText = "Koreksi Fiskal"
        Me.KoreksiFiskalColumnKoreksiFiskalDataGridView.Name = "KoreksiFiskalColumnKoreksiFiskalDataGridView"
        Me.KoreksiFiskalColumnKoreksiFiskalDataGridView.ReadOnly = True
        Me.SaldoFiskalColumnKoreksiFiskalDataGridView.HeaderText = "Saldo Fiskal"
        Me.SaldoFiskalColumnKoreksiFiskalDataGridView.Name = "SaldoFiskalColumnKoreksiFiskalDataGridView"
        Me.XtraTabPage12.Controls.Add(Me.AktivaTetapDataGridView)
        Me.XtraTabPage12.Name = "XtraTabPage12"
        Me.XtraTabPage12.Size = New System.Drawing.Size(744, 386)
        Me.XtraTabPage12.Text = "Aktiva Tetap"
        Me.AktivaTetapDataGridView.AllowUserToOrderColumns = True
        Me.AktivaTetapDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AktivaTetapDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.AktivaTetapDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.AktivaTetapDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NoAktivaColumnAktivaTetapDataGridView, Me.NamaAktivaColumnAktivaTetapDataGridView, Me.PersenDiperbolehkanColumnAktivaTetapDataGridView})
        Me.AktivaTetapDataGridView.Location = New System.Drawing.Point(10, 3)
        Me.AktivaTetapDataGridView.Name = "AktivaTetapDataGridView"
        Me.AktivaTetapDataGridView.RowHeadersVisible = False
        Me.AktivaTetapDataGridView.RowHeadersWidth = 45
        Me.AktivaTetapDataGridView.Size = New System.Drawing.Size(725, 380)
        Me.AktivaTetapDataGridView.StartFromZero = True
        Me.AktivaTetapDataGridView.TabIndex = 49
        Me.NoAktivaColumnAktivaTetapDataGridView.HeaderText = "No Aktiva"
        Me.NoAktivaColumnAktivaTetapDataGridView.Name = "NoAktivaColumnAktivaTetapDataGridView"
        Me.NoAktivaColumnAktivaTetapDataGridView.ReadOnly = True
        Me.NamaAktivaColumnAktivaTetapDataGridView.HeaderText = "Nama Aktiva"
        Me.NamaAktivaColumnAktivaTetapDataGridView.Name = "NamaAktivaColumnAktivaTetapDataGridView"
        Me.NamaAktivaColumnAktivaTetapDataGridView.ReadOnly = True
        Me.PersenDiperbolehkanColumnAktivaTetapDataGridView.HeaderText = "% Diperbolehkan"
        Me.PersenDiperbolehkanColumnAktivaTetapDataGridView.Name = "PersenDiperbolehkanColumnAktivaTetapDataGridView"
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "No Formulir"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Tanggal"
        Me.GroupBox1.Controls.Add(Me.TahunBukuKeDateTimePicker)
        Me.GroupBox1.Controls.Add(Me.SampaiDenganLabel)
        Me.GroupBox1.Controls.Add(Me.TahunBukuDariDateTimePicker)
        Me.GroupBox1.Controls.Add(Me.TahunPajakMultiTypeTextBox)
        Me.GroupBox1.Controls.Add(Me.TahunBukuSPTRadioButton)
        Me.GroupBox1.Controls.Add(Me.TahunPajakSPTRadioButton)
        Me.GroupBox1.Location = New System.Drawing.Point(218, 37)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(337, 75)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tahun SPT"
        Me.TahunBukuKeDateTimePicker.CustomFormat = "dd-MM-yyy"
        Me.TahunBukuKeDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TahunBukuKeDateTimePicker.Location = New System.Drawing.Point(246, 43)
        Me.TahunBukuKeDateTimePicker.Name = "TahunBukuKeDateTimePicker"
        Me.TahunBukuKeDateTimePicker.Size = New System.Drawing.Size(81, 21)
        Me.TahunBukuKeDateTimePicker.TabIndex = 6
        Me.TahunBukuKeDateTimePicker.Visible = False
        Me.SampaiDenganLabel.AutoSize = True
        Me.SampaiDenganLabel.Location = New System.Drawing.Point(218, 46)
        Me.SampaiDenganLabel.Name = "SampaiDenganLabel"
        Me.SampaiDenganLabel.Size = New System.Drawing.Size(22, 13)
        Me.SampaiDenganLabel.TabIndex = 16
        Me.SampaiDenganLabel.Text = "s/d"
        Me.SampaiDenganLabel.Visible = False
        Me.TahunBukuDariDateTimePicker.CustomFormat = "dd-MM-yyy"
        Me.TahunBukuDariDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TahunBukuDariDateTimePicker.Location = New System.Drawing.Point(131, 43)
        Me.TahunBukuDariDateTimePicker.Name = "TahunBukuDariDateTimePicker"
        Me.TahunBukuDariDateTimePicker.Size = New System.Drawing.Size(81, 21)
        Me.TahunBukuDariDateTimePicker.TabIndex = 5
        Me.TahunBukuDariDateTimePicker.Visible = False
        CType(Me.TahunPajakMultiTypeTextBox, IxroRel.Control.VTextbox).AcceptButton = Nothing
        CType(Me.TahunPajakMultiTypeTextBox, IxroRel.Control.VTextbox).AllowTextEmpty = False
        Me.TahunPajakMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        CType(Me.TahunPajakMultiTypeTextBox, IxroRel.Control.VTextbox).CancelButton = Nothing
        CType(Me.TahunPajakMultiTypeTextBox, IxroRel.Control.VTextbox).CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        CType(Me.TahunPajakMultiTypeTextBox, IxroRel.Control.VTextbox).CueForeColor = System.Drawing.SystemColors.ActiveBorder
        CType(Me.TahunPajakMultiTypeTextBox, IxroRel.Control.VTextbox).CueText = ""
        Me.TahunPajakMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        CType(Me.TahunPajakMultiTypeTextBox, IxroRel.Control.VTextbox).DefaultValue = ""
        CType(Me.TahunPajakMultiTypeTextBox, IxroRel.Control.VTextbox).FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TahunPajakMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TahunPajakMultiTypeTextBox.Location = New System.Drawing.Point(7, 43)
        Me.TahunPajakMultiTypeTextBox.MaxLength = 100
        CType(Me.TahunPajakMultiTypeTextBox, IxroRel.Control.VTextbox).MessageBoxTitle = ""
        CType(Me.TahunPajakMultiTypeTextBox, IxroRel.Control.VTextbox).MustFill = False
        Me.TahunPajakMultiTypeTextBox.Name = "TahunPajakMultiTypeTextBox"
        Me.TahunPajakMultiTypeTextBox.Reformat = True
        CType(Me.TahunPajakMultiTypeTextBox, IxroRel.Control.VTextbox).ShowErrorProvider = False
        Me.TahunPajakMultiTypeTextBox.Size = New System.Drawing.Size(84, 21)
        Me.TahunPajakMultiTypeTextBox.TabIndex = 3
        Me.TahunPajakMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Year
        Me.TahunBukuSPTRadioButton.AutoSize = True
        Me.TahunBukuSPTRadioButton.Location = New System.Drawing.Point(131, 20)
        Me.TahunBukuSPTRadioButton.Name = "TahunBukuSPTRadioButton"
        Me.TahunBukuSPTRadioButton.Size = New System.Drawing.Size(81, 17)
        Me.TahunBukuSPTRadioButton.TabIndex = 4
        Me.TahunBukuSPTRadioButton.Text = "Tahun Buku"
        Me.TahunBukuSPTRadioButton.UseVisualStyleBackColor = True
        Me.TahunPajakSPTRadioButton.AutoSize = True
        Me.TahunPajakSPTRadioButton.Checked = True
        Me.TahunPajakSPTRadioButton.Location = New System.Drawing.Point(7, 20)
        Me.TahunPajakSPTRadioButton.Name = "TahunPajakSPTRadioButton"
        Me.TahunPajakSPTRadioButton.Size = New System.Drawing.Size(84, 17)
        Me.TahunPajakSPTRadioButton.TabIndex = 2
        Me.TahunPajakSPTRadioButton.TabStop = True
        Me.TahunPajakSPTRadioButton.Text = "Tahun Pajak"
        Me.TahunPajakSPTRadioButton.UseVisualStyleBackColor = True
        CType(Me.NoFormulirMultiTypeTextBox, IxroRel.Control.VTextbox).AcceptButton = Nothing
        CType(Me.NoFormulirMultiTypeTextBox, IxroRel.Control.VTextbox).AllowTextEmpty = False
        Me.NoFormulirMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        CType(Me.NoFormulirMultiTypeTextBox, IxroRel.Control.VTextbox).CancelButton = Nothing
        CType(Me.NoFormulirMultiTypeTextBox, IxroRel.Control.VTextbox).CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        CType(Me.NoFormulirMultiTypeTextBox, IxroRel.Control.VTextbox).CueForeColor = System.Drawing.SystemColors.ActiveBorder
        CType(Me.NoFormulirMultiTypeTextBox, IxroRel.Control.VTextbox).CueText = ""
        Me.NoFormulirMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        CType(Me.NoFormulirMultiTypeTextBox, IxroRel.Control.VTextbox).DefaultValue = ""
        CType(Me.NoFormulirMultiTypeTextBox, IxroRel.Control.VTextbox).FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NoFormulirMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NoFormulirMultiTypeTextBox.Location = New System.Drawing.Point(86, 48)
        Me.NoFormulirMultiTypeTextBox.MaxLength = 100
        CType(Me.NoFormulirMultiTypeTextBox, IxroRel.Control.VTextbox).MessageBoxTitle = ""
        CType(Me.NoFormulirMultiTypeTextBox, IxroRel.Control.VTextbox).MustFill = False
        Me.NoFormulirMultiTypeTextBox.Name = "NoFormulirMultiTypeTextBox"
        Me.NoFormulirMultiTypeTextBox.Reformat = True
        CType(Me.NoFormulirMultiTypeTextBox, IxroRel.Control.VTextbox).ShowErrorProvider = False
        Me.NoFormulirMultiTypeTextBox.Size = New System.Drawing.Size(126, 21)
        Me.NoFormulirMultiTypeTextBox.TabIndex = 0
        Me.NoFormulirMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        Me.TanggalDateTimePicker.CustomFormat = "dd-MM-yyy"
        Me.TanggalDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TanggalDateTimePicker.Location = New System.Drawing.Point(86, 80)
        Me.TanggalDateTimePicker.Name = "TanggalDateTimePicker"
        Me.TanggalDateTimePicker.Size = New System.Drawing.Size(126, 21)
        Me.TanggalDateTimePicker.TabIndex = 1
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(606, 542)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 21
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        Me.VToolStrip1.BackColor = System.Drawing.SystemColors.Window
        Me.VToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.VToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton2})
        Me.VToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.VToolStrip1.Name = "VToolStrip1"
        Me.VToolStrip1.Size = New System.Drawing.Size(774, 25)
        Me.VToolStrip1.TabIndex = 46
        Me.VToolStrip1.Text = "VToolStrip1"
        Me.ToolStripDropDownButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.A1ToolStripMenuItem, Me.A2ToolStripMenuItem, Me.A3ToolStripMenuItem, Me.B2ToolStripMenuItem, Me.B3ToolStripMenuItem, Me.ABToolStripMenuItem, Me.IndukToolStripMenuItem, Me.FPSederhanaToolStripMenuItem, Me.LabaRugiFiskalToolStripMenuItem, Me.LabaRugiKoreksiFiskalToolStripMenuItem, Me.LembaranLabaRugiKoreksiFiskalToolStripMenuItem})
        Me.ToolStripDropDownButton2.Image = CType(resources.GetObject("ToolStripDropDownButton2.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        Me.ToolStripDropDownButton2.Size = New System.Drawing.Size(61, 22)
        Me.ToolStripDropDownButton2.Text = "Preview"
        Me.A1ToolStripMenuItem.Name = "A1ToolStripMenuItem"
        Me.A1ToolStripMenuItem.Size = New System.Drawing.Size(257, 22)
        Me.A1ToolStripMenuItem.Text = "1771"
        Me.A2ToolStripMenuItem.Name = "A2ToolStripMenuItem"
        Me.A2ToolStripMenuItem.Size = New System.Drawing.Size(257, 22)
        Me.A2ToolStripMenuItem.Text = "1771-I"
        Me.A3ToolStripMenuItem.Name = "A3ToolStripMenuItem"
        Me.A3ToolStripMenuItem.Size = New System.Drawing.Size(257, 22)
        Me.A3ToolStripMenuItem.Text = "1771-II"
        Me.B2ToolStripMenuItem.Name = "B2ToolStripMenuItem"
        Me.B2ToolStripMenuItem.Size = New System.Drawing.Size(257, 22)
        Me.B2ToolStripMenuItem.Text = "1771-III"
        Me.B3ToolStripMenuItem.Name = "B3ToolStripMenuItem"
        Me.B3ToolStripMenuItem.Size = New System.Drawing.Size(257, 22)
        Me.B3ToolStripMenuItem.Text = "1771-IV"
        Me.ABToolStripMenuItem.Name = "ABToolStripMenuItem"
        Me.ABToolStripMenuItem.Size = New System.Drawing.Size(257, 22)
        Me.ABToolStripMenuItem.Text = "1771-V"
        Me.IndukToolStripMenuItem.Name = "IndukToolStripMenuItem"
        Me.IndukToolStripMenuItem.Size = New System.Drawing.Size(257, 22)
        Me.IndukToolStripMenuItem.Text = "1771-VI"
        Me.FPSederhanaToolStripMenuItem.Name = "FPSederhanaToolStripMenuItem"
        Me.FPSederhanaToolStripMenuItem.Size = New System.Drawing.Size(257, 22)
        Me.FPSederhanaToolStripMenuItem.Text = "Peny. & Amortisasi Fiskal"
        Me.LabaRugiFiskalToolStripMenuItem.Name = "LabaRugiFiskalToolStripMenuItem"
        Me.LabaRugiFiskalToolStripMenuItem.Size = New System.Drawing.Size(257, 22)
        Me.LabaRugiFiskalToolStripMenuItem.Text = "Laba/RugiFiskal"
        Me.LabaRugiKoreksiFiskalToolStripMenuItem.Name = "LabaRugiKoreksiFiskalToolStripMenuItem"
        Me.LabaRugiKoreksiFiskalToolStripMenuItem.Size = New System.Drawing.Size(257, 22)
        Me.LabaRugiKoreksiFiskalToolStripMenuItem.Text = "Laba/Rugi Koreksi Fiskal"
        Me.LembaranLabaRugiKoreksiFiskalToolStripMenuItem.Name = "LembaranLabaRugiKoreksiFiskalToolStripMenuItem"
        Me.LembaranLabaRugiKoreksiFiskalToolStripMenuItem.Size = New System.Drawing.Size(257, 22)
        Me.LembaranLabaRugiKoreksiFiskalToolStripMenuItem.Text = "Lembaran Laba/Rugi Koreksi Fiskal"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(774, 577)
        Me.Controls.Add(Me.VToolStrip1)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.TanggalDateTimePicker)
        Me.Controls.Add(Me.NoFormulirMultiTypeTextBox)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Name = "SPTTahunanForm"
        Me.Text = "SPTTahunan"
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.XtraTabPage1.PerformLayout()
        Me.XtraTabPage2.ResumeLayout(False)
        Me.XtraTabPage2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.XtraTabPage3.ResumeLayout(False)
        Me.XtraTabPage3.PerformLayout()
        CType(Me.BatasanPenghasilanKenaPajakDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage4.ResumeLayout(False)
        Me.XtraTabPage4.PerformLayout()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl2.ResumeLayout(False)
        Me.XtraTabPage13.ResumeLayout(False)
        Me.XtraTabPage13.PerformLayout()
        CType(Me.DataGridViewAkunAkun21771i, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewAkunAkun1771I, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage14.ResumeLayout(False)
        Me.XtraTabPage14.PerformLayout()
        Me.XtraTabPage15.ResumeLayout(False)
        Me.XtraTabPage15.PerformLayout()
        CType(Me.DataGridViewDenganPerhitunganIsian1771i, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewPERHITUNGANPENGHASILANNETOFISKAL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage5.ResumeLayout(False)
        Me.XtraTabPage5.PerformLayout()
        CType(Me.XtraTabControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl3.ResumeLayout(False)
        Me.XtraTabPage16.ResumeLayout(False)
        Me.XtraTabPage16.PerformLayout()
        CType(Me.Akun21771iiDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Akun1771iiDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage17.ResumeLayout(False)
        Me.XtraTabPage17.PerformLayout()
        Me.AtatuBarisNilai1771IIGroupBox.ResumeLayout(False)
        Me.AtatuBarisNilai1771IIGroupBox.PerformLayout()
        CType(Me.PerincianHargaPokokDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage6.ResumeLayout(False)
        Me.XtraTabPage6.PerformLayout()
        CType(Me.KreditPajakdalamNegeriDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage7.ResumeLayout(False)
        Me.XtraTabPage7.PerformLayout()
        CType(Me.PenghasilanYgTdkTrmsukObjekPajakDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PPhFinalDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage8.ResumeLayout(False)
        Me.XtraTabPage8.PerformLayout()
        CType(Me.DaftarSusunanPengurusDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DaftarPemegangSahamDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage9.ResumeLayout(False)
        Me.XtraTabPage9.PerformLayout()
        CType(Me.DaftarPiutangPemegangSahamDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DaftarUtangDariPemegangDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DaftarPenyertaanModalDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage10.ResumeLayout(False)
        Me.XtraTabPage10.PerformLayout()
        CType(Me.DataGridView1771Ke2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1771, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage11.ResumeLayout(False)
        Me.XtraTabPage11.PerformLayout()
        CType(Me.KoreksiFiskalDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage12.ResumeLayout(False)
        CType(Me.AktivaTetapDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.VToolStrip1.ResumeLayout(False)
        Me.VToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
