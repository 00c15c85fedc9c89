Partial Class eFakturForm

    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Me.PenyerahanBarangKenaPajakMultiTypeTextBox.MessageBoxTitle = ""
        Me.PenyerahanBarangKenaPajakMultiTypeTextBox.MustFill = False
        Me.PenyerahanBarangKenaPajakMultiTypeTextBox.Name = "PenyerahanBarangKenaPajakMultiTypeTextBox"
        Me.PenyerahanBarangKenaPajakMultiTypeTextBox.Reformat = True
        Me.PenyerahanBarangKenaPajakMultiTypeTextBox.ShowErrorProvider = False
        Me.PenyerahanBarangKenaPajakMultiTypeTextBox.Size = New System.Drawing.Size(67, 21)
        Me.PenyerahanBarangKenaPajakMultiTypeTextBox.TabIndex = 8
        Me.PenyerahanBarangKenaPajakMultiTypeTextBox.Text = "0"
        Me.PenyerahanBarangKenaPajakMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.DoubleField
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(89, 459)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(146, 13)
        Me.Label22.TabIndex = 27
        Me.Label22.Text = "Penyerahan Jasa Kena Pajak"
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(77, 429)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(158, 13)
        Me.Label21.TabIndex = 26
        Me.Label21.Text = "Penyerahan Barang Kena Pajak"
        '
        'BagiPKPCheckBox
        '
        Me.BagiPKPCheckBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BagiPKPCheckBox.AutoSize = True
        Me.BagiPKPCheckBox.Location = New System.Drawing.Point(12, 398)
        Me.BagiPKPCheckBox.Name = "BagiPKPCheckBox"
        Me.BagiPKPCheckBox.Size = New System.Drawing.Size(420, 17)
        Me.BagiPKPCheckBox.TabIndex = 7
        Me.BagiPKPCheckBox.Text = "Bagi PKP yang menggunakan Pedoman Penghitungan Pengkreditan Pajak Masukan"
        Me.BagiPKPCheckBox.UseVisualStyleBackColor = True
        '
        'VDataGridView2
        '
        Me.VDataGridView2.AllowUserToAddRows = False
        Me.VDataGridView2.AllowUserToOrderColumns = True
        Me.VDataGridView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VDataGridView2.BackgroundColor = System.Drawing.Color.White
        Me.VDataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NoColumnDataGridView2, Me.PemasokColumnDatagrid2, Me.IdFakturColumnDatagrid2, Me.NoFakturColumnDatagrid2, Me.TglFakturColumnDatagrid2, Me.TglSSPColumnDatagrid2, Me.TipeDokColumnDatagrid2, Me.Pajak1ColumnDatagrid2, Me.PPNColumnDatagrid2, Me.Pajak2ColumnDatagrid2, Me.PPNBMColumnDatagrid2, Me.AbaikanColumnDatagrid2, Me.I1ColumnDatagrid2, Me.I2ColumnDatagrid2, Me.I3ColumnDatagrid2, Me.II1ColumnDatagrid2, Me.II3ColumnDatagrid2, Me.II4ColumnDatagrid2, Me.II6ColumnDatagrid2, Me.II9ColumnDatagrid2, Me.III1ColumnDatagrid2, Me.III2ColumnDatagrid2, Me.III3ColumnDatagrid2, Me.III4ColumnDatagrid2, Me.III6ColumnDatagrid2, Me.III7ColumnDatagrid2, Me.III8ColumnDatagrid2, Me.III9ColumnDatagrid2, Me.NPWPColumnDatagrid2})
        Me.VDataGridView2.Location = New System.Drawing.Point(3, 3)
        Me.VDataGridView2.Name = "VDataGridView2"
        Me.VDataGridView2.RowHeadersVisible = False
        Me.VDataGridView2.RowHeadersWidth = 45
        Me.VDataGridView2.Size = New System.Drawing.Size(1335, 389)
        Me.VDataGridView2.StartFromZero = True
        Me.VDataGridView2.TabIndex = 6
        '
        'NoColumnDataGridView2
        '
        Me.NoColumnDataGridView2.HeaderText = "No"
        Me.NoColumnDataGridView2.Name = "NoColumnDataGridView2"
        Me.NoColumnDataGridView2.Visible = False
        '
        'PemasokColumnDatagrid2
        '
        Me.PemasokColumnDatagrid2.HeaderText = "Pemasok"
        Me.PemasokColumnDatagrid2.Name = "PemasokColumnDatagrid2"
        '
        'IdFakturColumnDatagrid2
        '
        Me.IdFakturColumnDatagrid2.HeaderText = "No Faktur"
        Me.IdFakturColumnDatagrid2.Name = "IdFakturColumnDatagrid2"
        '
        'NoFakturColumnDatagrid2
        '
        Me.NoFakturColumnDatagrid2.HeaderText = "No Faktur"
        Me.NoFakturColumnDatagrid2.Name = "NoFakturColumnDatagrid2"
        Me.NoFakturColumnDatagrid2.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.DoubleField
        Me.NoFakturColumnDatagrid2.Visible = False
        '
        'TglFakturColumnDatagrid2
        '
        Me.TglFakturColumnDatagrid2.DateTimePickerFormat = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TglFakturColumnDatagrid2.Format = "dd-MMMM-yyyy"
        Me.TglFakturColumnDatagrid2.HeaderText = "Tgl Faktur"
        Me.TglFakturColumnDatagrid2.Name = "TglFakturColumnDatagrid2"
        '
        'TglSSPColumnDatagrid2
        '
        Me.TglSSPColumnDatagrid2.DateTimePickerFormat = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.TglSSPColumnDatagrid2.Format = "d"
        Me.TglSSPColumnDatagrid2.HeaderText = "Tgl SSp"
        Me.TglSSPColumnDatagrid2.Name = "TglSSPColumnDatagrid2"
        '
        'TipeDokColumnDatagrid2
        '
        Me.TipeDokColumnDatagrid2.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.TipeDokColumnDatagrid2.HeaderText = "Tipe Dok"
        Me.TipeDokColumnDatagrid2.Name = "TipeDokColumnDatagrid2"
        Me.TipeDokColumnDatagrid2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Pajak1ColumnDatagrid2
        '
        Me.Pajak1ColumnDatagrid2.HeaderText = "Pajak 1"
        Me.Pajak1ColumnDatagrid2.Name = "Pajak1ColumnDatagrid2"
        Me.Pajak1ColumnDatagrid2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'PPNColumnDatagrid2
        '
        Me.PPNColumnDatagrid2.HeaderText = "PPN"
        Me.PPNColumnDatagrid2.Name = "PPNColumnDatagrid2"
        Me.PPNColumnDatagrid2.ReadOnly = True
        '
        'Pajak2ColumnDatagrid2
        '
        Me.Pajak2ColumnDatagrid2.HeaderText = "Pajak 2"
        Me.Pajak2ColumnDatagrid2.Name = "Pajak2ColumnDatagrid2"
        Me.Pajak2ColumnDatagrid2.ReadOnly = True
        '
        'PPNBMColumnDatagrid2
        '
        Me.PPNBMColumnDatagrid2.HeaderText = "PPN BM"
        Me.PPNBMColumnDatagrid2.Name = "PPNBMColumnDatagrid2"
        Me.PPNBMColumnDatagrid2.ReadOnly = True
        '
        'AbaikanColumnDatagrid2
        '
        Me.AbaikanColumnDatagrid2.HeaderText = "Abaikan"
        Me.AbaikanColumnDatagrid2.Name = "AbaikanColumnDatagrid2"
        '
        'I1ColumnDatagrid2
        '
        Me.I1ColumnDatagrid2.HeaderText = "I.1"
        Me.I1ColumnDatagrid2.Name = "I1ColumnDatagrid2"
        Me.I1ColumnDatagrid2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.I1ColumnDatagrid2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'I2ColumnDatagrid2
        '
        Me.I2ColumnDatagrid2.HeaderText = "I.2"
        Me.I2ColumnDatagrid2.Name = "I2ColumnDatagrid2"
        Me.I2ColumnDatagrid2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.I2ColumnDatagrid2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'I3ColumnDatagrid2
        '
        Me.I3ColumnDatagrid2.HeaderText = "I.3"
        Me.I3ColumnDatagrid2.Name = "I3ColumnDatagrid2"
        Me.I3ColumnDatagrid2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.I3ColumnDatagrid2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'II1ColumnDatagrid2
        '
        Me.II1ColumnDatagrid2.HeaderText = "II.1"
        Me.II1ColumnDatagrid2.Name = "II1ColumnDatagrid2"
        Me.II1ColumnDatagrid2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.II1ColumnDatagrid2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'II3ColumnDatagrid2
        '
        Me.II3ColumnDatagrid2.HeaderText = "II.3"
        Me.II3ColumnDatagrid2.Name = "II3ColumnDatagrid2"
        Me.II3ColumnDatagrid2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.II3ColumnDatagrid2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'II4ColumnDatagrid2
        '
        Me.II4ColumnDatagrid2.HeaderText = "II.4"
        Me.II4ColumnDatagrid2.Name = "II4ColumnDatagrid2"
        Me.II4ColumnDatagrid2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.II4ColumnDatagrid2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'II6ColumnDatagrid2
        '
        Me.II6ColumnDatagrid2.HeaderText = "II.6"
        Me.II6ColumnDatagrid2.Name = "II6ColumnDatagrid2"
        Me.II6ColumnDatagrid2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.II6ColumnDatagrid2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'II9ColumnDatagrid2
        '
        Me.II9ColumnDatagrid2.HeaderText = "II.9"
        Me.II9ColumnDatagrid2.Name = "II9ColumnDatagrid2"
        Me.II9ColumnDatagrid2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.II9ColumnDatagrid2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'III1ColumnDatagrid2
        '
        Me.III1ColumnDatagrid2.HeaderText = "III1"
        Me.III1ColumnDatagrid2.Name = "III1ColumnDatagrid2"
        '
        'III2ColumnDatagrid2
        '
        Me.III2ColumnDatagrid2.HeaderText = "III.2"
        Me.III2ColumnDatagrid2.Name = "III2ColumnDatagrid2"
        '
        'III3ColumnDatagrid2
        '
        Me.III3ColumnDatagrid2.HeaderText = "III.3"
        Me.III3ColumnDatagrid2.Name = "III3ColumnDatagrid2"
        '
        'III4ColumnDatagrid2
        '
        Me.III4ColumnDatagrid2.HeaderText = "III.4"
        Me.III4ColumnDatagrid2.Name = "III4ColumnDatagrid2"
        '
        'III6ColumnDatagrid2
        '
        Me.III6ColumnDatagrid2.HeaderText = "III.6"
        Me.III6ColumnDatagrid2.Name = "III6ColumnDatagrid2"
        '
        'III7ColumnDatagrid2
        '
        Me.III7ColumnDatagrid2.HeaderText = "III.7"
        Me.III7ColumnDatagrid2.Name = "III7ColumnDatagrid2"
        '
        'III8ColumnDatagrid2
        '
        Me.III8ColumnDatagrid2.HeaderText = "III.8"
        Me.III8ColumnDatagrid2.Name = "III8ColumnDatagrid2"
        '
        'III9ColumnDatagrid2
        '
        Me.III9ColumnDatagrid2.HeaderText = "III.9"
        Me.III9ColumnDatagrid2.Name = "III9ColumnDatagrid2"
        '
        'NPWPColumnDatagrid2
        '
        Me.NPWPColumnDatagrid2.HeaderText = "NPWP"
        Me.NPWPColumnDatagrid2.Name = "NPWPColumnDatagrid2"
        '
        'IndukBagian1XtraTabPage
        '
        Me.IndukBagian1XtraTabPage.AutoScroll = True
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.TidakTerutangPPNMultiTypeTextBox)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.SeparatorControl1)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.JumlahPPNLabel)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.DibebaskanPPNLabel)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.PPNTidakDipungutLabel)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.PPNDipungutPemungutPPNLabel)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.PPNDipungutSendiriLabel)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.JumlahSeluruhPenyerahanLabel)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.JumlahDPPLabel)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.DibebaskanDPPLabel)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.DPPTidakDipungutLabel)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.DPPDipungutPEmungutPPNLabel)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.DPPDipungutSendiriLabel)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.EksporLabel)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.Label39)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.Label38)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.Label37)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.Label36)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.Label35)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.Label34)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.Label33)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.Label32)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.Label31)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.Label30)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.Label29)
        Me.IndukBagian1XtraTabPage.Controls.Add(Me.Label28)
        Me.IndukBagian1XtraTabPage.Name = "IndukBagian1XtraTabPage"
        Me.IndukBagian1XtraTabPage.Size = New System.Drawing.Size(1341, 567)
        Me.IndukBagian1XtraTabPage.Text = "Induk Bagian 1"
        '
        'TidakTerutangPPNMultiTypeTextBox
        '
        Me.TidakTerutangPPNMultiTypeTextBox.AcceptButton = Nothing
        Me.TidakTerutangPPNMultiTypeTextBox.AllowTextEmpty = False
        Me.TidakTerutangPPNMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TidakTerutangPPNMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.TidakTerutangPPNMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TidakTerutangPPNMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TidakTerutangPPNMultiTypeTextBox.CueText = ""
        Me.TidakTerutangPPNMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TidakTerutangPPNMultiTypeTextBox.DefaultValue = ""
        Me.TidakTerutangPPNMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TidakTerutangPPNMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TidakTerutangPPNMultiTypeTextBox.Location = New System.Drawing.Point(231, 237)
        Me.TidakTerutangPPNMultiTypeTextBox.MaxLength = 100
        Me.TidakTerutangPPNMultiTypeTextBox.MessageBoxTitle = ""
        Me.TidakTerutangPPNMultiTypeTextBox.MustFill = False
        Me.TidakTerutangPPNMultiTypeTextBox.Name = "TidakTerutangPPNMultiTypeTextBox"
        Me.TidakTerutangPPNMultiTypeTextBox.Reformat = True
        Me.TidakTerutangPPNMultiTypeTextBox.ShowErrorProvider = False
        Me.TidakTerutangPPNMultiTypeTextBox.Size = New System.Drawing.Size(56, 21)
        Me.TidakTerutangPPNMultiTypeTextBox.TabIndex = 6
        Me.TidakTerutangPPNMultiTypeTextBox.Text = "0"
        Me.TidakTerutangPPNMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TidakTerutangPPNMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.DoubleField
        '
        'SeparatorControl1
        '
        Me.SeparatorControl1.LineColor = System.Drawing.Color.Silver
        Me.SeparatorControl1.Location = New System.Drawing.Point(231, 189)
        Me.SeparatorControl1.Name = "SeparatorControl1"
        Me.SeparatorControl1.Size = New System.Drawing.Size(242, 23)
        Me.SeparatorControl1.TabIndex = 48
        '
        'JumlahPPNLabel
        '
        Me.JumlahPPNLabel.AutoSize = True
        Me.JumlahPPNLabel.Location = New System.Drawing.Point(407, 209)
        Me.JumlahPPNLabel.Name = "JumlahPPNLabel"
        Me.JumlahPPNLabel.Size = New System.Drawing.Size(13, 13)
        Me.JumlahPPNLabel.TabIndex = 47
        Me.JumlahPPNLabel.Text = "0"
        '
        'DibebaskanPPNLabel
        '
        Me.DibebaskanPPNLabel.AutoSize = True
        Me.DibebaskanPPNLabel.Location = New System.Drawing.Point(407, 173)
        Me.DibebaskanPPNLabel.Name = "DibebaskanPPNLabel"
        Me.DibebaskanPPNLabel.Size = New System.Drawing.Size(13, 13)
        Me.DibebaskanPPNLabel.TabIndex = 46
        Me.DibebaskanPPNLabel.Text = "0"
        '
        'PPNTidakDipungutLabel
        '
        Me.PPNTidakDipungutLabel.AutoSize = True
        Me.PPNTidakDipungutLabel.Location = New System.Drawing.Point(407, 147)
        Me.PPNTidakDipungutLabel.Name = "PPNTidakDipungutLabel"
        Me.PPNTidakDipungutLabel.Size = New System.Drawing.Size(13, 13)
        Me.PPNTidakDipungutLabel.TabIndex = 45
        Me.PPNTidakDipungutLabel.Text = "0"
        '
        'PPNDipungutPemungutPPNLabel
        '
        Me.PPNDipungutPemungutPPNLabel.AutoSize = True
        Me.PPNDipungutPemungutPPNLabel.Location = New System.Drawing.Point(407, 122)
        Me.PPNDipungutPemungutPPNLabel.Name = "PPNDipungutPemungutPPNLabel"
        Me.PPNDipungutPemungutPPNLabel.Size = New System.Drawing.Size(13, 13)
        Me.PPNDipungutPemungutPPNLabel.TabIndex = 44
        Me.PPNDipungutPemungutPPNLabel.Text = "0"
        '
        'PPNDipungutSendiriLabel
        '
        Me.PPNDipungutSendiriLabel.AutoSize = True
        Me.PPNDipungutSendiriLabel.Location = New System.Drawing.Point(407, 97)
        Me.PPNDipungutSendiriLabel.Name = "PPNDipungutSendiriLabel"
        Me.PPNDipungutSendiriLabel.Size = New System.Drawing.Size(13, 13)
        Me.PPNDipungutSendiriLabel.TabIndex = 43
        Me.PPNDipungutSendiriLabel.Text = "0"
        '
        'JumlahSeluruhPenyerahanLabel
        '
        Me.JumlahSeluruhPenyerahanLabel.AutoSize = True
        Me.JumlahSeluruhPenyerahanLabel.Location = New System.Drawing.Point(274, 272)
        Me.JumlahSeluruhPenyerahanLabel.Name = "JumlahSeluruhPenyerahanLabel"
        Me.JumlahSeluruhPenyerahanLabel.Size = New System.Drawing.Size(13, 13)
        Me.JumlahSeluruhPenyerahanLabel.TabIndex = 42
        Me.JumlahSeluruhPenyerahanLabel.Text = "0"
        '
        'JumlahDPPLabel
        '
        Me.JumlahDPPLabel.AutoSize = True
        Me.JumlahDPPLabel.Location = New System.Drawing.Point(274, 209)
        Me.JumlahDPPLabel.Name = "JumlahDPPLabel"
        Me.JumlahDPPLabel.Size = New System.Drawing.Size(13, 13)
        Me.JumlahDPPLabel.TabIndex = 41
        Me.JumlahDPPLabel.Text = "0"
        '
        'DibebaskanDPPLabel
        '
        Me.DibebaskanDPPLabel.AutoSize = True
        Me.DibebaskanDPPLabel.Location = New System.Drawing.Point(274, 173)
        Me.DibebaskanDPPLabel.Name = "DibebaskanDPPLabel"
        Me.DibebaskanDPPLabel.Size = New System.Drawing.Size(13, 13)
        Me.DibebaskanDPPLabel.TabIndex = 40
        Me.DibebaskanDPPLabel.Text = "0"
        '
        'DPPTidakDipungutLabel
        '
        Me.DPPTidakDipungutLabel.AutoSize = True
        Me.DPPTidakDipungutLabel.Location = New System.Drawing.Point(274, 147)
        Me.DPPTidakDipungutLabel.Name = "DPPTidakDipungutLabel"
        Me.DPPTidakDipungutLabel.Size = New System.Drawing.Size(13, 13)
        Me.DPPTidakDipungutLabel.TabIndex = 39
        Me.DPPTidakDipungutLabel.Text = "0"
        '
        'DPPDipungutPEmungutPPNLabel
        '
        Me.DPPDipungutPEmungutPPNLabel.AutoSize = True
        Me.DPPDipungutPEmungutPPNLabel.Location = New System.Drawing.Point(274, 122)
        Me.DPPDipungutPEmungutPPNLabel.Name = "DPPDipungutPEmungutPPNLabel"
        Me.DPPDipungutPEmungutPPNLabel.Size = New System.Drawing.Size(13, 13)
        Me.DPPDipungutPEmungutPPNLabel.TabIndex = 38
        Me.DPPDipungutPEmungutPPNLabel.Text = "0"
        '
        'DPPDipungutSendiriLabel
        '
        Me.DPPDipungutSendiriLabel.AutoSize = True
        Me.DPPDipungutSendiriLabel.Location = New System.Drawing.Point(274, 97)
        Me.DPPDipungutSendiriLabel.Name = "DPPDipungutSendiriLabel"
        Me.DPPDipungutSendiriLabel.Size = New System.Drawing.Size(13, 13)
        Me.DPPDipungutSendiriLabel.TabIndex = 37
        Me.DPPDipungutSendiriLabel.Text = "0"
        '
        'EksporLabel
        '
        Me.EksporLabel.AutoSize = True
        Me.EksporLabel.Location = New System.Drawing.Point(274, 72)
        Me.EksporLabel.Name = "EksporLabel"
        Me.EksporLabel.Size = New System.Drawing.Size(13, 13)
        Me.EksporLabel.TabIndex = 36
        Me.EksporLabel.Text = "0"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(407, 49)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(26, 13)
        Me.Label39.TabIndex = 35
        Me.Label39.Text = "PPN"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(274, 49)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(26, 13)
        Me.Label38.TabIndex = 34
        Me.Label38.Text = "DPP"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(24, 272)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(154, 13)
        Me.Label37.TabIndex = 33
        Me.Label37.Text = "C. Jumlah Seluruh Penyerahan"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(24, 245)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(114, 13)
        Me.Label36.TabIndex = 32
        Me.Label36.Text = "B. Tidak Terutang PPN"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(69, 209)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(46, 13)
        Me.Label35.TabIndex = 31
        Me.Label35.Text = "JUMLAH"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(48, 173)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(175, 13)
        Me.Label34.TabIndex = 30
        Me.Label34.Text = "5. Dibebaskan dari pengenaan PPN"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(48, 147)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(110, 13)
        Me.Label33.TabIndex = 29
        Me.Label33.Text = "4. PPN tidak dipungut"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(48, 122)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(180, 13)
        Me.Label32.TabIndex = 28
        Me.Label32.Text = "3. PPN dipungut oleh Pemungut PPN"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(48, 97)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(148, 13)
        Me.Label31.TabIndex = 27
        Me.Label31.Text = "2. PPN harus dipungut sendiri"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(48, 72)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(52, 13)
        Me.Label30.TabIndex = 26
        Me.Label30.Text = "1. Ekspor"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(24, 49)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(87, 13)
        Me.Label29.TabIndex = 25
        Me.Label29.Text = "A. Terutang PPN"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label28.Location = New System.Drawing.Point(8, 25)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(197, 13)
        Me.Label28.TabIndex = 15
        Me.Label28.Text = "I. PENYERAHAN BARANG DAN JASA"
        '
        'IndukBagian2XtraTabPage
        '
        Me.IndukBagian2XtraTabPage.AutoScroll = True
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.PPNKurangLebihBayarKrnaPembetulanRadioButton)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.PPNKurangLebihBayarRadioButton)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.JumlahLebihBayarOlehGroupBox)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.NTPNMultyTypeTextBox)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.PPNDisetorDimukaMultyTypeTextbox)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.PPNKurangBayarLabel)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.PajakMasukanDiperhitungkanLabel)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.PPNKurangBayarKrnaPembetulanLabel)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.PajakKeluaranDipungutSendiriLabel)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.Label48)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.JumlahKurangBayarTglDateTimePicker)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.Label47)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.Label46)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.Label41)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.Label42)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.Label43)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.Label44)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.Label45)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.Label40)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.SeparatorControl2)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.SeparatorControl3)
        Me.IndukBagian2XtraTabPage.Controls.Add(Me.SeparatorControl7)
        Me.IndukBagian2XtraTabPage.Name = "IndukBagian2XtraTabPage"
        Me.IndukBagian2XtraTabPage.Size = New System.Drawing.Size(1341, 567)
        Me.IndukBagian2XtraTabPage.Text = "Induk Bagian 2"
        '
        'PPNKurangLebihBayarKrnaPembetulanRadioButton
        '
        Me.PPNKurangLebihBayarKrnaPembetulanRadioButton.AutoSize = True
        Me.PPNKurangLebihBayarKrnaPembetulanRadioButton.Location = New System.Drawing.Point(573, 170)
        Me.PPNKurangLebihBayarKrnaPembetulanRadioButton.Name = "PPNKurangLebihBayarKrnaPembetulanRadioButton"
        Me.PPNKurangLebihBayarKrnaPembetulanRadioButton.Size = New System.Drawing.Size(81, 17)
        Me.PPNKurangLebihBayarKrnaPembetulanRadioButton.TabIndex = 59
        Me.PPNKurangLebihBayarKrnaPembetulanRadioButton.Text = "Lebih Bayar"
        Me.PPNKurangLebihBayarKrnaPembetulanRadioButton.UseVisualStyleBackColor = True
        '
        'PPNKurangLebihBayarRadioButton
        '
        Me.PPNKurangLebihBayarRadioButton.AutoSize = True
        Me.PPNKurangLebihBayarRadioButton.Checked = True
        Me.PPNKurangLebihBayarRadioButton.Location = New System.Drawing.Point(573, 116)
        Me.PPNKurangLebihBayarRadioButton.Name = "PPNKurangLebihBayarRadioButton"
        Me.PPNKurangLebihBayarRadioButton.Size = New System.Drawing.Size(81, 17)
        Me.PPNKurangLebihBayarRadioButton.TabIndex = 58
        Me.PPNKurangLebihBayarRadioButton.TabStop = True
        Me.PPNKurangLebihBayarRadioButton.Text = "Lebih Bayar"
        Me.PPNKurangLebihBayarRadioButton.UseVisualStyleBackColor = True
        '
        'JumlahLebihBayarOlehGroupBox
        '
        Me.JumlahLebihBayarOlehGroupBox.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.JumlahLebihBayarOlehGroupBox.Controls.Add(Me.DikompensasikanKeMasaPajakDateTimePicker)
        Me.JumlahLebihBayarOlehGroupBox.Controls.Add(Me.DikembalikanResultGroupBox)
        Me.JumlahLebihBayarOlehGroupBox.Controls.Add(Me.DikembalikanResitusiRadioButton)
        Me.JumlahLebihBayarOlehGroupBox.Controls.Add(Me.DikompensasikankemasapajakRadioButton)
        Me.JumlahLebihBayarOlehGroupBox.Controls.Add(Me.DikompensasikandenganPPNyangterutangdalammasapajakberikutnyaRadioButton)
        Me.JumlahLebihBayarOlehGroupBox.Controls.Add(Me.PKPPasal9PPNCheckBox)
        Me.JumlahLebihBayarOlehGroupBox.Enabled = False
        Me.JumlahLebihBayarOlehGroupBox.Location = New System.Drawing.Point(12, 243)
        Me.JumlahLebihBayarOlehGroupBox.Name = "JumlahLebihBayarOlehGroupBox"
        Me.JumlahLebihBayarOlehGroupBox.Size = New System.Drawing.Size(457, 240)
        Me.JumlahLebihBayarOlehGroupBox.TabIndex = 56
        Me.JumlahLebihBayarOlehGroupBox.TabStop = False
        Me.JumlahLebihBayarOlehGroupBox.Text = "Jumlah Lebih Bayar oleh"
        '
        'DikompensasikanKeMasaPajakDateTimePicker
        '
        Me.DikompensasikanKeMasaPajakDateTimePicker.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DikompensasikanKeMasaPajakDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.DikompensasikanKeMasaPajakDateTimePicker.Enabled = False
        Me.DikompensasikanKeMasaPajakDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DikompensasikanKeMasaPajakDateTimePicker.Location = New System.Drawing.Point(189, 46)
        Me.DikompensasikanKeMasaPajakDateTimePicker.Name = "DikompensasikanKeMasaPajakDateTimePicker"
        Me.DikompensasikanKeMasaPajakDateTimePicker.Size = New System.Drawing.Size(134, 21)
        Me.DikompensasikanKeMasaPajakDateTimePicker.TabIndex = 13
        '
        'DikembalikanResultGroupBox
        '
        Me.DikembalikanResultGroupBox.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DikembalikanResultGroupBox.Controls.Add(Me.Label49)
        Me.DikembalikanResultGroupBox.Controls.Add(Me.Label17)
        Me.DikembalikanResultGroupBox.Controls.Add(Me.PengembalianPendahuluanPasal17DRadioButton)
        Me.DikembalikanResultGroupBox.Controls.Add(Me.PengembailanPendahuluanPasal17CRadioButton)
        Me.DikembalikanResultGroupBox.Controls.Add(Me.ProsedurBiasaPasal17DRadioButton)
        Me.DikembalikanResultGroupBox.Controls.Add(Me.ProsedurBiasaPasal17CRadioButton)
        Me.DikembalikanResultGroupBox.Controls.Add(Me.Pasal9Ayat4CRadioButton)
        Me.DikembalikanResultGroupBox.Enabled = False
        Me.DikembalikanResultGroupBox.Location = New System.Drawing.Point(6, 97)
        Me.DikembalikanResultGroupBox.Name = "DikembalikanResultGroupBox"
        Me.DikembalikanResultGroupBox.Size = New System.Drawing.Size(445, 116)
        Me.DikembalikanResultGroupBox.TabIndex = 62
        Me.DikembalikanResultGroupBox.TabStop = False
        '
        'Label49
        '
        Me.Label49.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(6, 44)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(76, 13)
        Me.Label49.TabIndex = 74
        Me.Label49.Text = "Pasal 17D KUP"
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 17)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(76, 13)
        Me.Label17.TabIndex = 73
        Me.Label17.Text = "Pasal 17C KUP"
        '
        'PengembalianPendahuluanPasal17DRadioButton
        '
        Me.PengembalianPendahuluanPasal17DRadioButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PengembalianPendahuluanPasal17DRadioButton.AutoSize = True
        Me.PengembalianPendahuluanPasal17DRadioButton.Location = New System.Drawing.Point(235, 42)
        Me.PengembalianPendahuluanPasal17DRadioButton.Name = "PengembalianPendahuluanPasal17DRadioButton"
        Me.PengembalianPendahuluanPasal17DRadioButton.Size = New System.Drawing.Size(156, 17)
        Me.PengembalianPendahuluanPasal17DRadioButton.TabIndex = 18
        Me.PengembalianPendahuluanPasal17DRadioButton.TabStop = True
        Me.PengembalianPendahuluanPasal17DRadioButton.Text = "Pengembalian Pendahuluan"
        Me.PengembalianPendahuluanPasal17DRadioButton.UseVisualStyleBackColor = True
        '
        'PengembailanPendahuluanPasal17CRadioButton
        '
        Me.PengembailanPendahuluanPasal17CRadioButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PengembailanPendahuluanPasal17CRadioButton.AutoSize = True
        Me.PengembailanPendahuluanPasal17CRadioButton.Location = New System.Drawing.Point(235, 15)
        Me.PengembailanPendahuluanPasal17CRadioButton.Name = "PengembailanPendahuluanPasal17CRadioButton"
        Me.PengembailanPendahuluanPasal17CRadioButton.Size = New System.Drawing.Size(156, 17)
        Me.PengembailanPendahuluanPasal17CRadioButton.TabIndex = 16
        Me.PengembailanPendahuluanPasal17CRadioButton.TabStop = True
        Me.PengembailanPendahuluanPasal17CRadioButton.Text = "Pengembalian Pendahuluan"
        Me.PengembailanPendahuluanPasal17CRadioButton.UseVisualStyleBackColor = True
        '
        'ProsedurBiasaPasal17DRadioButton
        '
        Me.ProsedurBiasaPasal17DRadioButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ProsedurBiasaPasal17DRadioButton.AutoSize = True
        Me.ProsedurBiasaPasal17DRadioButton.Location = New System.Drawing.Point(93, 40)
        Me.ProsedurBiasaPasal17DRadioButton.Name = "ProsedurBiasaPasal17DRadioButton"
        Me.ProsedurBiasaPasal17DRadioButton.Size = New System.Drawing.Size(98, 17)
        Me.ProsedurBiasaPasal17DRadioButton.TabIndex = 17
        Me.ProsedurBiasaPasal17DRadioButton.TabStop = True
        Me.ProsedurBiasaPasal17DRadioButton.Text = "Prosedur BIasa"
        Me.ProsedurBiasaPasal17DRadioButton.UseVisualStyleBackColor = True
        '
        'ProsedurBiasaPasal17CRadioButton
        '
        Me.ProsedurBiasaPasal17CRadioButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ProsedurBiasaPasal17CRadioButton.AutoSize = True
        Me.ProsedurBiasaPasal17CRadioButton.Location = New System.Drawing.Point(93, 15)
        Me.ProsedurBiasaPasal17CRadioButton.Name = "ProsedurBiasaPasal17CRadioButton"
        Me.ProsedurBiasaPasal17CRadioButton.Size = New System.Drawing.Size(98, 17)
        Me.ProsedurBiasaPasal17CRadioButton.TabIndex = 15
        Me.ProsedurBiasaPasal17CRadioButton.TabStop = True
        Me.ProsedurBiasaPasal17CRadioButton.Text = "Prosedur BIasa"
        Me.ProsedurBiasaPasal17CRadioButton.UseVisualStyleBackColor = True
        '
        'Pasal9Ayat4CRadioButton
        '
        Me.Pasal9Ayat4CRadioButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Pasal9Ayat4CRadioButton.AutoSize = True
        Me.Pasal9Ayat4CRadioButton.Location = New System.Drawing.Point(9, 69)
        Me.Pasal9Ayat4CRadioButton.Name = "Pasal9Ayat4CRadioButton"
        Me.Pasal9Ayat4CRadioButton.Size = New System.Drawing.Size(348, 17)
        Me.Pasal9Ayat4CRadioButton.TabIndex = 19
        Me.Pasal9Ayat4CRadioButton.TabStop = True
        Me.Pasal9Ayat4CRadioButton.Text = "Pasal 9 ayat [4c] PPN dilakukan dengan Pengembalian Pendahuluan"
        Me.Pasal9Ayat4CRadioButton.UseVisualStyleBackColor = True
        '
        'DikembalikanResitusiRadioButton
        '
        Me.DikembalikanResitusiRadioButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DikembalikanResitusiRadioButton.AutoSize = True
        Me.DikembalikanResitusiRadioButton.Location = New System.Drawing.Point(6, 74)
        Me.DikembalikanResitusiRadioButton.Name = "DikembalikanResitusiRadioButton"
        Me.DikembalikanResitusiRadioButton.Size = New System.Drawing.Size(134, 17)
        Me.DikembalikanResitusiRadioButton.TabIndex = 14
        Me.DikembalikanResitusiRadioButton.TabStop = True
        Me.DikembalikanResitusiRadioButton.Text = "Dikembalikan [Resitusi]"
        Me.DikembalikanResitusiRadioButton.UseVisualStyleBackColor = True
        '
        'DikompensasikankemasapajakRadioButton
        '
        Me.DikompensasikankemasapajakRadioButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DikompensasikankemasapajakRadioButton.AutoSize = True
        Me.DikompensasikankemasapajakRadioButton.Location = New System.Drawing.Point(6, 49)
        Me.DikompensasikankemasapajakRadioButton.Name = "DikompensasikankemasapajakRadioButton"
        Me.DikompensasikankemasapajakRadioButton.Size = New System.Drawing.Size(177, 17)
        Me.DikompensasikankemasapajakRadioButton.TabIndex = 12
        Me.DikompensasikankemasapajakRadioButton.TabStop = True
        Me.DikompensasikankemasapajakRadioButton.Text = "Dikompensasikan ke masa pajak"
        Me.DikompensasikankemasapajakRadioButton.UseVisualStyleBackColor = True
        '
        'DikompensasikandenganPPNyangterutangdalammasapajakberikutnyaRadioButton
        '
        Me.DikompensasikandenganPPNyangterutangdalammasapajakberikutnyaRadioButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DikompensasikandenganPPNyangterutangdalammasapajakberikutnyaRadioButton.AutoSize = True
        Me.DikompensasikandenganPPNyangterutangdalammasapajakberikutnyaRadioButton.Checked = True
        Me.DikompensasikandenganPPNyangterutangdalammasapajakberikutnyaRadioButton.Location = New System.Drawing.Point(6, 23)
        Me.DikompensasikandenganPPNyangterutangdalammasapajakberikutnyaRadioButton.Name = "DikompensasikandenganPPNyangterutangdalammasapajakberikutnyaRadioButton"
        Me.DikompensasikandenganPPNyangterutangdalammasapajakberikutnyaRadioButton.Size = New System.Drawing.Size(381, 17)
        Me.DikompensasikandenganPPNyangterutangdalammasapajakberikutnyaRadioButton.TabIndex = 11
        Me.DikompensasikandenganPPNyangterutangdalammasapajakberikutnyaRadioButton.TabStop = True
        Me.DikompensasikandenganPPNyangterutangdalammasapajakberikutnyaRadioButton.Text = "Dikompensasikan dengan PPN yang terutang dalam masa pajak berikutnya"
        Me.DikompensasikandenganPPNyangterutangdalammasapajakberikutnyaRadioButton.UseVisualStyleBackColor = True
        '
        'PKPPasal9PPNCheckBox
        '
        Me.PKPPasal9PPNCheckBox.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PKPPasal9PPNCheckBox.AutoSize = True
        Me.PKPPasal9PPNCheckBox.Location = New System.Drawing.Point(132, 0)
        Me.PKPPasal9PPNCheckBox.Name = "PKPPasal9PPNCheckBox"
        Me.PKPPasal9PPNCheckBox.Size = New System.Drawing.Size(151, 17)
        Me.PKPPasal9PPNCheckBox.TabIndex = 10
        Me.PKPPasal9PPNCheckBox.Text = "PKP Pasal 9 ayat (4b) PPN"
        Me.PKPPasal9PPNCheckBox.UseVisualStyleBackColor = True
        '
        'NTPNMultyTypeTextBox
        '
        Me.NTPNMultyTypeTextBox.AcceptButton = Nothing
        Me.NTPNMultyTypeTextBox.AllowTextEmpty = False
        Me.NTPNMultyTypeTextBox.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.NTPNMultyTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.NTPNMultyTypeTextBox.CancelButton = Me.CloseButton
        Me.NTPNMultyTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NTPNMultyTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.NTPNMultyTypeTextBox.CueText = ""
        Me.NTPNMultyTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NTPNMultyTypeTextBox.DefaultValue = ""
        Me.NTPNMultyTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NTPNMultyTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NTPNMultyTypeTextBox.Location = New System.Drawing.Point(457, 208)
        Me.NTPNMultyTypeTextBox.MaxLength = 100
        Me.NTPNMultyTypeTextBox.MessageBoxTitle = ""
        Me.NTPNMultyTypeTextBox.MustFill = False
        Me.NTPNMultyTypeTextBox.Name = "NTPNMultyTypeTextBox"
        Me.NTPNMultyTypeTextBox.Reformat = True
        Me.NTPNMultyTypeTextBox.ShowErrorProvider = False
        Me.NTPNMultyTypeTextBox.Size = New System.Drawing.Size(65, 21)
        Me.NTPNMultyTypeTextBox.TabIndex = 9
        Me.NTPNMultyTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NTPNMultyTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.DoubleField
        '
        'PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox
        '
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.AcceptButton = Nothing
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.AllowTextEmpty = False
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.CancelButton = Me.CloseButton
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.CueText = ""
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.DefaultValue = ""
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.Enabled = False
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.Location = New System.Drawing.Point(445, 139)
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.MaxLength = 100
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.MessageBoxTitle = ""
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.MustFill = False
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.Name = "PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox"
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.Reformat = True
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.ShowErrorProvider = False
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.Size = New System.Drawing.Size(77, 21)
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.TabIndex = 7
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.Text = "0"
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PPNKurangBayarSPTYgDibetulkanMultyTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.DoubleField
        '
        'PPNDisetorDimukaMultyTypeTextbox
        '
        Me.PPNDisetorDimukaMultyTypeTextbox.AcceptButton = Nothing
        Me.PPNDisetorDimukaMultyTypeTextbox.AllowTextEmpty = False
        Me.PPNDisetorDimukaMultyTypeTextbox.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PPNDisetorDimukaMultyTypeTextbox.BackColor = System.Drawing.SystemColors.Window
        Me.PPNDisetorDimukaMultyTypeTextbox.CancelButton = Me.CloseButton
        Me.PPNDisetorDimukaMultyTypeTextbox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PPNDisetorDimukaMultyTypeTextbox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PPNDisetorDimukaMultyTypeTextbox.CueText = ""
        Me.PPNDisetorDimukaMultyTypeTextbox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PPNDisetorDimukaMultyTypeTextbox.DefaultValue = ""
        Me.PPNDisetorDimukaMultyTypeTextbox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PPNDisetorDimukaMultyTypeTextbox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PPNDisetorDimukaMultyTypeTextbox.Location = New System.Drawing.Point(445, 63)
        Me.PPNDisetorDimukaMultyTypeTextbox.MaxLength = 100
        Me.PPNDisetorDimukaMultyTypeTextbox.MessageBoxTitle = ""
        Me.PPNDisetorDimukaMultyTypeTextbox.MustFill = False
        Me.PPNDisetorDimukaMultyTypeTextbox.Name = "PPNDisetorDimukaMultyTypeTextbox"
        Me.PPNDisetorDimukaMultyTypeTextbox.Reformat = True
        Me.PPNDisetorDimukaMultyTypeTextbox.ShowErrorProvider = False
        Me.PPNDisetorDimukaMultyTypeTextbox.Size = New System.Drawing.Size(77, 21)
        Me.PPNDisetorDimukaMultyTypeTextbox.TabIndex = 6
        Me.PPNDisetorDimukaMultyTypeTextbox.Text = "0"
        Me.PPNDisetorDimukaMultyTypeTextbox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PPNDisetorDimukaMultyTypeTextbox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.DoubleField
        '
        'PPNKurangBayarLabel
        '
        Me.PPNKurangBayarLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PPNKurangBayarLabel.AutoSize = True
        Me.PPNKurangBayarLabel.Location = New System.Drawing.Point(509, 116)
        Me.PPNKurangBayarLabel.Name = "PPNKurangBayarLabel"
        Me.PPNKurangBayarLabel.Size = New System.Drawing.Size(13, 13)
        Me.PPNKurangBayarLabel.TabIndex = 43
        Me.PPNKurangBayarLabel.Text = "0"
        '
        'PajakMasukanDiperhitungkanLabel
        '
        Me.PajakMasukanDiperhitungkanLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PajakMasukanDiperhitungkanLabel.AutoSize = True
        Me.PajakMasukanDiperhitungkanLabel.Location = New System.Drawing.Point(509, 91)
        Me.PajakMasukanDiperhitungkanLabel.Name = "PajakMasukanDiperhitungkanLabel"
        Me.PajakMasukanDiperhitungkanLabel.Size = New System.Drawing.Size(13, 13)
        Me.PajakMasukanDiperhitungkanLabel.TabIndex = 42
        Me.PajakMasukanDiperhitungkanLabel.Text = "0"
        '
        'PPNKurangBayarKrnaPembetulanLabel
        '
        Me.PPNKurangBayarKrnaPembetulanLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PPNKurangBayarKrnaPembetulanLabel.AutoSize = True
        Me.PPNKurangBayarKrnaPembetulanLabel.Location = New System.Drawing.Point(509, 173)
        Me.PPNKurangBayarKrnaPembetulanLabel.Name = "PPNKurangBayarKrnaPembetulanLabel"
        Me.PPNKurangBayarKrnaPembetulanLabel.Size = New System.Drawing.Size(13, 13)
        Me.PPNKurangBayarKrnaPembetulanLabel.TabIndex = 41
        Me.PPNKurangBayarKrnaPembetulanLabel.Text = "0"
        '
    End Sub

End Class
