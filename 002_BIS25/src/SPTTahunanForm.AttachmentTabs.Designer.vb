Partial Class SPTTahunanForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        '
        'KreditPajakdalamNegeriDataGridView
        '
        Me.KreditPajakdalamNegeriDataGridView.Location = New System.Drawing.Point(3, 28)
        Me.KreditPajakdalamNegeriDataGridView.Name = "KreditPajakdalamNegeriDataGridView"
        Me.KreditPajakdalamNegeriDataGridView.RowHeadersVisible = False
        Me.KreditPajakdalamNegeriDataGridView.RowHeadersWidth = 45
        Me.KreditPajakdalamNegeriDataGridView.Size = New System.Drawing.Size(738, 347)
        Me.KreditPajakdalamNegeriDataGridView.StartFromZero = True
        Me.KreditPajakdalamNegeriDataGridView.TabIndex = 47
        '
        'NoColumnKreditPajakdalamNegeriDataGridView
        '
        Me.NoColumnKreditPajakdalamNegeriDataGridView.HeaderText = "No"
        Me.NoColumnKreditPajakdalamNegeriDataGridView.Name = "NoColumnKreditPajakdalamNegeriDataGridView"
        '
        'NamadanNPWPColumnKreditPajakdalamNegeriDataGridView
        '
        Me.NamadanNPWPColumnKreditPajakdalamNegeriDataGridView.HeaderText = "Nama dan NPWP (2)"
        Me.NamadanNPWPColumnKreditPajakdalamNegeriDataGridView.Name = "NamadanNPWPColumnKreditPajakdalamNegeriDataGridView"
        '
        'JenisPenghColumnKreditPajakdalamNegeriDataGridView
        '
        Me.JenisPenghColumnKreditPajakdalamNegeriDataGridView.HeaderText = "Jenis Pengh (3)"
        Me.JenisPenghColumnKreditPajakdalamNegeriDataGridView.Name = "JenisPenghColumnKreditPajakdalamNegeriDataGridView"
        '
        'RupiahColumnKreditPajakdalamNegeriDataGridView
        '
        Me.RupiahColumnKreditPajakdalamNegeriDataGridView.HeaderText = "(Rupiah)(4)"
        Me.RupiahColumnKreditPajakdalamNegeriDataGridView.Name = "RupiahColumnKreditPajakdalamNegeriDataGridView"
        '
        'PajakPenghColumnKreditPajakdalamNegeriDataGridView
        '
        Me.PajakPenghColumnKreditPajakdalamNegeriDataGridView.HeaderText = "PajakPengh. (5)"
        Me.PajakPenghColumnKreditPajakdalamNegeriDataGridView.Name = "PajakPenghColumnKreditPajakdalamNegeriDataGridView"
        '
        'NomorBuktiColumnKreditPajakdalamNegeriDataGridView
        '
        Me.NomorBuktiColumnKreditPajakdalamNegeriDataGridView.HeaderText = "Nomor Bukti (6)"
        Me.NomorBuktiColumnKreditPajakdalamNegeriDataGridView.Name = "NomorBuktiColumnKreditPajakdalamNegeriDataGridView"
        '
        'TglBuktiColumnKreditPajakdalamNegeriDataGridView
        '
        Me.TglBuktiColumnKreditPajakdalamNegeriDataGridView.HeaderText = "Tgl Bukti (7)"
        Me.TglBuktiColumnKreditPajakdalamNegeriDataGridView.Name = "TglBuktiColumnKreditPajakdalamNegeriDataGridView"
        '
        'XtraTabPage7
        '
        Me.XtraTabPage7.Controls.Add(Me.Label37)
        Me.XtraTabPage7.Controls.Add(Me.PenghasilanYgTdkTrmsukObjekPajakDataGridView)
        Me.XtraTabPage7.Controls.Add(Me.Label36)
        Me.XtraTabPage7.Controls.Add(Me.PPhFinalDataGridView)
        Me.XtraTabPage7.Name = "XtraTabPage7"
        Me.XtraTabPage7.Size = New System.Drawing.Size(744, 386)
        Me.XtraTabPage7.Text = "1771-IV"
        '
        'Label37
        '
        Me.Label37.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label37.Location = New System.Drawing.Point(3, 204)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(399, 14)
        Me.Label37.TabIndex = 52
        Me.Label37.Text = "BAGIAN B : PENGHASILAN YANG TIDAK TERMASUK OBJEK PAJAK"
        '
        'PenghasilanYgTdkTrmsukObjekPajakDataGridView
        '
        Me.PenghasilanYgTdkTrmsukObjekPajakDataGridView.AllowUserToOrderColumns = True
        Me.PenghasilanYgTdkTrmsukObjekPajakDataGridView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PenghasilanYgTdkTrmsukObjekPajakDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.PenghasilanYgTdkTrmsukObjekPajakDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PenghasilanYgTdkTrmsukObjekPajakDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NoColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView, Me.JenisPenghasilanColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView, Me.PenghBrutoColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView})
        Me.PenghasilanYgTdkTrmsukObjekPajakDataGridView.Location = New System.Drawing.Point(3, 221)
        Me.PenghasilanYgTdkTrmsukObjekPajakDataGridView.Name = "PenghasilanYgTdkTrmsukObjekPajakDataGridView"
        Me.PenghasilanYgTdkTrmsukObjekPajakDataGridView.RowHeadersVisible = False
        Me.PenghasilanYgTdkTrmsukObjekPajakDataGridView.RowHeadersWidth = 45
        Me.PenghasilanYgTdkTrmsukObjekPajakDataGridView.Size = New System.Drawing.Size(737, 162)
        Me.PenghasilanYgTdkTrmsukObjekPajakDataGridView.StartFromZero = True
        Me.PenghasilanYgTdkTrmsukObjekPajakDataGridView.TabIndex = 51
        '
        'NoColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView
        '
        Me.NoColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView.HeaderText = "No (1)"
        Me.NoColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView.Name = "NoColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView"
        '
        'JenisPenghasilanColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView
        '
        Me.JenisPenghasilanColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView.HeaderText = "Jenis Penghasiln (2)"
        Me.JenisPenghasilanColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView.Name = "JenisPenghasilanColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView"
        '
        'PenghBrutoColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView
        '
        Me.PenghBrutoColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView.HeaderText = "Pengh. Bruto (3)"
        Me.PenghBrutoColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView.Name = "PenghBrutoColumnPenghasilanYgTdkTrmsukObjekPajakDataGridView"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label36.Location = New System.Drawing.Point(3, 7)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(138, 14)
        Me.Label36.TabIndex = 50
        Me.Label36.Text = "BAGIAN A :PPh FINAL"
        '
        'PPhFinalDataGridView
        '
        Me.PPhFinalDataGridView.AllowUserToOrderColumns = True
        Me.PPhFinalDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PPhFinalDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.PPhFinalDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.PPhFinalDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NoColumnPPhFinalDataGridView, Me.JenisPenghasilanColumnPPhFinalDataGridView, Me.DasarPajakColumnPPhFinalDataGridView, Me.TarifPersenColumnPPhFinalDataGridView, Me.PPhColumnPPhFinalDataGridView})
        Me.PPhFinalDataGridView.Location = New System.Drawing.Point(3, 24)
        Me.PPhFinalDataGridView.Name = "PPhFinalDataGridView"
        Me.PPhFinalDataGridView.RowHeadersVisible = False
        Me.PPhFinalDataGridView.RowHeadersWidth = 45
        Me.PPhFinalDataGridView.Size = New System.Drawing.Size(737, 161)
        Me.PPhFinalDataGridView.StartFromZero = True
        Me.PPhFinalDataGridView.TabIndex = 49
        '
        'NoColumnPPhFinalDataGridView
        '
        Me.NoColumnPPhFinalDataGridView.HeaderText = "No (1)"
        Me.NoColumnPPhFinalDataGridView.Name = "NoColumnPPhFinalDataGridView"
        '
        'JenisPenghasilanColumnPPhFinalDataGridView
        '
        Me.JenisPenghasilanColumnPPhFinalDataGridView.HeaderText = "Jenis Penghasilan (2)"
        Me.JenisPenghasilanColumnPPhFinalDataGridView.Name = "JenisPenghasilanColumnPPhFinalDataGridView"
        '
        'DasarPajakColumnPPhFinalDataGridView
        '
        Me.DasarPajakColumnPPhFinalDataGridView.HeaderText = "Dasar Pajak (3)"
        Me.DasarPajakColumnPPhFinalDataGridView.Name = "DasarPajakColumnPPhFinalDataGridView"
        '
        'TarifPersenColumnPPhFinalDataGridView
        '
        Me.TarifPersenColumnPPhFinalDataGridView.HeaderText = "Tarif (%)(4)"
        Me.TarifPersenColumnPPhFinalDataGridView.Name = "TarifPersenColumnPPhFinalDataGridView"
        '
        'PPhColumnPPhFinalDataGridView
        '
        Me.PPhColumnPPhFinalDataGridView.HeaderText = "PPh (5)"
        Me.PPhColumnPPhFinalDataGridView.Name = "PPhColumnPPhFinalDataGridView"
        '
        'XtraTabPage8
        '
        Me.XtraTabPage8.Controls.Add(Me.Label38)
        Me.XtraTabPage8.Controls.Add(Me.DaftarSusunanPengurusDataGridView)
        Me.XtraTabPage8.Controls.Add(Me.Label39)
        Me.XtraTabPage8.Controls.Add(Me.DaftarPemegangSahamDataGridView)
        Me.XtraTabPage8.Name = "XtraTabPage8"
        Me.XtraTabPage8.Size = New System.Drawing.Size(744, 386)
        Me.XtraTabPage8.Text = "1771-V"
        '
        'Label38
        '
        Me.Label38.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label38.Location = New System.Drawing.Point(3, 158)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(362, 14)
        Me.Label38.TabIndex = 56
        Me.Label38.Text = "BAGIAN B : DAFTAR SUSUNAN PENGURUS DAN KOMISARIS"
        '
        'DaftarSusunanPengurusDataGridView
        '
        Me.DaftarSusunanPengurusDataGridView.AllowUserToOrderColumns = True
        Me.DaftarSusunanPengurusDataGridView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DaftarSusunanPengurusDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.DaftarSusunanPengurusDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DaftarSusunanPengurusDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NoColumnDaftarSusunanPengurusDataGridView, Me.NamaDanAlamatColumnDaftarSusunanPengurusDataGridView, Me.NPWPColumnDaftarSusunanPengurusDataGridView, Me.JabatanColumnDaftarSusunanPengurusDataGridView})
        Me.DaftarSusunanPengurusDataGridView.Location = New System.Drawing.Point(3, 175)
        Me.DaftarSusunanPengurusDataGridView.Name = "DaftarSusunanPengurusDataGridView"
        Me.DaftarSusunanPengurusDataGridView.RowHeadersVisible = False
        Me.DaftarSusunanPengurusDataGridView.RowHeadersWidth = 45
        Me.DaftarSusunanPengurusDataGridView.Size = New System.Drawing.Size(737, 208)
        Me.DaftarSusunanPengurusDataGridView.StartFromZero = True
        Me.DaftarSusunanPengurusDataGridView.TabIndex = 55
        '
        'NoColumnDaftarSusunanPengurusDataGridView
        '
        Me.NoColumnDaftarSusunanPengurusDataGridView.HeaderText = "No (1)"
        Me.NoColumnDaftarSusunanPengurusDataGridView.Name = "NoColumnDaftarSusunanPengurusDataGridView"
        '
        'NamaDanAlamatColumnDaftarSusunanPengurusDataGridView
        '
        Me.NamaDanAlamatColumnDaftarSusunanPengurusDataGridView.HeaderText = "Nama dan Alamat (2)"
        Me.NamaDanAlamatColumnDaftarSusunanPengurusDataGridView.Name = "NamaDanAlamatColumnDaftarSusunanPengurusDataGridView"
        '
        'NPWPColumnDaftarSusunanPengurusDataGridView
        '
        Me.NPWPColumnDaftarSusunanPengurusDataGridView.HeaderText = "N.P.W.P (3)"
        Me.NPWPColumnDaftarSusunanPengurusDataGridView.Name = "NPWPColumnDaftarSusunanPengurusDataGridView"
        '
        'JabatanColumnDaftarSusunanPengurusDataGridView
        '
        Me.JabatanColumnDaftarSusunanPengurusDataGridView.HeaderText = "Jabatan (4)"
        Me.JabatanColumnDaftarSusunanPengurusDataGridView.Name = "JabatanColumnDaftarSusunanPengurusDataGridView"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label39.Location = New System.Drawing.Point(3, 5)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(494, 14)
        Me.Label39.TabIndex = 54
        Me.Label39.Text = "BAGIAN A : DAFTAR PEMEGANG SAHAM/PEMILIK MODAL DAN JUMLAH DIVIDEN"
        '
        'DaftarPemegangSahamDataGridView
        '
        Me.DaftarPemegangSahamDataGridView.AllowUserToOrderColumns = True
        Me.DaftarPemegangSahamDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DaftarPemegangSahamDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.DaftarPemegangSahamDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DaftarPemegangSahamDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NoColumnDaftarPemegangSahamDataGridView, Me.NamaDanAlamatColumnDaftarPemegangSahamDataGridView, Me.NPWPColumnDaftarPemegangSahamDataGridView, Me.ModalDisektorColumnDaftarPemegangSahamDataGridView, Me.PersenColumnDaftarPemegangSahamDataGridView, Me.DividenColumnDaftarPemegangSahamDataGridView})
        Me.DaftarPemegangSahamDataGridView.Location = New System.Drawing.Point(3, 22)
        Me.DaftarPemegangSahamDataGridView.Name = "DaftarPemegangSahamDataGridView"
        Me.DaftarPemegangSahamDataGridView.RowHeadersVisible = False
        Me.DaftarPemegangSahamDataGridView.RowHeadersWidth = 45
        Me.DaftarPemegangSahamDataGridView.Size = New System.Drawing.Size(737, 124)
        Me.DaftarPemegangSahamDataGridView.StartFromZero = True
        Me.DaftarPemegangSahamDataGridView.TabIndex = 53
        '
        'NoColumnDaftarPemegangSahamDataGridView
        '
        Me.NoColumnDaftarPemegangSahamDataGridView.HeaderText = "No (1)"
        Me.NoColumnDaftarPemegangSahamDataGridView.Name = "NoColumnDaftarPemegangSahamDataGridView"
        '
        'NamaDanAlamatColumnDaftarPemegangSahamDataGridView
        '
        Me.NamaDanAlamatColumnDaftarPemegangSahamDataGridView.HeaderText = "Nama dan Alamat (2)"
        Me.NamaDanAlamatColumnDaftarPemegangSahamDataGridView.Name = "NamaDanAlamatColumnDaftarPemegangSahamDataGridView"
        '
        'NPWPColumnDaftarPemegangSahamDataGridView
        '
        Me.NPWPColumnDaftarPemegangSahamDataGridView.HeaderText = "N.P.W.P (3)"
        Me.NPWPColumnDaftarPemegangSahamDataGridView.Name = "NPWPColumnDaftarPemegangSahamDataGridView"
        '
        'ModalDisektorColumnDaftarPemegangSahamDataGridView
        '
        Me.ModalDisektorColumnDaftarPemegangSahamDataGridView.HeaderText = "Modal Disektor (4)"
        Me.ModalDisektorColumnDaftarPemegangSahamDataGridView.Name = "ModalDisektorColumnDaftarPemegangSahamDataGridView"
        '
        'PersenColumnDaftarPemegangSahamDataGridView
        '
        Me.PersenColumnDaftarPemegangSahamDataGridView.HeaderText = "(%) (5)"
        Me.PersenColumnDaftarPemegangSahamDataGridView.Name = "PersenColumnDaftarPemegangSahamDataGridView"
        '
        'DividenColumnDaftarPemegangSahamDataGridView
        '
        Me.DividenColumnDaftarPemegangSahamDataGridView.HeaderText = "Dividen (6)"
        Me.DividenColumnDaftarPemegangSahamDataGridView.Name = "DividenColumnDaftarPemegangSahamDataGridView"
        '
        'XtraTabPage9
        '
        Me.XtraTabPage9.Controls.Add(Me.Label43)
        Me.XtraTabPage9.Controls.Add(Me.DaftarPiutangPemegangSahamDataGridView)
        Me.XtraTabPage9.Controls.Add(Me.Label42)
        Me.XtraTabPage9.Controls.Add(Me.DaftarUtangDariPemegangDataGridView)
        Me.XtraTabPage9.Controls.Add(Me.Label41)
        Me.XtraTabPage9.Controls.Add(Me.DaftarPenyertaanModalDataGridView)
        Me.XtraTabPage9.Name = "XtraTabPage9"
        Me.XtraTabPage9.Size = New System.Drawing.Size(744, 386)
        Me.XtraTabPage9.Text = "1771-VI"
        '
        'Label43
        '
        Me.Label43.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label43.Location = New System.Drawing.Point(3, 252)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(571, 14)
        Me.Label43.TabIndex = 60
        Me.Label43.Text = "BAGIAN C : DAFTAR PIUTANG KEPADA PEMEGANG SAHAM DAN ATAU PERUSAHAAN AFILIASI"
        '
        'DaftarPiutangPemegangSahamDataGridView
        '
        Me.DaftarPiutangPemegangSahamDataGridView.AllowUserToOrderColumns = True
        Me.DaftarPiutangPemegangSahamDataGridView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DaftarPiutangPemegangSahamDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.DaftarPiutangPemegangSahamDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DaftarPiutangPemegangSahamDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NoColumnDaftarPiutangPemegangSahamDataGridView, Me.NAmaDanAlamatColumnDaftarPiutangPemegangSahamDataGridView, Me.NPWPColumnDaftarPiutangPemegangSahamDataGridView, Me.PinjamanColumnDaftarPiutangPemegangSahamDataGridView, Me.TahunColumnDaftarPiutangPemegangSahamDataGridView, Me.BungaColumnDaftarPiutangPemegangSahamDataGridView})
        Me.DaftarPiutangPemegangSahamDataGridView.Location = New System.Drawing.Point(3, 269)
        Me.DaftarPiutangPemegangSahamDataGridView.Name = "DaftarPiutangPemegangSahamDataGridView"
        Me.DaftarPiutangPemegangSahamDataGridView.RowHeadersVisible = False
        Me.DaftarPiutangPemegangSahamDataGridView.RowHeadersWidth = 45
        Me.DaftarPiutangPemegangSahamDataGridView.Size = New System.Drawing.Size(737, 114)
        Me.DaftarPiutangPemegangSahamDataGridView.StartFromZero = True
        Me.DaftarPiutangPemegangSahamDataGridView.TabIndex = 59
        '
        'NoColumnDaftarPiutangPemegangSahamDataGridView
        '
        Me.NoColumnDaftarPiutangPemegangSahamDataGridView.HeaderText = "No (1)"
        Me.NoColumnDaftarPiutangPemegangSahamDataGridView.Name = "NoColumnDaftarPiutangPemegangSahamDataGridView"
        '
        'NAmaDanAlamatColumnDaftarPiutangPemegangSahamDataGridView
        '
        Me.NAmaDanAlamatColumnDaftarPiutangPemegangSahamDataGridView.HeaderText = "Nama dan Alamat (2)"
        Me.NAmaDanAlamatColumnDaftarPiutangPemegangSahamDataGridView.Name = "NAmaDanAlamatColumnDaftarPiutangPemegangSahamDataGridView"
        '
        'NPWPColumnDaftarPiutangPemegangSahamDataGridView
        '
        Me.NPWPColumnDaftarPiutangPemegangSahamDataGridView.HeaderText = "N.P.W.P (3)"
        Me.NPWPColumnDaftarPiutangPemegangSahamDataGridView.Name = "NPWPColumnDaftarPiutangPemegangSahamDataGridView"
        '
        'PinjamanColumnDaftarPiutangPemegangSahamDataGridView
        '
        Me.PinjamanColumnDaftarPiutangPemegangSahamDataGridView.HeaderText = "Pinjaman (4)"
        Me.PinjamanColumnDaftarPiutangPemegangSahamDataGridView.Name = "PinjamanColumnDaftarPiutangPemegangSahamDataGridView"
        '
        'TahunColumnDaftarPiutangPemegangSahamDataGridView
        '
        Me.TahunColumnDaftarPiutangPemegangSahamDataGridView.HeaderText = "Tahun (5)"
        Me.TahunColumnDaftarPiutangPemegangSahamDataGridView.Name = "TahunColumnDaftarPiutangPemegangSahamDataGridView"
        '
        'BungaColumnDaftarPiutangPemegangSahamDataGridView
        '
        Me.BungaColumnDaftarPiutangPemegangSahamDataGridView.HeaderText = "Bunga (6)"
        Me.BungaColumnDaftarPiutangPemegangSahamDataGridView.Name = "BungaColumnDaftarPiutangPemegangSahamDataGridView"
        '
        'Label42
        '
        Me.Label42.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label42.Location = New System.Drawing.Point(3, 77)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(540, 14)
        Me.Label42.TabIndex = 58
        Me.Label42.Text = "BAGIAN B : DAFTAR UTANG DARI PEMEGANG SAHAM DAN ATAU PERUSAHAAN AFILIASI"
        '
        'DaftarUtangDariPemegangDataGridView
        '
        Me.DaftarUtangDariPemegangDataGridView.AllowUserToOrderColumns = True
        Me.DaftarUtangDariPemegangDataGridView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DaftarUtangDariPemegangDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.DaftarUtangDariPemegangDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DaftarUtangDariPemegangDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NoColumnDaftarUtangDariPemegangDataGridView, Me.NamaDanAlamatColumnDaftarUtangDariPemegangDataGridView, Me.NPWPColumnDaftarUtangDariPemegangDataGridView, Me.PinjamanDisektorColumnDaftarUtangDariPemegangDataGridView, Me.TahunColumnDaftarUtangDariPemegangDataGridView, Me.BungaThColumnDaftarUtangDariPemegangDataGridView})
        Me.DaftarUtangDariPemegangDataGridView.Location = New System.Drawing.Point(3, 94)
        Me.DaftarUtangDariPemegangDataGridView.Name = "DaftarUtangDariPemegangDataGridView"
        Me.DaftarUtangDariPemegangDataGridView.RowHeadersVisible = False
        Me.DaftarUtangDariPemegangDataGridView.RowHeadersWidth = 45
        Me.DaftarUtangDariPemegangDataGridView.Size = New System.Drawing.Size(737, 142)
        Me.DaftarUtangDariPemegangDataGridView.StartFromZero = True
        Me.DaftarUtangDariPemegangDataGridView.TabIndex = 57
        '
        'NoColumnDaftarUtangDariPemegangDataGridView
        '
        Me.NoColumnDaftarUtangDariPemegangDataGridView.HeaderText = "No (1)"
        Me.NoColumnDaftarUtangDariPemegangDataGridView.Name = "NoColumnDaftarUtangDariPemegangDataGridView"
        '
        'NamaDanAlamatColumnDaftarUtangDariPemegangDataGridView
        '
        Me.NamaDanAlamatColumnDaftarUtangDariPemegangDataGridView.HeaderText = "Nama dan Alamat (2)"
        Me.NamaDanAlamatColumnDaftarUtangDariPemegangDataGridView.Name = "NamaDanAlamatColumnDaftarUtangDariPemegangDataGridView"
        '
        'NPWPColumnDaftarUtangDariPemegangDataGridView
        '
        Me.NPWPColumnDaftarUtangDariPemegangDataGridView.HeaderText = "N.P.W.P (3)"
        Me.NPWPColumnDaftarUtangDariPemegangDataGridView.Name = "NPWPColumnDaftarUtangDariPemegangDataGridView"
        '
        'PinjamanDisektorColumnDaftarUtangDariPemegangDataGridView
        '
        Me.PinjamanDisektorColumnDaftarUtangDariPemegangDataGridView.HeaderText = "Pinjaman (4)"
        Me.PinjamanDisektorColumnDaftarUtangDariPemegangDataGridView.Name = "PinjamanDisektorColumnDaftarUtangDariPemegangDataGridView"
        '
        'TahunColumnDaftarUtangDariPemegangDataGridView
        '
        Me.TahunColumnDaftarUtangDariPemegangDataGridView.HeaderText = "Tahun (5)"
        Me.TahunColumnDaftarUtangDariPemegangDataGridView.Name = "TahunColumnDaftarUtangDariPemegangDataGridView"
        '
        'BungaThColumnDaftarUtangDariPemegangDataGridView
        '
        Me.BungaThColumnDaftarUtangDariPemegangDataGridView.HeaderText = "Bunga/Th (6)"
        Me.BungaThColumnDaftarUtangDariPemegangDataGridView.Name = "BungaThColumnDaftarUtangDariPemegangDataGridView"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label41.Location = New System.Drawing.Point(3, 13)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(445, 14)
        Me.Label41.TabIndex = 56
        Me.Label41.Text = "BAGIAN A : DAFTAR PENYERTAAN MODAL PADA PERUSAHAAN AFILIASI"
        '
        'DaftarPenyertaanModalDataGridView
        '
        Me.DaftarPenyertaanModalDataGridView.AllowUserToOrderColumns = True
        Me.DaftarPenyertaanModalDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DaftarPenyertaanModalDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.DaftarPenyertaanModalDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DaftarPenyertaanModalDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NoColumnDaftarPenyertaanModalDataGridView, Me.NamaDanAlamatColumnDaftarPenyertaanModalDataGridView, Me.NPWPColumnDaftarPenyertaanModalDataGridView, Me.ModalColumnDaftarPenyertaanModalDataGridView, Me.PersenColumnDaftarPenyertaanModalDataGridView})
        Me.DaftarPenyertaanModalDataGridView.Location = New System.Drawing.Point(3, 30)
        Me.DaftarPenyertaanModalDataGridView.Name = "DaftarPenyertaanModalDataGridView"
        Me.DaftarPenyertaanModalDataGridView.RowHeadersVisible = False
        Me.DaftarPenyertaanModalDataGridView.RowHeadersWidth = 45
        Me.DaftarPenyertaanModalDataGridView.Size = New System.Drawing.Size(737, 32)
        Me.DaftarPenyertaanModalDataGridView.StartFromZero = True
        Me.DaftarPenyertaanModalDataGridView.TabIndex = 55
        '
        'NoColumnDaftarPenyertaanModalDataGridView
        '
        Me.NoColumnDaftarPenyertaanModalDataGridView.HeaderText = "No (1)"
        Me.NoColumnDaftarPenyertaanModalDataGridView.Name = "NoColumnDaftarPenyertaanModalDataGridView"
        '
        'NamaDanAlamatColumnDaftarPenyertaanModalDataGridView
        '
        Me.NamaDanAlamatColumnDaftarPenyertaanModalDataGridView.HeaderText = "Nama dan Alamat (2)"
        Me.NamaDanAlamatColumnDaftarPenyertaanModalDataGridView.Name = "NamaDanAlamatColumnDaftarPenyertaanModalDataGridView"
        '
        'NPWPColumnDaftarPenyertaanModalDataGridView
        '
        Me.NPWPColumnDaftarPenyertaanModalDataGridView.HeaderText = "N.P.W.P (3)"
        Me.NPWPColumnDaftarPenyertaanModalDataGridView.Name = "NPWPColumnDaftarPenyertaanModalDataGridView"
        '
        'ModalColumnDaftarPenyertaanModalDataGridView
        '
        Me.ModalColumnDaftarPenyertaanModalDataGridView.HeaderText = "Modal  (4)"
        Me.ModalColumnDaftarPenyertaanModalDataGridView.Name = "ModalColumnDaftarPenyertaanModalDataGridView"
        '
        'PersenColumnDaftarPenyertaanModalDataGridView
        '
        Me.PersenColumnDaftarPenyertaanModalDataGridView.HeaderText = "(%) (5)"
        Me.PersenColumnDaftarPenyertaanModalDataGridView.Name = "PersenColumnDaftarPenyertaanModalDataGridView"
        '
        'XtraTabPage10
        '
        Me.XtraTabPage10.Controls.Add(Me.Label44)
        Me.XtraTabPage10.Controls.Add(Me.DataGridView1771Ke2)
        Me.XtraTabPage10.Controls.Add(Me.DataGridView1771)
        Me.XtraTabPage10.Name = "XtraTabPage10"
        Me.XtraTabPage10.Size = New System.Drawing.Size(744, 386)
        Me.XtraTabPage10.Text = "1771"
        '
        'Label44
        '
        Me.Label44.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Label44.Location = New System.Drawing.Point(3, 217)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(188, 14)
        Me.Label44.TabIndex = 56
        Me.Label44.Text = "Nilai NHNHNHNH dihitung dengan"
        '
        'DataGridView1771Ke2
        '
        Me.DataGridView1771Ke2.AllowUserToOrderColumns = True
        Me.DataGridView1771Ke2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1771Ke2.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1771Ke2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1771Ke2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DikurangiDitambahColumnDataGridView1771Ke2, Me.BArisColumnDataGridView1771Ke2, Me.DikaliTarifPPhColumnDataGridView1771Ke2})
        Me.DataGridView1771Ke2.Location = New System.Drawing.Point(3, 234)
        Me.DataGridView1771Ke2.Name = "DataGridView1771Ke2"
        Me.DataGridView1771Ke2.RowHeadersVisible = False
        Me.DataGridView1771Ke2.RowHeadersWidth = 45
        Me.DataGridView1771Ke2.Size = New System.Drawing.Size(737, 149)
        Me.DataGridView1771Ke2.StartFromZero = True
        Me.DataGridView1771Ke2.TabIndex = 55
        '
        'DikurangiDitambahColumnDataGridView1771Ke2
        '
        Me.DikurangiDitambahColumnDataGridView1771Ke2.HeaderText = "Dikurang/Ditambah/Diambil dari/Dibagi"
        Me.DikurangiDitambahColumnDataGridView1771Ke2.Name = "DikurangiDitambahColumnDataGridView1771Ke2"
        '
        'BArisColumnDataGridView1771Ke2
        '
        Me.BArisColumnDataGridView1771Ke2.HeaderText = "Baris"
        Me.BArisColumnDataGridView1771Ke2.Name = "BArisColumnDataGridView1771Ke2"
        '
        'DikaliTarifPPhColumnDataGridView1771Ke2
        '
        Me.DikaliTarifPPhColumnDataGridView1771Ke2.HeaderText = "Dikali Tarif PPh Ps 17"
        Me.DikaliTarifPPhColumnDataGridView1771Ke2.Name = "DikaliTarifPPhColumnDataGridView1771Ke2"
        Me.DikaliTarifPPhColumnDataGridView1771Ke2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DikaliTarifPPhColumnDataGridView1771Ke2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'DataGridView1771
        '
        Me.DataGridView1771.AllowUserToOrderColumns = True
        Me.DataGridView1771.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1771.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1771.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1771.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.KosongColumnDataGridView1771, Me.Kosong2ColumnDataGridView1771, Me.Kosong3ColumnDataGridView1771, Me.NoColumnDataGridView1771, Me.Kosong4ColumnDataGridView1771, Me.CheckBoxKosongColumnDataGridView1771, Me.UraianColumnDataGridView1771, Me.RupiahColumnDataGridView1771})
        Me.DataGridView1771.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView1771.Name = "DataGridView1771"
        Me.DataGridView1771.RowHeadersVisible = False
        Me.DataGridView1771.RowHeadersWidth = 45
        Me.DataGridView1771.Size = New System.Drawing.Size(737, 195)
        Me.DataGridView1771.StartFromZero = True
        Me.DataGridView1771.TabIndex = 53
        '
        'KosongColumnDataGridView1771
        '
        Me.KosongColumnDataGridView1771.HeaderText = ""
        Me.KosongColumnDataGridView1771.Name = "KosongColumnDataGridView1771"
        Me.KosongColumnDataGridView1771.ReadOnly = True
        '
        'Kosong2ColumnDataGridView1771
        '
        Me.Kosong2ColumnDataGridView1771.HeaderText = ""
        Me.Kosong2ColumnDataGridView1771.MaxInputLength = 3
        Me.Kosong2ColumnDataGridView1771.Name = "Kosong2ColumnDataGridView1771"
        '
        'Kosong3ColumnDataGridView1771
        '
        Me.Kosong3ColumnDataGridView1771.HeaderText = ""
        Me.Kosong3ColumnDataGridView1771.Name = "Kosong3ColumnDataGridView1771"
        '
        'NoColumnDataGridView1771
        '
        Me.NoColumnDataGridView1771.HeaderText = "No"
        Me.NoColumnDataGridView1771.MaxInputLength = 3
        Me.NoColumnDataGridView1771.Name = "NoColumnDataGridView1771"
        '
        'Kosong4ColumnDataGridView1771
        '
        Me.Kosong4ColumnDataGridView1771.HeaderText = ""
        Me.Kosong4ColumnDataGridView1771.Name = "Kosong4ColumnDataGridView1771"
        '
        'CheckBoxKosongColumnDataGridView1771
        '
        Me.CheckBoxKosongColumnDataGridView1771.HeaderText = ""
        Me.CheckBoxKosongColumnDataGridView1771.Name = "CheckBoxKosongColumnDataGridView1771"
        '
        'UraianColumnDataGridView1771
        '
        Me.UraianColumnDataGridView1771.HeaderText = "Uraian"
        Me.UraianColumnDataGridView1771.Name = "UraianColumnDataGridView1771"
        '
        'RupiahColumnDataGridView1771
        '
        Me.RupiahColumnDataGridView1771.HeaderText = "(Rupiah)"
        Me.RupiahColumnDataGridView1771.Name = "RupiahColumnDataGridView1771"
        '
        'XtraTabPage11
        '
        Me.XtraTabPage11.Controls.Add(Me.Label49)
        Me.XtraTabPage11.Controls.Add(Me.Label50)
        Me.XtraTabPage11.Controls.Add(Me.Label47)
        Me.XtraTabPage11.Controls.Add(Me.Label48)
        Me.XtraTabPage11.Controls.Add(Me.Label46)
        Me.XtraTabPage11.Controls.Add(Me.PendapatanSebelumPajak2MultiTypeTextBox)
        Me.XtraTabPage11.Controls.Add(Me.PendapatanSebelumPajak1MultiTypeTextBox)
        Me.XtraTabPage11.Controls.Add(Me.PengembalianPenguranganKreditPajakMultiTypeTextBox)
        Me.XtraTabPage11.Controls.Add(Me.JumlahPPhYgTerutangMultiTypeTextBox)
        Me.XtraTabPage11.Controls.Add(Me.PenghasilanKenaPajakMultiTypeTextBox)
        Me.XtraTabPage11.Controls.Add(Me.PPhYgTerutangMultiTypeTextBox)
        Me.XtraTabPage11.Controls.Add(Me.PendapatanSebelumPajak3MultiTypeTextBox)
        Me.XtraTabPage11.Controls.Add(Me.Label45)
        Me.XtraTabPage11.Controls.Add(Me.KompensasiKerugianMultiTypeTextBox)
        Me.XtraTabPage11.Controls.Add(Me.KoreksiFiskalDataGridView)
        Me.XtraTabPage11.Name = "XtraTabPage11"
        Me.XtraTabPage11.Size = New System.Drawing.Size(744, 386)
        Me.XtraTabPage11.Text = "Koreksi Fiskal"
        '
        'Label49
        '
        Me.Label49.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(286, 220)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(137, 13)
        Me.Label49.TabIndex = 62
        Me.Label49.Text = "Pendapatan Sebelum Pajak"
        '
        'Label50
        '
        Me.Label50.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(495, 247)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(108, 13)
        Me.Label50.TabIndex = 61
        Me.Label50.Text = "Kompensasi Kerugian"
        '
        'Label47
        '
        Me.Label47.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(483, 274)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(120, 13)
        Me.Label47.TabIndex = 60
        Me.Label47.Text = "Penghasilan Kena Pajak"
        '
        'Label48
        '
        Me.Label48.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(421, 301)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(182, 13)
        Me.Label48.TabIndex = 59
        Me.Label48.Text = "PPh Yang Terutang (Tarif PPh Ps 17)"
        '
        'Label46
        '
        Me.Label46.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(329, 328)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(274, 13)
        Me.Label46.TabIndex = 58
        Me.Label46.Text = "Pengembalian/Pengurangan Kredit Pajak LN (PPh Ps 24)"
        '
        'PendapatanSebelumPajak2MultiTypeTextBox
        '
        Me.PendapatanSebelumPajak2MultiTypeTextBox.AcceptButton = Nothing
        Me.PendapatanSebelumPajak2MultiTypeTextBox.AllowTextEmpty = False
        Me.PendapatanSebelumPajak2MultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PendapatanSebelumPajak2MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PendapatanSebelumPajak2MultiTypeTextBox.CancelButton = Nothing
        Me.PendapatanSebelumPajak2MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PendapatanSebelumPajak2MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PendapatanSebelumPajak2MultiTypeTextBox.CueText = ""
        Me.PendapatanSebelumPajak2MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PendapatanSebelumPajak2MultiTypeTextBox.DefaultValue = ""
        Me.PendapatanSebelumPajak2MultiTypeTextBox.Enabled = False
        Me.PendapatanSebelumPajak2MultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PendapatanSebelumPajak2MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PendapatanSebelumPajak2MultiTypeTextBox.Location = New System.Drawing.Point(519, 217)
        Me.PendapatanSebelumPajak2MultiTypeTextBox.MaxLength = 100
        Me.PendapatanSebelumPajak2MultiTypeTextBox.MessageBoxTitle = ""
        Me.PendapatanSebelumPajak2MultiTypeTextBox.MustFill = False
        Me.PendapatanSebelumPajak2MultiTypeTextBox.Name = "PendapatanSebelumPajak2MultiTypeTextBox"
        Me.PendapatanSebelumPajak2MultiTypeTextBox.Reformat = True
        Me.PendapatanSebelumPajak2MultiTypeTextBox.ShowErrorProvider = False
        Me.PendapatanSebelumPajak2MultiTypeTextBox.Size = New System.Drawing.Size(84, 21)
        Me.PendapatanSebelumPajak2MultiTypeTextBox.TabIndex = 57
        Me.PendapatanSebelumPajak2MultiTypeTextBox.Text = "0"
        Me.PendapatanSebelumPajak2MultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PendapatanSebelumPajak2MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Angka
        '
        'PendapatanSebelumPajak1MultiTypeTextBox
        '
        Me.PendapatanSebelumPajak1MultiTypeTextBox.AcceptButton = Nothing
        Me.PendapatanSebelumPajak1MultiTypeTextBox.AllowTextEmpty = False
        Me.PendapatanSebelumPajak1MultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PendapatanSebelumPajak1MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PendapatanSebelumPajak1MultiTypeTextBox.CancelButton = Nothing
        Me.PendapatanSebelumPajak1MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PendapatanSebelumPajak1MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PendapatanSebelumPajak1MultiTypeTextBox.CueText = ""
        Me.PendapatanSebelumPajak1MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PendapatanSebelumPajak1MultiTypeTextBox.DefaultValue = ""
        Me.PendapatanSebelumPajak1MultiTypeTextBox.Enabled = False
        Me.PendapatanSebelumPajak1MultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PendapatanSebelumPajak1MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PendapatanSebelumPajak1MultiTypeTextBox.Location = New System.Drawing.Point(429, 217)
        Me.PendapatanSebelumPajak1MultiTypeTextBox.MaxLength = 100
        Me.PendapatanSebelumPajak1MultiTypeTextBox.MessageBoxTitle = ""
        Me.PendapatanSebelumPajak1MultiTypeTextBox.MustFill = False
        Me.PendapatanSebelumPajak1MultiTypeTextBox.Name = "PendapatanSebelumPajak1MultiTypeTextBox"
        Me.PendapatanSebelumPajak1MultiTypeTextBox.Reformat = True
        Me.PendapatanSebelumPajak1MultiTypeTextBox.ShowErrorProvider = False
        Me.PendapatanSebelumPajak1MultiTypeTextBox.Size = New System.Drawing.Size(84, 21)
        Me.PendapatanSebelumPajak1MultiTypeTextBox.TabIndex = 56
        Me.PendapatanSebelumPajak1MultiTypeTextBox.Text = "0"
        Me.PendapatanSebelumPajak1MultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PendapatanSebelumPajak1MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Angka
        '
        'PengembalianPenguranganKreditPajakMultiTypeTextBox
        '
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.AcceptButton = Nothing
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.AllowTextEmpty = False
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.CancelButton = Nothing
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.CueText = ""
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.DefaultValue = ""
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.Location = New System.Drawing.Point(609, 325)
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.MaxLength = 100
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.MessageBoxTitle = ""
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.MustFill = False
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.Name = "PengembalianPenguranganKreditPajakMultiTypeTextBox"
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.Reformat = True
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.ShowErrorProvider = False
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.Size = New System.Drawing.Size(125, 21)
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.TabIndex = 55
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.Text = "0"
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PengembalianPenguranganKreditPajakMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Angka
        '
        'JumlahPPhYgTerutangMultiTypeTextBox
        '
        Me.JumlahPPhYgTerutangMultiTypeTextBox.AcceptButton = Nothing
        Me.JumlahPPhYgTerutangMultiTypeTextBox.AllowTextEmpty = False
        Me.JumlahPPhYgTerutangMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JumlahPPhYgTerutangMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.JumlahPPhYgTerutangMultiTypeTextBox.CancelButton = Nothing
        Me.JumlahPPhYgTerutangMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.JumlahPPhYgTerutangMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.JumlahPPhYgTerutangMultiTypeTextBox.CueText = ""
        Me.JumlahPPhYgTerutangMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.JumlahPPhYgTerutangMultiTypeTextBox.DefaultValue = ""
        Me.JumlahPPhYgTerutangMultiTypeTextBox.Enabled = False
        Me.JumlahPPhYgTerutangMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.JumlahPPhYgTerutangMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.JumlahPPhYgTerutangMultiTypeTextBox.Location = New System.Drawing.Point(609, 352)
        Me.JumlahPPhYgTerutangMultiTypeTextBox.MaxLength = 100
        Me.JumlahPPhYgTerutangMultiTypeTextBox.MessageBoxTitle = ""
        Me.JumlahPPhYgTerutangMultiTypeTextBox.MustFill = False
        Me.JumlahPPhYgTerutangMultiTypeTextBox.Name = "JumlahPPhYgTerutangMultiTypeTextBox"
        Me.JumlahPPhYgTerutangMultiTypeTextBox.Reformat = True
        Me.JumlahPPhYgTerutangMultiTypeTextBox.ShowErrorProvider = False
        Me.JumlahPPhYgTerutangMultiTypeTextBox.Size = New System.Drawing.Size(125, 21)
        Me.JumlahPPhYgTerutangMultiTypeTextBox.TabIndex = 54
        Me.JumlahPPhYgTerutangMultiTypeTextBox.Text = "0"
        Me.JumlahPPhYgTerutangMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.JumlahPPhYgTerutangMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Angka
        '
        'PenghasilanKenaPajakMultiTypeTextBox
        '
        Me.PenghasilanKenaPajakMultiTypeTextBox.AcceptButton = Nothing
        Me.PenghasilanKenaPajakMultiTypeTextBox.AllowTextEmpty = False
        Me.PenghasilanKenaPajakMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PenghasilanKenaPajakMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PenghasilanKenaPajakMultiTypeTextBox.CancelButton = Nothing
        Me.PenghasilanKenaPajakMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PenghasilanKenaPajakMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PenghasilanKenaPajakMultiTypeTextBox.CueText = ""
        Me.PenghasilanKenaPajakMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PenghasilanKenaPajakMultiTypeTextBox.DefaultValue = ""
        Me.PenghasilanKenaPajakMultiTypeTextBox.Enabled = False
        Me.PenghasilanKenaPajakMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PenghasilanKenaPajakMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PenghasilanKenaPajakMultiTypeTextBox.Location = New System.Drawing.Point(609, 271)
        Me.PenghasilanKenaPajakMultiTypeTextBox.MaxLength = 100
        Me.PenghasilanKenaPajakMultiTypeTextBox.MessageBoxTitle = ""
        Me.PenghasilanKenaPajakMultiTypeTextBox.MustFill = False
        Me.PenghasilanKenaPajakMultiTypeTextBox.Name = "PenghasilanKenaPajakMultiTypeTextBox"
    End Sub
End Class
