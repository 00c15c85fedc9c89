Partial Class SPTTahunanForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Me.Label11.Location = New System.Drawing.Point(18, 162)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "No. Telepon"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(18, 128)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Kota"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(18, 98)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(118, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Kelurahan / Kecamatan"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(18, 65)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Alamat"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(18, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Nama Wajib Pajak"
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.NamaKonsultanPublikNPWPMultiTypeTextBox)
        Me.XtraTabPage2.Controls.Add(Me.Label20)
        Me.XtraTabPage2.Controls.Add(Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox)
        Me.XtraTabPage2.Controls.Add(Me.Label21)
        Me.XtraTabPage2.Controls.Add(Me.NamaAkuntanPublikNPWPMultiTypeTextBox)
        Me.XtraTabPage2.Controls.Add(Me.Label19)
        Me.XtraTabPage2.Controls.Add(Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox)
        Me.XtraTabPage2.Controls.Add(Me.Label18)
        Me.XtraTabPage2.Controls.Add(Me.GroupBox3)
        Me.XtraTabPage2.Controls.Add(Me.GroupBox2)
        Me.XtraTabPage2.Controls.Add(Me.NamaKonsultanPublikMultiTypeTextBox)
        Me.XtraTabPage2.Controls.Add(Me.NamaKantorKonsultanPajakMultiTypeTextBox)
        Me.XtraTabPage2.Controls.Add(Me.NamaAkuntanPublikMultiTypeTextBox)
        Me.XtraTabPage2.Controls.Add(Me.NamaKantorAkuntanPublikMultiTypeTextBox)
        Me.XtraTabPage2.Controls.Add(Me.Label14)
        Me.XtraTabPage2.Controls.Add(Me.Label15)
        Me.XtraTabPage2.Controls.Add(Me.Label16)
        Me.XtraTabPage2.Controls.Add(Me.Label17)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(744, 386)
        Me.XtraTabPage2.Text = "Pemeriksa"
        '
        'NamaKonsultanPublikNPWPMultiTypeTextBox
        '
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.AcceptButton = Nothing
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.AllowTextEmpty = False
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.CancelButton = Nothing
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.CueText = ""
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.DefaultValue = ""
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.Location = New System.Drawing.Point(554, 125)
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.MaxLength = 100
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.MessageBoxTitle = ""
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.MustFill = False
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.Name = "NamaKonsultanPublikNPWPMultiTypeTextBox"
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.Reformat = True
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.ShowErrorProvider = False
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.Size = New System.Drawing.Size(152, 21)
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.TabIndex = 14
        Me.NamaKonsultanPublikNPWPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Default
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(512, 128)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 13)
        Me.Label20.TabIndex = 40
        Me.Label20.Text = "NPWP"
        '
        'NamaKantorKonsultanPajakNPWPMultiTypeTextBox
        '
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.AcceptButton = Nothing
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.AllowTextEmpty = False
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.CancelButton = Nothing
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.CueText = ""
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.DefaultValue = ""
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.Location = New System.Drawing.Point(554, 92)
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.MaxLength = 100
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.MessageBoxTitle = ""
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.MustFill = False
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.Name = "NamaKantorKonsultanPajakNPWPMultiTypeTextBox"
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.Reformat = True
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.ShowErrorProvider = False
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.Size = New System.Drawing.Size(152, 21)
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.TabIndex = 12
        Me.NamaKantorKonsultanPajakNPWPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Default
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(512, 95)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(36, 13)
        Me.Label21.TabIndex = 38
        Me.Label21.Text = "NPWP"
        '
        'NamaAkuntanPublikNPWPMultiTypeTextBox
        '
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.AcceptButton = Nothing
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.AllowTextEmpty = False
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.CancelButton = Nothing
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.CueText = ""
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.DefaultValue = ""
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.Location = New System.Drawing.Point(554, 62)
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.MaxLength = 100
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.MessageBoxTitle = ""
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.MustFill = False
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.Name = "NamaAkuntanPublikNPWPMultiTypeTextBox"
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.Reformat = True
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.ShowErrorProvider = False
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.Size = New System.Drawing.Size(152, 21)
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.TabIndex = 10
        Me.NamaAkuntanPublikNPWPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Default
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(512, 65)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(36, 13)
        Me.Label19.TabIndex = 36
        Me.Label19.Text = "NPWP"
        '
        'NamaKantorAkuntanPublikNPWPMultiTypeTextBox
        '
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.AcceptButton = Nothing
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.AllowTextEmpty = False
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.CancelButton = Nothing
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.CueText = ""
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.DefaultValue = ""
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.Location = New System.Drawing.Point(554, 29)
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.MaxLength = 100
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.MessageBoxTitle = ""
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.MustFill = False
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.Name = "NamaKantorAkuntanPublikNPWPMultiTypeTextBox"
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.Reformat = True
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.ShowErrorProvider = False
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.Size = New System.Drawing.Size(152, 21)
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.TabIndex = 8
        Me.NamaKantorAkuntanPublikNPWPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Default
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(512, 32)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(36, 13)
        Me.Label18.TabIndex = 34
        Me.Label18.Text = "NPWP"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.OpiniTdakAdaOpiniRadioButton)
        Me.GroupBox3.Controls.Add(Me.OpiniTdakWajarRadioButton)
        Me.GroupBox3.Controls.Add(Me.OpiniWajarDngnPengecualianRadioButton)
        Me.GroupBox3.Controls.Add(Me.OpiniWajarTanpaPengecualianRadioButton)
        Me.GroupBox3.Location = New System.Drawing.Point(257, 155)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(239, 123)
        Me.GroupBox3.TabIndex = 33
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Opini Akuntan"
        '
        'OpiniTdakAdaOpiniRadioButton
        '
        Me.OpiniTdakAdaOpiniRadioButton.AutoSize = True
        Me.OpiniTdakAdaOpiniRadioButton.Checked = True
        Me.OpiniTdakAdaOpiniRadioButton.Location = New System.Drawing.Point(6, 89)
        Me.OpiniTdakAdaOpiniRadioButton.Name = "OpiniTdakAdaOpiniRadioButton"
        Me.OpiniTdakAdaOpiniRadioButton.Size = New System.Drawing.Size(99, 17)
        Me.OpiniTdakAdaOpiniRadioButton.TabIndex = 20
        Me.OpiniTdakAdaOpiniRadioButton.TabStop = True
        Me.OpiniTdakAdaOpiniRadioButton.Text = "Tidak Ada Opini"
        Me.OpiniTdakAdaOpiniRadioButton.UseVisualStyleBackColor = True
        '
        'OpiniTdakWajarRadioButton
        '
        Me.OpiniTdakWajarRadioButton.AutoSize = True
        Me.OpiniTdakWajarRadioButton.Location = New System.Drawing.Point(6, 66)
        Me.OpiniTdakWajarRadioButton.Name = "OpiniTdakWajarRadioButton"
        Me.OpiniTdakWajarRadioButton.Size = New System.Drawing.Size(82, 17)
        Me.OpiniTdakWajarRadioButton.TabIndex = 19
        Me.OpiniTdakWajarRadioButton.Text = "Tidak Wajar"
        Me.OpiniTdakWajarRadioButton.UseVisualStyleBackColor = True
        '
        'OpiniWajarDngnPengecualianRadioButton
        '
        Me.OpiniWajarDngnPengecualianRadioButton.AutoSize = True
        Me.OpiniWajarDngnPengecualianRadioButton.Location = New System.Drawing.Point(6, 43)
        Me.OpiniWajarDngnPengecualianRadioButton.Name = "OpiniWajarDngnPengecualianRadioButton"
        Me.OpiniWajarDngnPengecualianRadioButton.Size = New System.Drawing.Size(160, 17)
        Me.OpiniWajarDngnPengecualianRadioButton.TabIndex = 18
        Me.OpiniWajarDngnPengecualianRadioButton.Text = "Wajar Dengan Pengecualian"
        Me.OpiniWajarDngnPengecualianRadioButton.UseVisualStyleBackColor = True
        '
        'OpiniWajarTanpaPengecualianRadioButton
        '
        Me.OpiniWajarTanpaPengecualianRadioButton.AutoSize = True
        Me.OpiniWajarTanpaPengecualianRadioButton.Location = New System.Drawing.Point(6, 20)
        Me.OpiniWajarTanpaPengecualianRadioButton.Name = "OpiniWajarTanpaPengecualianRadioButton"
        Me.OpiniWajarTanpaPengecualianRadioButton.Size = New System.Drawing.Size(153, 17)
        Me.OpiniWajarTanpaPengecualianRadioButton.TabIndex = 17
        Me.OpiniWajarTanpaPengecualianRadioButton.Text = "Wajar Tanpa Pengecualian"
        Me.OpiniWajarTanpaPengecualianRadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.PembukuanTidakDiauditRadioButton)
        Me.GroupBox2.Controls.Add(Me.PembukuanDiauditRadioButton)
        Me.GroupBox2.Location = New System.Drawing.Point(21, 160)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(189, 78)
        Me.GroupBox2.TabIndex = 32
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Pembukuan / Laporan Keuangan"
        '
        'PembukuanTidakDiauditRadioButton
        '
        Me.PembukuanTidakDiauditRadioButton.AutoSize = True
        Me.PembukuanTidakDiauditRadioButton.Checked = True
        Me.PembukuanTidakDiauditRadioButton.Location = New System.Drawing.Point(6, 47)
        Me.PembukuanTidakDiauditRadioButton.Name = "PembukuanTidakDiauditRadioButton"
        Me.PembukuanTidakDiauditRadioButton.Size = New System.Drawing.Size(100, 17)
        Me.PembukuanTidakDiauditRadioButton.TabIndex = 16
        Me.PembukuanTidakDiauditRadioButton.TabStop = True
        Me.PembukuanTidakDiauditRadioButton.Text = "TIDAK DIAUDIT"
        Me.PembukuanTidakDiauditRadioButton.UseVisualStyleBackColor = True
        '
        'PembukuanDiauditRadioButton
        '
        Me.PembukuanDiauditRadioButton.AutoSize = True
        Me.PembukuanDiauditRadioButton.Location = New System.Drawing.Point(6, 24)
        Me.PembukuanDiauditRadioButton.Name = "PembukuanDiauditRadioButton"
        Me.PembukuanDiauditRadioButton.Size = New System.Drawing.Size(67, 17)
        Me.PembukuanDiauditRadioButton.TabIndex = 15
        Me.PembukuanDiauditRadioButton.Text = "DIAUDIT"
        Me.PembukuanDiauditRadioButton.UseVisualStyleBackColor = True
        '
        'NamaKonsultanPublikMultiTypeTextBox
        '
        Me.NamaKonsultanPublikMultiTypeTextBox.AcceptButton = Nothing
        Me.NamaKonsultanPublikMultiTypeTextBox.AllowTextEmpty = False
        Me.NamaKonsultanPublikMultiTypeTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NamaKonsultanPublikMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NamaKonsultanPublikMultiTypeTextBox.CancelButton = Nothing
        Me.NamaKonsultanPublikMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NamaKonsultanPublikMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.NamaKonsultanPublikMultiTypeTextBox.CueText = ""
        Me.NamaKonsultanPublikMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NamaKonsultanPublikMultiTypeTextBox.DefaultValue = ""
        Me.NamaKonsultanPublikMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NamaKonsultanPublikMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NamaKonsultanPublikMultiTypeTextBox.Location = New System.Drawing.Point(172, 123)
        Me.NamaKonsultanPublikMultiTypeTextBox.MaxLength = 100
        Me.NamaKonsultanPublikMultiTypeTextBox.MessageBoxTitle = ""
        Me.NamaKonsultanPublikMultiTypeTextBox.MustFill = False
        Me.NamaKonsultanPublikMultiTypeTextBox.Name = "NamaKonsultanPublikMultiTypeTextBox"
        Me.NamaKonsultanPublikMultiTypeTextBox.Reformat = True
        Me.NamaKonsultanPublikMultiTypeTextBox.ShowErrorProvider = False
        Me.NamaKonsultanPublikMultiTypeTextBox.Size = New System.Drawing.Size(327, 21)
        Me.NamaKonsultanPublikMultiTypeTextBox.TabIndex = 13
        Me.NamaKonsultanPublikMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Default
        '
        'NamaKantorKonsultanPajakMultiTypeTextBox
        '
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.AcceptButton = Nothing
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.AllowTextEmpty = False
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.CancelButton = Nothing
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.CueText = ""
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.DefaultValue = ""
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.Location = New System.Drawing.Point(172, 92)
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.MaxLength = 100
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.MessageBoxTitle = ""
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.MustFill = False
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.Name = "NamaKantorKonsultanPajakMultiTypeTextBox"
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.Reformat = True
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.ShowErrorProvider = False
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.Size = New System.Drawing.Size(327, 21)
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.TabIndex = 11
        Me.NamaKantorKonsultanPajakMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Default
        '
        'NamaAkuntanPublikMultiTypeTextBox
        '
        Me.NamaAkuntanPublikMultiTypeTextBox.AcceptButton = Nothing
        Me.NamaAkuntanPublikMultiTypeTextBox.AllowTextEmpty = False
        Me.NamaAkuntanPublikMultiTypeTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NamaAkuntanPublikMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NamaAkuntanPublikMultiTypeTextBox.CancelButton = Nothing
        Me.NamaAkuntanPublikMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NamaAkuntanPublikMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.NamaAkuntanPublikMultiTypeTextBox.CueText = ""
        Me.NamaAkuntanPublikMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NamaAkuntanPublikMultiTypeTextBox.DefaultValue = ""
        Me.NamaAkuntanPublikMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NamaAkuntanPublikMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NamaAkuntanPublikMultiTypeTextBox.Location = New System.Drawing.Point(172, 62)
        Me.NamaAkuntanPublikMultiTypeTextBox.MaxLength = 100
        Me.NamaAkuntanPublikMultiTypeTextBox.MessageBoxTitle = ""
        Me.NamaAkuntanPublikMultiTypeTextBox.MustFill = False
        Me.NamaAkuntanPublikMultiTypeTextBox.Name = "NamaAkuntanPublikMultiTypeTextBox"
        Me.NamaAkuntanPublikMultiTypeTextBox.Reformat = True
        Me.NamaAkuntanPublikMultiTypeTextBox.ShowErrorProvider = False
        Me.NamaAkuntanPublikMultiTypeTextBox.Size = New System.Drawing.Size(327, 21)
        Me.NamaAkuntanPublikMultiTypeTextBox.TabIndex = 9
        Me.NamaAkuntanPublikMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Default
        '
        'NamaKantorAkuntanPublikMultiTypeTextBox
        '
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.AcceptButton = Nothing
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.AllowTextEmpty = False
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.CancelButton = Nothing
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.CueText = ""
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.DefaultValue = ""
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.Location = New System.Drawing.Point(172, 29)
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.MaxLength = 100
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.MessageBoxTitle = ""
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.MustFill = False
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.Name = "NamaKantorAkuntanPublikMultiTypeTextBox"
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.Reformat = True
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.ShowErrorProvider = False
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.Size = New System.Drawing.Size(327, 21)
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.TabIndex = 7
        Me.NamaKantorAkuntanPublikMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Default
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(18, 126)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(114, 13)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "Nama Konsultan Publik"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(18, 95)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(148, 13)
        Me.Label15.TabIndex = 26
        Me.Label15.Text = "Nama Kantor Konsultan Pajak"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(18, 65)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(107, 13)
        Me.Label16.TabIndex = 25
        Me.Label16.Text = "Nama Akuntan Publik"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(18, 32)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(142, 13)
        Me.Label17.TabIndex = 24
        Me.Label17.Text = "Nama Kantor Akuntan Publik"
        '
        'XtraTabPage3
        '
        Me.XtraTabPage3.Controls.Add(Me.BatasanPenghasilanKenaPajakDataGridView)
        Me.XtraTabPage3.Controls.Add(Me.Label26)
        Me.XtraTabPage3.Controls.Add(Me.AyatMultiTypeTextBox)
        Me.XtraTabPage3.Controls.Add(Me.PasalMultiTypeTextBox)
        Me.XtraTabPage3.Controls.Add(Me.TentangMultiTypeTextBox)
        Me.XtraTabPage3.Controls.Add(Me.UndangUndangNoMultiTypeTextBox)
        Me.XtraTabPage3.Controls.Add(Me.Label22)
        Me.XtraTabPage3.Controls.Add(Me.Label23)
        Me.XtraTabPage3.Controls.Add(Me.Label24)
        Me.XtraTabPage3.Controls.Add(Me.Label25)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Size = New System.Drawing.Size(744, 386)
        Me.XtraTabPage3.Text = "PPh Ps. 17"
        '
        'BatasanPenghasilanKenaPajakDataGridView
        '
        Me.BatasanPenghasilanKenaPajakDataGridView.AllowUserToOrderColumns = True
        Me.BatasanPenghasilanKenaPajakDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BatasanPenghasilanKenaPajakDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.BatasanPenghasilanKenaPajakDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BatasanPenghasilanKenaPajakDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LebihDariColumnDatagridBatasan, Me.SampaiDenganColumnDatagridBatasan, Me.TarifColumnDatagridBatasan})
        Me.BatasanPenghasilanKenaPajakDataGridView.Location = New System.Drawing.Point(143, 269)
        Me.BatasanPenghasilanKenaPajakDataGridView.Name = "BatasanPenghasilanKenaPajakDataGridView"
        Me.BatasanPenghasilanKenaPajakDataGridView.RowHeadersVisible = False
        Me.BatasanPenghasilanKenaPajakDataGridView.RowHeadersWidth = 45
        Me.BatasanPenghasilanKenaPajakDataGridView.Size = New System.Drawing.Size(582, 104)
        Me.BatasanPenghasilanKenaPajakDataGridView.StartFromZero = True
        Me.BatasanPenghasilanKenaPajakDataGridView.TabIndex = 41
        '
        'LebihDariColumnDatagridBatasan
        '
        Me.LebihDariColumnDatagridBatasan.HeaderText = "Lebih Dari"
        Me.LebihDariColumnDatagridBatasan.Name = "LebihDariColumnDatagridBatasan"
        '
        'SampaiDenganColumnDatagridBatasan
        '
        Me.SampaiDenganColumnDatagridBatasan.HeaderText = "Sampai Dengan"
        Me.SampaiDenganColumnDatagridBatasan.Name = "SampaiDenganColumnDatagridBatasan"
        '
        'TarifColumnDatagridBatasan
        '
        Me.TarifColumnDatagridBatasan.HeaderText = "Tarif"
        Me.TarifColumnDatagridBatasan.Name = "TarifColumnDatagridBatasan"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(26, 253)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(169, 13)
        Me.Label26.TabIndex = 40
        Me.Label26.Text = "- Batasan Penghasilan Kena Pajak"
        '
        'AyatMultiTypeTextBox
        '
        Me.AyatMultiTypeTextBox.AcceptButton = Nothing
        Me.AyatMultiTypeTextBox.AllowTextEmpty = False
        Me.AyatMultiTypeTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AyatMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.AyatMultiTypeTextBox.CancelButton = Nothing
        Me.AyatMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AyatMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.AyatMultiTypeTextBox.CueText = ""
        Me.AyatMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AyatMultiTypeTextBox.DefaultValue = ""
        Me.AyatMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AyatMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AyatMultiTypeTextBox.Location = New System.Drawing.Point(143, 209)
        Me.AyatMultiTypeTextBox.MaxLength = 100
        Me.AyatMultiTypeTextBox.MessageBoxTitle = ""
        Me.AyatMultiTypeTextBox.MustFill = False
        Me.AyatMultiTypeTextBox.Name = "AyatMultiTypeTextBox"
        Me.AyatMultiTypeTextBox.Reformat = True
        Me.AyatMultiTypeTextBox.ShowErrorProvider = False
        Me.AyatMultiTypeTextBox.Size = New System.Drawing.Size(582, 21)
        Me.AyatMultiTypeTextBox.TabIndex = 10
        Me.AyatMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Default
        '
        'PasalMultiTypeTextBox
        '
        Me.PasalMultiTypeTextBox.AcceptButton = Nothing
        Me.PasalMultiTypeTextBox.AllowTextEmpty = False
        Me.PasalMultiTypeTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PasalMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PasalMultiTypeTextBox.CancelButton = Nothing
        Me.PasalMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PasalMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PasalMultiTypeTextBox.CueText = ""
        Me.PasalMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PasalMultiTypeTextBox.DefaultValue = ""
        Me.PasalMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PasalMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PasalMultiTypeTextBox.Location = New System.Drawing.Point(143, 178)
        Me.PasalMultiTypeTextBox.MaxLength = 100
        Me.PasalMultiTypeTextBox.MessageBoxTitle = ""
        Me.PasalMultiTypeTextBox.MustFill = False
        Me.PasalMultiTypeTextBox.Name = "PasalMultiTypeTextBox"
        Me.PasalMultiTypeTextBox.Reformat = True
        Me.PasalMultiTypeTextBox.ShowErrorProvider = False
        Me.PasalMultiTypeTextBox.Size = New System.Drawing.Size(582, 21)
        Me.PasalMultiTypeTextBox.TabIndex = 9
        Me.PasalMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Default
        '
        'TentangMultiTypeTextBox
        '
        Me.TentangMultiTypeTextBox.AcceptButton = Nothing
        Me.TentangMultiTypeTextBox.AllowTextEmpty = False
        Me.TentangMultiTypeTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TentangMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TentangMultiTypeTextBox.CancelButton = Nothing
        Me.TentangMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TentangMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TentangMultiTypeTextBox.CueText = ""
        Me.TentangMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TentangMultiTypeTextBox.DefaultValue = ""
        Me.TentangMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TentangMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TentangMultiTypeTextBox.Location = New System.Drawing.Point(143, 57)
        Me.TentangMultiTypeTextBox.MaxLength = 100
        Me.TentangMultiTypeTextBox.MessageBoxTitle = ""
        Me.TentangMultiTypeTextBox.Multiline = True
        Me.TentangMultiTypeTextBox.MustFill = False
        Me.TentangMultiTypeTextBox.Name = "TentangMultiTypeTextBox"
        Me.TentangMultiTypeTextBox.Reformat = True
        Me.TentangMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TentangMultiTypeTextBox.ShowErrorProvider = False
        Me.TentangMultiTypeTextBox.Size = New System.Drawing.Size(582, 104)
        Me.TentangMultiTypeTextBox.TabIndex = 8
        Me.TentangMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Default
        '
        'UndangUndangNoMultiTypeTextBox
        '
        Me.UndangUndangNoMultiTypeTextBox.AcceptButton = Nothing
        Me.UndangUndangNoMultiTypeTextBox.AllowTextEmpty = False
        Me.UndangUndangNoMultiTypeTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UndangUndangNoMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.UndangUndangNoMultiTypeTextBox.CancelButton = Nothing
        Me.UndangUndangNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.UndangUndangNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.UndangUndangNoMultiTypeTextBox.CueText = ""
        Me.UndangUndangNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UndangUndangNoMultiTypeTextBox.DefaultValue = ""
        Me.UndangUndangNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UndangUndangNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.UndangUndangNoMultiTypeTextBox.Location = New System.Drawing.Point(143, 24)
        Me.UndangUndangNoMultiTypeTextBox.MaxLength = 100
        Me.UndangUndangNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.UndangUndangNoMultiTypeTextBox.MustFill = False
        Me.UndangUndangNoMultiTypeTextBox.Name = "UndangUndangNoMultiTypeTextBox"
        Me.UndangUndangNoMultiTypeTextBox.Reformat = True
        Me.UndangUndangNoMultiTypeTextBox.ShowErrorProvider = False
        Me.UndangUndangNoMultiTypeTextBox.Size = New System.Drawing.Size(582, 21)
        Me.UndangUndangNoMultiTypeTextBox.TabIndex = 7
        Me.UndangUndangNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Default
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(18, 212)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(37, 13)
        Me.Label22.TabIndex = 35
        Me.Label22.Text = "- Ayat"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(18, 181)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(39, 13)
        Me.Label23.TabIndex = 34
        Me.Label23.Text = "- Pasal"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(18, 60)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(54, 13)
        Me.Label24.TabIndex = 33
        Me.Label24.Text = "- Tentang"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(18, 27)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(113, 13)
        Me.Label25.TabIndex = 32
        Me.Label25.Text = "- Undang - undang No"
        '
        'XtraTabPage4
        '
        Me.XtraTabPage4.Controls.Add(Me.XtraTabControl2)
        Me.XtraTabPage4.Controls.Add(Me.Label27)
        Me.XtraTabPage4.Controls.Add(Me.DataGridViewPERHITUNGANPENGHASILANNETOFISKAL)
        Me.XtraTabPage4.Name = "XtraTabPage4"
        Me.XtraTabPage4.Size = New System.Drawing.Size(744, 386)
        Me.XtraTabPage4.Text = "1771-I"
        '
        'XtraTabControl2
        '
        Me.XtraTabControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl2.Location = New System.Drawing.Point(9, 172)
        Me.XtraTabControl2.Name = "XtraTabControl2"
        Me.XtraTabControl2.SelectedTabPage = Me.XtraTabPage13
        Me.XtraTabControl2.Size = New System.Drawing.Size(735, 211)
        Me.XtraTabControl2.TabIndex = 44
        Me.XtraTabControl2.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage13, Me.XtraTabPage14, Me.XtraTabPage15})
        '
        'XtraTabPage13
        '
        Me.XtraTabPage13.Controls.Add(Me.TipeAkun1771IComboBox)
        Me.XtraTabPage13.Controls.Add(Me.KanakKananButton1771i)
        Me.XtraTabPage13.Controls.Add(Me.KiriButton1771i)
        Me.XtraTabPage13.Controls.Add(Me.KiriKiriButton1771i)
        Me.XtraTabPage13.Controls.Add(Me.KananButton1771i)
        Me.XtraTabPage13.Controls.Add(Me.DataGridViewAkunAkun21771i)
        Me.XtraTabPage13.Controls.Add(Me.DataGridViewAkunAkun1771I)
        Me.XtraTabPage13.Controls.Add(Me.Label33)
        Me.XtraTabPage13.Name = "XtraTabPage13"
        Me.XtraTabPage13.Size = New System.Drawing.Size(729, 183)
        Me.XtraTabPage13.Text = "Akun - akun"
        '
        'TipeAkun1771IComboBox
        '
        Me.TipeAkun1771IComboBox.AcceptButton = Nothing
        Me.TipeAkun1771IComboBox.AllowNotChoose = False
        Me.TipeAkun1771IComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.TipeAkun1771IComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TipeAkun1771IComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TipeAkun1771IComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TipeAkun1771IComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TipeAkun1771IComboBox.CancelButton = Me.CloseButton
        Me.TipeAkun1771IComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TipeAkun1771IComboBox.CueText = Nothing
        Me.TipeAkun1771IComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.TipeAkun1771IComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    End Sub

End Class
