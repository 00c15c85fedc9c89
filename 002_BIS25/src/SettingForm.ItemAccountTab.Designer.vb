Partial Class SettingForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'Label119
        '
        Me.Label119.Size = New System.Drawing.Size(178, 13)
        Me.Label119.TabIndex = 164
        Me.Label119.Text = "Default Komisi Salesman ORFormula"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(18, 237)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(100, 13)
        Me.Label67.TabIndex = 72
        Me.Label67.Text = "Format No Shipping"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(18, 642)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(163, 13)
        Me.Label73.TabIndex = 164
        Me.Label73.Text = "Default Komisi Salesman Formula"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(18, 266)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(109, 13)
        Me.Label68.TabIndex = 73
        Me.Label68.Text = "Format No Pelunasan"
        '
        'DiscFormulaMultiTypeTextBox
        '
        Me.DiscFormulaMultiTypeTextBox.AcceptButton = Nothing
        Me.DiscFormulaMultiTypeTextBox.AllowTextEmpty = False
        Me.DiscFormulaMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DiscFormulaMultiTypeTextBox.CancelButton = Nothing
        Me.DiscFormulaMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DiscFormulaMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DiscFormulaMultiTypeTextBox.CueText = ""
        Me.DiscFormulaMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DiscFormulaMultiTypeTextBox.DefaultValue = ""
        Me.DiscFormulaMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DiscFormulaMultiTypeTextBox.FormatOnLostFocus = True
        Me.DiscFormulaMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DiscFormulaMultiTypeTextBox.Location = New System.Drawing.Point(252, 611)
        Me.DiscFormulaMultiTypeTextBox.MessageBoxTitle = ""
        Me.DiscFormulaMultiTypeTextBox.MustFill = False
        Me.DiscFormulaMultiTypeTextBox.Name = "DiscFormulaMultiTypeTextBox"
        Me.DiscFormulaMultiTypeTextBox.ReadOnly = True
        Me.DiscFormulaMultiTypeTextBox.Reformat = True
        Me.DiscFormulaMultiTypeTextBox.ShowErrorProvider = False
        Me.DiscFormulaMultiTypeTextBox.Size = New System.Drawing.Size(172, 21)
        Me.DiscFormulaMultiTypeTextBox.TabIndex = 22
        Me.DiscFormulaMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NormalText
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(18, 295)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(123, 13)
        Me.Label69.TabIndex = 74
        Me.Label69.Text = "Format No DP Penjualan"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(18, 614)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(127, 13)
        Me.Label72.TabIndex = 164
        Me.Label72.Text = "Default Discount Formula"
        '
        'XtraTabPage4
        '
        Me.XtraTabPage4.Controls.Add(Me.Panel6)
        Me.XtraTabPage4.Name = "XtraTabPage4"
        Me.XtraTabPage4.Size = New System.Drawing.Size(1008, 620)
        Me.XtraTabPage4.Text = "Paper Setting"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.DefaultRadioButton)
        Me.Panel6.Controls.Add(Me.PrinterNameLabel)
        Me.Panel6.Controls.Add(Me.GroupBox1)
        Me.Panel6.Controls.Add(Me.GroupBox2)
        Me.Panel6.Controls.Add(Me.ChoosePrinterButton)
        Me.Panel6.Controls.Add(Me.CustomRadioButton)
        Me.Panel6.Controls.Add(Me.CreateButton)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1008, 620)
        Me.Panel6.TabIndex = 0
        '
        'DefaultRadioButton
        '
        Me.DefaultRadioButton.AutoSize = True
        Me.DefaultRadioButton.Checked = True
        Me.DefaultRadioButton.Location = New System.Drawing.Point(17, 16)
        Me.DefaultRadioButton.Name = "DefaultRadioButton"
        Me.DefaultRadioButton.Size = New System.Drawing.Size(106, 17)
        Me.DefaultRadioButton.TabIndex = 0
        Me.DefaultRadioButton.TabStop = True
        Me.DefaultRadioButton.Text = "Ukuran Template"
        Me.DefaultRadioButton.UseVisualStyleBackColor = True
        '
        'PrinterNameLabel
        '
        Me.PrinterNameLabel.AutoSize = True
        Me.PrinterNameLabel.Location = New System.Drawing.Point(159, 231)
        Me.PrinterNameLabel.Name = "PrinterNameLabel"
        Me.PrinterNameLabel.Size = New System.Drawing.Size(0, 13)
        Me.PrinterNameLabel.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.FakturCheckBox)
        Me.GroupBox1.Location = New System.Drawing.Point(17, 41)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(207, 170)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Ukuran Kertas"
        '
        'FakturCheckBox
        '
        Me.FakturCheckBox.AutoSize = True
        Me.FakturCheckBox.Location = New System.Drawing.Point(7, 23)
        Me.FakturCheckBox.Name = "FakturCheckBox"
        Me.FakturCheckBox.Size = New System.Drawing.Size(57, 17)
        Me.FakturCheckBox.TabIndex = 0
        Me.FakturCheckBox.Text = "Faktur"
        Me.FakturCheckBox.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.PaperHeightMultiTypeTextBox)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.PaperWidthNameMultiTypeTextBox)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.PaperNameTextBox)
        Me.GroupBox2.Location = New System.Drawing.Point(242, 41)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(245, 180)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Kertas Custom"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 125)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "Lebar (mm)"
        '
        'PaperHeightMultiTypeTextBox
        '
        Me.PaperHeightMultiTypeTextBox.AcceptButton = Nothing
        Me.PaperHeightMultiTypeTextBox.AllowTextEmpty = False
        Me.PaperHeightMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PaperHeightMultiTypeTextBox.CancelButton = Nothing
        Me.PaperHeightMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PaperHeightMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PaperHeightMultiTypeTextBox.CueText = ""
        Me.PaperHeightMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PaperHeightMultiTypeTextBox.DefaultValue = ""
        Me.PaperHeightMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PaperHeightMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PaperHeightMultiTypeTextBox.Location = New System.Drawing.Point(9, 147)
        Me.PaperHeightMultiTypeTextBox.MaxLength = 50
        Me.PaperHeightMultiTypeTextBox.MessageBoxTitle = ""
        Me.PaperHeightMultiTypeTextBox.MustFill = False
        Me.PaperHeightMultiTypeTextBox.Name = "PaperHeightMultiTypeTextBox"
        Me.PaperHeightMultiTypeTextBox.Reformat = True
        Me.PaperHeightMultiTypeTextBox.ShowErrorProvider = False
        Me.PaperHeightMultiTypeTextBox.Size = New System.Drawing.Size(230, 21)
        Me.PaperHeightMultiTypeTextBox.TabIndex = 3
        Me.PaperHeightMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AlphaNumeric
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 81)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(73, 13)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Panjang (mm)"
        '
        'PaperWidthNameMultiTypeTextBox
        '
        Me.PaperWidthNameMultiTypeTextBox.AcceptButton = Nothing
        Me.PaperWidthNameMultiTypeTextBox.AllowTextEmpty = False
        Me.PaperWidthNameMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PaperWidthNameMultiTypeTextBox.CancelButton = Nothing
        Me.PaperWidthNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PaperWidthNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PaperWidthNameMultiTypeTextBox.CueText = ""
        Me.PaperWidthNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PaperWidthNameMultiTypeTextBox.DefaultValue = ""
        Me.PaperWidthNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PaperWidthNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PaperWidthNameMultiTypeTextBox.Location = New System.Drawing.Point(9, 99)
        Me.PaperWidthNameMultiTypeTextBox.MaxLength = 50
        Me.PaperWidthNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.PaperWidthNameMultiTypeTextBox.MustFill = False
        Me.PaperWidthNameMultiTypeTextBox.Name = "PaperWidthNameMultiTypeTextBox"
        Me.PaperWidthNameMultiTypeTextBox.Reformat = True
        Me.PaperWidthNameMultiTypeTextBox.ShowErrorProvider = False
        Me.PaperWidthNameMultiTypeTextBox.Size = New System.Drawing.Size(230, 21)
        Me.PaperWidthNameMultiTypeTextBox.TabIndex = 2
        Me.PaperWidthNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AlphaNumeric
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Nama"
        '
        'PaperNameTextBox
        '
        Me.PaperNameTextBox.Location = New System.Drawing.Point(9, 40)
        Me.PaperNameTextBox.Name = "PaperNameTextBox"
        Me.PaperNameTextBox.Size = New System.Drawing.Size(230, 21)
        Me.PaperNameTextBox.TabIndex = 1
        '
        'ChoosePrinterButton
        '
        Me.ChoosePrinterButton.Location = New System.Drawing.Point(41, 227)
        Me.ChoosePrinterButton.Name = "ChoosePrinterButton"
        Me.ChoosePrinterButton.Size = New System.Drawing.Size(112, 23)
        Me.ChoosePrinterButton.TabIndex = 2
        Me.ChoosePrinterButton.Text = "Pilih Printer"
        Me.ChoosePrinterButton.UseVisualStyleBackColor = True
        '
        'CustomRadioButton
        '
        Me.CustomRadioButton.AutoSize = True
        Me.CustomRadioButton.Location = New System.Drawing.Point(242, 16)
        Me.CustomRadioButton.Name = "CustomRadioButton"
        Me.CustomRadioButton.Size = New System.Drawing.Size(98, 17)
        Me.CustomRadioButton.TabIndex = 1
        Me.CustomRadioButton.Text = "Ukuran Custom"
        Me.CustomRadioButton.UseVisualStyleBackColor = True
        '
        'CreateButton
        '
        Me.CreateButton.Location = New System.Drawing.Point(41, 256)
        Me.CreateButton.Name = "CreateButton"
        Me.CreateButton.Size = New System.Drawing.Size(112, 23)
        Me.CreateButton.TabIndex = 3
        Me.CreateButton.Text = "Buat Kertas"
        Me.CreateButton.UseVisualStyleBackColor = True
        '
        'XtraTabPage5
        '
        Me.XtraTabPage5.Controls.Add(Me.Label14)
        Me.XtraTabPage5.Controls.Add(Me.FaxMultiTypeTextBox)
        Me.XtraTabPage5.Controls.Add(Me.Label38)
        Me.XtraTabPage5.Controls.Add(Me.LogoTextBox)
        Me.XtraTabPage5.Controls.Add(Me.Label39)
        Me.XtraTabPage5.Controls.Add(Me.MerchantIDTextBox)
        Me.XtraTabPage5.Controls.Add(Me.CompanyNPWPTextBox)
        Me.XtraTabPage5.Controls.Add(Me.WebsiteTextBox)
        Me.XtraTabPage5.Controls.Add(Me.Label40)
        Me.XtraTabPage5.Controls.Add(Me.Phone2MultiTypeTextBox)
        Me.XtraTabPage5.Controls.Add(Me.Label143)
        Me.XtraTabPage5.Controls.Add(Me.Label41)
        Me.XtraTabPage5.Controls.Add(Me.Label139)
        Me.XtraTabPage5.Controls.Add(Me.Phone1MultiTypeTextBox)
        Me.XtraTabPage5.Controls.Add(Me.Label42)
        Me.XtraTabPage5.Controls.Add(Me.EmailTextBox)
        Me.XtraTabPage5.Controls.Add(Me.Label49)
        Me.XtraTabPage5.Controls.Add(Me.AddressTextBox)
        Me.XtraTabPage5.Controls.Add(Me.Button1)
        Me.XtraTabPage5.Controls.Add(Me.CompanyNameTextBox)
        Me.XtraTabPage5.Controls.Add(Me.Label50)
        Me.XtraTabPage5.Name = "XtraTabPage5"
        Me.XtraTabPage5.Size = New System.Drawing.Size(1008, 620)
        Me.XtraTabPage5.Text = "Perusahaan"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 9)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(94, 13)
        Me.Label14.TabIndex = 47
        Me.Label14.Text = "Nama Perusahaan"
        '
        'FaxMultiTypeTextBox
        '
        Me.FaxMultiTypeTextBox.AcceptButton = Nothing
        Me.FaxMultiTypeTextBox.AllowTextEmpty = False
        Me.FaxMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.FaxMultiTypeTextBox.CancelButton = Nothing
        Me.FaxMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FaxMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.FaxMultiTypeTextBox.CueText = ""
        Me.FaxMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FaxMultiTypeTextBox.DefaultValue = ""
        Me.FaxMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FaxMultiTypeTextBox.FormatOnLostFocus = True
        Me.FaxMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.FaxMultiTypeTextBox.Location = New System.Drawing.Point(121, 134)
        Me.FaxMultiTypeTextBox.MessageBoxTitle = ""
        Me.FaxMultiTypeTextBox.MustFill = False
        Me.FaxMultiTypeTextBox.Name = "FaxMultiTypeTextBox"
        Me.FaxMultiTypeTextBox.Reformat = False
        Me.FaxMultiTypeTextBox.ShowErrorProvider = False
        Me.FaxMultiTypeTextBox.Size = New System.Drawing.Size(403, 21)
        Me.FaxMultiTypeTextBox.TabIndex = 4
        Me.FaxMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NormalText
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(12, 38)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(40, 13)
        Me.Label38.TabIndex = 49
        Me.Label38.Text = "Alamat"
        '
        'LogoTextBox
        '
        Me.LogoTextBox.Location = New System.Drawing.Point(121, 222)
        Me.LogoTextBox.Name = "LogoTextBox"
        Me.LogoTextBox.Size = New System.Drawing.Size(292, 21)
        Me.LogoTextBox.TabIndex = 7
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(12, 164)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(31, 13)
        Me.Label39.TabIndex = 51
        Me.Label39.Text = "Email"
        '
        'MerchantIDTextBox
        '
        Me.MerchantIDTextBox.Location = New System.Drawing.Point(121, 281)
        Me.MerchantIDTextBox.Name = "MerchantIDTextBox"
        Me.MerchantIDTextBox.Size = New System.Drawing.Size(403, 21)
        Me.MerchantIDTextBox.TabIndex = 10
        '
        'CompanyNPWPTextBox
        '
        Me.CompanyNPWPTextBox.Location = New System.Drawing.Point(121, 251)
        Me.CompanyNPWPTextBox.Name = "CompanyNPWPTextBox"
        Me.CompanyNPWPTextBox.Size = New System.Drawing.Size(403, 21)
        Me.CompanyNPWPTextBox.TabIndex = 9
        '
        'WebsiteTextBox
        '
        Me.WebsiteTextBox.Location = New System.Drawing.Point(121, 190)
        Me.WebsiteTextBox.Name = "WebsiteTextBox"
        Me.WebsiteTextBox.Size = New System.Drawing.Size(403, 21)
        Me.WebsiteTextBox.TabIndex = 6
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(12, 81)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(36, 13)
        Me.Label40.TabIndex = 54
        Me.Label40.Text = "Telp 1"
        '
        'Phone2MultiTypeTextBox
        '
        Me.Phone2MultiTypeTextBox.AcceptButton = Nothing
        Me.Phone2MultiTypeTextBox.AllowTextEmpty = False
        Me.Phone2MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.Phone2MultiTypeTextBox.CancelButton = Nothing
        Me.Phone2MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.Phone2MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.Phone2MultiTypeTextBox.CueText = ""
        Me.Phone2MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Phone2MultiTypeTextBox.DefaultValue = ""
        Me.Phone2MultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Phone2MultiTypeTextBox.FormatOnLostFocus = True
        Me.Phone2MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.Phone2MultiTypeTextBox.Location = New System.Drawing.Point(121, 107)
        Me.Phone2MultiTypeTextBox.MessageBoxTitle = ""
        Me.Phone2MultiTypeTextBox.MustFill = False
        Me.Phone2MultiTypeTextBox.Name = "Phone2MultiTypeTextBox"
        Me.Phone2MultiTypeTextBox.Reformat = False
        Me.Phone2MultiTypeTextBox.ShowErrorProvider = False
        Me.Phone2MultiTypeTextBox.Size = New System.Drawing.Size(403, 21)
        Me.Phone2MultiTypeTextBox.TabIndex = 3
        Me.Phone2MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NormalText
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.Location = New System.Drawing.Point(12, 281)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(66, 13)
        Me.Label143.TabIndex = 57
        Me.Label143.Text = "Merchant ID"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(12, 110)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(36, 13)
        Me.Label41.TabIndex = 56
        Me.Label41.Text = "Telp 2"
        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.Label139.Location = New System.Drawing.Point(12, 254)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(36, 13)
        Me.Label139.TabIndex = 57
        Me.Label139.Text = "NPWP"
        '
        'Phone1MultiTypeTextBox
        '
        Me.Phone1MultiTypeTextBox.AcceptButton = Nothing
        Me.Phone1MultiTypeTextBox.AllowTextEmpty = False
        Me.Phone1MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.Phone1MultiTypeTextBox.CancelButton = Nothing
        Me.Phone1MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.Phone1MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.Phone1MultiTypeTextBox.CueText = ""
        Me.Phone1MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Phone1MultiTypeTextBox.DefaultValue = ""
        Me.Phone1MultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Phone1MultiTypeTextBox.FormatOnLostFocus = True
        Me.Phone1MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.Phone1MultiTypeTextBox.Location = New System.Drawing.Point(121, 78)
        Me.Phone1MultiTypeTextBox.MessageBoxTitle = ""
        Me.Phone1MultiTypeTextBox.MustFill = False
        Me.Phone1MultiTypeTextBox.Name = "Phone1MultiTypeTextBox"
        Me.Phone1MultiTypeTextBox.Reformat = False
        Me.Phone1MultiTypeTextBox.ShowErrorProvider = False
        Me.Phone1MultiTypeTextBox.Size = New System.Drawing.Size(403, 21)
        Me.Phone1MultiTypeTextBox.TabIndex = 2
        Me.Phone1MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NormalText
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(12, 193)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(46, 13)
        Me.Label42.TabIndex = 57
        Me.Label42.Text = "Website"
        '
        'EmailTextBox
        '
        Me.EmailTextBox.Location = New System.Drawing.Point(121, 161)
        Me.EmailTextBox.Name = "EmailTextBox"
        Me.EmailTextBox.Size = New System.Drawing.Size(403, 21)
        Me.EmailTextBox.TabIndex = 5
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(12, 222)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(30, 13)
        Me.Label49.TabIndex = 106
        Me.Label49.Text = "Logo"
        '
        'AddressTextBox
        '
        Me.AddressTextBox.Location = New System.Drawing.Point(121, 35)
        Me.AddressTextBox.Multiline = True
        Me.AddressTextBox.Name = "AddressTextBox"
        Me.AddressTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.AddressTextBox.Size = New System.Drawing.Size(403, 37)
        Me.AddressTextBox.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(419, 222)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(38, 23)
        Me.Button1.TabIndex = 8
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CompanyNameTextBox
        '
        Me.CompanyNameTextBox.Location = New System.Drawing.Point(121, 6)
        Me.CompanyNameTextBox.Name = "CompanyNameTextBox"
        Me.CompanyNameTextBox.Size = New System.Drawing.Size(403, 21)
        Me.CompanyNameTextBox.TabIndex = 0
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(12, 137)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(25, 13)
        Me.Label50.TabIndex = 107
        Me.Label50.Text = "Fax"
        '
        'XtraTabPage6
        '
        Me.XtraTabPage6.Controls.Add(Me.Panel7)
        Me.XtraTabPage6.Name = "XtraTabPage6"
        Me.XtraTabPage6.Size = New System.Drawing.Size(1008, 620)
        Me.XtraTabPage6.Text = "Akun Item"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.InventoryLabel)
        Me.Panel7.Controls.Add(Me.QtyMinusAccountNoMultiColumnComboBox)
        Me.Panel7.Controls.Add(Me.ProductionAccountMultiColumnComboBox)
        Me.Panel7.Controls.Add(Me.Label43)
        Me.Panel7.Controls.Add(Me.InventoryAccountNoMultiColumnComboBox)
        Me.Panel7.Controls.Add(Me.Label44)
        Me.Panel7.Controls.Add(Me.Label22)
        Me.Panel7.Controls.Add(Me.BebanMultiColumnComboBox)
        Me.Panel7.Controls.Add(Me.Label23)
        Me.Panel7.Controls.Add(Me.Label12)
        Me.Panel7.Controls.Add(Me.Label24)
        Me.Panel7.Controls.Add(Me.UnBilledGoodsAccountMultiColumnComboBox)
        Me.Panel7.Controls.Add(Me.Label25)
        Me.Panel7.Controls.Add(Me.PurchaseReturnAccountMultiColumnComboBox)
        Me.Panel7.Controls.Add(Me.Label26)
        Me.Panel7.Controls.Add(Me.COGSAccountMultiColumnComboBox)
        Me.Panel7.Controls.Add(Me.Label27)
        Me.Panel7.Controls.Add(Me.GoodsInTransitAccountMultiColumnComboBox)
        Me.Panel7.Controls.Add(Me.Label28)
        Me.Panel7.Controls.Add(Me.SalesDiscountAccountMultiColumnComboBox)
        Me.Panel7.Controls.Add(Me.SalesAccountMultiColumnComboBox)
        Me.Panel7.Controls.Add(Me.SalesReturnAccountMultiColumnComboBox)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(1008, 620)
        Me.Panel7.TabIndex = 0
        '
        'InventoryLabel
        '
        Me.InventoryLabel.AutoSize = True
        Me.InventoryLabel.BackColor = System.Drawing.Color.Transparent
        Me.InventoryLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InventoryLabel.Location = New System.Drawing.Point(14, 12)
        Me.InventoryLabel.Name = "InventoryLabel"
        Me.InventoryLabel.Size = New System.Drawing.Size(87, 13)
        Me.InventoryLabel.TabIndex = 137
        Me.InventoryLabel.Text = "Akun Persediaan"
        '
        'QtyMinusAccountNoMultiColumnComboBox
        '
        Me.QtyMinusAccountNoMultiColumnComboBox.AcceptButton = Nothing
        Me.QtyMinusAccountNoMultiColumnComboBox.AllowNotChoose = False
        Me.QtyMinusAccountNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.QtyMinusAccountNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.QtyMinusAccountNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.QtyMinusAccountNoMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.QtyMinusAccountNoMultiColumnComboBox.CancelButton = Nothing
        Me.QtyMinusAccountNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.QtyMinusAccountNoMultiColumnComboBox.CueText = Nothing
        Me.QtyMinusAccountNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.QtyMinusAccountNoMultiColumnComboBox.FormattingEnabled = True
        Me.QtyMinusAccountNoMultiColumnComboBox.IntegralHeight = False
        Me.QtyMinusAccountNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.QtyMinusAccountNoMultiColumnComboBox.Location = New System.Drawing.Point(172, 307)
        Me.QtyMinusAccountNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.QtyMinusAccountNoMultiColumnComboBox.Name = "QtyMinusAccountNoMultiColumnComboBox"
        Me.QtyMinusAccountNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.QtyMinusAccountNoMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.QtyMinusAccountNoMultiColumnComboBox.TabIndex = 10
        '
        'ProductionAccountMultiColumnComboBox
        '
        Me.ProductionAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.ProductionAccountMultiColumnComboBox.AllowNotChoose = False
        Me.ProductionAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ProductionAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProductionAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ProductionAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ProductionAccountMultiColumnComboBox.CancelButton = Nothing
        Me.ProductionAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ProductionAccountMultiColumnComboBox.CueText = Nothing
        Me.ProductionAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ProductionAccountMultiColumnComboBox.FormattingEnabled = True
        Me.ProductionAccountMultiColumnComboBox.IntegralHeight = False
        Me.ProductionAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ProductionAccountMultiColumnComboBox.Location = New System.Drawing.Point(172, 279)
        Me.ProductionAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.ProductionAccountMultiColumnComboBox.Name = "ProductionAccountMultiColumnComboBox"
        Me.ProductionAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.ProductionAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.ProductionAccountMultiColumnComboBox.TabIndex = 9
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(14, 311)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(140, 13)
        Me.Label43.TabIndex = 154
        Me.Label43.Text = "Akun Persediaan Terhutang"
        '
        'InventoryAccountNoMultiColumnComboBox
        '
        Me.InventoryAccountNoMultiColumnComboBox.AcceptButton = Nothing
        Me.InventoryAccountNoMultiColumnComboBox.AllowNotChoose = False
        Me.InventoryAccountNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.InventoryAccountNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.InventoryAccountNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.InventoryAccountNoMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.InventoryAccountNoMultiColumnComboBox.CancelButton = Nothing
        Me.InventoryAccountNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.InventoryAccountNoMultiColumnComboBox.CueText = Nothing
        Me.InventoryAccountNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.InventoryAccountNoMultiColumnComboBox.FormattingEnabled = True
        Me.InventoryAccountNoMultiColumnComboBox.IntegralHeight = False
        Me.InventoryAccountNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.InventoryAccountNoMultiColumnComboBox.Location = New System.Drawing.Point(172, 8)
        Me.InventoryAccountNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.InventoryAccountNoMultiColumnComboBox.Name = "InventoryAccountNoMultiColumnComboBox"
        Me.InventoryAccountNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.InventoryAccountNoMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.InventoryAccountNoMultiColumnComboBox.TabIndex = 0
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(14, 283)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(103, 13)
        Me.Label44.TabIndex = 154
        Me.Label44.Text = "Akun Biaya Produksi"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(14, 42)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(81, 13)
        Me.Label22.TabIndex = 138
        Me.Label22.Text = "Akun Penjualan"
        '
        'BebanMultiColumnComboBox
        '
        Me.BebanMultiColumnComboBox.AcceptButton = Nothing
        Me.BebanMultiColumnComboBox.AllowNotChoose = False
        Me.BebanMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.BebanMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.BebanMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.BebanMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.BebanMultiColumnComboBox.CancelButton = Nothing
        Me.BebanMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BebanMultiColumnComboBox.CueText = Nothing
        Me.BebanMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.BebanMultiColumnComboBox.FormattingEnabled = True
        Me.BebanMultiColumnComboBox.IntegralHeight = False
        Me.BebanMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.BebanMultiColumnComboBox.Location = New System.Drawing.Point(172, 249)
        Me.BebanMultiColumnComboBox.MessageBoxTitle = ""
        Me.BebanMultiColumnComboBox.Name = "BebanMultiColumnComboBox"
        Me.BebanMultiColumnComboBox.ShowVerticalGridline = True
        Me.BebanMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.BebanMultiColumnComboBox.TabIndex = 8
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(14, 73)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(83, 13)
        Me.Label23.TabIndex = 139
        Me.Label23.Text = "Akun Retur Jual"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(14, 253)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 13)
        Me.Label12.TabIndex = 152
        Me.Label12.Text = "Akun Beban"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(14, 103)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(103, 13)
        Me.Label24.TabIndex = 140
        Me.Label24.Text = "Akun Disc Penjualan"
        '
        'UnBilledGoodsAccountMultiColumnComboBox
        '
        Me.UnBilledGoodsAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.UnBilledGoodsAccountMultiColumnComboBox.AllowNotChoose = False
        Me.UnBilledGoodsAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.UnBilledGoodsAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.UnBilledGoodsAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.UnBilledGoodsAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.UnBilledGoodsAccountMultiColumnComboBox.CancelButton = Nothing
        Me.UnBilledGoodsAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.UnBilledGoodsAccountMultiColumnComboBox.CueText = Nothing
        Me.UnBilledGoodsAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.UnBilledGoodsAccountMultiColumnComboBox.FormattingEnabled = True
        Me.UnBilledGoodsAccountMultiColumnComboBox.IntegralHeight = False
        Me.UnBilledGoodsAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.UnBilledGoodsAccountMultiColumnComboBox.Location = New System.Drawing.Point(172, 219)
        Me.UnBilledGoodsAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.UnBilledGoodsAccountMultiColumnComboBox.Name = "UnBilledGoodsAccountMultiColumnComboBox"
        Me.UnBilledGoodsAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.UnBilledGoodsAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.UnBilledGoodsAccountMultiColumnComboBox.TabIndex = 7
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(14, 133)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(108, 13)
        Me.Label25.TabIndex = 141
        Me.Label25.Text = "Akun Barang Terkirim"
        '
        'PurchaseReturnAccountMultiColumnComboBox
        '
        Me.PurchaseReturnAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.PurchaseReturnAccountMultiColumnComboBox.AllowNotChoose = False
        Me.PurchaseReturnAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.PurchaseReturnAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PurchaseReturnAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.PurchaseReturnAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.PurchaseReturnAccountMultiColumnComboBox.CancelButton = Nothing
        Me.PurchaseReturnAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PurchaseReturnAccountMultiColumnComboBox.CueText = Nothing
        Me.PurchaseReturnAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.PurchaseReturnAccountMultiColumnComboBox.FormattingEnabled = True
        Me.PurchaseReturnAccountMultiColumnComboBox.IntegralHeight = False
        Me.PurchaseReturnAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.PurchaseReturnAccountMultiColumnComboBox.Location = New System.Drawing.Point(172, 189)
        Me.PurchaseReturnAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.PurchaseReturnAccountMultiColumnComboBox.Name = "PurchaseReturnAccountMultiColumnComboBox"
        Me.PurchaseReturnAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.PurchaseReturnAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.PurchaseReturnAccountMultiColumnComboBox.TabIndex = 6
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(14, 193)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(80, 13)
        Me.Label26.TabIndex = 142
        Me.Label26.Text = "Akun Retur Beli"
        '
        'COGSAccountMultiColumnComboBox
        '
        Me.COGSAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.COGSAccountMultiColumnComboBox.AllowNotChoose = False
        Me.COGSAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.COGSAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.COGSAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.COGSAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.COGSAccountMultiColumnComboBox.CancelButton = Nothing
        Me.COGSAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.COGSAccountMultiColumnComboBox.CueText = Nothing
        Me.COGSAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.COGSAccountMultiColumnComboBox.FormattingEnabled = True
        Me.COGSAccountMultiColumnComboBox.IntegralHeight = False
        Me.COGSAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.COGSAccountMultiColumnComboBox.Location = New System.Drawing.Point(172, 159)
        Me.COGSAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.COGSAccountMultiColumnComboBox.Name = "COGSAccountMultiColumnComboBox"
        Me.COGSAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.COGSAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.COGSAccountMultiColumnComboBox.TabIndex = 5
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(14, 163)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(53, 13)
        Me.Label27.TabIndex = 143
        Me.Label27.Text = "Akun HPP"
        '
        'GoodsInTransitAccountMultiColumnComboBox
        '
        Me.GoodsInTransitAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.GoodsInTransitAccountMultiColumnComboBox.AllowNotChoose = False
        Me.GoodsInTransitAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.GoodsInTransitAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.GoodsInTransitAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.GoodsInTransitAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.GoodsInTransitAccountMultiColumnComboBox.CancelButton = Nothing
        Me.GoodsInTransitAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
    End Sub

End Class
