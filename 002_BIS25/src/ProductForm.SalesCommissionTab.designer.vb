Partial Class ProductForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Me.SalesDiscountMultiTypeTextBox.Location = New System.Drawing.Point(109, 146)
        Me.SalesDiscountMultiTypeTextBox.MessageBoxTitle = ""
        Me.SalesDiscountMultiTypeTextBox.MustFill = True
        Me.SalesDiscountMultiTypeTextBox.Name = "SalesDiscountMultiTypeTextBox"
        Me.SalesDiscountMultiTypeTextBox.Reformat = True
        Me.SalesDiscountMultiTypeTextBox.ShowErrorProvider = False
        Me.SalesDiscountMultiTypeTextBox.Size = New System.Drawing.Size(120, 21)
        Me.SalesDiscountMultiTypeTextBox.TabIndex = 9
        Me.SalesDiscountMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SalesDiscountMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Percent
        '
        'UseDefaultFormulaCheckBox
        '
        Me.UseDefaultFormulaCheckBox.AutoSize = True
        Me.UseDefaultFormulaCheckBox.Location = New System.Drawing.Point(109, 173)
        Me.UseDefaultFormulaCheckBox.Name = "UseDefaultFormulaCheckBox"
        Me.UseDefaultFormulaCheckBox.Size = New System.Drawing.Size(147, 17)
        Me.UseDefaultFormulaCheckBox.TabIndex = 12
        Me.UseDefaultFormulaCheckBox.Text = "Gunakan Formula Default"
        Me.UseDefaultFormulaCheckBox.UseVisualStyleBackColor = True
        '
        'FormulaEditorButton
        '
        Me.FormulaEditorButton.Location = New System.Drawing.Point(322, 146)
        Me.FormulaEditorButton.Name = "FormulaEditorButton"
        Me.FormulaEditorButton.Size = New System.Drawing.Size(75, 23)
        Me.FormulaEditorButton.TabIndex = 11
        Me.FormulaEditorButton.Text = "Buka Editor"
        Me.FormulaEditorButton.UseVisualStyleBackColor = True
        '
        'FormulaMultiTypeTextBox
        '
        Me.FormulaMultiTypeTextBox.AcceptButton = Nothing
        Me.FormulaMultiTypeTextBox.AllowTextEmpty = False
        Me.FormulaMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.FormulaMultiTypeTextBox.CancelButton = Nothing
        Me.FormulaMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FormulaMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.FormulaMultiTypeTextBox.CueText = ""
        Me.FormulaMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FormulaMultiTypeTextBox.DefaultValue = ""
        Me.FormulaMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FormulaMultiTypeTextBox.FormatOnLostFocus = True
        Me.FormulaMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.FormulaMultiTypeTextBox.Location = New System.Drawing.Point(109, 146)
        Me.FormulaMultiTypeTextBox.MessageBoxTitle = ""
        Me.FormulaMultiTypeTextBox.MustFill = False
        Me.FormulaMultiTypeTextBox.Name = "FormulaMultiTypeTextBox"
        Me.FormulaMultiTypeTextBox.ReadOnly = True
        Me.FormulaMultiTypeTextBox.Reformat = True
        Me.FormulaMultiTypeTextBox.ShowErrorProvider = False
        Me.FormulaMultiTypeTextBox.Size = New System.Drawing.Size(207, 21)
        Me.FormulaMultiTypeTextBox.TabIndex = 10
        Me.FormulaMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'UseFormulaCheckBox
        '
        Me.UseFormulaCheckBox.AutoSize = True
        Me.UseFormulaCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.UseFormulaCheckBox.Checked = True
        Me.UseFormulaCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UseFormulaCheckBox.Location = New System.Drawing.Point(109, 123)
        Me.UseFormulaCheckBox.Name = "UseFormulaCheckBox"
        Me.UseFormulaCheckBox.Size = New System.Drawing.Size(109, 17)
        Me.UseFormulaCheckBox.TabIndex = 8
        Me.UseFormulaCheckBox.Text = "Gunakan Formula"
        Me.UseFormulaCheckBox.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.SalesCalculationMethod1RadioButton)
        Me.GroupBox1.Controls.Add(Me.SalesCalculationMethod4RadioButton)
        Me.GroupBox1.Controls.Add(Me.SalesCalculationMethod3RadioButton)
        Me.GroupBox1.Controls.Add(Me.SalesCalculationMethod2RadioButton)
        Me.GroupBox1.Location = New System.Drawing.Point(345, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(364, 100)
        Me.GroupBox1.TabIndex = 118
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Jenis Kalkulasi Penjualan"
        '
        'SalesCalculationMethod1RadioButton
        '
        Me.SalesCalculationMethod1RadioButton.AutoSize = True
        Me.SalesCalculationMethod1RadioButton.Checked = True
        Me.SalesCalculationMethod1RadioButton.Location = New System.Drawing.Point(6, 24)
        Me.SalesCalculationMethod1RadioButton.Name = "SalesCalculationMethod1RadioButton"
        Me.SalesCalculationMethod1RadioButton.Size = New System.Drawing.Size(130, 17)
        Me.SalesCalculationMethod1RadioButton.TabIndex = 4
        Me.SalesCalculationMethod1RadioButton.TabStop = True
        Me.SalesCalculationMethod1RadioButton.Text = "Default (Qty * Harga)"
        Me.SalesCalculationMethod1RadioButton.UseVisualStyleBackColor = True
        '
        'SalesCalculationMethod4RadioButton
        '
        Me.SalesCalculationMethod4RadioButton.AutoSize = True
        Me.SalesCalculationMethod4RadioButton.Location = New System.Drawing.Point(158, 47)
        Me.SalesCalculationMethod4RadioButton.Name = "SalesCalculationMethod4RadioButton"
        Me.SalesCalculationMethod4RadioButton.Size = New System.Drawing.Size(178, 17)
        Me.SalesCalculationMethod4RadioButton.TabIndex = 7
        Me.SalesCalculationMethod4RadioButton.TabStop = True
        Me.SalesCalculationMethod4RadioButton.Text = "Qty * Harga * Dimensi * Weight"
        Me.SalesCalculationMethod4RadioButton.UseVisualStyleBackColor = True
        '
        'SalesCalculationMethod3RadioButton
        '
        Me.SalesCalculationMethod3RadioButton.AutoSize = True
        Me.SalesCalculationMethod3RadioButton.Location = New System.Drawing.Point(158, 24)
        Me.SalesCalculationMethod3RadioButton.Name = "SalesCalculationMethod3RadioButton"
        Me.SalesCalculationMethod3RadioButton.Size = New System.Drawing.Size(132, 17)
        Me.SalesCalculationMethod3RadioButton.TabIndex = 6
        Me.SalesCalculationMethod3RadioButton.TabStop = True
        Me.SalesCalculationMethod3RadioButton.Text = "Qty * Harga * Dimensi"
        Me.SalesCalculationMethod3RadioButton.UseVisualStyleBackColor = True
        '
        'SalesCalculationMethod2RadioButton
        '
        Me.SalesCalculationMethod2RadioButton.AutoSize = True
        Me.SalesCalculationMethod2RadioButton.Location = New System.Drawing.Point(6, 47)
        Me.SalesCalculationMethod2RadioButton.Name = "SalesCalculationMethod2RadioButton"
        Me.SalesCalculationMethod2RadioButton.Size = New System.Drawing.Size(122, 17)
        Me.SalesCalculationMethod2RadioButton.TabIndex = 5
        Me.SalesCalculationMethod2RadioButton.TabStop = True
        Me.SalesCalculationMethod2RadioButton.Text = "Qty * Harga * Berat"
        Me.SalesCalculationMethod2RadioButton.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(306, 71)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(18, 13)
        Me.Label19.TabIndex = 117
        Me.Label19.Text = "%"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.SetKombinasiButton)
        Me.GroupBox4.Controls.Add(Me.VoucherControlRadioButton)
        Me.GroupBox4.Controls.Add(Me.MenitLabel)
        Me.GroupBox4.Controls.Add(Me.KombinasiRadioButton)
        Me.GroupBox4.Controls.Add(Me.DurationMultiTypeTextBox)
        Me.GroupBox4.Controls.Add(Me.MassageRadioButton)
        Me.GroupBox4.Controls.Add(Me.NoControlRadioButton)
        Me.GroupBox4.Controls.Add(Me.SNControlRadioButton)
        Me.GroupBox4.Controls.Add(Me.ExpControlRadioButton)
        Me.GroupBox4.Location = New System.Drawing.Point(7, 252)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(444, 178)
        Me.GroupBox4.TabIndex = 27
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Jenis Produk"
        '
        'SetKombinasiButton
        '
        Me.SetKombinasiButton.Enabled = False
        Me.SetKombinasiButton.Location = New System.Drawing.Point(98, 138)
        Me.SetKombinasiButton.Name = "SetKombinasiButton"
        Me.SetKombinasiButton.Size = New System.Drawing.Size(118, 23)
        Me.SetKombinasiButton.TabIndex = 120
        Me.SetKombinasiButton.Text = "Set Kombinasi"
        Me.SetKombinasiButton.UseVisualStyleBackColor = True
        '
        'VoucherControlRadioButton
        '
        Me.VoucherControlRadioButton.AutoSize = True
        Me.VoucherControlRadioButton.Location = New System.Drawing.Point(20, 91)
        Me.VoucherControlRadioButton.Name = "VoucherControlRadioButton"
        Me.VoucherControlRadioButton.Size = New System.Drawing.Size(131, 17)
        Me.VoucherControlRadioButton.TabIndex = 119
        Me.VoucherControlRadioButton.TabStop = True
        Me.VoucherControlRadioButton.Text = "Pengontrolan Voucher"
        Me.VoucherControlRadioButton.UseVisualStyleBackColor = True
        '
        'MenitLabel
        '
        Me.MenitLabel.AutoSize = True
        Me.MenitLabel.BackColor = System.Drawing.Color.Transparent
        Me.MenitLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenitLabel.Location = New System.Drawing.Point(291, 117)
        Me.MenitLabel.Name = "MenitLabel"
        Me.MenitLabel.Size = New System.Drawing.Size(33, 13)
        Me.MenitLabel.TabIndex = 118
        Me.MenitLabel.Text = "Menit"
        '
        'KombinasiRadioButton
        '
        Me.KombinasiRadioButton.AutoSize = True
        Me.KombinasiRadioButton.Location = New System.Drawing.Point(20, 141)
        Me.KombinasiRadioButton.Name = "KombinasiRadioButton"
        Me.KombinasiRadioButton.Size = New System.Drawing.Size(72, 17)
        Me.KombinasiRadioButton.TabIndex = 11
        Me.KombinasiRadioButton.TabStop = True
        Me.KombinasiRadioButton.Text = "Kombinasi"
        Me.KombinasiRadioButton.UseVisualStyleBackColor = True
        '
        'DurationMultiTypeTextBox
        '
        Me.DurationMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.DurationMultiTypeTextBox.BackColor = System.Drawing.Color.White
        Me.DurationMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.DurationMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DurationMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DurationMultiTypeTextBox.CueText = ""
        Me.DurationMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DurationMultiTypeTextBox.DefaultValue = ""
        Me.DurationMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.DurationMultiTypeTextBox.FormatOnLostFocus = True
        Me.DurationMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DurationMultiTypeTextBox.Location = New System.Drawing.Point(91, 113)
        Me.DurationMultiTypeTextBox.MessageBoxTitle = ""
        Me.DurationMultiTypeTextBox.MustFill = True
        Me.DurationMultiTypeTextBox.Name = "DurationMultiTypeTextBox"
        Me.DurationMultiTypeTextBox.Reformat = True
        Me.DurationMultiTypeTextBox.ShowErrorProvider = False
        Me.DurationMultiTypeTextBox.Size = New System.Drawing.Size(194, 21)
        Me.DurationMultiTypeTextBox.TabIndex = 12
        Me.DurationMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.DurationMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Time
        '
        'MassageRadioButton
        '
        Me.MassageRadioButton.AutoSize = True
        Me.MassageRadioButton.Location = New System.Drawing.Point(20, 114)
        Me.MassageRadioButton.Name = "MassageRadioButton"
        Me.MassageRadioButton.Size = New System.Drawing.Size(56, 17)
        Me.MassageRadioButton.TabIndex = 11
        Me.MassageRadioButton.TabStop = True
        Me.MassageRadioButton.Text = "Waktu"
        Me.MassageRadioButton.UseVisualStyleBackColor = True
        '
        'NoControlRadioButton
        '
        Me.NoControlRadioButton.AutoSize = True
        Me.NoControlRadioButton.Checked = True
        Me.NoControlRadioButton.Location = New System.Drawing.Point(20, 20)
        Me.NoControlRadioButton.Name = "NoControlRadioButton"
        Me.NoControlRadioButton.Size = New System.Drawing.Size(138, 17)
        Me.NoControlRadioButton.TabIndex = 8
        Me.NoControlRadioButton.TabStop = True
        Me.NoControlRadioButton.Text = "Tidak ada pengontrolan"
        Me.NoControlRadioButton.UseVisualStyleBackColor = True
        '
        'SNControlRadioButton
        '
        Me.SNControlRadioButton.AutoSize = True
        Me.SNControlRadioButton.Location = New System.Drawing.Point(20, 43)
        Me.SNControlRadioButton.Name = "SNControlRadioButton"
        Me.SNControlRadioButton.Size = New System.Drawing.Size(236, 17)
        Me.SNControlRadioButton.TabIndex = 9
        Me.SNControlRadioButton.TabStop = True
        Me.SNControlRadioButton.Text = "Pengontrolan Serial Number seperti IMEI, dll"
        Me.SNControlRadioButton.UseVisualStyleBackColor = True
        '
        'ExpControlRadioButton
        '
        Me.ExpControlRadioButton.AutoSize = True
        Me.ExpControlRadioButton.Location = New System.Drawing.Point(20, 66)
        Me.ExpControlRadioButton.Name = "ExpControlRadioButton"
        Me.ExpControlRadioButton.Size = New System.Drawing.Size(119, 17)
        Me.ExpControlRadioButton.TabIndex = 10
        Me.ExpControlRadioButton.TabStop = True
        Me.ExpControlRadioButton.Text = "Pengontrolan Batch"
        Me.ExpControlRadioButton.UseVisualStyleBackColor = True
        '
        'BrowseSalesPriceButton
        '
        Me.BrowseSalesPriceButton.Location = New System.Drawing.Point(309, 14)
        Me.BrowseSalesPriceButton.Name = "BrowseSalesPriceButton"
        Me.BrowseSalesPriceButton.Size = New System.Drawing.Size(30, 23)
        Me.BrowseSalesPriceButton.TabIndex = 1
        Me.BrowseSalesPriceButton.Text = "..."
        Me.BrowseSalesPriceButton.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(13, 98)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(77, 13)
        Me.Label18.TabIndex = 115
        Me.Label18.Text = "Komisi Per Unit"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(13, 71)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(93, 13)
        Me.Label17.TabIndex = 113
        Me.Label17.Text = "Persentase Komisi"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(13, 124)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 13)
        Me.Label16.TabIndex = 111
        Me.Label16.Text = "Diskon Penjualan"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(13, 17)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 13)
        Me.Label15.TabIndex = 109
        Me.Label15.Text = "Harga Jual"
        '
        'CommissionUnitPriceMultiTypeTextBox
        '
        Me.CommissionUnitPriceMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.CommissionUnitPriceMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CommissionUnitPriceMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.CommissionUnitPriceMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CommissionUnitPriceMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.CommissionUnitPriceMultiTypeTextBox.CueText = ""
        Me.CommissionUnitPriceMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CommissionUnitPriceMultiTypeTextBox.DefaultValue = ""
        Me.CommissionUnitPriceMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CommissionUnitPriceMultiTypeTextBox.FormatOnLostFocus = True
        Me.CommissionUnitPriceMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CommissionUnitPriceMultiTypeTextBox.Location = New System.Drawing.Point(109, 95)
        Me.CommissionUnitPriceMultiTypeTextBox.MessageBoxTitle = ""
        Me.CommissionUnitPriceMultiTypeTextBox.MustFill = True
        Me.CommissionUnitPriceMultiTypeTextBox.Name = "CommissionUnitPriceMultiTypeTextBox"
        Me.CommissionUnitPriceMultiTypeTextBox.Reformat = True
        Me.CommissionUnitPriceMultiTypeTextBox.ShowErrorProvider = False
        Me.CommissionUnitPriceMultiTypeTextBox.Size = New System.Drawing.Size(194, 21)
        Me.CommissionUnitPriceMultiTypeTextBox.TabIndex = 3
        Me.CommissionUnitPriceMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.CommissionUnitPriceMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Loose
        '
        'PercentageCommissionMultiTypeTextBox
        '
        Me.PercentageCommissionMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.PercentageCommissionMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PercentageCommissionMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.PercentageCommissionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PercentageCommissionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PercentageCommissionMultiTypeTextBox.CueText = ""
        Me.PercentageCommissionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PercentageCommissionMultiTypeTextBox.DefaultValue = ""
        Me.PercentageCommissionMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PercentageCommissionMultiTypeTextBox.FormatOnLostFocus = True
        Me.PercentageCommissionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PercentageCommissionMultiTypeTextBox.Location = New System.Drawing.Point(109, 68)
        Me.PercentageCommissionMultiTypeTextBox.MessageBoxTitle = ""
        Me.PercentageCommissionMultiTypeTextBox.MustFill = True
        Me.PercentageCommissionMultiTypeTextBox.Name = "PercentageCommissionMultiTypeTextBox"
        Me.PercentageCommissionMultiTypeTextBox.Reformat = True
        Me.PercentageCommissionMultiTypeTextBox.ShowErrorProvider = False
        Me.PercentageCommissionMultiTypeTextBox.Size = New System.Drawing.Size(194, 21)
        Me.PercentageCommissionMultiTypeTextBox.TabIndex = 2
        Me.PercentageCommissionMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PercentageCommissionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Loose
        '
        'SalesPriceMultiTypeTextBox
        '
        Me.SalesPriceMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.SalesPriceMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SalesPriceMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.SalesPriceMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesPriceMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SalesPriceMultiTypeTextBox.CueText = ""
        Me.SalesPriceMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SalesPriceMultiTypeTextBox.DefaultValue = ""
        Me.SalesPriceMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SalesPriceMultiTypeTextBox.FormatOnLostFocus = True
        Me.SalesPriceMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SalesPriceMultiTypeTextBox.Location = New System.Drawing.Point(109, 14)
        Me.SalesPriceMultiTypeTextBox.MessageBoxTitle = ""
        Me.SalesPriceMultiTypeTextBox.MustFill = True
        Me.SalesPriceMultiTypeTextBox.Name = "SalesPriceMultiTypeTextBox"
        Me.SalesPriceMultiTypeTextBox.Reformat = True
        Me.SalesPriceMultiTypeTextBox.ShowErrorProvider = False
        Me.SalesPriceMultiTypeTextBox.Size = New System.Drawing.Size(194, 21)
        Me.SalesPriceMultiTypeTextBox.TabIndex = 0
        Me.SalesPriceMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SalesPriceMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Loose
        '
        'DescriptionMultiTypeTextBox
        '
        Me.DescriptionMultiTypeTextBox.AcceptButton = Nothing
        Me.DescriptionMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DescriptionMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.DescriptionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DescriptionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DescriptionMultiTypeTextBox.CueText = ""
        Me.DescriptionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DescriptionMultiTypeTextBox.DefaultValue = ""
        Me.DescriptionMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescriptionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(697, 52)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(237, 174)
        Me.DescriptionMultiTypeTextBox.TabIndex = 31
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'ProductionAccountMultiColumnComboBox
        '
        Me.ProductionAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.ProductionAccountMultiColumnComboBox.AllowNotChoose = False
        Me.ProductionAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ProductionAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProductionAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ProductionAccountMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProductionAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.ProductionAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ProductionAccountMultiColumnComboBox.CueText = Nothing
        Me.ProductionAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ProductionAccountMultiColumnComboBox.FormattingEnabled = True
        Me.ProductionAccountMultiColumnComboBox.IntegralHeight = False
        Me.ProductionAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ProductionAccountMultiColumnComboBox.Location = New System.Drawing.Point(170, 249)
        Me.ProductionAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.ProductionAccountMultiColumnComboBox.Name = "ProductionAccountMultiColumnComboBox"
        Me.ProductionAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.ProductionAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.ProductionAccountMultiColumnComboBox.TabIndex = 8
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(12, 253)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(103, 13)
        Me.Label33.TabIndex = 136
        Me.Label33.Text = "Akun Biaya Produksi"
        '
        'UnBilledGoodsAccountMultiColumnComboBox
        '
        Me.UnBilledGoodsAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.UnBilledGoodsAccountMultiColumnComboBox.AllowNotChoose = False
        Me.UnBilledGoodsAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.UnBilledGoodsAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.UnBilledGoodsAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.UnBilledGoodsAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.UnBilledGoodsAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.UnBilledGoodsAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.UnBilledGoodsAccountMultiColumnComboBox.CueText = Nothing
        Me.UnBilledGoodsAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.UnBilledGoodsAccountMultiColumnComboBox.FormattingEnabled = True
        Me.UnBilledGoodsAccountMultiColumnComboBox.IntegralHeight = False
        Me.UnBilledGoodsAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.UnBilledGoodsAccountMultiColumnComboBox.Location = New System.Drawing.Point(170, 219)
        Me.UnBilledGoodsAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.UnBilledGoodsAccountMultiColumnComboBox.Name = "UnBilledGoodsAccountMultiColumnComboBox"
        Me.UnBilledGoodsAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.UnBilledGoodsAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.UnBilledGoodsAccountMultiColumnComboBox.TabIndex = 7
        '
        'PurchaseReturnAccountMultiColumnComboBox
        '
        Me.PurchaseReturnAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.PurchaseReturnAccountMultiColumnComboBox.AllowNotChoose = False
        Me.PurchaseReturnAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.PurchaseReturnAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PurchaseReturnAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.PurchaseReturnAccountMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PurchaseReturnAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.PurchaseReturnAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PurchaseReturnAccountMultiColumnComboBox.CueText = Nothing
        Me.PurchaseReturnAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.PurchaseReturnAccountMultiColumnComboBox.FormattingEnabled = True
        Me.PurchaseReturnAccountMultiColumnComboBox.IntegralHeight = False
        Me.PurchaseReturnAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.PurchaseReturnAccountMultiColumnComboBox.Location = New System.Drawing.Point(170, 189)
        Me.PurchaseReturnAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.PurchaseReturnAccountMultiColumnComboBox.Name = "PurchaseReturnAccountMultiColumnComboBox"
        Me.PurchaseReturnAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.PurchaseReturnAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.PurchaseReturnAccountMultiColumnComboBox.TabIndex = 6
        '
        'COGSAccountMultiColumnComboBox
        '
        Me.COGSAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.COGSAccountMultiColumnComboBox.AllowNotChoose = False
        Me.COGSAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.COGSAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.COGSAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.COGSAccountMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.COGSAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.COGSAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.COGSAccountMultiColumnComboBox.CueText = Nothing
        Me.COGSAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.COGSAccountMultiColumnComboBox.FormattingEnabled = True
        Me.COGSAccountMultiColumnComboBox.IntegralHeight = False
        Me.COGSAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.COGSAccountMultiColumnComboBox.Location = New System.Drawing.Point(170, 159)
        Me.COGSAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.COGSAccountMultiColumnComboBox.Name = "COGSAccountMultiColumnComboBox"
        Me.COGSAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.COGSAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.COGSAccountMultiColumnComboBox.TabIndex = 5
        '
        'GoodsInTransitAccountMultiColumnComboBox
        '
        Me.GoodsInTransitAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.GoodsInTransitAccountMultiColumnComboBox.AllowNotChoose = False
        Me.GoodsInTransitAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.GoodsInTransitAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.GoodsInTransitAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.GoodsInTransitAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.GoodsInTransitAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.GoodsInTransitAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.GoodsInTransitAccountMultiColumnComboBox.CueText = Nothing
        Me.GoodsInTransitAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.GoodsInTransitAccountMultiColumnComboBox.FormattingEnabled = True
        Me.GoodsInTransitAccountMultiColumnComboBox.IntegralHeight = False
        Me.GoodsInTransitAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.GoodsInTransitAccountMultiColumnComboBox.Location = New System.Drawing.Point(170, 129)
        Me.GoodsInTransitAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.GoodsInTransitAccountMultiColumnComboBox.Name = "GoodsInTransitAccountMultiColumnComboBox"
        Me.GoodsInTransitAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.GoodsInTransitAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.GoodsInTransitAccountMultiColumnComboBox.TabIndex = 4
        '
        'SalesDiscountAccountMultiColumnComboBox
        '
        Me.SalesDiscountAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.SalesDiscountAccountMultiColumnComboBox.AllowNotChoose = False
        Me.SalesDiscountAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesDiscountAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesDiscountAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesDiscountAccountMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SalesDiscountAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.SalesDiscountAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesDiscountAccountMultiColumnComboBox.CueText = Nothing
        Me.SalesDiscountAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesDiscountAccountMultiColumnComboBox.FormattingEnabled = True
        Me.SalesDiscountAccountMultiColumnComboBox.IntegralHeight = False
        Me.SalesDiscountAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesDiscountAccountMultiColumnComboBox.Location = New System.Drawing.Point(170, 99)
        Me.SalesDiscountAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesDiscountAccountMultiColumnComboBox.Name = "SalesDiscountAccountMultiColumnComboBox"
        Me.SalesDiscountAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesDiscountAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.SalesDiscountAccountMultiColumnComboBox.TabIndex = 3
        '
        'SalesReturnAccountMultiColumnComboBox
        '
        Me.SalesReturnAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.SalesReturnAccountMultiColumnComboBox.AllowNotChoose = False
        Me.SalesReturnAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesReturnAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesReturnAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesReturnAccountMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SalesReturnAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.SalesReturnAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesReturnAccountMultiColumnComboBox.CueText = Nothing
        Me.SalesReturnAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesReturnAccountMultiColumnComboBox.FormattingEnabled = True
        Me.SalesReturnAccountMultiColumnComboBox.IntegralHeight = False
        Me.SalesReturnAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesReturnAccountMultiColumnComboBox.Location = New System.Drawing.Point(170, 69)
        Me.SalesReturnAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesReturnAccountMultiColumnComboBox.Name = "SalesReturnAccountMultiColumnComboBox"
        Me.SalesReturnAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesReturnAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.SalesReturnAccountMultiColumnComboBox.TabIndex = 2
        '
        'SalesAccountMultiColumnComboBox
        '
        Me.SalesAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.SalesAccountMultiColumnComboBox.AllowNotChoose = False
        Me.SalesAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesAccountMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SalesAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.SalesAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesAccountMultiColumnComboBox.CueText = Nothing
        Me.SalesAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesAccountMultiColumnComboBox.FormattingEnabled = True
        Me.SalesAccountMultiColumnComboBox.IntegralHeight = False
        Me.SalesAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesAccountMultiColumnComboBox.Location = New System.Drawing.Point(170, 38)
        Me.SalesAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesAccountMultiColumnComboBox.Name = "SalesAccountMultiColumnComboBox"
        Me.SalesAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.SalesAccountMultiColumnComboBox.TabIndex = 1
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(12, 223)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(142, 13)
        Me.Label28.TabIndex = 128
        Me.Label28.Text = "Akun Barang belum Tertagih"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(12, 163)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(53, 13)
        Me.Label27.TabIndex = 127
        Me.Label27.Text = "Akun HPP"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(12, 193)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(80, 13)
        Me.Label26.TabIndex = 126
        Me.Label26.Text = "Akun Retur Beli"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(12, 133)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(108, 13)
        Me.Label25.TabIndex = 125
        Me.Label25.Text = "Akun Barang Terkirim"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(12, 103)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(103, 13)
        Me.Label24.TabIndex = 124
        Me.Label24.Text = "Akun Disc Penjualan"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(12, 73)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(83, 13)
        Me.Label23.TabIndex = 123
        Me.Label23.Text = "Akun Retur Jual"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(12, 42)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(81, 13)
        Me.Label22.TabIndex = 122
        Me.Label22.Text = "Akun Penjualan"
        '
        'InventoryAccountNoMultiColumnComboBox
        '
        Me.InventoryAccountNoMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.InventoryAccountNoMultiColumnComboBox.AllowNotChoose = False
        Me.InventoryAccountNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.InventoryAccountNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.InventoryAccountNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.InventoryAccountNoMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.InventoryAccountNoMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.InventoryAccountNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.InventoryAccountNoMultiColumnComboBox.CueText = Nothing
        Me.InventoryAccountNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.InventoryAccountNoMultiColumnComboBox.FormattingEnabled = True
        Me.InventoryAccountNoMultiColumnComboBox.IntegralHeight = False
        Me.InventoryAccountNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.InventoryAccountNoMultiColumnComboBox.Location = New System.Drawing.Point(170, 8)
        Me.InventoryAccountNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.InventoryAccountNoMultiColumnComboBox.Name = "InventoryAccountNoMultiColumnComboBox"
        Me.InventoryAccountNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.InventoryAccountNoMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.InventoryAccountNoMultiColumnComboBox.TabIndex = 0
        '
        'InventoryLabel
        '
        Me.InventoryLabel.AutoSize = True
        Me.InventoryLabel.BackColor = System.Drawing.Color.Transparent
        Me.InventoryLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InventoryLabel.Location = New System.Drawing.Point(12, 12)
        Me.InventoryLabel.Name = "InventoryLabel"
        Me.InventoryLabel.Size = New System.Drawing.Size(87, 13)
        Me.InventoryLabel.TabIndex = 120
    End Sub

End Class
