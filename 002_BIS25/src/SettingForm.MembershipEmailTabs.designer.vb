Partial Class SettingForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Windows Form Designer generated code"
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Me.POSDebitCardMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.POSDebitCardMultiTypeTextBox.TextboxType = CType(0, IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField)
        '
        'SpaTextBox
        '
        Me.SpaTextBox.AcceptButton = Nothing
        Me.SpaTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SpaTextBox.CancelButton = Nothing
        Me.SpaTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SpaTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SpaTextBox.CueText = ""
        Me.SpaTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SpaTextBox.DefaultValue = ""
        Me.SpaTextBox.FillBackColor = System.Drawing.Color.White
        Me.SpaTextBox.FormatOnLostFocus = True
        Me.SpaTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SpaTextBox.Location = New System.Drawing.Point(455, 588)
        Me.SpaTextBox.MessageBoxTitle = ""
        Me.SpaTextBox.MustFill = False
        Me.SpaTextBox.Name = "SpaTextBox"
        Me.SpaTextBox.Reformat = True
        Me.SpaTextBox.ShowErrorProvider = False
        Me.SpaTextBox.Size = New System.Drawing.Size(153, 21)
        Me.SpaTextBox.TabIndex = 28
        Me.SpaTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.SpaTextBox.TextboxType = CType(0, IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField)
        '
        'DeliveryCostTaxMultiColumnComboBox
        '
        Me.DeliveryCostTaxMultiColumnComboBox.AcceptButton = Nothing
        Me.DeliveryCostTaxMultiColumnComboBox.AllowNotChoose = False
        Me.DeliveryCostTaxMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.DeliveryCostTaxMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DeliveryCostTaxMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.DeliveryCostTaxMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.DeliveryCostTaxMultiColumnComboBox.CancelButton = Nothing
        Me.DeliveryCostTaxMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DeliveryCostTaxMultiColumnComboBox.CueText = Nothing
        Me.DeliveryCostTaxMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.DeliveryCostTaxMultiColumnComboBox.FormattingEnabled = True
        Me.DeliveryCostTaxMultiColumnComboBox.IntegralHeight = False
        Me.DeliveryCostTaxMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.DeliveryCostTaxMultiColumnComboBox.Location = New System.Drawing.Point(157, 158)
        Me.DeliveryCostTaxMultiColumnComboBox.MessageBoxTitle = ""
        Me.DeliveryCostTaxMultiColumnComboBox.Name = "DeliveryCostTaxMultiColumnComboBox"
        Me.DeliveryCostTaxMultiColumnComboBox.ShowVerticalGridline = True
        Me.DeliveryCostTaxMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.DeliveryCostTaxMultiColumnComboBox.TabIndex = 9
        '
        'KarokeTextbox
        '
        Me.KarokeTextbox.AcceptButton = Nothing
        Me.KarokeTextbox.BackColor = System.Drawing.SystemColors.Window
        Me.KarokeTextbox.CancelButton = Nothing
        Me.KarokeTextbox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.KarokeTextbox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.KarokeTextbox.CueText = ""
        Me.KarokeTextbox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.KarokeTextbox.DefaultValue = ""
        Me.KarokeTextbox.FillBackColor = System.Drawing.Color.White
        Me.KarokeTextbox.FormatOnLostFocus = True
        Me.KarokeTextbox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.KarokeTextbox.Location = New System.Drawing.Point(455, 617)
        Me.KarokeTextbox.MessageBoxTitle = ""
        Me.KarokeTextbox.MustFill = False
        Me.KarokeTextbox.Name = "KarokeTextbox"
        Me.KarokeTextbox.Reformat = True
        Me.KarokeTextbox.ShowErrorProvider = False
        Me.KarokeTextbox.Size = New System.Drawing.Size(152, 21)
        Me.KarokeTextbox.TabIndex = 30
        Me.KarokeTextbox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.KarokeTextbox.TextboxType = CType(0, IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField)
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.BackColor = System.Drawing.Color.Transparent
        Me.Label76.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label76.Location = New System.Drawing.Point(17, 222)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(81, 13)
        Me.Label76.TabIndex = 201
        Me.Label76.Text = "POS Debit Card"
        '
        'AddonKarokeTextbox
        '
        Me.AddonKarokeTextbox.AcceptButton = Nothing
        Me.AddonKarokeTextbox.BackColor = System.Drawing.SystemColors.Window
        Me.AddonKarokeTextbox.CancelButton = Nothing
        Me.AddonKarokeTextbox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AddonKarokeTextbox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.AddonKarokeTextbox.CueText = ""
        Me.AddonKarokeTextbox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AddonKarokeTextbox.DefaultValue = ""
        Me.AddonKarokeTextbox.FillBackColor = System.Drawing.Color.White
        Me.AddonKarokeTextbox.FormatOnLostFocus = True
        Me.AddonKarokeTextbox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AddonKarokeTextbox.Location = New System.Drawing.Point(157, 617)
        Me.AddonKarokeTextbox.MessageBoxTitle = ""
        Me.AddonKarokeTextbox.MustFill = False
        Me.AddonKarokeTextbox.Name = "AddonKarokeTextbox"
        Me.AddonKarokeTextbox.Reformat = True
        Me.AddonKarokeTextbox.ShowErrorProvider = False
        Me.AddonKarokeTextbox.Size = New System.Drawing.Size(164, 21)
        Me.AddonKarokeTextbox.TabIndex = 29
        Me.AddonKarokeTextbox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.AddonKarokeTextbox.TextboxType = CType(0, IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField)
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.BackColor = System.Drawing.Color.Transparent
        Me.Label77.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label77.Location = New System.Drawing.Point(16, 192)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(84, 13)
        Me.Label77.TabIndex = 201
        Me.Label77.Text = "POS Kredit Card"
        '
        'AddOnSpaTextBox
        '
        Me.AddOnSpaTextBox.AcceptButton = Nothing
        Me.AddOnSpaTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.AddOnSpaTextBox.CancelButton = Nothing
        Me.AddOnSpaTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AddOnSpaTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.AddOnSpaTextBox.CueText = ""
        Me.AddOnSpaTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AddOnSpaTextBox.DefaultValue = ""
        Me.AddOnSpaTextBox.FillBackColor = System.Drawing.Color.White
        Me.AddOnSpaTextBox.FormatOnLostFocus = True
        Me.AddOnSpaTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AddOnSpaTextBox.Location = New System.Drawing.Point(157, 588)
        Me.AddOnSpaTextBox.MessageBoxTitle = ""
        Me.AddOnSpaTextBox.MustFill = False
        Me.AddOnSpaTextBox.Name = "AddOnSpaTextBox"
        Me.AddOnSpaTextBox.Reformat = True
        Me.AddOnSpaTextBox.ShowErrorProvider = False
        Me.AddOnSpaTextBox.Size = New System.Drawing.Size(164, 21)
        Me.AddOnSpaTextBox.TabIndex = 27
        Me.AddOnSpaTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.AddOnSpaTextBox.TextboxType = CType(0, IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField)
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label46.Location = New System.Drawing.Point(17, 251)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(65, 13)
        Me.Label46.TabIndex = 204
        Me.Label46.Text = "POS Header"
        '
        'NilaiTukarPoinMultiTypeTextBox
        '
        Me.NilaiTukarPoinMultiTypeTextBox.AcceptButton = Nothing
        Me.NilaiTukarPoinMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NilaiTukarPoinMultiTypeTextBox.CancelButton = Nothing
        Me.NilaiTukarPoinMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NilaiTukarPoinMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.NilaiTukarPoinMultiTypeTextBox.CueText = ""
        Me.NilaiTukarPoinMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NilaiTukarPoinMultiTypeTextBox.DefaultValue = ""
        Me.NilaiTukarPoinMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.NilaiTukarPoinMultiTypeTextBox.FormatOnLostFocus = True
        Me.NilaiTukarPoinMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NilaiTukarPoinMultiTypeTextBox.Location = New System.Drawing.Point(157, 530)
        Me.NilaiTukarPoinMultiTypeTextBox.MessageBoxTitle = ""
        Me.NilaiTukarPoinMultiTypeTextBox.MustFill = False
        Me.NilaiTukarPoinMultiTypeTextBox.Name = "NilaiTukarPoinMultiTypeTextBox"
        Me.NilaiTukarPoinMultiTypeTextBox.Reformat = True
        Me.NilaiTukarPoinMultiTypeTextBox.ShowErrorProvider = False
        Me.NilaiTukarPoinMultiTypeTextBox.Size = New System.Drawing.Size(235, 21)
        Me.NilaiTukarPoinMultiTypeTextBox.TabIndex = 23
        Me.NilaiTukarPoinMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NilaiTukarPoinMultiTypeTextBox.TextboxType = CType(6, IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField)
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label47.Location = New System.Drawing.Point(16, 333)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(62, 13)
        Me.Label47.TabIndex = 206
        Me.Label47.Text = "POS Footer"
        '
        'VoucherFormulaMultiTypeTextBox
        '
        Me.VoucherFormulaMultiTypeTextBox.AcceptButton = Nothing
        Me.VoucherFormulaMultiTypeTextBox.AllowTextEmpty = False
        Me.VoucherFormulaMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.VoucherFormulaMultiTypeTextBox.CancelButton = Nothing
        Me.VoucherFormulaMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.VoucherFormulaMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.VoucherFormulaMultiTypeTextBox.CueText = ""
        Me.VoucherFormulaMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.VoucherFormulaMultiTypeTextBox.DefaultValue = ""
        Me.VoucherFormulaMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.VoucherFormulaMultiTypeTextBox.FormatOnLostFocus = True
        Me.VoucherFormulaMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.VoucherFormulaMultiTypeTextBox.Location = New System.Drawing.Point(157, 464)
        Me.VoucherFormulaMultiTypeTextBox.MessageBoxTitle = ""
        Me.VoucherFormulaMultiTypeTextBox.MustFill = False
        Me.VoucherFormulaMultiTypeTextBox.Name = "VoucherFormulaMultiTypeTextBox"
        Me.VoucherFormulaMultiTypeTextBox.ReadOnly = True
        Me.VoucherFormulaMultiTypeTextBox.Reformat = True
        Me.VoucherFormulaMultiTypeTextBox.ShowErrorProvider = False
        Me.VoucherFormulaMultiTypeTextBox.Size = New System.Drawing.Size(235, 21)
        Me.VoucherFormulaMultiTypeTextBox.TabIndex = 19
        Me.VoucherFormulaMultiTypeTextBox.TextboxType = CType(0, IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField)
        '
        'PointFormulaButton
        '
        Me.PointFormulaButton.Location = New System.Drawing.Point(398, 435)
        Me.PointFormulaButton.Name = "PointFormulaButton"
        Me.PointFormulaButton.Size = New System.Drawing.Size(75, 23)
        Me.PointFormulaButton.TabIndex = 18
        Me.PointFormulaButton.Text = "Buka Editor"
        Me.PointFormulaButton.UseVisualStyleBackColor = True
        '
        'PointFormulaMultiTypeTextBox
        '
        Me.PointFormulaMultiTypeTextBox.AcceptButton = Nothing
        Me.PointFormulaMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PointFormulaMultiTypeTextBox.CancelButton = Nothing
        Me.PointFormulaMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PointFormulaMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PointFormulaMultiTypeTextBox.CueText = ""
        Me.PointFormulaMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PointFormulaMultiTypeTextBox.DefaultValue = ""
        Me.PointFormulaMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.PointFormulaMultiTypeTextBox.FormatOnLostFocus = True
        Me.PointFormulaMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PointFormulaMultiTypeTextBox.Location = New System.Drawing.Point(157, 435)
        Me.PointFormulaMultiTypeTextBox.MessageBoxTitle = ""
        Me.PointFormulaMultiTypeTextBox.MustFill = False
        Me.PointFormulaMultiTypeTextBox.Name = "PointFormulaMultiTypeTextBox"
        Me.PointFormulaMultiTypeTextBox.ReadOnly = True
        Me.PointFormulaMultiTypeTextBox.Reformat = True
        Me.PointFormulaMultiTypeTextBox.ShowErrorProvider = False
        Me.PointFormulaMultiTypeTextBox.Size = New System.Drawing.Size(235, 21)
        Me.PointFormulaMultiTypeTextBox.TabIndex = 17
        Me.PointFormulaMultiTypeTextBox.TextboxType = CType(0, IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField)
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label57.Location = New System.Drawing.Point(16, 438)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(68, 13)
        Me.Label57.TabIndex = 209
        Me.Label57.Text = "Poin Formula"
        '
        'POSFooterTextBox
        '
        Me.POSFooterTextBox.Location = New System.Drawing.Point(157, 330)
        Me.POSFooterTextBox.Multiline = True
        Me.POSFooterTextBox.Name = "POSFooterTextBox"
        Me.POSFooterTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.POSFooterTextBox.Size = New System.Drawing.Size(402, 77)
        Me.POSFooterTextBox.TabIndex = 16
        Me.POSFooterTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label75.Location = New System.Drawing.Point(16, 472)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(109, 13)
        Me.Label75.TabIndex = 212
        Me.Label75.Text = "Formula Nilai Voucher"
        '
        'PosHeaderTextBox
        '
        Me.PosHeaderTextBox.Location = New System.Drawing.Point(158, 247)
        Me.PosHeaderTextBox.Multiline = True
        Me.PosHeaderTextBox.Name = "PosHeaderTextBox"
        Me.PosHeaderTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.PosHeaderTextBox.Size = New System.Drawing.Size(403, 77)
        Me.PosHeaderTextBox.TabIndex = 13
        Me.PosHeaderTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'VoucherFormulaButton
        '
        Me.VoucherFormulaButton.Location = New System.Drawing.Point(398, 467)
        Me.VoucherFormulaButton.Name = "VoucherFormulaButton"
        Me.VoucherFormulaButton.Size = New System.Drawing.Size(75, 23)
        Me.VoucherFormulaButton.TabIndex = 20
        Me.VoucherFormulaButton.Text = "Buka Editor"
        Me.VoucherFormulaButton.UseVisualStyleBackColor = True
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(17, 647)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(91, 13)
        Me.Label94.TabIndex = 230
        Me.Label94.Text = "Default Customer"
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label145.Location = New System.Drawing.Point(417, 532)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(135, 13)
        Me.Label145.TabIndex = 214
        Me.Label145.Text = "Diskon Member Valid Untuk"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label86.Location = New System.Drawing.Point(16, 532)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(79, 13)
        Me.Label86.TabIndex = 214
        Me.Label86.Text = "Nilai Tukar Poin"
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label144.Location = New System.Drawing.Point(417, 564)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(84, 13)
        Me.Label144.TabIndex = 214
        Me.Label144.Text = "Tipe Diskon POS"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.BackColor = System.Drawing.Color.Transparent
        Me.Label91.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label91.Location = New System.Drawing.Point(16, 501)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(81, 13)
        Me.Label91.TabIndex = 225
        Me.Label91.Text = "Formula Undian"
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label92.Location = New System.Drawing.Point(16, 562)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(120, 13)
        Me.Label92.TabIndex = 214
        Me.Label92.Text = "Member Guest Discount"
        '
        'LotteryFormulaButton
        '
        Me.LotteryFormulaButton.Location = New System.Drawing.Point(398, 496)
        Me.LotteryFormulaButton.Name = "LotteryFormulaButton"
        Me.LotteryFormulaButton.Size = New System.Drawing.Size(75, 23)
        Me.LotteryFormulaButton.TabIndex = 22
        Me.LotteryFormulaButton.Text = "Buka Editor"
        Me.LotteryFormulaButton.UseVisualStyleBackColor = True
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label87.Location = New System.Drawing.Point(16, 593)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(106, 13)
        Me.Label87.TabIndex = 215
        Me.Label87.Text = "Kategori Add on SPA"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(330, 620)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(86, 13)
        Me.Label90.TabIndex = 222
        Me.Label90.Text = " Kategori Karoke"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label88.Location = New System.Drawing.Point(16, 620)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(117, 13)
        Me.Label88.TabIndex = 216
        Me.Label88.Text = "Kategori Addon Karoke"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(330, 593)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(72, 13)
        Me.Label89.TabIndex = 221
        Me.Label89.Text = " Kategori SPA"
        '
        'XtraTabPage9
        '
        Me.XtraTabPage9.Controls.Add(Me.TaxCalcTypeMultiColumnComboBox)
        Me.XtraTabPage9.Controls.Add(Me.Label70)
        Me.XtraTabPage9.Controls.Add(Me.Label106)
        Me.XtraTabPage9.Controls.Add(Me.Label71)
        Me.XtraTabPage9.Controls.Add(Me.TaxMultiColumnComboBox)
        Me.XtraTabPage9.Controls.Add(Me.BrowseProductButton)
        Me.XtraTabPage9.Controls.Add(Me.Label35)
        Me.XtraTabPage9.Controls.Add(Me.CustomerTypeMembershipTextBox)
        Me.XtraTabPage9.Controls.Add(Me.CurrencyComboBox)
        Me.XtraTabPage9.Controls.Add(Me.ProductDefaultMembershipMultiColumnComboBox)
        Me.XtraTabPage9.Controls.Add(Me.AfterExpiredTextBox)
        Me.XtraTabPage9.Controls.Add(Me.Label78)
        Me.XtraTabPage9.Controls.Add(Me.BeforeTextBox)
        Me.XtraTabPage9.Controls.Add(Me.VerificationMetodComboBox)
        Me.XtraTabPage9.Controls.Add(Me.Label85)
        Me.XtraTabPage9.Controls.Add(Me.Label79)
        Me.XtraTabPage9.Controls.Add(Me.Label84)
        Me.XtraTabPage9.Controls.Add(Me.PriceLevelComboBox)
        Me.XtraTabPage9.Controls.Add(Me.Label83)
        Me.XtraTabPage9.Controls.Add(Me.Label80)
        Me.XtraTabPage9.Controls.Add(Me.Label82)
        Me.XtraTabPage9.Controls.Add(Me.Label81)
        Me.XtraTabPage9.Controls.Add(Me.JumlahJariComboBox)
        Me.XtraTabPage9.Name = "XtraTabPage9"
        Me.XtraTabPage9.Size = New System.Drawing.Size(1008, 620)
        Me.XtraTabPage9.Text = "Membership"
        '
        'TaxCalcTypeMultiColumnComboBox
        '
        Me.TaxCalcTypeMultiColumnComboBox.AcceptButton = Nothing
        Me.TaxCalcTypeMultiColumnComboBox.AllowNotChoose = False
        Me.TaxCalcTypeMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.TaxCalcTypeMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TaxCalcTypeMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TaxCalcTypeMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.TaxCalcTypeMultiColumnComboBox.CancelButton = Nothing
        Me.TaxCalcTypeMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TaxCalcTypeMultiColumnComboBox.CueText = Nothing
        Me.TaxCalcTypeMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.TaxCalcTypeMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TaxCalcTypeMultiColumnComboBox.FormattingEnabled = True
        Me.TaxCalcTypeMultiColumnComboBox.IntegralHeight = False
        Me.TaxCalcTypeMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.TaxCalcTypeMultiColumnComboBox.Location = New System.Drawing.Point(212, 278)
        Me.TaxCalcTypeMultiColumnComboBox.MessageBoxTitle = ""
        Me.TaxCalcTypeMultiColumnComboBox.Name = "TaxCalcTypeMultiColumnComboBox"
        Me.TaxCalcTypeMultiColumnComboBox.ShowVerticalGridline = True
        Me.TaxCalcTypeMultiColumnComboBox.Size = New System.Drawing.Size(201, 22)
        Me.TaxCalcTypeMultiColumnComboBox.TabIndex = 10
        Me.TaxCalcTypeMultiColumnComboBox.Visible = False
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(12, 16)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(140, 13)
        Me.Label70.TabIndex = 0
        Me.Label70.Text = "Tipe Pelanggan Membership"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.BackColor = System.Drawing.Color.Transparent
        Me.Label106.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label106.Location = New System.Drawing.Point(12, 282)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(87, 13)
        Me.Label106.TabIndex = 200
        Me.Label106.Text = "Perhitungan PPN"
        Me.Label106.Visible = False
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(12, 45)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(138, 13)
        Me.Label71.TabIndex = 0
        Me.Label71.Text = "Produk Default Membership"
        '
        'TaxMultiColumnComboBox
        '
        Me.TaxMultiColumnComboBox.AcceptButton = Nothing
        Me.TaxMultiColumnComboBox.AllowNotChoose = False
        Me.TaxMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.TaxMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TaxMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TaxMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.TaxMultiColumnComboBox.CancelButton = Nothing
        Me.TaxMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TaxMultiColumnComboBox.CueText = Nothing
        Me.TaxMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.TaxMultiColumnComboBox.FormattingEnabled = True
        Me.TaxMultiColumnComboBox.IntegralHeight = False
        Me.TaxMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.TaxMultiColumnComboBox.Location = New System.Drawing.Point(212, 249)
        Me.TaxMultiColumnComboBox.MessageBoxTitle = ""
        Me.TaxMultiColumnComboBox.Name = "TaxMultiColumnComboBox"
        Me.TaxMultiColumnComboBox.ShowVerticalGridline = True
        Me.TaxMultiColumnComboBox.Size = New System.Drawing.Size(201, 22)
        Me.TaxMultiColumnComboBox.TabIndex = 9
        Me.TaxMultiColumnComboBox.Visible = False
        '
        'BrowseProductButton
        '
        Me.BrowseProductButton.Location = New System.Drawing.Point(434, 45)
        Me.BrowseProductButton.Name = "BrowseProductButton"
        Me.BrowseProductButton.Size = New System.Drawing.Size(37, 24)
        Me.BrowseProductButton.TabIndex = 7
        Me.BrowseProductButton.Text = ". . ."
        Me.BrowseProductButton.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(12, 253)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(25, 13)
        Me.Label35.TabIndex = 197
        Me.Label35.Text = "Tax"
        Me.Label35.Visible = False
        '
        'CustomerTypeMembershipTextBox
        '
        Me.CustomerTypeMembershipTextBox.Location = New System.Drawing.Point(212, 13)
        Me.CustomerTypeMembershipTextBox.Name = "CustomerTypeMembershipTextBox"
        Me.CustomerTypeMembershipTextBox.Size = New System.Drawing.Size(201, 21)
        Me.CustomerTypeMembershipTextBox.TabIndex = 0
        '
        'CurrencyComboBox
        '
        Me.CurrencyComboBox.AcceptButton = Nothing
        Me.CurrencyComboBox.AllowNotChoose = False
        Me.CurrencyComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.CurrencyComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CurrencyComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CurrencyComboBox.BackColor = System.Drawing.Color.White
        Me.CurrencyComboBox.CancelButton = Nothing
        Me.CurrencyComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CurrencyComboBox.CueText = Nothing
        Me.CurrencyComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CurrencyComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CurrencyComboBox.FormattingEnabled = True
        Me.CurrencyComboBox.IntegralHeight = False
        Me.CurrencyComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CurrencyComboBox.Location = New System.Drawing.Point(212, 132)
        Me.CurrencyComboBox.MessageBoxTitle = ""
        Me.CurrencyComboBox.Name = "CurrencyComboBox"
        Me.CurrencyComboBox.ShowVerticalGridline = True
        Me.CurrencyComboBox.Size = New System.Drawing.Size(199, 22)
        Me.CurrencyComboBox.TabIndex = 5
        '
        'ProductDefaultMembershipMultiColumnComboBox
        '
        Me.ProductDefaultMembershipMultiColumnComboBox.AcceptButton = Nothing
        Me.ProductDefaultMembershipMultiColumnComboBox.AllowNotChoose = False
        Me.ProductDefaultMembershipMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ProductDefaultMembershipMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProductDefaultMembershipMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ProductDefaultMembershipMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ProductDefaultMembershipMultiColumnComboBox.CancelButton = Nothing
        Me.ProductDefaultMembershipMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ProductDefaultMembershipMultiColumnComboBox.CueText = Nothing
        Me.ProductDefaultMembershipMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ProductDefaultMembershipMultiColumnComboBox.FormattingEnabled = True
        Me.ProductDefaultMembershipMultiColumnComboBox.IntegralHeight = False
        Me.ProductDefaultMembershipMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ProductDefaultMembershipMultiColumnComboBox.Location = New System.Drawing.Point(212, 45)
        Me.ProductDefaultMembershipMultiColumnComboBox.MessageBoxTitle = ""
        Me.ProductDefaultMembershipMultiColumnComboBox.Name = "ProductDefaultMembershipMultiColumnComboBox"
        Me.ProductDefaultMembershipMultiColumnComboBox.ShowVerticalGridline = True
        Me.ProductDefaultMembershipMultiColumnComboBox.Size = New System.Drawing.Size(201, 22)
        Me.ProductDefaultMembershipMultiColumnComboBox.TabIndex = 1
        '
        'AfterExpiredTextBox
        '
        Me.AfterExpiredTextBox.Location = New System.Drawing.Point(212, 220)
        Me.AfterExpiredTextBox.Name = "AfterExpiredTextBox"
        Me.AfterExpiredTextBox.Size = New System.Drawing.Size(155, 21)
        Me.AfterExpiredTextBox.TabIndex = 8
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(12, 78)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(88, 13)
        Me.Label78.TabIndex = 52
        Me.Label78.Text = "Metode Verifikasi"
        '
        'BeforeTextBox
        '
        Me.BeforeTextBox.Location = New System.Drawing.Point(212, 191)
        Me.BeforeTextBox.Name = "BeforeTextBox"
        Me.BeforeTextBox.Size = New System.Drawing.Size(155, 21)
        Me.BeforeTextBox.TabIndex = 7
        '
        'VerificationMetodComboBox
        '
        Me.VerificationMetodComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.VerificationMetodComboBox.FormattingEnabled = True
        Me.VerificationMetodComboBox.Items.AddRange(New Object() {"No Member", "Jari", "Jari Atau No Member"})
        Me.VerificationMetodComboBox.Location = New System.Drawing.Point(212, 75)
        Me.VerificationMetodComboBox.Name = "VerificationMetodComboBox"
        Me.VerificationMetodComboBox.Size = New System.Drawing.Size(201, 21)
        Me.VerificationMetodComboBox.TabIndex = 3
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(373, 223)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(26, 13)
        Me.Label85.TabIndex = 64
        Me.Label85.Text = "Hari"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(12, 107)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(86, 13)
        Me.Label79.TabIndex = 54
        Me.Label79.Text = "Level Harga Jual"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(373, 194)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(26, 13)
        Me.Label84.TabIndex = 63
        Me.Label84.Text = "Hari"
        '
        'PriceLevelComboBox
        '
        Me.PriceLevelComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PriceLevelComboBox.FormattingEnabled = True
        Me.PriceLevelComboBox.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.PriceLevelComboBox.Location = New System.Drawing.Point(212, 104)
        Me.PriceLevelComboBox.Name = "PriceLevelComboBox"
        Me.PriceLevelComboBox.Size = New System.Drawing.Size(201, 21)
        Me.PriceLevelComboBox.TabIndex = 4
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(12, 223)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(172, 13)
        Me.Label83.TabIndex = 61
        Me.Label83.Text = "Tenggang Waktu Sesudah Expired"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(12, 136)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(51, 13)
        Me.Label80.TabIndex = 56
        Me.Label80.Text = "Currency"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(12, 194)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(171, 13)
        Me.Label82.TabIndex = 59
        Me.Label82.Text = "Tenggang Waktu Sebelum Expired"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(12, 165)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(60, 13)
        Me.Label81.TabIndex = 58
        Me.Label81.Text = "Jumlah Jari"
        '
        'JumlahJariComboBox
        '
        Me.JumlahJariComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JumlahJariComboBox.FormattingEnabled = True
        Me.JumlahJariComboBox.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.JumlahJariComboBox.Location = New System.Drawing.Point(212, 162)
        Me.JumlahJariComboBox.Name = "JumlahJariComboBox"
        Me.JumlahJariComboBox.Size = New System.Drawing.Size(201, 21)
        Me.JumlahJariComboBox.TabIndex = 6
        '
        'XtraTabPage12
        '
        Me.XtraTabPage12.Controls.Add(Me.Panel12)
        Me.XtraTabPage12.Name = "XtraTabPage12"
        Me.XtraTabPage12.Size = New System.Drawing.Size(1008, 620)
        Me.XtraTabPage12.Text = "Email Setting"
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.Label93)
        Me.Panel12.Controls.Add(Me.ConfirmationDefaultSettingComboBox)
        Me.Panel12.Controls.Add(Me.Label97)
        Me.Panel12.Controls.Add(Me.EmailPasswordTextBox)
        Me.Panel12.Controls.Add(Me.Label98)
        Me.Panel12.Controls.Add(Me.ToEmailTextBox)
        Me.Panel12.Controls.Add(Me.Label99)
        Me.Panel12.Controls.Add(Me.FromEmailTextBox)
        Me.Panel12.Controls.Add(Me.Label130)
        Me.Panel12.Controls.Add(Me.SMTPPortTextBox)
        Me.Panel12.Controls.Add(Me.Label102)
        Me.Panel12.Controls.Add(Me.SMTPHostTextBox)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel12.Location = New System.Drawing.Point(0, 0)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(1008, 620)
        Me.Panel12.TabIndex = 0
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(12, 20)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(58, 13)
        Me.Label93.TabIndex = 15
        Me.Label93.Text = "SMTP Host"
        '
        'ConfirmationDefaultSettingComboBox
        '
        Me.ConfirmationDefaultSettingComboBox.DisplayMember = "1"
        Me.ConfirmationDefaultSettingComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ConfirmationDefaultSettingComboBox.FormattingEnabled = True
        Me.ConfirmationDefaultSettingComboBox.Items.AddRange(New Object() {"None", "Prompt", "Email", "SMS", "Both"})
        Me.ConfirmationDefaultSettingComboBox.Location = New System.Drawing.Point(136, 118)
        Me.ConfirmationDefaultSettingComboBox.Name = "ConfirmationDefaultSettingComboBox"
        Me.ConfirmationDefaultSettingComboBox.Size = New System.Drawing.Size(172, 21)
        Me.ConfirmationDefaultSettingComboBox.TabIndex = 5
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(454, 20)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(56, 13)
        Me.Label97.TabIndex = 17
        Me.Label97.Text = "SMTP Port"
        '
        'EmailPasswordTextBox
        '
        Me.EmailPasswordTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.999999!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EmailPasswordTextBox.Location = New System.Drawing.Point(532, 46)
        Me.EmailPasswordTextBox.Name = "EmailPasswordTextBox"
        Me.EmailPasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.EmailPasswordTextBox.Size = New System.Drawing.Size(165, 21)
        Me.EmailPasswordTextBox.TabIndex = 3
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(12, 49)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(58, 13)
        Me.Label98.TabIndex = 19
        Me.Label98.Text = "From Email"
        '
        'ToEmailTextBox
        '
        Me.ToEmailTextBox.Location = New System.Drawing.Point(102, 75)
        Me.ToEmailTextBox.Name = "ToEmailTextBox"
        Me.ToEmailTextBox.Size = New System.Drawing.Size(339, 21)
        Me.ToEmailTextBox.TabIndex = 4
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(12, 78)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(46, 13)
        Me.Label99.TabIndex = 21
        Me.Label99.Text = "To Email"
        '
        'FromEmailTextBox
        '
        Me.FromEmailTextBox.Location = New System.Drawing.Point(102, 46)
        Me.FromEmailTextBox.Name = "FromEmailTextBox"
        Me.FromEmailTextBox.Size = New System.Drawing.Size(339, 21)
        Me.FromEmailTextBox.TabIndex = 2
        '
        'Label130
        '
        Me.Label130.AutoSize = True
        Me.Label130.Location = New System.Drawing.Point(12, 121)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(106, 13)
        Me.Label130.TabIndex = 21
        Me.Label130.Text = "Confirmation Default"
        '
        'SMTPPortTextBox
        '
        Me.SMTPPortTextBox.Location = New System.Drawing.Point(532, 17)
        Me.SMTPPortTextBox.Name = "SMTPPortTextBox"
        Me.SMTPPortTextBox.Size = New System.Drawing.Size(165, 21)
        Me.SMTPPortTextBox.TabIndex = 1
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(454, 49)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(53, 13)
        Me.Label102.TabIndex = 23
        Me.Label102.Text = "Password"
        '
        'SMTPHostTextBox
        '
        Me.SMTPHostTextBox.Location = New System.Drawing.Point(102, 17)
        Me.SMTPHostTextBox.Name = "SMTPHostTextBox"
        Me.SMTPHostTextBox.Size = New System.Drawing.Size(339, 21)
        Me.SMTPHostTextBox.TabIndex = 0
        '
        'XtraTabPage13
        '
        Me.XtraTabPage13.Controls.Add(Me.Panel13)
        Me.XtraTabPage13.Name = "XtraTabPage13"
        Me.XtraTabPage13.Size = New System.Drawing.Size(1008, 620)
        Me.XtraTabPage13.Text = "SMS"
        '
        'Panel13
        '
        Me.Panel13.AutoScroll = True
        Me.Panel13.Controls.Add(Me.SMSPanel)
        Me.Panel13.Controls.Add(Me.SMSAPIGroupBox)
        Me.Panel13.Controls.Add(Me.MenuStrip2)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel13.Location = New System.Drawing.Point(0, 0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(1008, 620)
        Me.Panel13.TabIndex = 0
        '
        'SMSPanel
        '
        Me.SMSPanel.AutoScroll = True
        Me.SMSPanel.Controls.Add(Me.Label116)
        Me.SMSPanel.Controls.Add(Me.ForgetPasswordSMSRichTextBox)
        Me.SMSPanel.Controls.Add(Me.ReminderSalesDueDateRichTextBox)
        Me.SMSPanel.Controls.Add(Me.SMSTicketRichTextBox)
        Me.SMSPanel.Controls.Add(Me.Label118)
        Me.SMSPanel.Controls.Add(Me.SMSPenjualanHarianRichTextBox)
        Me.SMSPanel.Controls.Add(Me.Label117)
        Me.SMSPanel.Controls.Add(Me.Label159)
        Me.SMSPanel.Controls.Add(Me.MemberExpiredRichTextBox)
        Me.SMSPanel.Controls.Add(Me.Label156)
    End Sub
#End Region

End Class
