Partial Class eFakturForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(eFakturForm))
        Me.JumlahPengenaaanPajakMultyTypeTextBox.ShowErrorProvider = False
        Me.JumlahPengenaaanPajakMultyTypeTextBox.Size = New System.Drawing.Size(182, 21)
        Me.JumlahPengenaaanPajakMultyTypeTextBox.TabIndex = 6
        Me.JumlahPengenaaanPajakMultyTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.JumlahPengenaaanPajakMultyTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Decimal
        '
        'PPnBMKurangPembetulanLabel
        '
        Me.PPnBMKurangPembetulanLabel.AutoSize = True
        Me.PPnBMKurangPembetulanLabel.Location = New System.Drawing.Point(539, 332)
        Me.PPnBMKurangPembetulanLabel.Name = "PPnBMKurangPembetulanLabel"
        Me.PPnBMKurangPembetulanLabel.Size = New System.Drawing.Size(13, 13)
        Me.PPnBMKurangPembetulanLabel.TabIndex = 65
        Me.PPnBMKurangPembetulanLabel.Text = "0"
        '
        'PPnBMKurangBayarVLabel
        '
        Me.PPnBMKurangBayarVLabel.AutoSize = True
        Me.PPnBMKurangBayarVLabel.Location = New System.Drawing.Point(539, 277)
        Me.PPnBMKurangBayarVLabel.Name = "PPnBMKurangBayarVLabel"
        Me.PPnBMKurangBayarVLabel.Size = New System.Drawing.Size(13, 13)
        Me.PPnBMKurangBayarVLabel.TabIndex = 64
        Me.PPnBMKurangBayarVLabel.Text = "0"
        '
        'PPnBMDipungutSendiriLabel
        '
        Me.PPnBMDipungutSendiriLabel.AutoSize = True
        Me.PPnBMDipungutSendiriLabel.Location = New System.Drawing.Point(539, 224)
        Me.PPnBMDipungutSendiriLabel.Name = "PPnBMDipungutSendiriLabel"
        Me.PPnBMDipungutSendiriLabel.Size = New System.Drawing.Size(13, 13)
        Me.PPnBMDipungutSendiriLabel.TabIndex = 62
        Me.PPnBMDipungutSendiriLabel.Text = "0"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(272, 99)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(33, 13)
        Me.Label53.TabIndex = 61
        Me.Label53.Text = "NTPN"
        '
        'DilunasiTglDateTimePicker
        '
        Me.DilunasiTglDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.DilunasiTglDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DilunasiTglDateTimePicker.Location = New System.Drawing.Point(124, 95)
        Me.DilunasiTglDateTimePicker.Name = "DilunasiTglDateTimePicker"
        Me.DilunasiTglDateTimePicker.Size = New System.Drawing.Size(142, 21)
        Me.DilunasiTglDateTimePicker.TabIndex = 8
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(36, 245)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(116, 13)
        Me.Label54.TabIndex = 59
        Me.Label54.Text = "PPn BM Disetor Dimuka"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(36, 150)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(73, 13)
        Me.Label55.TabIndex = 58
        Me.Label55.Text = "PPN Terutang"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(36, 175)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(82, 13)
        Me.Label56.TabIndex = 57
        Me.Label56.Text = "Dilunasi tanggal"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(36, 223)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(178, 13)
        Me.Label57.TabIndex = 56
        Me.Label57.Text = "PPn BM yang harus dipungut sendiri"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(36, 101)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(82, 13)
        Me.Label58.TabIndex = 55
        Me.Label58.Text = "Dilunasi tanggal"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(36, 71)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(73, 13)
        Me.Label59.TabIndex = 54
        Me.Label59.Text = "PPN Terutang"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(36, 44)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(157, 13)
        Me.Label60.TabIndex = 53
        Me.Label60.Text = "Jumlah Dasar Pengenaan Pajak"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label61.Location = New System.Drawing.Point(9, 21)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(323, 13)
        Me.Label61.TabIndex = 52
        Me.Label61.Text = "III PPN TERUTANG ATAS KEGIATAN MEMBANGUN SENDIRI"
        '
        'SeparatorControl4
        '
        Me.SeparatorControl4.LineColor = System.Drawing.Color.Silver
        Me.SeparatorControl4.Location = New System.Drawing.Point(444, 257)
        Me.SeparatorControl4.Name = "SeparatorControl4"
        Me.SeparatorControl4.Size = New System.Drawing.Size(133, 23)
        Me.SeparatorControl4.TabIndex = 68
        '
        'SeparatorControl5
        '
        Me.SeparatorControl5.LineColor = System.Drawing.Color.Silver
        Me.SeparatorControl5.Location = New System.Drawing.Point(444, 317)
        Me.SeparatorControl5.Name = "SeparatorControl5"
        Me.SeparatorControl5.Size = New System.Drawing.Size(133, 23)
        Me.SeparatorControl5.TabIndex = 69
        '
        'ExporteSptXtraTabPage
        '
        Me.ExporteSptXtraTabPage.AutoScroll = True
        Me.ExporteSptXtraTabPage.Controls.Add(Me.Label52)
        Me.ExporteSptXtraTabPage.Controls.Add(Me.DelimiterComboBox)
        Me.ExporteSptXtraTabPage.Controls.Add(Me.ToTglFakturPajakDateTimePicker)
        Me.ExporteSptXtraTabPage.Controls.Add(Me.ToTglInvoiceDateTimePicker)
        Me.ExporteSptXtraTabPage.Controls.Add(Me.FromTglInvoiceDateTimePicker)
        Me.ExporteSptXtraTabPage.Controls.Add(Me.FromTglFakturPajakDateTimePicker)
        Me.ExporteSptXtraTabPage.Controls.Add(Me.ToTglInvoiceLabel)
        Me.ExporteSptXtraTabPage.Controls.Add(Me.FromTglInvoiceLabel)
        Me.ExporteSptXtraTabPage.Controls.Add(Me.ToTglFakturPajakLabel)
        Me.ExporteSptXtraTabPage.Controls.Add(Me.FromTglFakturPajakLabel)
        Me.ExporteSptXtraTabPage.Controls.Add(Me.Label75)
        Me.ExporteSptXtraTabPage.Controls.Add(Me.TanggalInvoiceCheckBox)
        Me.ExporteSptXtraTabPage.Controls.Add(Me.TanggalFakturPajakCheckBox)
        Me.ExporteSptXtraTabPage.Controls.Add(Me.diPajakKeluaranCheckBox)
        Me.ExporteSptXtraTabPage.Controls.Add(Me.VendorCheckBox)
        Me.ExporteSptXtraTabPage.Controls.Add(Me.CustomerCheckBox)
        Me.ExporteSptXtraTabPage.Controls.Add(Me.Label51)
        Me.ExporteSptXtraTabPage.Name = "ExporteSptXtraTabPage"
        Me.ExporteSptXtraTabPage.Size = New System.Drawing.Size(1341, 567)
        Me.ExporteSptXtraTabPage.Text = "Export e-Spt/e-Faktur"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label52.Location = New System.Drawing.Point(9, 128)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(59, 13)
        Me.Label52.TabIndex = 100
        Me.Label52.Text = "Delimiter"
        '
        'DelimiterComboBox
        '
        Me.DelimiterComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DelimiterComboBox.FormattingEnabled = True
        Me.DelimiterComboBox.Items.AddRange(New Object() {"USA/UK ", "European"})
        Me.DelimiterComboBox.Location = New System.Drawing.Point(12, 148)
        Me.DelimiterComboBox.Name = "DelimiterComboBox"
        Me.DelimiterComboBox.Size = New System.Drawing.Size(112, 21)
        Me.DelimiterComboBox.TabIndex = 9
        '
        'ToTglFakturPajakDateTimePicker
        '
        Me.ToTglFakturPajakDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ToTglFakturPajakDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ToTglFakturPajakDateTimePicker.Location = New System.Drawing.Point(57, 276)
        Me.ToTglFakturPajakDateTimePicker.Name = "ToTglFakturPajakDateTimePicker"
        Me.ToTglFakturPajakDateTimePicker.Size = New System.Drawing.Size(138, 21)
        Me.ToTglFakturPajakDateTimePicker.TabIndex = 12
        Me.ToTglFakturPajakDateTimePicker.Visible = False
        '
        'ToTglInvoiceDateTimePicker
        '
        Me.ToTglInvoiceDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ToTglInvoiceDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ToTglInvoiceDateTimePicker.Location = New System.Drawing.Point(264, 276)
        Me.ToTglInvoiceDateTimePicker.Name = "ToTglInvoiceDateTimePicker"
        Me.ToTglInvoiceDateTimePicker.Size = New System.Drawing.Size(138, 21)
        Me.ToTglInvoiceDateTimePicker.TabIndex = 15
        Me.ToTglInvoiceDateTimePicker.Visible = False
        '
        'FromTglInvoiceDateTimePicker
        '
        Me.FromTglInvoiceDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.FromTglInvoiceDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.FromTglInvoiceDateTimePicker.Location = New System.Drawing.Point(264, 246)
        Me.FromTglInvoiceDateTimePicker.Name = "FromTglInvoiceDateTimePicker"
        Me.FromTglInvoiceDateTimePicker.Size = New System.Drawing.Size(138, 21)
        Me.FromTglInvoiceDateTimePicker.TabIndex = 14
        Me.FromTglInvoiceDateTimePicker.Visible = False
        '
        'FromTglFakturPajakDateTimePicker
        '
        Me.FromTglFakturPajakDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.FromTglFakturPajakDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.FromTglFakturPajakDateTimePicker.Location = New System.Drawing.Point(57, 246)
        Me.FromTglFakturPajakDateTimePicker.Name = "FromTglFakturPajakDateTimePicker"
        Me.FromTglFakturPajakDateTimePicker.Size = New System.Drawing.Size(138, 21)
        Me.FromTglFakturPajakDateTimePicker.TabIndex = 11
        Me.FromTglFakturPajakDateTimePicker.Visible = False
        '
        'ToTglInvoiceLabel
        '
        Me.ToTglInvoiceLabel.AutoSize = True
        Me.ToTglInvoiceLabel.Location = New System.Drawing.Point(229, 282)
        Me.ToTglInvoiceLabel.Name = "ToTglInvoiceLabel"
        Me.ToTglInvoiceLabel.Size = New System.Drawing.Size(19, 13)
        Me.ToTglInvoiceLabel.TabIndex = 93
        Me.ToTglInvoiceLabel.Text = "To"
        Me.ToTglInvoiceLabel.Visible = False
        '
        'FromTglInvoiceLabel
        '
        Me.FromTglInvoiceLabel.AutoSize = True
        Me.FromTglInvoiceLabel.Location = New System.Drawing.Point(229, 252)
        Me.FromTglInvoiceLabel.Name = "FromTglInvoiceLabel"
        Me.FromTglInvoiceLabel.Size = New System.Drawing.Size(31, 13)
        Me.FromTglInvoiceLabel.TabIndex = 92
        Me.FromTglInvoiceLabel.Text = "From"
        Me.FromTglInvoiceLabel.Visible = False
        '
        'ToTglFakturPajakLabel
        '
        Me.ToTglFakturPajakLabel.AutoSize = True
        Me.ToTglFakturPajakLabel.Location = New System.Drawing.Point(20, 282)
        Me.ToTglFakturPajakLabel.Name = "ToTglFakturPajakLabel"
        Me.ToTglFakturPajakLabel.Size = New System.Drawing.Size(19, 13)
        Me.ToTglFakturPajakLabel.TabIndex = 91
        Me.ToTglFakturPajakLabel.Text = "To"
        Me.ToTglFakturPajakLabel.Visible = False
        '
        'FromTglFakturPajakLabel
        '
        Me.FromTglFakturPajakLabel.AutoSize = True
        Me.FromTglFakturPajakLabel.Location = New System.Drawing.Point(20, 252)
        Me.FromTglFakturPajakLabel.Name = "FromTglFakturPajakLabel"
        Me.FromTglFakturPajakLabel.Size = New System.Drawing.Size(31, 13)
        Me.FromTglFakturPajakLabel.TabIndex = 90
        Me.FromTglFakturPajakLabel.Text = "From"
        Me.FromTglFakturPajakLabel.Visible = False
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label75.Location = New System.Drawing.Point(9, 195)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(79, 13)
        Me.Label75.TabIndex = 89
        Me.Label75.Text = "Faktur Pajak"
        '
        'TanggalInvoiceCheckBox
        '
        Me.TanggalInvoiceCheckBox.AutoSize = True
        Me.TanggalInvoiceCheckBox.Location = New System.Drawing.Point(232, 220)
        Me.TanggalInvoiceCheckBox.Name = "TanggalInvoiceCheckBox"
        Me.TanggalInvoiceCheckBox.Size = New System.Drawing.Size(102, 17)
        Me.TanggalInvoiceCheckBox.TabIndex = 13
        Me.TanggalInvoiceCheckBox.Text = "Tanggal Invoice"
        Me.TanggalInvoiceCheckBox.UseVisualStyleBackColor = True
        '
        'TanggalFakturPajakCheckBox
        '
        Me.TanggalFakturPajakCheckBox.AutoSize = True
        Me.TanggalFakturPajakCheckBox.Location = New System.Drawing.Point(23, 220)
        Me.TanggalFakturPajakCheckBox.Name = "TanggalFakturPajakCheckBox"
        Me.TanggalFakturPajakCheckBox.Size = New System.Drawing.Size(127, 17)
        Me.TanggalFakturPajakCheckBox.TabIndex = 10
        Me.TanggalFakturPajakCheckBox.Text = "Tanggal Faktur Pajak"
        Me.TanggalFakturPajakCheckBox.UseVisualStyleBackColor = True
        '
        'diPajakKeluaranCheckBox
        '
        Me.diPajakKeluaranCheckBox.AutoSize = True
        Me.diPajakKeluaranCheckBox.Location = New System.Drawing.Point(24, 90)
        Me.diPajakKeluaranCheckBox.Name = "diPajakKeluaranCheckBox"
        Me.diPajakKeluaranCheckBox.Size = New System.Drawing.Size(108, 17)
        Me.diPajakKeluaranCheckBox.TabIndex = 8
        Me.diPajakKeluaranCheckBox.Text = "di Pajak Keluaran"
        Me.diPajakKeluaranCheckBox.UseVisualStyleBackColor = True
        '
        'VendorCheckBox
        '
        Me.VendorCheckBox.AutoSize = True
        Me.VendorCheckBox.Location = New System.Drawing.Point(24, 67)
        Me.VendorCheckBox.Name = "VendorCheckBox"
        Me.VendorCheckBox.Size = New System.Drawing.Size(60, 17)
        Me.VendorCheckBox.TabIndex = 7
        Me.VendorCheckBox.Text = "Vendor"
        Me.VendorCheckBox.UseVisualStyleBackColor = True
        '
        'CustomerCheckBox
        '
        Me.CustomerCheckBox.AutoSize = True
        Me.CustomerCheckBox.Location = New System.Drawing.Point(24, 41)
        Me.CustomerCheckBox.Name = "CustomerCheckBox"
        Me.CustomerCheckBox.Size = New System.Drawing.Size(72, 17)
        Me.CustomerCheckBox.TabIndex = 6
        Me.CustomerCheckBox.Text = "Customer"
        Me.CustomerCheckBox.UseVisualStyleBackColor = True
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label51.Location = New System.Drawing.Point(9, 14)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(101, 13)
        Me.Label51.TabIndex = 53
        Me.Label51.Text = "Lawan Transaksi"
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(1121, 707)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 32
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(1202, 707)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 33
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 44)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 13)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "No SPT"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(13, 75)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(45, 13)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "Tanggal"
        '
        'NoSPTMultiTypeTextBox
        '
        Me.NoSPTMultiTypeTextBox.AcceptButton = Nothing
        Me.NoSPTMultiTypeTextBox.AllowTextEmpty = False
        Me.NoSPTMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NoSPTMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.NoSPTMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NoSPTMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.NoSPTMultiTypeTextBox.CueText = ""
        Me.NoSPTMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NoSPTMultiTypeTextBox.DefaultValue = ""
        Me.NoSPTMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NoSPTMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NoSPTMultiTypeTextBox.Location = New System.Drawing.Point(85, 41)
        Me.NoSPTMultiTypeTextBox.MaxLength = 100
        Me.NoSPTMultiTypeTextBox.MessageBoxTitle = ""
        Me.NoSPTMultiTypeTextBox.MustFill = False
        Me.NoSPTMultiTypeTextBox.Name = "NoSPTMultiTypeTextBox"
        Me.NoSPTMultiTypeTextBox.Reformat = True
        Me.NoSPTMultiTypeTextBox.ShowErrorProvider = False
        Me.NoSPTMultiTypeTextBox.Size = New System.Drawing.Size(224, 21)
        Me.NoSPTMultiTypeTextBox.TabIndex = 0
        Me.NoSPTMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Decimal
        '
        'TanggalDateTimePicker
        '
        Me.TanggalDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.TanggalDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TanggalDateTimePicker.Location = New System.Drawing.Point(85, 69)
        Me.TanggalDateTimePicker.Name = "TanggalDateTimePicker"
        Me.TanggalDateTimePicker.Size = New System.Drawing.Size(224, 21)
        Me.TanggalDateTimePicker.TabIndex = 1
        Me.TanggalDateTimePicker.Value = New Date(2016, 11, 24, 0, 0, 0, 0)
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label16.Location = New System.Drawing.Point(925, 75)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 13)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "Masa Pajak"
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(1009, 74)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(25, 13)
        Me.Label18.TabIndex = 17
        Me.Label18.Text = "dari"
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(1184, 74)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(22, 13)
        Me.Label19.TabIndex = 20
        Me.Label19.Text = "s/d"
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label20.Location = New System.Drawing.Point(1199, 44)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(92, 13)
        Me.Label20.TabIndex = 21
        Me.Label20.Text = "Pembetulan ke"
        '
        'MultiTypeTextBox2
        '
        Me.MultiTypeTextBox2.AcceptButton = Nothing
        Me.MultiTypeTextBox2.AllowTextEmpty = False
        Me.MultiTypeTextBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MultiTypeTextBox2.BackColor = System.Drawing.SystemColors.Window
        Me.MultiTypeTextBox2.CancelButton = Me.CloseButton
        Me.MultiTypeTextBox2.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.MultiTypeTextBox2.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.MultiTypeTextBox2.CueText = ""
        Me.MultiTypeTextBox2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.MultiTypeTextBox2.DefaultValue = ""
        Me.MultiTypeTextBox2.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MultiTypeTextBox2.FormatString = "#,###0.####;-#,###0.####;0"
        Me.MultiTypeTextBox2.Location = New System.Drawing.Point(1297, 41)
        Me.MultiTypeTextBox2.MaxLength = 100
        Me.MultiTypeTextBox2.MessageBoxTitle = ""
        Me.MultiTypeTextBox2.MustFill = False
        Me.MultiTypeTextBox2.Name = "MultiTypeTextBox2"
        Me.MultiTypeTextBox2.Reformat = True
        Me.MultiTypeTextBox2.ShowErrorProvider = False
        Me.MultiTypeTextBox2.Size = New System.Drawing.Size(53, 21)
        Me.MultiTypeTextBox2.TabIndex = 2
        Me.MultiTypeTextBox2.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Decimal
        '
        'DariDatetimePicker
        '
        Me.DariDatetimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DariDatetimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.DariDatetimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DariDatetimePicker.Location = New System.Drawing.Point(1040, 70)
        Me.DariDatetimePicker.Name = "DariDatetimePicker"
        Me.DariDatetimePicker.Size = New System.Drawing.Size(138, 21)
        Me.DariDatetimePicker.TabIndex = 3
        '
        'KeDatetimePicker
        '
        Me.KeDatetimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KeDatetimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.KeDatetimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.KeDatetimePicker.Location = New System.Drawing.Point(1212, 70)
        Me.KeDatetimePicker.Name = "KeDatetimePicker"
        Me.KeDatetimePicker.Size = New System.Drawing.Size(138, 21)
        Me.KeDatetimePicker.TabIndex = 4
        '
        'VToolStrip1
        '
        Me.VToolStrip1.BackColor = System.Drawing.SystemColors.Window
        Me.VToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.VToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSplitButton1, Me.ToolStripDropDownButton1, Me.EksportOnlinePajak, Me.ToolStripDropDownButton2})
        Me.VToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.VToolStrip1.Name = "VToolStrip1"
        Me.VToolStrip1.Size = New System.Drawing.Size(1362, 25)
        Me.VToolStrip1.TabIndex = 45
        Me.VToolStrip1.Text = "VToolStrip1"
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripSplitButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EksportFakturPajakCSV, Me.EksportLawanTransaksiToolStripMenuItem})
        Me.ToolStripSplitButton1.Image = CType(resources.GetObject("ToolStripSplitButton1.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(93, 22)
        Me.ToolStripSplitButton1.Text = "Eksport e-Spt"
        '
        'EksportFakturPajakCSV
        '
        Me.EksportFakturPajakCSV.Name = "EksportFakturPajakCSV"
        Me.EksportFakturPajakCSV.Size = New System.Drawing.Size(202, 22)
        Me.EksportFakturPajakCSV.Text = "Faktur Pajak"
        '
        'EksportLawanTransaksiToolStripMenuItem
        '
        Me.EksportLawanTransaksiToolStripMenuItem.Name = "EksportLawanTransaksiToolStripMenuItem"
        Me.EksportLawanTransaksiToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.EksportLawanTransaksiToolStripMenuItem.Text = "Eksport Lawan Transaksi"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BarangToolStripMenuItem, Me.LawanTransaksiToolStripMenuItem, Me.PajakKeluaranToolStripMenuItem, Me.ReturPajakKeluaranToolStripMenuItem, Me.PajakMasukanToolStripMenuItem, Me.ReturPajakMasukanToolStripMenuItem, Me.DokumenLainToolStripMenuItem, Me.ReturDokumenLainToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(106, 22)
        Me.ToolStripDropDownButton1.Text = "Eksport e-Faktur"
        '
        'BarangToolStripMenuItem
        '
        Me.BarangToolStripMenuItem.Name = "BarangToolStripMenuItem"
        Me.BarangToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.BarangToolStripMenuItem.Text = "Barang"
        '
        'LawanTransaksiToolStripMenuItem
        '
        Me.LawanTransaksiToolStripMenuItem.Name = "LawanTransaksiToolStripMenuItem"
        Me.LawanTransaksiToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.LawanTransaksiToolStripMenuItem.Text = "Lawan Transaksi"
        '
        'PajakKeluaranToolStripMenuItem
        '
        Me.PajakKeluaranToolStripMenuItem.Name = "PajakKeluaranToolStripMenuItem"
        Me.PajakKeluaranToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.PajakKeluaranToolStripMenuItem.Text = "Pajak Keluaran"
        '
        'ReturPajakKeluaranToolStripMenuItem
        '
        Me.ReturPajakKeluaranToolStripMenuItem.Name = "ReturPajakKeluaranToolStripMenuItem"
        Me.ReturPajakKeluaranToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.ReturPajakKeluaranToolStripMenuItem.Text = "Retur Pajak Keluaran"
        '
        'PajakMasukanToolStripMenuItem
        '
        Me.PajakMasukanToolStripMenuItem.Name = "PajakMasukanToolStripMenuItem"
        Me.PajakMasukanToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.PajakMasukanToolStripMenuItem.Text = "Pajak Masukan"
        '
        'ReturPajakMasukanToolStripMenuItem
        '
        Me.ReturPajakMasukanToolStripMenuItem.Name = "ReturPajakMasukanToolStripMenuItem"
        Me.ReturPajakMasukanToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.ReturPajakMasukanToolStripMenuItem.Text = "Retur Pajak Masukan"
        '
        'DokumenLainToolStripMenuItem
        '
        Me.DokumenLainToolStripMenuItem.Name = "DokumenLainToolStripMenuItem"
        Me.DokumenLainToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.DokumenLainToolStripMenuItem.Text = "Dokumen Lain"
        '
        'ReturDokumenLainToolStripMenuItem
        '
        Me.ReturDokumenLainToolStripMenuItem.Name = "ReturDokumenLainToolStripMenuItem"
        Me.ReturDokumenLainToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.ReturDokumenLainToolStripMenuItem.Text = "Retur Dokumen Lain"
        '
        'EksportOnlinePajak
        '
        Me.EksportOnlinePajak.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.EksportOnlinePajak.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EksportInlinePajakPPN})
        Me.EksportOnlinePajak.Image = CType(resources.GetObject("EksportOnlinePajak.Image"), System.Drawing.Image)
        Me.EksportOnlinePajak.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EksportOnlinePajak.Name = "EksportOnlinePajak"
        Me.EksportOnlinePajak.Size = New System.Drawing.Size(128, 22)
        Me.EksportOnlinePajak.Text = "Eksport Online Pajak"
        '
        'EksportInlinePajakPPN
        '
        Me.EksportInlinePajakPPN.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.EksportInlinePajakPPN.Name = "EksportInlinePajakPPN"
        Me.EksportInlinePajakPPN.Size = New System.Drawing.Size(97, 22)
        Me.EksportInlinePajakPPN.Text = "PPN"
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.A1ToolStripMenuItem, Me.A2ToolStripMenuItem, Me.A3ToolStripMenuItem, Me.B2ToolStripMenuItem, Me.B3ToolStripMenuItem, Me.ABToolStripMenuItem, Me.IndukToolStripMenuItem, Me.FPSederhanaToolStripMenuItem})
        Me.ToolStripDropDownButton2.Image = CType(resources.GetObject("ToolStripDropDownButton2.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        Me.ToolStripDropDownButton2.Size = New System.Drawing.Size(61, 22)
        Me.ToolStripDropDownButton2.Text = "Preview"
        '
        'A1ToolStripMenuItem
        '
        Me.A1ToolStripMenuItem.Name = "A1ToolStripMenuItem"
        Me.A1ToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.A1ToolStripMenuItem.Text = "1111 A1"
        '
        'A2ToolStripMenuItem
        '
        Me.A2ToolStripMenuItem.Name = "A2ToolStripMenuItem"
        Me.A2ToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.A2ToolStripMenuItem.Text = "1111 A2"
        '
        'A3ToolStripMenuItem
        '
        Me.A3ToolStripMenuItem.Name = "A3ToolStripMenuItem"
        Me.A3ToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.A3ToolStripMenuItem.Text = "1111 B1"
        '
        'B2ToolStripMenuItem
        '
        Me.B2ToolStripMenuItem.Name = "B2ToolStripMenuItem"
        Me.B2ToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.B2ToolStripMenuItem.Text = "1111 B2"
        '
        'B3ToolStripMenuItem
        '
        Me.B3ToolStripMenuItem.Name = "B3ToolStripMenuItem"
        Me.B3ToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.B3ToolStripMenuItem.Text = "1111 B3"
        '
        'ABToolStripMenuItem
        '
        Me.ABToolStripMenuItem.Name = "ABToolStripMenuItem"
        Me.ABToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.ABToolStripMenuItem.Text = "1111 AB"
        '
        'IndukToolStripMenuItem
        '
        Me.IndukToolStripMenuItem.Name = "IndukToolStripMenuItem"
        Me.IndukToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.IndukToolStripMenuItem.Text = "1111 Induk"
        '
        'FPSederhanaToolStripMenuItem
        '
        Me.FPSederhanaToolStripMenuItem.Name = "FPSederhanaToolStripMenuItem"
        Me.FPSederhanaToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.FPSederhanaToolStripMenuItem.Text = "FP Sederhana"
        '
        'eFakturForm
        '
        Me.AcceptButton = Me.CloseButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1362, 742)
        Me.Controls.Add(Me.VToolStrip1)
        Me.Controls.Add(Me.KeDatetimePicker)
        Me.Controls.Add(Me.DariDatetimePicker)
        Me.Controls.Add(Me.NextButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.MultiTypeTextBox2)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.TanggalDateTimePicker)
        Me.Controls.Add(Me.NoSPTMultiTypeTextBox)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Controls.Add(Me.CloseButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "eFakturForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "e-Faktur"
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.CompanyXtraTabPage.ResumeLayout(False)
        Me.CompanyXtraTabPage.PerformLayout()
        Me.PajakKeluaranXtraTabPage.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PajakMAsukanXtraTabPage.ResumeLayout(False)
        Me.PajakMAsukanXtraTabPage.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.VDataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.IndukBagian1XtraTabPage.ResumeLayout(False)
        Me.IndukBagian1XtraTabPage.PerformLayout()
        CType(Me.SeparatorControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.IndukBagian2XtraTabPage.ResumeLayout(False)
        Me.IndukBagian2XtraTabPage.PerformLayout()
        Me.JumlahLebihBayarOlehGroupBox.ResumeLayout(False)
        Me.JumlahLebihBayarOlehGroupBox.PerformLayout()
        Me.DikembalikanResultGroupBox.ResumeLayout(False)
        Me.DikembalikanResultGroupBox.PerformLayout()
        CType(Me.SeparatorControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SeparatorControl3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SeparatorControl7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.IndukBagian3XtraTabPage.ResumeLayout(False)
        Me.IndukBagian3XtraTabPage.PerformLayout()
        CType(Me.SeparatorControl6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SeparatorControl4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SeparatorControl5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExporteSptXtraTabPage.ResumeLayout(False)
        Me.ExporteSptXtraTabPage.PerformLayout()
        Me.VToolStrip1.ResumeLayout(False)
        Me.VToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
