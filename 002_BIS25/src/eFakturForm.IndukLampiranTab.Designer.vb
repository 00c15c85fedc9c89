Partial Class eFakturForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        '
        'PajakKeluaranDipungutSendiriLabel
        '
        Me.PajakKeluaranDipungutSendiriLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PajakKeluaranDipungutSendiriLabel.AutoSize = True
        Me.PajakKeluaranDipungutSendiriLabel.Location = New System.Drawing.Point(509, 41)
        Me.PajakKeluaranDipungutSendiriLabel.Name = "PajakKeluaranDipungutSendiriLabel"
        Me.PajakKeluaranDipungutSendiriLabel.Size = New System.Drawing.Size(13, 13)
        Me.PajakKeluaranDipungutSendiriLabel.TabIndex = 40
        Me.PajakKeluaranDipungutSendiriLabel.Text = "0"
        '
        'Label48
        '
        Me.Label48.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(421, 211)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(33, 13)
        Me.Label48.TabIndex = 39
        Me.Label48.Text = "NTPN"
        '
        'JumlahKurangBayarTglDateTimePicker
        '
        Me.JumlahKurangBayarTglDateTimePicker.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.JumlahKurangBayarTglDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.JumlahKurangBayarTglDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.JumlahKurangBayarTglDateTimePicker.Location = New System.Drawing.Point(265, 207)
        Me.JumlahKurangBayarTglDateTimePicker.Name = "JumlahKurangBayarTglDateTimePicker"
        Me.JumlahKurangBayarTglDateTimePicker.Size = New System.Drawing.Size(134, 21)
        Me.JumlahKurangBayarTglDateTimePicker.TabIndex = 8
        '
        'Label47
        '
        Me.Label47.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(36, 211)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(212, 13)
        Me.Label47.TabIndex = 37
        Me.Label47.Text = "Jumlah Kurang Bayar telah dilunasi tanggal"
        '
        'Label46
        '
        Me.Label46.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(36, 174)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(259, 13)
        Me.Label46.TabIndex = 36
        Me.Label46.Text = "F. PPN kurang atau [lebih] bayar karena pembetulan"
        '
        'Label41
        '
        Me.Label41.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(36, 144)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(279, 13)
        Me.Label41.TabIndex = 35
        Me.Label41.Text = "E. PPN kurang atau [lebih] bayar pada SPT yg dibetulkan"
        '
        'Label42
        '
        Me.Label42.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(36, 116)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(165, 13)
        Me.Label42.TabIndex = 34
        Me.Label42.Text = "D. PPN kurang atau [lebih] bayar"
        '
        'Label43
        '
        Me.Label43.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(36, 91)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(212, 13)
        Me.Label43.TabIndex = 33
        Me.Label43.Text = "C. Pajak Masukan yg dapat diperhitungkan"
        '
        'Label44
        '
        Me.Label44.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(36, 66)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(113, 13)
        Me.Label44.TabIndex = 32
        Me.Label44.Text = "B. PPN Disetor Dimuka"
        '
        'Label45
        '
        Me.Label45.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(36, 41)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(204, 13)
        Me.Label45.TabIndex = 31
        Me.Label45.Text = "A. Pajak Keluaran yg hrs dipungut sendiri"
        '
        'Label40
        '
        Me.Label40.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label40.Location = New System.Drawing.Point(9, 20)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(299, 13)
        Me.Label40.TabIndex = 16
        Me.Label40.Text = "II PENGHITUNGAN PPN KURANG BAYAR/LEBIH BAYAR"
        '
        'SeparatorControl2
        '
        Me.SeparatorControl2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.SeparatorControl2.LineColor = System.Drawing.Color.Silver
        Me.SeparatorControl2.Location = New System.Drawing.Point(402, 98)
        Me.SeparatorControl2.Name = "SeparatorControl2"
        Me.SeparatorControl2.Size = New System.Drawing.Size(151, 23)
        Me.SeparatorControl2.TabIndex = 49
        '
        'SeparatorControl3
        '
        Me.SeparatorControl3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.SeparatorControl3.LineColor = System.Drawing.Color.Silver
        Me.SeparatorControl3.Location = New System.Drawing.Point(403, 181)
        Me.SeparatorControl3.Name = "SeparatorControl3"
        Me.SeparatorControl3.Size = New System.Drawing.Size(150, 23)
        Me.SeparatorControl3.TabIndex = 50
        '
        'SeparatorControl7
        '
        Me.SeparatorControl7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.SeparatorControl7.LineColor = System.Drawing.Color.Silver
        Me.SeparatorControl7.Location = New System.Drawing.Point(402, 157)
        Me.SeparatorControl7.Name = "SeparatorControl7"
        Me.SeparatorControl7.Size = New System.Drawing.Size(151, 23)
        Me.SeparatorControl7.TabIndex = 57
        '
        'IndukBagian3XtraTabPage
        '
        Me.IndukBagian3XtraTabPage.AutoScroll = True
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.NTPNVTextBox)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label74)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.JumlahKurangBayarTelahDilunasiDateTimePicker)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.SeparatorControl6)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.PPnBMKurangSPTDibetulkanVTextBox)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.PPnBMDisetorDimukaTextBox)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.NTPNIVTextBox)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label73)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.DilunasiTglIVDateTimePicker)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.PPNTerutangMultyTypeTextbox)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.SuratKuasaKhususCheckBox)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.JabatanLampiranTextBox)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.NamaLampiranTextBox)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label72)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label71)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.KuasaRadioButton)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.PKPRadioButton)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label70)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label69)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.SSPPPNTextBox)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.SSPPPnBMTextBox)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.SSPPPnBMCheckBox)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.SSPPPNCheckBox)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.B3CheckBox)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.B2CheckBox)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.B1CheckBox)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.A2CheckBox)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.A1CheckBox)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.ABCheckBox)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label68)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label67)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label66)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label65)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label64)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label63)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label62)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.NTPNIIIMultyTypeTextBox)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.PPNTerutangTextBoxt)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.JumlahPengenaaanPajakMultyTypeTextBox)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.PPnBMKurangPembetulanLabel)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.PPnBMKurangBayarVLabel)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.PPnBMDipungutSendiriLabel)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label53)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.DilunasiTglDateTimePicker)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label54)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label55)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label56)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label57)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label58)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label59)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label60)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.Label61)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.SeparatorControl4)
        Me.IndukBagian3XtraTabPage.Controls.Add(Me.SeparatorControl5)
        Me.IndukBagian3XtraTabPage.Name = "IndukBagian3XtraTabPage"
        Me.IndukBagian3XtraTabPage.Size = New System.Drawing.Size(1341, 567)
        Me.IndukBagian3XtraTabPage.Text = "Induk Bagian 3"
        '
        'NTPNVTextBox
        '
        Me.NTPNVTextBox.AcceptButton = Nothing
        Me.NTPNVTextBox.AllowTextEmpty = False
        Me.NTPNVTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NTPNVTextBox.CancelButton = Me.CloseButton
        Me.NTPNVTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NTPNVTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.NTPNVTextBox.CueText = ""
        Me.NTPNVTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NTPNVTextBox.DefaultValue = ""
        Me.NTPNVTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NTPNVTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NTPNVTextBox.Location = New System.Drawing.Point(477, 368)
        Me.NTPNVTextBox.MaxLength = 100
        Me.NTPNVTextBox.MessageBoxTitle = ""
        Me.NTPNVTextBox.MustFill = False
        Me.NTPNVTextBox.Name = "NTPNVTextBox"
        Me.NTPNVTextBox.Reformat = True
        Me.NTPNVTextBox.ShowErrorProvider = False
        Me.NTPNVTextBox.Size = New System.Drawing.Size(75, 21)
        Me.NTPNVTextBox.TabIndex = 16
        Me.NTPNVTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NTPNVTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(436, 372)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(33, 13)
        Me.Label74.TabIndex = 105
        Me.Label74.Text = "NTPN"
        '
        'JumlahKurangBayarTelahDilunasiDateTimePicker
        '
        Me.JumlahKurangBayarTelahDilunasiDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.JumlahKurangBayarTelahDilunasiDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.JumlahKurangBayarTelahDilunasiDateTimePicker.Location = New System.Drawing.Point(254, 369)
        Me.JumlahKurangBayarTelahDilunasiDateTimePicker.Name = "JumlahKurangBayarTelahDilunasiDateTimePicker"
        Me.JumlahKurangBayarTelahDilunasiDateTimePicker.Size = New System.Drawing.Size(163, 21)
        Me.JumlahKurangBayarTelahDilunasiDateTimePicker.TabIndex = 15
        '
        'SeparatorControl6
        '
        Me.SeparatorControl6.LineColor = System.Drawing.Color.Silver
        Me.SeparatorControl6.Location = New System.Drawing.Point(441, 344)
        Me.SeparatorControl6.Name = "SeparatorControl6"
        Me.SeparatorControl6.Size = New System.Drawing.Size(133, 23)
        Me.SeparatorControl6.TabIndex = 103
        '
        'PPnBMKurangSPTDibetulkanVTextBox
        '
        Me.PPnBMKurangSPTDibetulkanVTextBox.AcceptButton = Nothing
        Me.PPnBMKurangSPTDibetulkanVTextBox.AllowTextEmpty = False
        Me.PPnBMKurangSPTDibetulkanVTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PPnBMKurangSPTDibetulkanVTextBox.CancelButton = Me.CloseButton
        Me.PPnBMKurangSPTDibetulkanVTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PPnBMKurangSPTDibetulkanVTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PPnBMKurangSPTDibetulkanVTextBox.CueText = ""
        Me.PPnBMKurangSPTDibetulkanVTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PPnBMKurangSPTDibetulkanVTextBox.DefaultValue = ""
        Me.PPnBMKurangSPTDibetulkanVTextBox.Enabled = False
        Me.PPnBMKurangSPTDibetulkanVTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PPnBMKurangSPTDibetulkanVTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PPnBMKurangSPTDibetulkanVTextBox.Location = New System.Drawing.Point(475, 296)
        Me.PPnBMKurangSPTDibetulkanVTextBox.MaxLength = 100
        Me.PPnBMKurangSPTDibetulkanVTextBox.MessageBoxTitle = ""
        Me.PPnBMKurangSPTDibetulkanVTextBox.MustFill = False
        Me.PPnBMKurangSPTDibetulkanVTextBox.Name = "PPnBMKurangSPTDibetulkanVTextBox"
        Me.PPnBMKurangSPTDibetulkanVTextBox.Reformat = True
        Me.PPnBMKurangSPTDibetulkanVTextBox.ShowErrorProvider = False
        Me.PPnBMKurangSPTDibetulkanVTextBox.Size = New System.Drawing.Size(77, 21)
        Me.PPnBMKurangSPTDibetulkanVTextBox.TabIndex = 14
        Me.PPnBMKurangSPTDibetulkanVTextBox.Text = "0"
        Me.PPnBMKurangSPTDibetulkanVTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PPnBMKurangSPTDibetulkanVTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'PPnBMDisetorDimukaTextBox
        '
        Me.PPnBMDisetorDimukaTextBox.AcceptButton = Nothing
        Me.PPnBMDisetorDimukaTextBox.AllowTextEmpty = False
        Me.PPnBMDisetorDimukaTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PPnBMDisetorDimukaTextBox.CancelButton = Me.CloseButton
        Me.PPnBMDisetorDimukaTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PPnBMDisetorDimukaTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PPnBMDisetorDimukaTextBox.CueText = ""
        Me.PPnBMDisetorDimukaTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PPnBMDisetorDimukaTextBox.DefaultValue = ""
        Me.PPnBMDisetorDimukaTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PPnBMDisetorDimukaTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PPnBMDisetorDimukaTextBox.Location = New System.Drawing.Point(475, 243)
        Me.PPnBMDisetorDimukaTextBox.MaxLength = 100
        Me.PPnBMDisetorDimukaTextBox.MessageBoxTitle = ""
        Me.PPnBMDisetorDimukaTextBox.MustFill = False
        Me.PPnBMDisetorDimukaTextBox.Name = "PPnBMDisetorDimukaTextBox"
        Me.PPnBMDisetorDimukaTextBox.Reformat = True
        Me.PPnBMDisetorDimukaTextBox.ShowErrorProvider = False
        Me.PPnBMDisetorDimukaTextBox.Size = New System.Drawing.Size(77, 21)
        Me.PPnBMDisetorDimukaTextBox.TabIndex = 13
        Me.PPnBMDisetorDimukaTextBox.Text = "0"
        Me.PPnBMDisetorDimukaTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PPnBMDisetorDimukaTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'NTPNIVTextBox
        '
        Me.NTPNIVTextBox.AcceptButton = Nothing
        Me.NTPNIVTextBox.AllowTextEmpty = False
        Me.NTPNIVTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NTPNIVTextBox.CancelButton = Me.CloseButton
        Me.NTPNIVTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NTPNIVTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.NTPNIVTextBox.CueText = ""
        Me.NTPNIVTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NTPNIVTextBox.DefaultValue = ""
        Me.NTPNIVTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NTPNIVTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NTPNIVTextBox.Location = New System.Drawing.Point(320, 175)
        Me.NTPNIVTextBox.MaxLength = 100
        Me.NTPNIVTextBox.MessageBoxTitle = ""
        Me.NTPNIVTextBox.MustFill = False
        Me.NTPNIVTextBox.Name = "NTPNIVTextBox"
        Me.NTPNIVTextBox.Reformat = True
        Me.NTPNIVTextBox.ShowErrorProvider = False
        Me.NTPNIVTextBox.Size = New System.Drawing.Size(61, 21)
        Me.NTPNIVTextBox.TabIndex = 12
        Me.NTPNIVTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NTPNIVTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(272, 178)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(33, 13)
        Me.Label73.TabIndex = 99
        Me.Label73.Text = "NTPN"
        '
        'DilunasiTglIVDateTimePicker
        '
        Me.DilunasiTglIVDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.DilunasiTglIVDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DilunasiTglIVDateTimePicker.Location = New System.Drawing.Point(124, 172)
        Me.DilunasiTglIVDateTimePicker.Name = "DilunasiTglIVDateTimePicker"
        Me.DilunasiTglIVDateTimePicker.Size = New System.Drawing.Size(142, 21)
        Me.DilunasiTglIVDateTimePicker.TabIndex = 11
        '
        'PPNTerutangMultyTypeTextbox
        '
        Me.PPNTerutangMultyTypeTextbox.AcceptButton = Nothing
        Me.PPNTerutangMultyTypeTextbox.AllowTextEmpty = False
        Me.PPNTerutangMultyTypeTextbox.BackColor = System.Drawing.SystemColors.Window
        Me.PPNTerutangMultyTypeTextbox.CancelButton = Me.CloseButton
        Me.PPNTerutangMultyTypeTextbox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PPNTerutangMultyTypeTextbox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PPNTerutangMultyTypeTextbox.CueText = ""
        Me.PPNTerutangMultyTypeTextbox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PPNTerutangMultyTypeTextbox.DefaultValue = ""
        Me.PPNTerutangMultyTypeTextbox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PPNTerutangMultyTypeTextbox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PPNTerutangMultyTypeTextbox.Location = New System.Drawing.Point(199, 66)
        Me.PPNTerutangMultyTypeTextbox.MaxLength = 100
        Me.PPNTerutangMultyTypeTextbox.MessageBoxTitle = ""
        Me.PPNTerutangMultyTypeTextbox.MustFill = False
        Me.PPNTerutangMultyTypeTextbox.Name = "PPNTerutangMultyTypeTextbox"
        Me.PPNTerutangMultyTypeTextbox.Reformat = True
        Me.PPNTerutangMultyTypeTextbox.ShowErrorProvider = False
        Me.PPNTerutangMultyTypeTextbox.Size = New System.Drawing.Size(182, 21)
        Me.PPNTerutangMultyTypeTextbox.TabIndex = 7
        Me.PPNTerutangMultyTypeTextbox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PPNTerutangMultyTypeTextbox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'SuratKuasaKhususCheckBox
        '
        Me.SuratKuasaKhususCheckBox.AutoSize = True
        Me.SuratKuasaKhususCheckBox.Location = New System.Drawing.Point(466, 435)
        Me.SuratKuasaKhususCheckBox.Name = "SuratKuasaKhususCheckBox"
        Me.SuratKuasaKhususCheckBox.Size = New System.Drawing.Size(121, 17)
        Me.SuratKuasaKhususCheckBox.TabIndex = 27
        Me.SuratKuasaKhususCheckBox.Text = "Surat Kuasa Khusus"
        Me.SuratKuasaKhususCheckBox.UseVisualStyleBackColor = True
        '
        'JabatanLampiranTextBox
        '
        Me.JabatanLampiranTextBox.AcceptButton = Nothing
        Me.JabatanLampiranTextBox.AllowTextEmpty = False
        Me.JabatanLampiranTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.JabatanLampiranTextBox.CancelButton = Me.CloseButton
        Me.JabatanLampiranTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.JabatanLampiranTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.JabatanLampiranTextBox.CueText = ""
        Me.JabatanLampiranTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.JabatanLampiranTextBox.DefaultValue = ""
        Me.JabatanLampiranTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.JabatanLampiranTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.JabatanLampiranTextBox.Location = New System.Drawing.Point(327, 536)
        Me.JabatanLampiranTextBox.MaxLength = 100
        Me.JabatanLampiranTextBox.MessageBoxTitle = ""
        Me.JabatanLampiranTextBox.MustFill = False
        Me.JabatanLampiranTextBox.Name = "JabatanLampiranTextBox"
        Me.JabatanLampiranTextBox.Reformat = True
        Me.JabatanLampiranTextBox.ShowErrorProvider = False
        Me.JabatanLampiranTextBox.Size = New System.Drawing.Size(77, 21)
        Me.JabatanLampiranTextBox.TabIndex = 31
        Me.JabatanLampiranTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.JabatanLampiranTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'NamaLampiranTextBox
        '
        Me.NamaLampiranTextBox.AcceptButton = Nothing
        Me.NamaLampiranTextBox.AllowTextEmpty = False
        Me.NamaLampiranTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NamaLampiranTextBox.CancelButton = Me.CloseButton
        Me.NamaLampiranTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NamaLampiranTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.NamaLampiranTextBox.CueText = ""
        Me.NamaLampiranTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NamaLampiranTextBox.DefaultValue = ""
        Me.NamaLampiranTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NamaLampiranTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NamaLampiranTextBox.Location = New System.Drawing.Point(327, 509)
        Me.NamaLampiranTextBox.MaxLength = 100
        Me.NamaLampiranTextBox.MessageBoxTitle = ""
        Me.NamaLampiranTextBox.MustFill = False
        Me.NamaLampiranTextBox.Name = "NamaLampiranTextBox"
        Me.NamaLampiranTextBox.Reformat = True
        Me.NamaLampiranTextBox.ShowErrorProvider = False
        Me.NamaLampiranTextBox.Size = New System.Drawing.Size(77, 21)
        Me.NamaLampiranTextBox.TabIndex = 30
        Me.NamaLampiranTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NamaLampiranTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(237, 517)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(34, 13)
        Me.Label72.TabIndex = 93
        Me.Label72.Text = "Nama"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(236, 540)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(46, 13)
        Me.Label71.TabIndex = 92
        Me.Label71.Text = "Jabatan"
        '
        'KuasaRadioButton
        '
        Me.KuasaRadioButton.AutoSize = True
        Me.KuasaRadioButton.Location = New System.Drawing.Point(37, 538)
        Me.KuasaRadioButton.Name = "KuasaRadioButton"
        Me.KuasaRadioButton.Size = New System.Drawing.Size(54, 17)
        Me.KuasaRadioButton.TabIndex = 29
        Me.KuasaRadioButton.TabStop = True
        Me.KuasaRadioButton.Text = "Kuasa"
        Me.KuasaRadioButton.UseVisualStyleBackColor = True
        '
        'PKPRadioButton
        '
        Me.PKPRadioButton.AutoSize = True
        Me.PKPRadioButton.Location = New System.Drawing.Point(37, 515)
        Me.PKPRadioButton.Name = "PKPRadioButton"
        Me.PKPRadioButton.Size = New System.Drawing.Size(43, 17)
        Me.PKPRadioButton.TabIndex = 28
        Me.PKPRadioButton.TabStop = True
        Me.PKPRadioButton.Text = "PKP"
        Me.PKPRadioButton.UseVisualStyleBackColor = True
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(410, 462)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(39, 13)
        Me.Label70.TabIndex = 89
        Me.Label70.Text = "lembar"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(410, 434)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(39, 13)
        Me.Label69.TabIndex = 88
        Me.Label69.Text = "lembar"
        '
        'SSPPPNTextBox
        '
        Me.SSPPPNTextBox.AcceptButton = Nothing
        Me.SSPPPNTextBox.AllowTextEmpty = False
        Me.SSPPPNTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SSPPPNTextBox.CancelButton = Me.CloseButton
        Me.SSPPPNTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SSPPPNTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SSPPPNTextBox.CueText = ""
        Me.SSPPPNTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SSPPPNTextBox.DefaultValue = ""
        Me.SSPPPNTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SSPPPNTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SSPPPNTextBox.Location = New System.Drawing.Point(327, 431)
        Me.SSPPPNTextBox.MaxLength = 100
        Me.SSPPPNTextBox.MessageBoxTitle = ""
        Me.SSPPPNTextBox.MustFill = False
        Me.SSPPPNTextBox.Name = "SSPPPNTextBox"
        Me.SSPPPNTextBox.Reformat = True
        Me.SSPPPNTextBox.ShowErrorProvider = False
        Me.SSPPPNTextBox.Size = New System.Drawing.Size(77, 21)
        Me.SSPPPNTextBox.TabIndex = 24
        Me.SSPPPNTextBox.Text = "0"
        Me.SSPPPNTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SSPPPNTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'SSPPPnBMTextBox
        '
        Me.SSPPPnBMTextBox.AcceptButton = Nothing
        Me.SSPPPnBMTextBox.AllowTextEmpty = False
        Me.SSPPPnBMTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SSPPPnBMTextBox.CancelButton = Me.CloseButton
        Me.SSPPPnBMTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SSPPPnBMTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SSPPPnBMTextBox.CueText = ""
        Me.SSPPPnBMTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SSPPPnBMTextBox.DefaultValue = ""
        Me.SSPPPnBMTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SSPPPnBMTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SSPPPnBMTextBox.Location = New System.Drawing.Point(327, 459)
        Me.SSPPPnBMTextBox.MaxLength = 100
        Me.SSPPPnBMTextBox.MessageBoxTitle = ""
        Me.SSPPPnBMTextBox.MustFill = False
        Me.SSPPPnBMTextBox.Name = "SSPPPnBMTextBox"
        Me.SSPPPnBMTextBox.Reformat = True
        Me.SSPPPnBMTextBox.ShowErrorProvider = False
        Me.SSPPPnBMTextBox.Size = New System.Drawing.Size(77, 21)
        Me.SSPPPnBMTextBox.TabIndex = 26
        Me.SSPPPnBMTextBox.Text = "0"
        Me.SSPPPnBMTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SSPPPnBMTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'SSPPPnBMCheckBox
        '
        Me.SSPPPnBMCheckBox.AutoSize = True
        Me.SSPPPnBMCheckBox.Location = New System.Drawing.Point(239, 461)
        Me.SSPPPnBMCheckBox.Name = "SSPPPnBMCheckBox"
        Me.SSPPPnBMCheckBox.Size = New System.Drawing.Size(82, 17)
        Me.SSPPPnBMCheckBox.TabIndex = 25
        Me.SSPPPnBMCheckBox.Text = "SSP PPn BM"
        Me.SSPPPnBMCheckBox.UseVisualStyleBackColor = True
        '
        'SSPPPNCheckBox
        '
        Me.SSPPPNCheckBox.AutoSize = True
        Me.SSPPPNCheckBox.Location = New System.Drawing.Point(239, 435)
        Me.SSPPPNCheckBox.Name = "SSPPPNCheckBox"
        Me.SSPPPNCheckBox.Size = New System.Drawing.Size(66, 17)
        Me.SSPPPNCheckBox.TabIndex = 23
        Me.SSPPPNCheckBox.Text = "SSP PPN"
        Me.SSPPPNCheckBox.UseVisualStyleBackColor = True
        '
        'B3CheckBox
        '
        Me.B3CheckBox.AutoSize = True
        Me.B3CheckBox.Location = New System.Drawing.Point(139, 484)
        Me.B3CheckBox.Name = "B3CheckBox"
        Me.B3CheckBox.Size = New System.Drawing.Size(65, 17)
        Me.B3CheckBox.TabIndex = 22
        Me.B3CheckBox.Text = "1111 B3"
        Me.B3CheckBox.UseVisualStyleBackColor = True
        '
        'B2CheckBox
        '
        Me.B2CheckBox.AutoSize = True
        Me.B2CheckBox.Location = New System.Drawing.Point(139, 461)
        Me.B2CheckBox.Name = "B2CheckBox"
        Me.B2CheckBox.Size = New System.Drawing.Size(65, 17)
        Me.B2CheckBox.TabIndex = 21
        Me.B2CheckBox.Text = "1111 B2"
        Me.B2CheckBox.UseVisualStyleBackColor = True
        '
        'B1CheckBox
        '
        Me.B1CheckBox.AutoSize = True
        Me.B1CheckBox.Location = New System.Drawing.Point(139, 435)
        Me.B1CheckBox.Name = "B1CheckBox"
        Me.B1CheckBox.Size = New System.Drawing.Size(65, 17)
        Me.B1CheckBox.TabIndex = 20
        Me.B1CheckBox.Text = "1111 B1"
        Me.B1CheckBox.UseVisualStyleBackColor = True
        '
        'A2CheckBox
        '
        Me.A2CheckBox.AutoSize = True
        Me.A2CheckBox.Location = New System.Drawing.Point(39, 481)
        Me.A2CheckBox.Name = "A2CheckBox"
        Me.A2CheckBox.Size = New System.Drawing.Size(66, 17)
        Me.A2CheckBox.TabIndex = 19
        Me.A2CheckBox.Text = "1111 A2"
        Me.A2CheckBox.UseVisualStyleBackColor = True
        '
        'A1CheckBox
        '
        Me.A1CheckBox.AutoSize = True
        Me.A1CheckBox.Location = New System.Drawing.Point(39, 458)
        Me.A1CheckBox.Name = "A1CheckBox"
        Me.A1CheckBox.Size = New System.Drawing.Size(66, 17)
        Me.A1CheckBox.TabIndex = 18
        Me.A1CheckBox.Text = "1111 A1"
        Me.A1CheckBox.UseVisualStyleBackColor = True
        '
        'ABCheckBox
        '
        Me.ABCheckBox.AutoSize = True
        Me.ABCheckBox.Location = New System.Drawing.Point(39, 435)
        Me.ABCheckBox.Name = "ABCheckBox"
        Me.ABCheckBox.Size = New System.Drawing.Size(66, 17)
        Me.ABCheckBox.TabIndex = 17
        Me.ABCheckBox.Text = "1111 AB"
        Me.ABCheckBox.UseVisualStyleBackColor = True
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label68.Location = New System.Drawing.Point(9, 408)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(66, 13)
        Me.Label68.TabIndex = 77
        Me.Label68.Text = "LAMPIRAN"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(36, 372)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(212, 13)
        Me.Label67.TabIndex = 76
        Me.Label67.Text = "Jumlah Kurang Bayar telah dilunasi tanggal"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(36, 334)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(262, 13)
        Me.Label66.TabIndex = 75
        Me.Label66.Text = "PPn BM kurang atau [lebih] bayar karena pembetulan"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(36, 300)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(240, 13)
        Me.Label65.TabIndex = 74
        Me.Label65.Text = "PPn BM kurang atau [lebih] bayar SPT dibetulkan"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(36, 278)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(194, 13)
        Me.Label64.TabIndex = 73
        Me.Label64.Text = "PPn BM yang kurang atau [lebih] bayar"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label63.Location = New System.Drawing.Point(8, 200)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(247, 13)
        Me.Label63.TabIndex = 72
        Me.Label63.Text = "V PAJAK PENJUALAN ATAS BARANG MEWAH"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label62.Location = New System.Drawing.Point(8, 128)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(373, 13)
        Me.Label62.TabIndex = 71
        Me.Label62.Text = "IV PEMBAYARAN KEMBALI PAJAK MASUKAN PKP GAGAL PRODUKSI"
        '
        'NTPNIIIMultyTypeTextBox
        '
        Me.NTPNIIIMultyTypeTextBox.AcceptButton = Nothing
        Me.NTPNIIIMultyTypeTextBox.AllowTextEmpty = False
        Me.NTPNIIIMultyTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NTPNIIIMultyTypeTextBox.CancelButton = Me.CloseButton
        Me.NTPNIIIMultyTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NTPNIIIMultyTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.NTPNIIIMultyTypeTextBox.CueText = ""
        Me.NTPNIIIMultyTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NTPNIIIMultyTypeTextBox.DefaultValue = ""
        Me.NTPNIIIMultyTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NTPNIIIMultyTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NTPNIIIMultyTypeTextBox.Location = New System.Drawing.Point(320, 95)
        Me.NTPNIIIMultyTypeTextBox.MaxLength = 100
        Me.NTPNIIIMultyTypeTextBox.MessageBoxTitle = ""
        Me.NTPNIIIMultyTypeTextBox.MustFill = False
        Me.NTPNIIIMultyTypeTextBox.Name = "NTPNIIIMultyTypeTextBox"
        Me.NTPNIIIMultyTypeTextBox.Reformat = True
        Me.NTPNIIIMultyTypeTextBox.ShowErrorProvider = False
        Me.NTPNIIIMultyTypeTextBox.Size = New System.Drawing.Size(61, 21)
        Me.NTPNIIIMultyTypeTextBox.TabIndex = 9
        Me.NTPNIIIMultyTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NTPNIIIMultyTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'PPNTerutangTextBoxt
        '
        Me.PPNTerutangTextBoxt.AcceptButton = Nothing
        Me.PPNTerutangTextBoxt.AllowTextEmpty = False
        Me.PPNTerutangTextBoxt.BackColor = System.Drawing.SystemColors.Window
        Me.PPNTerutangTextBoxt.CancelButton = Me.CloseButton
        Me.PPNTerutangTextBoxt.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PPNTerutangTextBoxt.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PPNTerutangTextBoxt.CueText = ""
        Me.PPNTerutangTextBoxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PPNTerutangTextBoxt.DefaultValue = ""
        Me.PPNTerutangTextBoxt.Enabled = False
        Me.PPNTerutangTextBoxt.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PPNTerutangTextBoxt.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PPNTerutangTextBoxt.Location = New System.Drawing.Point(199, 147)
        Me.PPNTerutangTextBoxt.MaxLength = 100
        Me.PPNTerutangTextBoxt.MessageBoxTitle = ""
        Me.PPNTerutangTextBoxt.MustFill = False
        Me.PPNTerutangTextBoxt.Name = "PPNTerutangTextBoxt"
        Me.PPNTerutangTextBoxt.Reformat = True
        Me.PPNTerutangTextBoxt.ShowErrorProvider = False
        Me.PPNTerutangTextBoxt.Size = New System.Drawing.Size(182, 21)
        Me.PPNTerutangTextBoxt.TabIndex = 10
        Me.PPNTerutangTextBoxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PPNTerutangTextBoxt.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'JumlahPengenaaanPajakMultyTypeTextBox
        '
        Me.JumlahPengenaaanPajakMultyTypeTextBox.AcceptButton = Nothing
        Me.JumlahPengenaaanPajakMultyTypeTextBox.AllowTextEmpty = False
        Me.JumlahPengenaaanPajakMultyTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.JumlahPengenaaanPajakMultyTypeTextBox.CancelButton = Me.CloseButton
        Me.JumlahPengenaaanPajakMultyTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.JumlahPengenaaanPajakMultyTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.JumlahPengenaaanPajakMultyTypeTextBox.CueText = ""
        Me.JumlahPengenaaanPajakMultyTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.JumlahPengenaaanPajakMultyTypeTextBox.DefaultValue = ""
        Me.JumlahPengenaaanPajakMultyTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.JumlahPengenaaanPajakMultyTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.JumlahPengenaaanPajakMultyTypeTextBox.Location = New System.Drawing.Point(199, 41)
        Me.JumlahPengenaaanPajakMultyTypeTextBox.MaxLength = 100
        Me.JumlahPengenaaanPajakMultyTypeTextBox.MessageBoxTitle = ""
        Me.JumlahPengenaaanPajakMultyTypeTextBox.MustFill = False
        Me.JumlahPengenaaanPajakMultyTypeTextBox.Name = "JumlahPengenaaanPajakMultyTypeTextBox"
        Me.JumlahPengenaaanPajakMultyTypeTextBox.Reformat = True
    End Sub

End Class
