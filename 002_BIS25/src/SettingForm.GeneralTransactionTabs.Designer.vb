Partial Class SettingForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Me.Label126.Text = "License Manager IP"
        Me.ImageCompressionPercentNumericUpDown.Location = New System.Drawing.Point(595, 407)
        Me.ImageCompressionPercentNumericUpDown.Name = "ImageCompressionPercentNumericUpDown"
        Me.ImageCompressionPercentNumericUpDown.Size = New System.Drawing.Size(93, 21)
        Me.ImageCompressionPercentNumericUpDown.TabIndex = 21
        Me.ImageCompressionPercentNumericUpDown.Value = New Decimal(New Integer() {80, 0, 0, 0})
        Me.LicenseManagerIPTextBox.Location = New System.Drawing.Point(249, 462)
        Me.LicenseManagerIPTextBox.Name = "LicenseManagerIPTextBox"
        Me.LicenseManagerIPTextBox.Size = New System.Drawing.Size(174, 21)
        Me.LicenseManagerIPTextBox.TabIndex = 23
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(457, 409)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(130, 13)
        Me.Label15.TabIndex = 151
        Me.Label15.Text = "Persen Compress Gambar"
        Me.GroupBox4.Controls.Add(Me.OnlineRadioButton)
        Me.GroupBox4.Controls.Add(Me.LocalRadioButton)
        Me.GroupBox4.Controls.Add(Me.IsDefaultImageCheckBox)
        Me.GroupBox4.Controls.Add(Me.ImageTextBox)
        Me.GroupBox4.Controls.Add(Me.ImageButton)
        Me.GroupBox4.Controls.Add(Me.ImageURLTextBox)
        Me.GroupBox4.Controls.Add(Me.Label148)
        Me.GroupBox4.Controls.Add(Me.Label151)
        Me.GroupBox4.Controls.Add(Me.UploadImageURLTextBox)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 201)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(951, 84)
        Me.GroupBox4.TabIndex = 149
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Lokasi Gambar"
        Me.OnlineRadioButton.AutoSize = True
        Me.OnlineRadioButton.Location = New System.Drawing.Point(14, 46)
        Me.OnlineRadioButton.Name = "OnlineRadioButton"
        Me.OnlineRadioButton.Size = New System.Drawing.Size(55, 17)
        Me.OnlineRadioButton.TabIndex = 12
        Me.OnlineRadioButton.Text = "Online"
        Me.OnlineRadioButton.UseVisualStyleBackColor = True
        Me.LocalRadioButton.AutoSize = True
        Me.LocalRadioButton.Checked = True
        Me.LocalRadioButton.Location = New System.Drawing.Point(15, 18)
        Me.LocalRadioButton.Name = "LocalRadioButton"
        Me.LocalRadioButton.Size = New System.Drawing.Size(49, 17)
        Me.LocalRadioButton.TabIndex = 8
        Me.LocalRadioButton.TabStop = True
        Me.LocalRadioButton.Text = "Local"
        Me.LocalRadioButton.UseVisualStyleBackColor = True
        Me.IsDefaultImageCheckBox.AutoSize = True
        Me.IsDefaultImageCheckBox.Location = New System.Drawing.Point(248, 20)
        Me.IsDefaultImageCheckBox.Name = "IsDefaultImageCheckBox"
        Me.IsDefaultImageCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.IsDefaultImageCheckBox.TabIndex = 9
        Me.IsDefaultImageCheckBox.UseVisualStyleBackColor = True
        Me.ImageTextBox.Location = New System.Drawing.Point(265, 17)
        Me.ImageTextBox.Name = "ImageTextBox"
        Me.ImageTextBox.Size = New System.Drawing.Size(271, 21)
        Me.ImageTextBox.TabIndex = 10
        Me.ImageButton.Location = New System.Drawing.Point(539, 15)
        Me.ImageButton.Name = "ImageButton"
        Me.ImageButton.Size = New System.Drawing.Size(38, 23)
        Me.ImageButton.TabIndex = 11
        Me.ImageButton.Text = "..."
        Me.ImageButton.UseVisualStyleBackColor = True
        Me.ImageURLTextBox.Location = New System.Drawing.Point(265, 46)
        Me.ImageURLTextBox.Name = "ImageURLTextBox"
        Me.ImageURLTextBox.Size = New System.Drawing.Size(271, 21)
        Me.ImageURLTextBox.TabIndex = 13
        Me.Label148.AutoSize = True
        Me.Label148.Location = New System.Drawing.Point(194, 49)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(52, 13)
        Me.Label148.TabIndex = 132
        Me.Label148.Text = "Load URL"
        Me.Label151.AutoSize = True
        Me.Label151.Location = New System.Drawing.Point(549, 50)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(62, 13)
        Me.Label151.TabIndex = 132
        Me.Label151.Text = "Upload URL"
        Me.UploadImageURLTextBox.Location = New System.Drawing.Point(617, 47)
        Me.UploadImageURLTextBox.Name = "UploadImageURLTextBox"
        Me.UploadImageURLTextBox.Size = New System.Drawing.Size(288, 21)
        Me.UploadImageURLTextBox.TabIndex = 14
        Me.GroupBox3.Controls.Add(Me.Label149)
        Me.GroupBox3.Controls.Add(Me.ChatAddressTextBox)
        Me.GroupBox3.Controls.Add(Me.ChatPortTextBox)
        Me.GroupBox3.Controls.Add(Me.Label150)
        Me.GroupBox3.Location = New System.Drawing.Point(595, 291)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(287, 100)
        Me.GroupBox3.TabIndex = 148
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Chat Server"
        Me.Label149.AutoSize = True
        Me.Label149.Location = New System.Drawing.Point(6, 30)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(46, 13)
        Me.Label149.TabIndex = 132
        Me.Label149.Text = "Address"
        Me.ChatAddressTextBox.Location = New System.Drawing.Point(92, 27)
        Me.ChatAddressTextBox.Name = "ChatAddressTextBox"
        Me.ChatAddressTextBox.Size = New System.Drawing.Size(174, 21)
        Me.ChatAddressTextBox.TabIndex = 24
        Me.ChatPortTextBox.Location = New System.Drawing.Point(92, 56)
        Me.ChatPortTextBox.Name = "ChatPortTextBox"
        Me.ChatPortTextBox.Size = New System.Drawing.Size(63, 21)
        Me.ChatPortTextBox.TabIndex = 25
        Me.Label150.AutoSize = True
        Me.Label150.Location = New System.Drawing.Point(6, 59)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(27, 13)
        Me.Label150.TabIndex = 132
        Me.Label150.Text = "Port"
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Theme"
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 98)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 47
        Me.Label5.Text = "Font"
        Me.IsDefaultReportCheckBox.AutoSize = True
        Me.IsDefaultReportCheckBox.Location = New System.Drawing.Point(249, 178)
        Me.IsDefaultReportCheckBox.Name = "IsDefaultReportCheckBox"
        Me.IsDefaultReportCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.IsDefaultReportCheckBox.TabIndex = 5
        Me.IsDefaultReportCheckBox.UseVisualStyleBackColor = True
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 39)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 13)
        Me.Label6.TabIndex = 48
        Me.Label6.Text = "Empty Text"
        Me.ReceivingModelComboBox.DisplayMember = "1"
        Me.ReceivingModelComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReceivingModelComboBox.FormattingEnabled = True
        Me.ReceivingModelComboBox.Items.AddRange(New Object() {"Model 1", "Model 2"})
        Me.ReceivingModelComboBox.Location = New System.Drawing.Point(248, 406)
        Me.ReceivingModelComboBox.Name = "ReceivingModelComboBox"
        Me.ReceivingModelComboBox.Size = New System.Drawing.Size(172, 21)
        Me.ReceivingModelComboBox.TabIndex = 20
        Me.ThemeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ThemeComboBox.FormattingEnabled = True
        Me.ThemeComboBox.Location = New System.Drawing.Point(249, 7)
        Me.ThemeComboBox.Name = "ThemeComboBox"
        Me.ThemeComboBox.Size = New System.Drawing.Size(172, 21)
        Me.ThemeComboBox.TabIndex = 0
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(15, 409)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(84, 13)
        Me.Label56.TabIndex = 145
        Me.Label56.Text = "Receiving Model"
        Me.BrowseButton.Location = New System.Drawing.Point(248, 94)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(172, 23)
        Me.BrowseButton.TabIndex = 3
        Me.BrowseButton.Text = "&Ubah"
        Me.BrowseButton.UseVisualStyleBackColor = True
        Me.PeriodeDashboardComboBox.DisplayMember = "1"
        Me.PeriodeDashboardComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PeriodeDashboardComboBox.FormattingEnabled = True
        Me.PeriodeDashboardComboBox.Items.AddRange(New Object() {"Tidak ada", "Tahun", "Bulan", "Periode"})
        Me.PeriodeDashboardComboBox.Location = New System.Drawing.Point(248, 433)
        Me.PeriodeDashboardComboBox.Name = "PeriodeDashboardComboBox"
        Me.PeriodeDashboardComboBox.Size = New System.Drawing.Size(172, 21)
        Me.PeriodeDashboardComboBox.TabIndex = 22
        Me.ShippingModelComboBox.DisplayMember = "1"
        Me.ShippingModelComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ShippingModelComboBox.FormattingEnabled = True
        Me.ShippingModelComboBox.Items.AddRange(New Object() {"Model 1", "Model 2"})
        Me.ShippingModelComboBox.Location = New System.Drawing.Point(250, 377)
        Me.ShippingModelComboBox.Name = "ShippingModelComboBox"
        Me.ShippingModelComboBox.Size = New System.Drawing.Size(172, 21)
        Me.ShippingModelComboBox.TabIndex = 19
        Me.Label152.AutoSize = True
        Me.Label152.Location = New System.Drawing.Point(17, 436)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(98, 13)
        Me.Label152.TabIndex = 143
        Me.Label152.Text = "Periode Dashboard"
        Me.PressEnterToSearchCheckBox.AutoSize = True
        Me.PressEnterToSearchCheckBox.Location = New System.Drawing.Point(18, 514)
        Me.PressEnterToSearchCheckBox.Name = "PressEnterToSearchCheckBox"
        Me.PressEnterToSearchCheckBox.Size = New System.Drawing.Size(160, 17)
        Me.PressEnterToSearchCheckBox.TabIndex = 28
        Me.PressEnterToSearchCheckBox.Text = "Tekan ENTER untuk mencari"
        Me.PressEnterToSearchCheckBox.UseVisualStyleBackColor = True
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(16, 380)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(78, 13)
        Me.Label55.TabIndex = 143
        Me.Label55.Text = "Shipping Model"
        Me.RefreshWhenQuickFilterCheckBox.AutoSize = True
        Me.RefreshWhenQuickFilterCheckBox.Location = New System.Drawing.Point(19, 537)
        Me.RefreshWhenQuickFilterCheckBox.Name = "RefreshWhenQuickFilterCheckBox"
        Me.RefreshWhenQuickFilterCheckBox.Size = New System.Drawing.Size(140, 17)
        Me.RefreshWhenQuickFilterCheckBox.TabIndex = 30
        Me.RefreshWhenQuickFilterCheckBox.Text = "Refresh pada saat filter"
        Me.RefreshWhenQuickFilterCheckBox.UseVisualStyleBackColor = True
        Me.AutoSignInCheckBox.AutoSize = True
        Me.AutoSignInCheckBox.Location = New System.Drawing.Point(245, 489)
        Me.AutoSignInCheckBox.Name = "AutoSignInCheckBox"
        Me.AutoSignInCheckBox.Size = New System.Drawing.Size(155, 17)
        Me.AutoSignInCheckBox.TabIndex = 27
        Me.AutoSignInCheckBox.Text = "Auto Sign In To Messenger"
        Me.AutoSignInCheckBox.UseVisualStyleBackColor = True
        Me.TransparancyTrackBar.LargeChange = 1
        Me.TransparancyTrackBar.Location = New System.Drawing.Point(247, 123)
        Me.TransparancyTrackBar.Maximum = 100
        Me.TransparancyTrackBar.Name = "TransparancyTrackBar"
        Me.TransparancyTrackBar.Size = New System.Drawing.Size(172, 45)
        Me.TransparancyTrackBar.TabIndex = 4
        Me.PopUpFormCheckBox.AutoSize = True
        Me.PopUpFormCheckBox.Location = New System.Drawing.Point(244, 514)
        Me.PopUpFormCheckBox.Name = "PopUpFormCheckBox"
        Me.PopUpFormCheckBox.Size = New System.Drawing.Size(87, 17)
        Me.PopUpFormCheckBox.TabIndex = 29
        Me.PopUpFormCheckBox.Text = "Form Pop Up"
        Me.PopUpFormCheckBox.UseVisualStyleBackColor = True
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 133)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = "Transparansi"
        Me.PrinterComboBox.FormattingEnabled = True
        Me.PrinterComboBox.Location = New System.Drawing.Point(270, 320)
        Me.PrinterComboBox.Name = "PrinterComboBox"
        Me.PrinterComboBox.Size = New System.Drawing.Size(151, 21)
        Me.PrinterComboBox.TabIndex = 17
        Me.TransparancyLabel.AutoSize = True
        Me.TransparancyLabel.Location = New System.Drawing.Point(425, 133)
        Me.TransparancyLabel.Name = "TransparancyLabel"
        Me.TransparancyLabel.Size = New System.Drawing.Size(0, 13)
        Me.TransparancyLabel.TabIndex = 102
        Me.IsDefaultPrinterCheckBox.AutoSize = True
        Me.IsDefaultPrinterCheckBox.Location = New System.Drawing.Point(251, 324)
        Me.IsDefaultPrinterCheckBox.Name = "IsDefaultPrinterCheckBox"
        Me.IsDefaultPrinterCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.IsDefaultPrinterCheckBox.TabIndex = 16
        Me.IsDefaultPrinterCheckBox.UseVisualStyleBackColor = True
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(14, 177)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(78, 13)
        Me.Label11.TabIndex = 103
        Me.Label11.Text = "Lokasi Laporan"
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(18, 350)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(52, 13)
        Me.Label53.TabIndex = 132
        Me.Label53.Text = "Reminder"
        Me.BrowsePathButton.Location = New System.Drawing.Point(542, 173)
        Me.BrowsePathButton.Name = "BrowsePathButton"
        Me.BrowsePathButton.Size = New System.Drawing.Size(38, 23)
        Me.BrowsePathButton.TabIndex = 7
        Me.BrowsePathButton.Text = "..."
        Me.BrowsePathButton.UseVisualStyleBackColor = True
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(324, 351)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(26, 13)
        Me.Label54.TabIndex = 132
        Me.Label54.Text = "Hari"
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(17, 323)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(39, 13)
        Me.Label48.TabIndex = 132
        Me.Label48.Text = "Printer"
        Me.ReminderDayTextBox.Location = New System.Drawing.Point(250, 347)
        Me.ReminderDayTextBox.Name = "ReminderDayTextBox"
        Me.ReminderDayTextBox.Size = New System.Drawing.Size(68, 21)
        Me.ReminderDayTextBox.TabIndex = 18
        Me.ToolbarCheckBox.AutoSize = True
        Me.ToolbarCheckBox.Location = New System.Drawing.Point(19, 489)
        Me.ToolbarCheckBox.Name = "ToolbarCheckBox"
        Me.ToolbarCheckBox.Size = New System.Drawing.Size(62, 17)
        Me.ToolbarCheckBox.TabIndex = 26
        Me.ToolbarCheckBox.Text = "Toolbar"
        Me.ToolbarCheckBox.UseVisualStyleBackColor = True
        Me.DatabaseTextBox.Location = New System.Drawing.Point(248, 291)
        Me.DatabaseTextBox.Name = "DatabaseTextBox"
        Me.DatabaseTextBox.Size = New System.Drawing.Size(172, 21)
        Me.DatabaseTextBox.TabIndex = 15
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 125
        Me.Label3.Text = "Cue Text"
        Me.ServerNameTextBox.Location = New System.Drawing.Point(248, 264)
        Me.ServerNameTextBox.Name = "ServerNameTextBox"
        Me.ServerNameTextBox.Size = New System.Drawing.Size(172, 21)
        Me.ServerNameTextBox.TabIndex = 9
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(14, 267)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(107, 13)
        Me.Label9.TabIndex = 127
        Me.Label9.Text = "Default Server Name"
        Me.CueTextBox.Location = New System.Drawing.Point(248, 65)
        Me.CueTextBox.Name = "CueTextBox"
        Me.CueTextBox.Size = New System.Drawing.Size(172, 21)
        Me.CueTextBox.TabIndex = 2
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 294)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 13)
        Me.Label7.TabIndex = 129
        Me.Label7.Text = "Default Database"
        Me.EmptyTextBox.Location = New System.Drawing.Point(249, 36)
        Me.EmptyTextBox.Name = "EmptyTextBox"
        Me.EmptyTextBox.Size = New System.Drawing.Size(172, 21)
        Me.EmptyTextBox.TabIndex = 1
        Me.ReportPathTextBox.Location = New System.Drawing.Point(268, 174)
        Me.ReportPathTextBox.Name = "ReportPathTextBox"
        Me.ReportPathTextBox.Size = New System.Drawing.Size(271, 21)
        Me.ReportPathTextBox.TabIndex = 6
        Me.XtraTabPage3.Controls.Add(Me.Panel5)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Size = New System.Drawing.Size(1008, 620)
        Me.XtraTabPage3.Text = "Transaksi"
        Me.Panel5.AutoScroll = True
        Me.Panel5.Controls.Add(Me.Label58)
        Me.Panel5.Controls.Add(Me.Label107)
        Me.Panel5.Controls.Add(Me.COGSComboBox)
        Me.Panel5.Controls.Add(Me.Label108)
        Me.Panel5.Controls.Add(Me.Label59)
        Me.Panel5.Controls.Add(Me.Label109)
        Me.Panel5.Controls.Add(Me.PerhitunganComboBox)
        Me.Panel5.Controls.Add(Me.Label110)
        Me.Panel5.Controls.Add(Me.Label60)
        Me.Panel5.Controls.Add(Me.Label111)
        Me.Panel5.Controls.Add(Me.YesRadioButton)
        Me.Panel5.Controls.Add(Me.SupplierDPFormatNoTextBox)
        Me.Panel5.Controls.Add(Me.NoRadioButton)
        Me.Panel5.Controls.Add(Me.SupplierPaymentFormatNoTextBox)
        Me.Panel5.Controls.Add(Me.Label61)
        Me.Panel5.Controls.Add(Me.ReceivingFormatNoTextBox)
        Me.Panel5.Controls.Add(Me.SalesNoFormatTextBox)
        Me.Panel5.Controls.Add(Me.ReceivedItemFormatNoTextBox)
        Me.Panel5.Controls.Add(Me.Label120)
        Me.Panel5.Controls.Add(Me.PurchaseOrderFormatNoTextBox)
        Me.Panel5.Controls.Add(Me.TicketNoFormatTextBox)
        Me.Panel5.Controls.Add(Me.PurchaseQuotationFormatNoTextBox)
        Me.Panel5.Controls.Add(Me.Label121)
        Me.Panel5.Controls.Add(Me.Label112)
        Me.Panel5.Controls.Add(Me.ServiceWorkOrderFormatTextBox)
        Me.Panel5.Controls.Add(Me.PurchaseReturnFormatNoTextBox)
        Me.Panel5.Controls.Add(Me.Label62)
        Me.Panel5.Controls.Add(Me.Label113)
        Me.Panel5.Controls.Add(Me.Label63)
        Me.Panel5.Controls.Add(Me.PurchaseNoFormatTextBox)
        Me.Panel5.Controls.Add(Me.SalesReturnNoFormatTextBox)
        Me.Panel5.Controls.Add(Me.Label114)
        Me.Panel5.Controls.Add(Me.Label64)
        Me.Panel5.Controls.Add(Me.FormulaEditorKolektorButton)
        Me.Panel5.Controls.Add(Me.SalesQuotationNoFormatTextBox)
        Me.Panel5.Controls.Add(Me.SalesmanORFormulaEditorButton)
        Me.Panel5.Controls.Add(Me.SalesOrderNoFormatTextBox)
        Me.Panel5.Controls.Add(Me.FormulaEditorSalesmanButton)
        Me.Panel5.Controls.Add(Me.DeliveryOrderNoFormatTextBox)
        Me.Panel5.Controls.Add(Me.FormulaEditorDiscButton)
        Me.Panel5.Controls.Add(Me.ShippingNoFormatTextBox)
        Me.Panel5.Controls.Add(Me.KolektorKomisiMultiTypeTextBox)
        Me.Panel5.Controls.Add(Me.CustomerPaymentNoFormatTextBox)
        Me.Panel5.Controls.Add(Me.Label74)
        Me.Panel5.Controls.Add(Me.CustomerDownPaymentNoFormatTextBox)
        Me.Panel5.Controls.Add(Me.DefaultSalesmanORFormulaMultiTypeTextBox)
        Me.Panel5.Controls.Add(Me.Label65)
        Me.Panel5.Controls.Add(Me.SalesmanKomisiMultiTypeTextBox)
        Me.Panel5.Controls.Add(Me.Label66)
        Me.Panel5.Controls.Add(Me.Label119)
        Me.Panel5.Controls.Add(Me.Label67)
        Me.Panel5.Controls.Add(Me.Label73)
        Me.Panel5.Controls.Add(Me.Label68)
        Me.Panel5.Controls.Add(Me.DiscFormulaMultiTypeTextBox)
        Me.Panel5.Controls.Add(Me.Label69)
        Me.Panel5.Controls.Add(Me.Label72)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1008, 620)
        Me.Panel5.TabIndex = 0
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(18, 9)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(43, 13)
        Me.Label58.TabIndex = 52
        Me.Label58.Text = "Metode"
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(18, 527)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(124, 13)
        Me.Label107.TabIndex = 180
        Me.Label107.Text = "Format No DP Pembelian"
        Me.COGSComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.COGSComboBox.FormattingEnabled = True
        Me.COGSComboBox.Items.AddRange(New Object() {"FIFO", "LIFO", "AVERAGE"})
        Me.COGSComboBox.Location = New System.Drawing.Point(252, 6)
        Me.COGSComboBox.Name = "COGSComboBox"
        Me.COGSComboBox.Size = New System.Drawing.Size(172, 21)
        Me.COGSComboBox.TabIndex = 0
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(18, 498)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(120, 13)
        Me.Label108.TabIndex = 179
        Me.Label108.Text = "Format No Pembayaran"
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(18, 38)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(65, 13)
        Me.Label59.TabIndex = 54
        Me.Label59.Text = "Perhitungan"
        Me.Label109.AutoSize = True
        Me.Label109.Location = New System.Drawing.Point(18, 469)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(106, 13)
        Me.Label109.TabIndex = 178
        Me.Label109.Text = "Format No Receiving"
        Me.PerhitunganComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PerhitunganComboBox.FormattingEnabled = True
        Me.PerhitunganComboBox.Items.AddRange(New Object() {"Periodik", "Perpetual"})
        Me.PerhitunganComboBox.Location = New System.Drawing.Point(252, 35)
        Me.PerhitunganComboBox.Name = "PerhitunganComboBox"
        Me.PerhitunganComboBox.Size = New System.Drawing.Size(172, 21)
        Me.PerhitunganComboBox.TabIndex = 1
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(18, 440)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(123, 13)
        Me.Label110.TabIndex = 177
        Me.Label110.Text = "Format No Receive Item"
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(18, 66)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(97, 13)
        Me.Label60.TabIndex = 55
        Me.Label60.Text = "Prioritas Pembelian"
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(18, 411)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(135, 13)
        Me.Label111.TabIndex = 176
        Me.Label111.Text = "Format No Purchase Order"
        Me.YesRadioButton.AutoSize = True
        Me.YesRadioButton.Checked = True
        Me.YesRadioButton.Location = New System.Drawing.Point(251, 64)
        Me.YesRadioButton.Name = "YesRadioButton"
        Me.YesRadioButton.Size = New System.Drawing.Size(37, 17)
        Me.YesRadioButton.TabIndex = 2
        Me.YesRadioButton.TabStop = True
        Me.YesRadioButton.Text = "Ya"
        Me.YesRadioButton.UseVisualStyleBackColor = True
        Me.SupplierDPFormatNoTextBox.Location = New System.Drawing.Point(251, 524)
        Me.SupplierDPFormatNoTextBox.Name = "SupplierDPFormatNoTextBox"
        Me.SupplierDPFormatNoTextBox.Size = New System.Drawing.Size(172, 21)
        Me.SupplierDPFormatNoTextBox.TabIndex = 19
        Me.NoRadioButton.AutoSize = True
        Me.NoRadioButton.Location = New System.Drawing.Point(304, 64)
        Me.NoRadioButton.Name = "NoRadioButton"
        Me.NoRadioButton.Size = New System.Drawing.Size(50, 17)
        Me.NoRadioButton.TabIndex = 3
        Me.NoRadioButton.Text = "Tidak"
        Me.NoRadioButton.UseVisualStyleBackColor = True
        Me.SupplierPaymentFormatNoTextBox.Location = New System.Drawing.Point(252, 495)
        Me.SupplierPaymentFormatNoTextBox.Name = "SupplierPaymentFormatNoTextBox"
        Me.SupplierPaymentFormatNoTextBox.Size = New System.Drawing.Size(172, 21)
        Me.SupplierPaymentFormatNoTextBox.TabIndex = 18
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(18, 92)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(107, 13)
        Me.Label61.TabIndex = 59
        Me.Label61.Text = "Format No Penjualan"
        Me.ReceivingFormatNoTextBox.Location = New System.Drawing.Point(252, 466)
        Me.ReceivingFormatNoTextBox.Name = "ReceivingFormatNoTextBox"
        Me.ReceivingFormatNoTextBox.Size = New System.Drawing.Size(172, 21)
        Me.ReceivingFormatNoTextBox.TabIndex = 17
        Me.SalesNoFormatTextBox.Location = New System.Drawing.Point(251, 89)
        Me.SalesNoFormatTextBox.Name = "SalesNoFormatTextBox"
        Me.SalesNoFormatTextBox.Size = New System.Drawing.Size(172, 21)
        Me.SalesNoFormatTextBox.TabIndex = 4
        Me.ReceivedItemFormatNoTextBox.Location = New System.Drawing.Point(252, 437)
        Me.ReceivedItemFormatNoTextBox.Name = "ReceivedItemFormatNoTextBox"
        Me.ReceivedItemFormatNoTextBox.Size = New System.Drawing.Size(172, 21)
        Me.ReceivedItemFormatNoTextBox.TabIndex = 16
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(19, 556)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(88, 13)
        Me.Label120.TabIndex = 59
        Me.Label120.Text = "Format No Ticket"
        Me.PurchaseOrderFormatNoTextBox.Location = New System.Drawing.Point(251, 408)
        Me.PurchaseOrderFormatNoTextBox.Name = "PurchaseOrderFormatNoTextBox"
        Me.PurchaseOrderFormatNoTextBox.Size = New System.Drawing.Size(172, 21)
        Me.PurchaseOrderFormatNoTextBox.TabIndex = 15
        Me.TicketNoFormatTextBox.Location = New System.Drawing.Point(252, 553)
        Me.TicketNoFormatTextBox.Name = "TicketNoFormatTextBox"
        Me.TicketNoFormatTextBox.Size = New System.Drawing.Size(172, 21)
        Me.TicketNoFormatTextBox.TabIndex = 20
        Me.PurchaseQuotationFormatNoTextBox.Location = New System.Drawing.Point(251, 379)
        Me.PurchaseQuotationFormatNoTextBox.Name = "PurchaseQuotationFormatNoTextBox"
        Me.PurchaseQuotationFormatNoTextBox.Size = New System.Drawing.Size(172, 21)
        Me.PurchaseQuotationFormatNoTextBox.TabIndex = 14
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(19, 585)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(148, 13)
        Me.Label121.TabIndex = 59
        Me.Label121.Text = "Format No ServiceWorkOrder"
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(18, 382)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(155, 13)
        Me.Label112.TabIndex = 175
        Me.Label112.Text = "Format No Purchase Quotation"
        Me.ServiceWorkOrderFormatTextBox.Location = New System.Drawing.Point(252, 582)
        Me.ServiceWorkOrderFormatTextBox.Name = "ServiceWorkOrderFormatTextBox"
        Me.ServiceWorkOrderFormatTextBox.Size = New System.Drawing.Size(172, 21)
        Me.ServiceWorkOrderFormatTextBox.TabIndex = 21
        Me.PurchaseReturnFormatNoTextBox.Location = New System.Drawing.Point(251, 350)
        Me.PurchaseReturnFormatNoTextBox.Name = "PurchaseReturnFormatNoTextBox"
        Me.PurchaseReturnFormatNoTextBox.Size = New System.Drawing.Size(172, 21)
        Me.PurchaseReturnFormatNoTextBox.TabIndex = 13
        Me.Label62.Location = New System.Drawing.Point(18, 734)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(608, 38)
        Me.Label62.TabIndex = 60
        Me.Label62.Text = "Untuk No Format Gunakan @### Untuk Penomoran Angka (# = Digit), @code=User Initial" & _
    " Code, #yy-mm (Untuk tanggal)"
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(18, 353)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(106, 13)
        Me.Label113.TabIndex = 174
        Me.Label113.Text = "Format No Retur Beli"
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(18, 121)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(109, 13)
        Me.Label63.TabIndex = 61
        Me.Label63.Text = "Format No Retur Jual"
        Me.PurchaseNoFormatTextBox.Location = New System.Drawing.Point(251, 321)
        Me.PurchaseNoFormatTextBox.Name = "PurchaseNoFormatTextBox"
        Me.PurchaseNoFormatTextBox.Size = New System.Drawing.Size(172, 21)
        Me.PurchaseNoFormatTextBox.TabIndex = 12
        Me.SalesReturnNoFormatTextBox.Location = New System.Drawing.Point(251, 118)
        Me.SalesReturnNoFormatTextBox.Name = "SalesReturnNoFormatTextBox"
        Me.SalesReturnNoFormatTextBox.Size = New System.Drawing.Size(172, 21)
        Me.SalesReturnNoFormatTextBox.TabIndex = 5
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(18, 324)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(108, 13)
        Me.Label114.TabIndex = 173
        Me.Label114.Text = "Format No Pembelian"
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(18, 150)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(136, 13)
        Me.Label64.TabIndex = 63
        Me.Label64.Text = "Format No Sales Quotation"
        Me.FormulaEditorKolektorButton.Location = New System.Drawing.Point(430, 668)
        Me.FormulaEditorKolektorButton.Name = "FormulaEditorKolektorButton"
        Me.FormulaEditorKolektorButton.Size = New System.Drawing.Size(75, 23)
        Me.FormulaEditorKolektorButton.TabIndex = 27
        Me.FormulaEditorKolektorButton.Text = "Buka Editor"
        Me.FormulaEditorKolektorButton.UseVisualStyleBackColor = True
        Me.SalesQuotationNoFormatTextBox.Location = New System.Drawing.Point(251, 147)
        Me.SalesQuotationNoFormatTextBox.Name = "SalesQuotationNoFormatTextBox"
        Me.SalesQuotationNoFormatTextBox.Size = New System.Drawing.Size(172, 21)
        Me.SalesQuotationNoFormatTextBox.TabIndex = 6
        Me.SalesmanORFormulaEditorButton.Location = New System.Drawing.Point(430, 697)
        Me.SalesmanORFormulaEditorButton.Name = "SalesmanORFormulaEditorButton"
        Me.SalesmanORFormulaEditorButton.Size = New System.Drawing.Size(75, 23)
        Me.SalesmanORFormulaEditorButton.TabIndex = 29
        Me.SalesmanORFormulaEditorButton.Text = "Buka Editor"
        Me.SalesmanORFormulaEditorButton.UseVisualStyleBackColor = True
        Me.SalesOrderNoFormatTextBox.Location = New System.Drawing.Point(251, 176)
        Me.SalesOrderNoFormatTextBox.Name = "SalesOrderNoFormatTextBox"
        Me.SalesOrderNoFormatTextBox.Size = New System.Drawing.Size(172, 21)
        Me.SalesOrderNoFormatTextBox.TabIndex = 7
        Me.FormulaEditorSalesmanButton.Location = New System.Drawing.Point(430, 639)
        Me.FormulaEditorSalesmanButton.Name = "FormulaEditorSalesmanButton"
        Me.FormulaEditorSalesmanButton.Size = New System.Drawing.Size(75, 23)
        Me.FormulaEditorSalesmanButton.TabIndex = 25
        Me.FormulaEditorSalesmanButton.Text = "Buka Editor"
        Me.FormulaEditorSalesmanButton.UseVisualStyleBackColor = True
        Me.DeliveryOrderNoFormatTextBox.Location = New System.Drawing.Point(252, 205)
        Me.DeliveryOrderNoFormatTextBox.Name = "DeliveryOrderNoFormatTextBox"
        Me.DeliveryOrderNoFormatTextBox.Size = New System.Drawing.Size(172, 21)
        Me.DeliveryOrderNoFormatTextBox.TabIndex = 8
        Me.FormulaEditorDiscButton.Location = New System.Drawing.Point(430, 610)
        Me.FormulaEditorDiscButton.Name = "FormulaEditorDiscButton"
        Me.FormulaEditorDiscButton.Size = New System.Drawing.Size(75, 23)
        Me.FormulaEditorDiscButton.TabIndex = 23
        Me.FormulaEditorDiscButton.Text = "Buka Editor"
        Me.FormulaEditorDiscButton.UseVisualStyleBackColor = True
        Me.ShippingNoFormatTextBox.Location = New System.Drawing.Point(252, 234)
        Me.ShippingNoFormatTextBox.Name = "ShippingNoFormatTextBox"
        Me.ShippingNoFormatTextBox.Size = New System.Drawing.Size(172, 21)
        Me.ShippingNoFormatTextBox.TabIndex = 9
        Me.KolektorKomisiMultiTypeTextBox.AcceptButton = Nothing
        Me.KolektorKomisiMultiTypeTextBox.AllowTextEmpty = False
        Me.KolektorKomisiMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.KolektorKomisiMultiTypeTextBox.CancelButton = Nothing
        Me.KolektorKomisiMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.KolektorKomisiMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.KolektorKomisiMultiTypeTextBox.CueText = ""
        Me.KolektorKomisiMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.KolektorKomisiMultiTypeTextBox.DefaultValue = ""
        Me.KolektorKomisiMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.KolektorKomisiMultiTypeTextBox.FormatOnLostFocus = True
        Me.KolektorKomisiMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.KolektorKomisiMultiTypeTextBox.Location = New System.Drawing.Point(252, 668)
        Me.KolektorKomisiMultiTypeTextBox.MessageBoxTitle = ""
        Me.KolektorKomisiMultiTypeTextBox.MustFill = False
        Me.KolektorKomisiMultiTypeTextBox.Name = "KolektorKomisiMultiTypeTextBox"
        Me.KolektorKomisiMultiTypeTextBox.ReadOnly = True
        Me.KolektorKomisiMultiTypeTextBox.Reformat = True
        Me.KolektorKomisiMultiTypeTextBox.ShowErrorProvider = False
        Me.KolektorKomisiMultiTypeTextBox.Size = New System.Drawing.Size(172, 21)
        Me.KolektorKomisiMultiTypeTextBox.TabIndex = 26
        Me.KolektorKomisiMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Anything
        Me.CustomerPaymentNoFormatTextBox.Location = New System.Drawing.Point(252, 263)
        Me.CustomerPaymentNoFormatTextBox.Name = "CustomerPaymentNoFormatTextBox"
        Me.CustomerPaymentNoFormatTextBox.Size = New System.Drawing.Size(172, 21)
        Me.CustomerPaymentNoFormatTextBox.TabIndex = 10
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(18, 671)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(157, 13)
        Me.Label74.TabIndex = 164
        Me.Label74.Text = "Default Komisi Kolektor Formula"
        Me.CustomerDownPaymentNoFormatTextBox.Location = New System.Drawing.Point(251, 292)
        Me.CustomerDownPaymentNoFormatTextBox.Name = "CustomerDownPaymentNoFormatTextBox"
        Me.CustomerDownPaymentNoFormatTextBox.Size = New System.Drawing.Size(172, 21)
        Me.CustomerDownPaymentNoFormatTextBox.TabIndex = 11
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.AcceptButton = Nothing
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.AllowTextEmpty = False
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.CancelButton = Nothing
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.CueText = ""
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.DefaultValue = ""
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.FormatOnLostFocus = True
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.Location = New System.Drawing.Point(252, 697)
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.MessageBoxTitle = ""
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.MustFill = False
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.Name = "DefaultSalesmanORFormulaMultiTypeTextBox"
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.ReadOnly = True
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.Reformat = True
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.ShowErrorProvider = False
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.Size = New System.Drawing.Size(172, 21)
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.TabIndex = 28
        Me.DefaultSalesmanORFormulaMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Anything
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(18, 179)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(116, 13)
        Me.Label65.TabIndex = 70
        Me.Label65.Text = "Format No Sales Order"
        Me.SalesmanKomisiMultiTypeTextBox.AcceptButton = Nothing
        Me.SalesmanKomisiMultiTypeTextBox.AllowTextEmpty = False
        Me.SalesmanKomisiMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SalesmanKomisiMultiTypeTextBox.CancelButton = Nothing
        Me.SalesmanKomisiMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesmanKomisiMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SalesmanKomisiMultiTypeTextBox.CueText = ""
        Me.SalesmanKomisiMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SalesmanKomisiMultiTypeTextBox.DefaultValue = ""
        Me.SalesmanKomisiMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SalesmanKomisiMultiTypeTextBox.FormatOnLostFocus = True
        Me.SalesmanKomisiMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SalesmanKomisiMultiTypeTextBox.Location = New System.Drawing.Point(252, 639)
        Me.SalesmanKomisiMultiTypeTextBox.MessageBoxTitle = ""
        Me.SalesmanKomisiMultiTypeTextBox.MustFill = False
        Me.SalesmanKomisiMultiTypeTextBox.Name = "SalesmanKomisiMultiTypeTextBox"
        Me.SalesmanKomisiMultiTypeTextBox.ReadOnly = True
        Me.SalesmanKomisiMultiTypeTextBox.Reformat = True
        Me.SalesmanKomisiMultiTypeTextBox.ShowErrorProvider = False
        Me.SalesmanKomisiMultiTypeTextBox.Size = New System.Drawing.Size(172, 21)
        Me.SalesmanKomisiMultiTypeTextBox.TabIndex = 24
        Me.SalesmanKomisiMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Anything
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(18, 208)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(130, 13)
        Me.Label66.TabIndex = 71
        Me.Label66.Text = "Format No Delivery Order"
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(18, 700)
        Me.Label119.Name = "Label119"
    End Sub

End Class
