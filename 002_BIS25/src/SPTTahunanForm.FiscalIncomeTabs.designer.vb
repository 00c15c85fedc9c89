Partial Class SPTTahunanForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        '
        'TipeAkun1771IComboBox
        '
        Me.TipeAkun1771IComboBox.FormattingEnabled = True
        Me.TipeAkun1771IComboBox.IntegralHeight = False
        Me.TipeAkun1771IComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.TipeAkun1771IComboBox.Location = New System.Drawing.Point(63, 13)
        Me.TipeAkun1771IComboBox.MessageBoxTitle = ""
        Me.TipeAkun1771IComboBox.Name = "TipeAkun1771IComboBox"
        Me.TipeAkun1771IComboBox.ShowVerticalGridline = True
        Me.TipeAkun1771IComboBox.Size = New System.Drawing.Size(663, 22)
        Me.TipeAkun1771IComboBox.TabIndex = 64
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.Location = New System.Drawing.Point(687, 542)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 22
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'KanakKananButton1771i
        '
        Me.KanakKananButton1771i.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.KanakKananButton1771i.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.KanakKananButton1771i.Location = New System.Drawing.Point(316, 123)
        Me.KanakKananButton1771i.Name = "KanakKananButton1771i"
        Me.KanakKananButton1771i.Size = New System.Drawing.Size(75, 23)
        Me.KanakKananButton1771i.TabIndex = 63
        Me.KanakKananButton1771i.Text = ">>"
        Me.KanakKananButton1771i.UseVisualStyleBackColor = True
        '
        'KiriButton1771i
        '
        Me.KiriButton1771i.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.KiriButton1771i.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.KiriButton1771i.Location = New System.Drawing.Point(316, 94)
        Me.KiriButton1771i.Name = "KiriButton1771i"
        Me.KiriButton1771i.Size = New System.Drawing.Size(75, 23)
        Me.KiriButton1771i.TabIndex = 62
        Me.KiriButton1771i.Text = "<"
        Me.KiriButton1771i.UseVisualStyleBackColor = True
        '
        'KiriKiriButton1771i
        '
        Me.KiriKiriButton1771i.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.KiriKiriButton1771i.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.KiriKiriButton1771i.Location = New System.Drawing.Point(316, 152)
        Me.KiriKiriButton1771i.Name = "KiriKiriButton1771i"
        Me.KiriKiriButton1771i.Size = New System.Drawing.Size(75, 23)
        Me.KiriKiriButton1771i.TabIndex = 61
        Me.KiriKiriButton1771i.Text = "<<"
        Me.KiriKiriButton1771i.UseVisualStyleBackColor = True
        '
        'KananButton1771i
        '
        Me.KananButton1771i.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.KananButton1771i.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.KananButton1771i.Location = New System.Drawing.Point(316, 65)
        Me.KananButton1771i.Name = "KananButton1771i"
        Me.KananButton1771i.Size = New System.Drawing.Size(75, 23)
        Me.KananButton1771i.TabIndex = 60
        Me.KananButton1771i.Text = ">"
        Me.KananButton1771i.UseVisualStyleBackColor = True
        '
        'DataGridViewAkunAkun21771i
        '
        Me.DataGridViewAkunAkun21771i.AllowUserToOrderColumns = True
        Me.DataGridViewAkunAkun21771i.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.DataGridViewAkunAkun21771i.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewAkunAkun21771i.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewAkunAkun21771i.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NoAkunDataGridViewAkunAkun21771i, Me.NamaAkunDataGridViewAkunAkun21771i})
        Me.DataGridViewAkunAkun21771i.Location = New System.Drawing.Point(397, 52)
        Me.DataGridViewAkunAkun21771i.Name = "DataGridViewAkunAkun21771i"
        Me.DataGridViewAkunAkun21771i.RowHeadersVisible = False
        Me.DataGridViewAkunAkun21771i.RowHeadersWidth = 45
        Me.DataGridViewAkunAkun21771i.Size = New System.Drawing.Size(329, 128)
        Me.DataGridViewAkunAkun21771i.StartFromZero = True
        Me.DataGridViewAkunAkun21771i.TabIndex = 59
        '
        'NoAkunDataGridViewAkunAkun21771i
        '
        Me.NoAkunDataGridViewAkunAkun21771i.HeaderText = "No.Akun"
        Me.NoAkunDataGridViewAkunAkun21771i.Name = "NoAkunDataGridViewAkunAkun21771i"
        '
        'NamaAkunDataGridViewAkunAkun21771i
        '
        Me.NamaAkunDataGridViewAkunAkun21771i.HeaderText = "Nama Akun"
        Me.NamaAkunDataGridViewAkunAkun21771i.Name = "NamaAkunDataGridViewAkunAkun21771i"
        '
        'DataGridViewAkunAkun1771I
        '
        Me.DataGridViewAkunAkun1771I.AllowUserToOrderColumns = True
        Me.DataGridViewAkunAkun1771I.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewAkunAkun1771I.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewAkunAkun1771I.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewAkunAkun1771I.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NoAkunColumnDataGridViewAkunAkun1771I, Me.NamaAkunColumnDataGridViewAkunAkun1771I})
        Me.DataGridViewAkunAkun1771I.Location = New System.Drawing.Point(3, 52)
        Me.DataGridViewAkunAkun1771I.Name = "DataGridViewAkunAkun1771I"
        Me.DataGridViewAkunAkun1771I.RowHeadersVisible = False
        Me.DataGridViewAkunAkun1771I.RowHeadersWidth = 45
        Me.DataGridViewAkunAkun1771I.Size = New System.Drawing.Size(307, 128)
        Me.DataGridViewAkunAkun1771I.StartFromZero = True
        Me.DataGridViewAkunAkun1771I.TabIndex = 58
        '
        'NoAkunColumnDataGridViewAkunAkun1771I
        '
        Me.NoAkunColumnDataGridViewAkunAkun1771I.HeaderText = "No.Akun"
        Me.NoAkunColumnDataGridViewAkunAkun1771I.Name = "NoAkunColumnDataGridViewAkunAkun1771I"
        '
        'NamaAkunColumnDataGridViewAkunAkun1771I
        '
        Me.NamaAkunColumnDataGridViewAkunAkun1771I.HeaderText = "Nama Akun"
        Me.NamaAkunColumnDataGridViewAkunAkun1771I.Name = "NamaAkunColumnDataGridViewAkunAkun1771I"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(3, 16)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(54, 13)
        Me.Label33.TabIndex = 37
        Me.Label33.Text = "Tipe Akun"
        '
        'XtraTabPage14
        '
        Me.XtraTabPage14.Controls.Add(Me.SelisihPenyusulanAmortisasiFiskalComboBox1771i)
        Me.XtraTabPage14.Controls.Add(Me.KondisiNilaiComboBox1771i)
        Me.XtraTabPage14.Controls.Add(Me.Label32)
        Me.XtraTabPage14.Controls.Add(Me.Label31)
        Me.XtraTabPage14.Controls.Add(Me.Label30)
        Me.XtraTabPage14.Name = "XtraTabPage14"
        Me.XtraTabPage14.Size = New System.Drawing.Size(729, 183)
        Me.XtraTabPage14.Text = "Kondisi dan Selisih Fiskal"
        '
        'SelisihPenyusulanAmortisasiFiskalComboBox1771i
        '
        Me.SelisihPenyusulanAmortisasiFiskalComboBox1771i.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelisihPenyusulanAmortisasiFiskalComboBox1771i.FormattingEnabled = True
        Me.SelisihPenyusulanAmortisasiFiskalComboBox1771i.Items.AddRange(New Object() {"PENYUSUTAN", "AMORTISASI"})
        Me.SelisihPenyusulanAmortisasiFiskalComboBox1771i.Location = New System.Drawing.Point(184, 67)
        Me.SelisihPenyusulanAmortisasiFiskalComboBox1771i.Name = "SelisihPenyusulanAmortisasiFiskalComboBox1771i"
        Me.SelisihPenyusulanAmortisasiFiskalComboBox1771i.Size = New System.Drawing.Size(121, 21)
        Me.SelisihPenyusulanAmortisasiFiskalComboBox1771i.TabIndex = 57
        '
        'KondisiNilaiComboBox1771i
        '
        Me.KondisiNilaiComboBox1771i.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KondisiNilaiComboBox1771i.FormattingEnabled = True
        Me.KondisiNilaiComboBox1771i.Items.AddRange(New Object() {"0 JIKA <0", "0 JIKA > 0"})
        Me.KondisiNilaiComboBox1771i.Location = New System.Drawing.Point(184, 38)
        Me.KondisiNilaiComboBox1771i.Name = "KondisiNilaiComboBox1771i"
        Me.KondisiNilaiComboBox1771i.Size = New System.Drawing.Size(121, 21)
        Me.KondisiNilaiComboBox1771i.TabIndex = 56
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(3, 41)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(62, 13)
        Me.Label32.TabIndex = 55
        Me.Label32.Text = "Kondisi Nilai"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(3, 70)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(175, 13)
        Me.Label31.TabIndex = 54
        Me.Label31.Text = "Selisih Penyusulan Amortisasi Fiskal"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(3, 9)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(33, 13)
        Me.Label30.TabIndex = 53
        Me.Label30.Text = "olklkl;"
        '
        'XtraTabPage15
        '
        Me.XtraTabPage15.Controls.Add(Me.AtauBaris1771IMultiTypeTextBox)
        Me.XtraTabPage15.Controls.Add(Me.Label29)
        Me.XtraTabPage15.Controls.Add(Me.DataGridViewDenganPerhitunganIsian1771i)
        Me.XtraTabPage15.Controls.Add(Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i)
        Me.XtraTabPage15.Controls.Add(Me.Label28)
        Me.XtraTabPage15.Controls.Add(Me.AtauBarisIniDiisiDngnNilaiCheckBox1771i)
        Me.XtraTabPage15.Name = "XtraTabPage15"
        Me.XtraTabPage15.Size = New System.Drawing.Size(729, 183)
        Me.XtraTabPage15.Text = "Dengan Perhitunganatau Isian"
        '
        'AtauBaris1771IMultiTypeTextBox
        '
        Me.AtauBaris1771IMultiTypeTextBox.AcceptButton = Nothing
        Me.AtauBaris1771IMultiTypeTextBox.AllowTextEmpty = False
        Me.AtauBaris1771IMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AtauBaris1771IMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.AtauBaris1771IMultiTypeTextBox.CancelButton = Nothing
        Me.AtauBaris1771IMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AtauBaris1771IMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.AtauBaris1771IMultiTypeTextBox.CueText = ""
        Me.AtauBaris1771IMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AtauBaris1771IMultiTypeTextBox.DefaultValue = ""
        Me.AtauBaris1771IMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AtauBaris1771IMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AtauBaris1771IMultiTypeTextBox.Location = New System.Drawing.Point(559, 75)
        Me.AtauBaris1771IMultiTypeTextBox.MaxLength = 100
        Me.AtauBaris1771IMultiTypeTextBox.MessageBoxTitle = ""
        Me.AtauBaris1771IMultiTypeTextBox.MustFill = False
        Me.AtauBaris1771IMultiTypeTextBox.Name = "AtauBaris1771IMultiTypeTextBox"
        Me.AtauBaris1771IMultiTypeTextBox.Reformat = True
        Me.AtauBaris1771IMultiTypeTextBox.ShowErrorProvider = False
        Me.AtauBaris1771IMultiTypeTextBox.Size = New System.Drawing.Size(167, 21)
        Me.AtauBaris1771IMultiTypeTextBox.TabIndex = 53
        Me.AtauBaris1771IMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        Me.AtauBaris1771IMultiTypeTextBox.Visible = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(3, 9)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(33, 13)
        Me.Label29.TabIndex = 52
        Me.Label29.Text = "olklkl;"
        '
        'DataGridViewDenganPerhitunganIsian1771i
        '
        Me.DataGridViewDenganPerhitunganIsian1771i.AllowUserToOrderColumns = True
        Me.DataGridViewDenganPerhitunganIsian1771i.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewDenganPerhitunganIsian1771i.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewDenganPerhitunganIsian1771i.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewDenganPerhitunganIsian1771i.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DitambahDikurangColumnDataGridViewDenganPerhitunganIsian1771i, Me.BarisColumnDataGridViewDenganPerhitunganIsian1771i})
        Me.DataGridViewDenganPerhitunganIsian1771i.Location = New System.Drawing.Point(6, 25)
        Me.DataGridViewDenganPerhitunganIsian1771i.Name = "DataGridViewDenganPerhitunganIsian1771i"
        Me.DataGridViewDenganPerhitunganIsian1771i.RowHeadersVisible = False
        Me.DataGridViewDenganPerhitunganIsian1771i.RowHeadersWidth = 45
        Me.DataGridViewDenganPerhitunganIsian1771i.Size = New System.Drawing.Size(542, 155)
        Me.DataGridViewDenganPerhitunganIsian1771i.StartFromZero = True
        Me.DataGridViewDenganPerhitunganIsian1771i.TabIndex = 51
        '
        'DitambahDikurangColumnDataGridViewDenganPerhitunganIsian1771i
        '
        Me.DitambahDikurangColumnDataGridViewDenganPerhitunganIsian1771i.HeaderText = "Ditambah / Dikurang"
        Me.DitambahDikurangColumnDataGridViewDenganPerhitunganIsian1771i.Items.AddRange(New Object() {"DITAMBAH", "DIKURANG"})
        Me.DitambahDikurangColumnDataGridViewDenganPerhitunganIsian1771i.Name = "DitambahDikurangColumnDataGridViewDenganPerhitunganIsian1771i"
        Me.DitambahDikurangColumnDataGridViewDenganPerhitunganIsian1771i.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DitambahDikurangColumnDataGridViewDenganPerhitunganIsian1771i.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DitambahDikurangColumnDataGridViewDenganPerhitunganIsian1771i.Width = 250
        '
        'BarisColumnDataGridViewDenganPerhitunganIsian1771i
        '
        Me.BarisColumnDataGridViewDenganPerhitunganIsian1771i.HeaderText = "Baris"
        Me.BarisColumnDataGridViewDenganPerhitunganIsian1771i.Name = "BarisColumnDataGridViewDenganPerhitunganIsian1771i"
        '
        'TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i
        '
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.AcceptButton = Nothing
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.AllowTextEmpty = False
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.BackColor = System.Drawing.SystemColors.Window
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.CancelButton = Nothing
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.CueText = ""
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.DefaultValue = ""
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.Location = New System.Drawing.Point(559, 115)
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.MaxLength = 100
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.MessageBoxTitle = ""
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.MustFill = False
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.Name = "TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i"
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.Reformat = True
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.ShowErrorProvider = False
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.Size = New System.Drawing.Size(167, 21)
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.TabIndex = 50
        Me.TotalNilaiBarisDikaliDngnMultiTypeTextBox1771i.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'Label28
        '
        Me.Label28.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(556, 99)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(156, 13)
        Me.Label28.TabIndex = 49
        Me.Label28.Text = "Total nilai baris ini dikali dengan"
        '
        'AtauBarisIniDiisiDngnNilaiCheckBox1771i
        '
        Me.AtauBarisIniDiisiDngnNilaiCheckBox1771i.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AtauBarisIniDiisiDngnNilaiCheckBox1771i.AutoSize = True
        Me.AtauBarisIniDiisiDngnNilaiCheckBox1771i.Location = New System.Drawing.Point(559, 48)
        Me.AtauBarisIniDiisiDngnNilaiCheckBox1771i.Name = "AtauBarisIniDiisiDngnNilaiCheckBox1771i"
        Me.AtauBarisIniDiisiDngnNilaiCheckBox1771i.Size = New System.Drawing.Size(168, 17)
        Me.AtauBarisIniDiisiDngnNilaiCheckBox1771i.TabIndex = 48
        Me.AtauBarisIniDiisiDngnNilaiCheckBox1771i.Text = "Atau Baris ini diisi dengan nilai"
        Me.AtauBarisIniDiisiDngnNilaiCheckBox1771i.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label27.Location = New System.Drawing.Point(3, 12)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(265, 14)
        Me.Label27.TabIndex = 43
        Me.Label27.Text = "PERHITUNGAN PENGHASILAN NETO FISKAL"
        '
        'DataGridViewPERHITUNGANPENGHASILANNETOFISKAL
        '
        Me.DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.AllowUserToOrderColumns = True
        Me.DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.BackgroundColor = System.Drawing.Color.White
        Me.DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.KosongColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL, Me.NoColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL, Me.Kosong2ColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL, Me.UraianColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL})
        Me.DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Location = New System.Drawing.Point(3, 29)
        Me.DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Name = "DataGridViewPERHITUNGANPENGHASILANNETOFISKAL"
        Me.DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.RowHeadersVisible = False
        Me.DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.RowHeadersWidth = 45
        Me.DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Size = New System.Drawing.Size(735, 137)
        Me.DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.StartFromZero = True
        Me.DataGridViewPERHITUNGANPENGHASILANNETOFISKAL.TabIndex = 42
        '
        'KosongColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL
        '
        Me.KosongColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.HeaderText = ""
        Me.KosongColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Name = "KosongColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL"
        Me.KosongColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.ReadOnly = True
        '
        'NoColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL
        '
        Me.NoColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.HeaderText = "No"
        Me.NoColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.MaxInputLength = 3
        Me.NoColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Name = "NoColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL"
        '
        'Kosong2ColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL
        '
        Me.Kosong2ColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.HeaderText = ""
        Me.Kosong2ColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.MaxInputLength = 3
        Me.Kosong2ColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Name = "Kosong2ColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL"
        '
        'UraianColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL
        '
        Me.UraianColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.HeaderText = "Uraian"
        Me.UraianColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL.Name = "UraianColumnDataGridViewPERHITUNGANPENGHASILANNETOFISKAL"
        '
        'XtraTabPage5
        '
        Me.XtraTabPage5.Controls.Add(Me.XtraTabControl3)
        Me.XtraTabPage5.Controls.Add(Me.Label40)
        Me.XtraTabPage5.Controls.Add(Me.PerincianHargaPokokDataGridView)
        Me.XtraTabPage5.Name = "XtraTabPage5"
        Me.XtraTabPage5.Size = New System.Drawing.Size(744, 386)
        Me.XtraTabPage5.Text = "1771-II"
        '
        'XtraTabControl3
        '
        Me.XtraTabControl3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl3.Location = New System.Drawing.Point(3, 172)
        Me.XtraTabControl3.Name = "XtraTabControl3"
        Me.XtraTabControl3.SelectedTabPage = Me.XtraTabPage16
        Me.XtraTabControl3.Size = New System.Drawing.Size(731, 211)
        Me.XtraTabControl3.TabIndex = 47
        Me.XtraTabControl3.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage16, Me.XtraTabPage17})
        '
        'XtraTabPage16
        '
        Me.XtraTabPage16.Controls.Add(Me.TipeAkun1771iiComboBox)
        Me.XtraTabPage16.Controls.Add(Me.KananKanan1771iiButton)
        Me.XtraTabPage16.Controls.Add(Me.Kiri1771iiButton)
        Me.XtraTabPage16.Controls.Add(Me.KiriKiri1771iiButton)
        Me.XtraTabPage16.Controls.Add(Me.Kanan1771iiButton)
        Me.XtraTabPage16.Controls.Add(Me.Akun21771iiDataGridView)
        Me.XtraTabPage16.Controls.Add(Me.Akun1771iiDataGridView)
        Me.XtraTabPage16.Controls.Add(Me.Label34)
        Me.XtraTabPage16.Name = "XtraTabPage16"
        Me.XtraTabPage16.Size = New System.Drawing.Size(725, 183)
        Me.XtraTabPage16.Text = "Akun - akun"
        '
        'TipeAkun1771iiComboBox
        '
        Me.TipeAkun1771iiComboBox.AcceptButton = Nothing
        Me.TipeAkun1771iiComboBox.AllowNotChoose = False
        Me.TipeAkun1771iiComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.TipeAkun1771iiComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TipeAkun1771iiComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TipeAkun1771iiComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TipeAkun1771iiComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TipeAkun1771iiComboBox.CancelButton = Me.CloseButton
        Me.TipeAkun1771iiComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TipeAkun1771iiComboBox.CueText = Nothing
        Me.TipeAkun1771iiComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.TipeAkun1771iiComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TipeAkun1771iiComboBox.FormattingEnabled = True
        Me.TipeAkun1771iiComboBox.IntegralHeight = False
        Me.TipeAkun1771iiComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.TipeAkun1771iiComboBox.Location = New System.Drawing.Point(63, 13)
        Me.TipeAkun1771iiComboBox.MessageBoxTitle = ""
        Me.TipeAkun1771iiComboBox.Name = "TipeAkun1771iiComboBox"
        Me.TipeAkun1771iiComboBox.ShowVerticalGridline = True
        Me.TipeAkun1771iiComboBox.Size = New System.Drawing.Size(654, 22)
        Me.TipeAkun1771iiComboBox.TabIndex = 65
        '
        'KananKanan1771iiButton
        '
        Me.KananKanan1771iiButton.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.KananKanan1771iiButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.KananKanan1771iiButton.Location = New System.Drawing.Point(312, 123)
        Me.KananKanan1771iiButton.Name = "KananKanan1771iiButton"
        Me.KananKanan1771iiButton.Size = New System.Drawing.Size(75, 23)
        Me.KananKanan1771iiButton.TabIndex = 63
        Me.KananKanan1771iiButton.Text = ">>"
        Me.KananKanan1771iiButton.UseVisualStyleBackColor = True
        '
        'Kiri1771iiButton
        '
        Me.Kiri1771iiButton.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Kiri1771iiButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Kiri1771iiButton.Location = New System.Drawing.Point(312, 94)
        Me.Kiri1771iiButton.Name = "Kiri1771iiButton"
        Me.Kiri1771iiButton.Size = New System.Drawing.Size(75, 23)
        Me.Kiri1771iiButton.TabIndex = 62
        Me.Kiri1771iiButton.Text = "<"
        Me.Kiri1771iiButton.UseVisualStyleBackColor = True
        '
        'KiriKiri1771iiButton
        '
        Me.KiriKiri1771iiButton.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.KiriKiri1771iiButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.KiriKiri1771iiButton.Location = New System.Drawing.Point(312, 152)
        Me.KiriKiri1771iiButton.Name = "KiriKiri1771iiButton"
        Me.KiriKiri1771iiButton.Size = New System.Drawing.Size(75, 23)
        Me.KiriKiri1771iiButton.TabIndex = 61
        Me.KiriKiri1771iiButton.Text = "<<"
        Me.KiriKiri1771iiButton.UseVisualStyleBackColor = True
        '
        'Kanan1771iiButton
        '
        Me.Kanan1771iiButton.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Kanan1771iiButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Kanan1771iiButton.Location = New System.Drawing.Point(312, 65)
        Me.Kanan1771iiButton.Name = "Kanan1771iiButton"
        Me.Kanan1771iiButton.Size = New System.Drawing.Size(75, 23)
        Me.Kanan1771iiButton.TabIndex = 60
        Me.Kanan1771iiButton.Text = ">"
        Me.Kanan1771iiButton.UseVisualStyleBackColor = True
        '
        'Akun21771iiDataGridView
        '
        Me.Akun21771iiDataGridView.AllowUserToOrderColumns = True
        Me.Akun21771iiDataGridView.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Akun21771iiDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.Akun21771iiDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Akun21771iiDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NoAkunColumnAkun21771iiDataGridView, Me.NamaAkunColumnAkun21771iiDataGridView})
        Me.Akun21771iiDataGridView.Location = New System.Drawing.Point(393, 52)
        Me.Akun21771iiDataGridView.Name = "Akun21771iiDataGridView"
        Me.Akun21771iiDataGridView.RowHeadersVisible = False
        Me.Akun21771iiDataGridView.RowHeadersWidth = 45
        Me.Akun21771iiDataGridView.Size = New System.Drawing.Size(329, 128)
        Me.Akun21771iiDataGridView.StartFromZero = True
        Me.Akun21771iiDataGridView.TabIndex = 59
        '
        'NoAkunColumnAkun21771iiDataGridView
        '
        Me.NoAkunColumnAkun21771iiDataGridView.HeaderText = "No.Akun"
        Me.NoAkunColumnAkun21771iiDataGridView.Name = "NoAkunColumnAkun21771iiDataGridView"
        '
        'NamaAkunColumnAkun21771iiDataGridView
        '
        Me.NamaAkunColumnAkun21771iiDataGridView.HeaderText = "Nama Akun"
        Me.NamaAkunColumnAkun21771iiDataGridView.Name = "NamaAkunColumnAkun21771iiDataGridView"
        '
        'Akun1771iiDataGridView
        '
        Me.Akun1771iiDataGridView.AllowUserToOrderColumns = True
        Me.Akun1771iiDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Akun1771iiDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.Akun1771iiDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Akun1771iiDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NoAkunColumnAkun1771iiDataGridView, Me.NamaAkunColumnAkun1771iiDataGridView})
        Me.Akun1771iiDataGridView.Location = New System.Drawing.Point(3, 52)
        Me.Akun1771iiDataGridView.Name = "Akun1771iiDataGridView"
        Me.Akun1771iiDataGridView.RowHeadersVisible = False
        Me.Akun1771iiDataGridView.RowHeadersWidth = 45
        Me.Akun1771iiDataGridView.Size = New System.Drawing.Size(303, 128)
        Me.Akun1771iiDataGridView.StartFromZero = True
        Me.Akun1771iiDataGridView.TabIndex = 58
        '
        'NoAkunColumnAkun1771iiDataGridView
        '
        Me.NoAkunColumnAkun1771iiDataGridView.HeaderText = "No.Akun"
        Me.NoAkunColumnAkun1771iiDataGridView.Name = "NoAkunColumnAkun1771iiDataGridView"
        '
        'NamaAkunColumnAkun1771iiDataGridView
        '
        Me.NamaAkunColumnAkun1771iiDataGridView.HeaderText = "Nama Akun"
        Me.NamaAkunColumnAkun1771iiDataGridView.Name = "NamaAkunColumnAkun1771iiDataGridView"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(3, 16)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(54, 13)
        Me.Label34.TabIndex = 37
        Me.Label34.Text = "Tipe Akun"
        '
        'XtraTabPage17
        '
        Me.XtraTabPage17.Controls.Add(Me.AtatuBarisNilai1771IIGroupBox)
        Me.XtraTabPage17.Controls.Add(Me.AtauBarisIniDisiNilaiChechkBox1771ii)
        Me.XtraTabPage17.Name = "XtraTabPage17"
        Me.XtraTabPage17.Size = New System.Drawing.Size(725, 183)
        Me.XtraTabPage17.Text = "Nilai"
        '
        'AtatuBarisNilai1771IIGroupBox
        '
        Me.AtatuBarisNilai1771IIGroupBox.Controls.Add(Me.Label3)
        Me.AtatuBarisNilai1771IIGroupBox.Controls.Add(Me.Label52)
        Me.AtatuBarisNilai1771IIGroupBox.Controls.Add(Me.BebanLainLain1771iiMultiTypeTextBox)
        Me.AtatuBarisNilai1771IIGroupBox.Controls.Add(Me.Label51)
        Me.AtatuBarisNilai1771IIGroupBox.Controls.Add(Me.Beban1771iiMultiTypeTextBox)
        Me.AtatuBarisNilai1771IIGroupBox.Controls.Add(Me.HargaPokokPenjualan1771iiMultiTypeTextBox)
        Me.AtatuBarisNilai1771IIGroupBox.Location = New System.Drawing.Point(6, 40)
        Me.AtatuBarisNilai1771IIGroupBox.Name = "AtatuBarisNilai1771IIGroupBox"
        Me.AtatuBarisNilai1771IIGroupBox.Size = New System.Drawing.Size(238, 96)
        Me.AtatuBarisNilai1771IIGroupBox.TabIndex = 21
        Me.AtatuBarisNilai1771IIGroupBox.TabStop = False
        Me.AtatuBarisNilai1771IIGroupBox.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 13)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Harga Pokok Penjualan"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(6, 44)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(37, 13)
        Me.Label52.TabIndex = 20
        Me.Label52.Text = "Beban"
        '
        'BebanLainLain1771iiMultiTypeTextBox
        '
        Me.BebanLainLain1771iiMultiTypeTextBox.AcceptButton = Nothing
        Me.BebanLainLain1771iiMultiTypeTextBox.AllowTextEmpty = False
        Me.BebanLainLain1771iiMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.BebanLainLain1771iiMultiTypeTextBox.CancelButton = Nothing
        Me.BebanLainLain1771iiMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BebanLainLain1771iiMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.BebanLainLain1771iiMultiTypeTextBox.CueText = ""
        Me.BebanLainLain1771iiMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BebanLainLain1771iiMultiTypeTextBox.DefaultValue = ""
        Me.BebanLainLain1771iiMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BebanLainLain1771iiMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.BebanLainLain1771iiMultiTypeTextBox.Location = New System.Drawing.Point(147, 68)
        Me.BebanLainLain1771iiMultiTypeTextBox.MaxLength = 100
        Me.BebanLainLain1771iiMultiTypeTextBox.MessageBoxTitle = ""
        Me.BebanLainLain1771iiMultiTypeTextBox.MustFill = False
        Me.BebanLainLain1771iiMultiTypeTextBox.Name = "BebanLainLain1771iiMultiTypeTextBox"
        Me.BebanLainLain1771iiMultiTypeTextBox.Reformat = True
        Me.BebanLainLain1771iiMultiTypeTextBox.ShowErrorProvider = False
        Me.BebanLainLain1771iiMultiTypeTextBox.Size = New System.Drawing.Size(84, 21)
        Me.BebanLainLain1771iiMultiTypeTextBox.TabIndex = 9
        Me.BebanLainLain1771iiMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(6, 71)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(82, 13)
        Me.Label51.TabIndex = 19
        Me.Label51.Text = "Beban Lain -lain"
        '
        'Beban1771iiMultiTypeTextBox
        '
        Me.Beban1771iiMultiTypeTextBox.AcceptButton = Nothing
        Me.Beban1771iiMultiTypeTextBox.AllowTextEmpty = False
        Me.Beban1771iiMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.Beban1771iiMultiTypeTextBox.CancelButton = Nothing
        Me.Beban1771iiMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.Beban1771iiMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.Beban1771iiMultiTypeTextBox.CueText = ""
        Me.Beban1771iiMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Beban1771iiMultiTypeTextBox.DefaultValue = ""
        Me.Beban1771iiMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Beban1771iiMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.Beban1771iiMultiTypeTextBox.Location = New System.Drawing.Point(147, 41)
        Me.Beban1771iiMultiTypeTextBox.MaxLength = 100
        Me.Beban1771iiMultiTypeTextBox.MessageBoxTitle = ""
        Me.Beban1771iiMultiTypeTextBox.MustFill = False
        Me.Beban1771iiMultiTypeTextBox.Name = "Beban1771iiMultiTypeTextBox"
        Me.Beban1771iiMultiTypeTextBox.Reformat = True
        Me.Beban1771iiMultiTypeTextBox.ShowErrorProvider = False
        Me.Beban1771iiMultiTypeTextBox.Size = New System.Drawing.Size(84, 21)
        Me.Beban1771iiMultiTypeTextBox.TabIndex = 8
        Me.Beban1771iiMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'HargaPokokPenjualan1771iiMultiTypeTextBox
        '
        Me.HargaPokokPenjualan1771iiMultiTypeTextBox.AcceptButton = Nothing
        Me.HargaPokokPenjualan1771iiMultiTypeTextBox.AllowTextEmpty = False
        Me.HargaPokokPenjualan1771iiMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.HargaPokokPenjualan1771iiMultiTypeTextBox.CancelButton = Nothing
        Me.HargaPokokPenjualan1771iiMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.HargaPokokPenjualan1771iiMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.HargaPokokPenjualan1771iiMultiTypeTextBox.CueText = ""
        Me.HargaPokokPenjualan1771iiMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HargaPokokPenjualan1771iiMultiTypeTextBox.DefaultValue = ""
        Me.HargaPokokPenjualan1771iiMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HargaPokokPenjualan1771iiMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.HargaPokokPenjualan1771iiMultiTypeTextBox.Location = New System.Drawing.Point(147, 14)
        Me.HargaPokokPenjualan1771iiMultiTypeTextBox.MaxLength = 100
        Me.HargaPokokPenjualan1771iiMultiTypeTextBox.MessageBoxTitle = ""
        Me.HargaPokokPenjualan1771iiMultiTypeTextBox.MustFill = False
        Me.HargaPokokPenjualan1771iiMultiTypeTextBox.Name = "HargaPokokPenjualan1771iiMultiTypeTextBox"
        Me.HargaPokokPenjualan1771iiMultiTypeTextBox.Reformat = True
        Me.HargaPokokPenjualan1771iiMultiTypeTextBox.ShowErrorProvider = False
        Me.HargaPokokPenjualan1771iiMultiTypeTextBox.Size = New System.Drawing.Size(84, 21)
        Me.HargaPokokPenjualan1771iiMultiTypeTextBox.TabIndex = 7
        Me.HargaPokokPenjualan1771iiMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'AtauBarisIniDisiNilaiChechkBox1771ii
        '
        Me.AtauBarisIniDisiNilaiChechkBox1771ii.AutoSize = True
        Me.AtauBarisIniDisiNilaiChechkBox1771ii.Location = New System.Drawing.Point(3, 17)
        Me.AtauBarisIniDisiNilaiChechkBox1771ii.Name = "AtauBarisIniDisiNilaiChechkBox1771ii"
        Me.AtauBarisIniDisiNilaiChechkBox1771ii.Size = New System.Drawing.Size(168, 17)
        Me.AtauBarisIniDisiNilaiChechkBox1771ii.TabIndex = 0
        Me.AtauBarisIniDisiNilaiChechkBox1771ii.Text = "Atau baris ini diisi dengan niali"
        Me.AtauBarisIniDisiNilaiChechkBox1771ii.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label40.Location = New System.Drawing.Point(4, 8)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(584, 14)
        Me.Label40.TabIndex = 46
        Me.Label40.Text = "PERINCIAN HARGA POKOK PENJUALAN, BIAYA USAHA LAINNYA DAN BIAYA DARI LUAR USAHA"
        '
        'PerincianHargaPokokDataGridView
        '
        Me.PerincianHargaPokokDataGridView.AllowUserToOrderColumns = True
        Me.PerincianHargaPokokDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PerincianHargaPokokDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.PerincianHargaPokokDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PerincianHargaPokokDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.KosongColumnPerincianHargaPokokDataGridView, Me.NoColumnPerincianHargaPokokDataGridView, Me.UraianColumnPerincianHargaPokokDataGridView})
        Me.PerincianHargaPokokDataGridView.Location = New System.Drawing.Point(3, 25)
        Me.PerincianHargaPokokDataGridView.Name = "PerincianHargaPokokDataGridView"
        Me.PerincianHargaPokokDataGridView.RowHeadersVisible = False
        Me.PerincianHargaPokokDataGridView.RowHeadersWidth = 45
        Me.PerincianHargaPokokDataGridView.Size = New System.Drawing.Size(731, 141)
        Me.PerincianHargaPokokDataGridView.StartFromZero = True
        Me.PerincianHargaPokokDataGridView.TabIndex = 45
        '
        'KosongColumnPerincianHargaPokokDataGridView
        '
        Me.KosongColumnPerincianHargaPokokDataGridView.HeaderText = ""
        Me.KosongColumnPerincianHargaPokokDataGridView.Name = "KosongColumnPerincianHargaPokokDataGridView"
        Me.KosongColumnPerincianHargaPokokDataGridView.ReadOnly = True
        '
        'NoColumnPerincianHargaPokokDataGridView
        '
        Me.NoColumnPerincianHargaPokokDataGridView.HeaderText = "No"
        Me.NoColumnPerincianHargaPokokDataGridView.MaxInputLength = 3
        Me.NoColumnPerincianHargaPokokDataGridView.Name = "NoColumnPerincianHargaPokokDataGridView"
        '
        'UraianColumnPerincianHargaPokokDataGridView
        '
        Me.UraianColumnPerincianHargaPokokDataGridView.HeaderText = "Uraian"
        Me.UraianColumnPerincianHargaPokokDataGridView.Name = "UraianColumnPerincianHargaPokokDataGridView"
        '
        'XtraTabPage6
        '
        Me.XtraTabPage6.Controls.Add(Me.Label35)
        Me.XtraTabPage6.Controls.Add(Me.KreditPajakdalamNegeriDataGridView)
        Me.XtraTabPage6.Name = "XtraTabPage6"
        Me.XtraTabPage6.Size = New System.Drawing.Size(744, 386)
        Me.XtraTabPage6.Text = "1771-III"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label35.Location = New System.Drawing.Point(3, 11)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(193, 14)
        Me.Label35.TabIndex = 48
        Me.Label35.Text = "KREDIT PAJAK DALAM NEGERI"
        '
        'KreditPajakdalamNegeriDataGridView
        '
        Me.KreditPajakdalamNegeriDataGridView.AllowUserToOrderColumns = True
        Me.KreditPajakdalamNegeriDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KreditPajakdalamNegeriDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.KreditPajakdalamNegeriDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.KreditPajakdalamNegeriDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NoColumnKreditPajakdalamNegeriDataGridView, Me.NamadanNPWPColumnKreditPajakdalamNegeriDataGridView, Me.JenisPenghColumnKreditPajakdalamNegeriDataGridView, Me.RupiahColumnKreditPajakdalamNegeriDataGridView, Me.PajakPenghColumnKreditPajakdalamNegeriDataGridView, Me.NomorBuktiColumnKreditPajakdalamNegeriDataGridView, Me.TglBuktiColumnKreditPajakdalamNegeriDataGridView})
    End Sub

End Class
