Partial Class SettingForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart7()
        SMSPanel.Controls.Add(Me.BirthdaySMSRichTextBox)
        SMSPanel.Controls.Add(Me.Label153)
        Me.SMSPanel.Location = New System.Drawing.Point(16, 87)
        Me.SMSPanel.Name = "SMSPanel"
        Me.SMSPanel.Size = New System.Drawing.Size(753, 511)
        Me.SMSPanel.TabIndex = 25
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(10, 9)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(70, 13)
        Me.Label116.TabIndex = 20
        Me.Label116.Text = "Birthday SMS"
        '
        'ForgetPasswordSMSRichTextBox
        '
        Me.ForgetPasswordSMSRichTextBox.Location = New System.Drawing.Point(22, 942)
        Me.ForgetPasswordSMSRichTextBox.Name = "ForgetPasswordSMSRichTextBox"
        Me.ForgetPasswordSMSRichTextBox.Size = New System.Drawing.Size(683, 147)
        Me.ForgetPasswordSMSRichTextBox.TabIndex = 13
        Me.ForgetPasswordSMSRichTextBox.Text = ""
        '
        'ReminderSalesDueDateRichTextBox
        '
        Me.ReminderSalesDueDateRichTextBox.Location = New System.Drawing.Point(13, 212)
        Me.ReminderSalesDueDateRichTextBox.Name = "ReminderSalesDueDateRichTextBox"
        Me.ReminderSalesDueDateRichTextBox.Size = New System.Drawing.Size(682, 147)
        Me.ReminderSalesDueDateRichTextBox.TabIndex = 4
        Me.ReminderSalesDueDateRichTextBox.Text = ""
        '
        'SMSTicketRichTextBox
        '
        Me.SMSTicketRichTextBox.Location = New System.Drawing.Point(13, 762)
        Me.SMSTicketRichTextBox.Name = "SMSTicketRichTextBox"
        Me.SMSTicketRichTextBox.Size = New System.Drawing.Size(683, 147)
        Me.SMSTicketRichTextBox.TabIndex = 13
        Me.SMSTicketRichTextBox.Text = ""
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(10, 371)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(84, 13)
        Me.Label118.TabIndex = 20
        Me.Label118.Text = "Member Expired"
        '
        'SMSPenjualanHarianRichTextBox
        '
        Me.SMSPenjualanHarianRichTextBox.Location = New System.Drawing.Point(13, 586)
        Me.SMSPenjualanHarianRichTextBox.Name = "SMSPenjualanHarianRichTextBox"
        Me.SMSPenjualanHarianRichTextBox.Size = New System.Drawing.Size(683, 147)
        Me.SMSPenjualanHarianRichTextBox.TabIndex = 13
        Me.SMSPenjualanHarianRichTextBox.Text = ""
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(10, 180)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(125, 13)
        Me.Label117.TabIndex = 20
        Me.Label117.Text = "Reminder Sales DueDate"
        '
        'Label159
        '
        Me.Label159.AutoSize = True
        Me.Label159.Location = New System.Drawing.Point(19, 921)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(111, 13)
        Me.Label159.TabIndex = 24
        Me.Label159.Text = "SMS Forget Password"
        '
        'MemberExpiredRichTextBox
        '
        Me.MemberExpiredRichTextBox.Location = New System.Drawing.Point(13, 403)
        Me.MemberExpiredRichTextBox.Name = "MemberExpiredRichTextBox"
        Me.MemberExpiredRichTextBox.Size = New System.Drawing.Size(682, 147)
        Me.MemberExpiredRichTextBox.TabIndex = 5
        Me.MemberExpiredRichTextBox.Text = ""
        '
        'Label156
        '
        Me.Label156.AutoSize = True
        Me.Label156.Location = New System.Drawing.Point(10, 741)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(58, 13)
        Me.Label156.TabIndex = 24
        Me.Label156.Text = "SMS Ticket"
        '
        'BirthdaySMSRichTextBox
        '
        Me.BirthdaySMSRichTextBox.Location = New System.Drawing.Point(13, 31)
        Me.BirthdaySMSRichTextBox.Name = "BirthdaySMSRichTextBox"
        Me.BirthdaySMSRichTextBox.Size = New System.Drawing.Size(682, 147)
        Me.BirthdaySMSRichTextBox.TabIndex = 3
        Me.BirthdaySMSRichTextBox.Text = ""
        '
        'Label153
        '
        Me.Label153.AutoSize = True
        Me.Label153.Location = New System.Drawing.Point(10, 565)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(111, 13)
        Me.Label153.TabIndex = 24
        Me.Label153.Text = "SMS Penjualan Harian"
        '
        'SMSAPIGroupBox
        '
        Me.SMSAPIGroupBox.Controls.Add(Me.SMSPasswordMultiTypeTextBox)
        Me.SMSAPIGroupBox.Controls.Add(Me.Label115)
        Me.SMSAPIGroupBox.Controls.Add(Me.Label52)
        Me.SMSAPIGroupBox.Controls.Add(Me.Label51)
        Me.SMSAPIGroupBox.Controls.Add(Me.SMSUserNameTextBox)
        Me.SMSAPIGroupBox.Controls.Add(Me.SMSAPITextBox)
        Me.SMSAPIGroupBox.Location = New System.Drawing.Point(7, 32)
        Me.SMSAPIGroupBox.Name = "SMSAPIGroupBox"
        Me.SMSAPIGroupBox.Size = New System.Drawing.Size(768, 49)
        Me.SMSAPIGroupBox.TabIndex = 23
        Me.SMSAPIGroupBox.TabStop = False
        Me.SMSAPIGroupBox.Text = "API Setting"
        '
        'SMSPasswordMultiTypeTextBox
        '
        Me.SMSPasswordMultiTypeTextBox.AcceptButton = Nothing
        Me.SMSPasswordMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SMSPasswordMultiTypeTextBox.CancelButton = Nothing
        Me.SMSPasswordMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SMSPasswordMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.SMSPasswordMultiTypeTextBox.CueText = "Password"
        Me.SMSPasswordMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SMSPasswordMultiTypeTextBox.DefaultValue = ""
        Me.SMSPasswordMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SMSPasswordMultiTypeTextBox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SMSPasswordMultiTypeTextBox.FormatOnLostFocus = True
        Me.SMSPasswordMultiTypeTextBox.FormatString = "#,###.###"
        Me.SMSPasswordMultiTypeTextBox.Location = New System.Drawing.Point(586, 18)
        Me.SMSPasswordMultiTypeTextBox.MessageBoxTitle = ""
        Me.SMSPasswordMultiTypeTextBox.MustFill = False
        Me.SMSPasswordMultiTypeTextBox.Name = "SMSPasswordMultiTypeTextBox"
        Me.SMSPasswordMultiTypeTextBox.Reformat = True
        Me.SMSPasswordMultiTypeTextBox.Size = New System.Drawing.Size(176, 22)
        Me.SMSPasswordMultiTypeTextBox.TabIndex = 2
        Me.SMSPasswordMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        Me.SMSPasswordMultiTypeTextBox.UseSystemPasswordChar = True
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(527, 23)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(53, 13)
        Me.Label115.TabIndex = 3
        Me.Label115.Text = "Password"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(278, 23)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(55, 13)
        Me.Label52.TabIndex = 3
        Me.Label52.Text = "Username"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(6, 23)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(47, 13)
        Me.Label51.TabIndex = 3
        Me.Label51.Text = "SMS API"
        '
        'SMSUserNameTextBox
        '
        Me.SMSUserNameTextBox.Location = New System.Drawing.Point(341, 20)
        Me.SMSUserNameTextBox.Name = "SMSUserNameTextBox"
        Me.SMSUserNameTextBox.Size = New System.Drawing.Size(172, 21)
        Me.SMSUserNameTextBox.TabIndex = 1
        '
        'SMSAPITextBox
        '
        Me.SMSAPITextBox.Location = New System.Drawing.Point(69, 20)
        Me.SMSAPITextBox.Name = "SMSAPITextBox"
        Me.SMSAPITextBox.Size = New System.Drawing.Size(172, 21)
        Me.SMSAPITextBox.TabIndex = 0
        '
        'MenuStrip2
        '
        Me.MenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ParameterToolStripMenuItem1})
        Me.MenuStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.MenuStrip2.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip2.Name = "MenuStrip2"
        Me.MenuStrip2.Size = New System.Drawing.Size(1008, 24)
        Me.MenuStrip2.TabIndex = 22
        Me.MenuStrip2.Text = "MenuStrip2"
        '
        'ParameterToolStripMenuItem1
        '
        Me.ParameterToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NamaToolStripMenuItem, Me.CustomerIDToolStripMenuItem, Me.TglExpiredToolStripMenuItem, Me.RemarksToolStripMenuItem1, Me.NoPenjualanToolStripMenuItem1, Me.TanggalPenjualanToolStripMenuItem1, Me.TglLahirToolStripMenuItem, Me.ProductNameToolStripMenuItem, Me.TglExpiredMemberToolStripMenuItem, Me.SisaHariToolStripMenuItem, Me.TglStartRecurringToolStripMenuItem, Me.AlamatPelangganToolStripMenuItem, Me.GrandTotalToolStripMenuItem, Me.MustPayToolStripMenuItem, Me.TotalToolStripMenuItem, Me.PeriodeToolStripMenuItem, Me.TicketIDToolStripMenuItem, Me.LoginUserToolStripMenuItem, Me.TanggalToolStripMenuItem1, Me.ProductIDToolStripMenuItem, Me.TanggalTicketToolStripMenuItem1, Me.DPnoToolStripMenuItem1, Me.RefNoToolStripMenuItem1, Me.CustomerCompanyToolStripMenuItem, Me.SubjectToolStripMenuItem1, Me.RefSubjectToolStripMenuItem1, Me.RefMessageToolStripMenuItem1, Me.UserNameToolStripMenuItem1, Me.PasswordToolStripMenuItem1})
        Me.ParameterToolStripMenuItem1.Name = "ParameterToolStripMenuItem1"
        Me.ParameterToolStripMenuItem1.Size = New System.Drawing.Size(73, 20)
        Me.ParameterToolStripMenuItem1.Text = "Parameter"
        '
        'NamaToolStripMenuItem
        '
        Me.NamaToolStripMenuItem.Name = "NamaToolStripMenuItem"
        Me.NamaToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.NamaToolStripMenuItem.Text = "Nama Pelanggan"
        '
        'CustomerIDToolStripMenuItem
        '
        Me.CustomerIDToolStripMenuItem.Name = "CustomerIDToolStripMenuItem"
        Me.CustomerIDToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.CustomerIDToolStripMenuItem.Text = "No Pelanggan"
        '
        'TglExpiredToolStripMenuItem
        '
        Me.TglExpiredToolStripMenuItem.Name = "TglExpiredToolStripMenuItem"
        Me.TglExpiredToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.TglExpiredToolStripMenuItem.Text = "Tgl Expired Sales"
        '
        'RemarksToolStripMenuItem1
        '
        Me.RemarksToolStripMenuItem1.Name = "RemarksToolStripMenuItem1"
        Me.RemarksToolStripMenuItem1.Size = New System.Drawing.Size(181, 22)
        Me.RemarksToolStripMenuItem1.Text = "Remarks"
        '
        'NoPenjualanToolStripMenuItem1
        '
        Me.NoPenjualanToolStripMenuItem1.Name = "NoPenjualanToolStripMenuItem1"
        Me.NoPenjualanToolStripMenuItem1.Size = New System.Drawing.Size(181, 22)
        Me.NoPenjualanToolStripMenuItem1.Text = "No Penjualan"
        '
        'TanggalPenjualanToolStripMenuItem1
        '
        Me.TanggalPenjualanToolStripMenuItem1.Name = "TanggalPenjualanToolStripMenuItem1"
        Me.TanggalPenjualanToolStripMenuItem1.Size = New System.Drawing.Size(181, 22)
        Me.TanggalPenjualanToolStripMenuItem1.Text = "Tanggal Penjualan"
        '
        'TglLahirToolStripMenuItem
        '
        Me.TglLahirToolStripMenuItem.Name = "TglLahirToolStripMenuItem"
        Me.TglLahirToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.TglLahirToolStripMenuItem.Text = "Tgl Lahir"
        '
        'ProductNameToolStripMenuItem
        '
        Me.ProductNameToolStripMenuItem.Name = "ProductNameToolStripMenuItem"
        Me.ProductNameToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.ProductNameToolStripMenuItem.Text = "Product Name"
        '
        'TglExpiredMemberToolStripMenuItem
        '
        Me.TglExpiredMemberToolStripMenuItem.Name = "TglExpiredMemberToolStripMenuItem"
        Me.TglExpiredMemberToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.TglExpiredMemberToolStripMenuItem.Text = "Tgl Expired Member"
        '
        'SisaHariToolStripMenuItem
        '
        Me.SisaHariToolStripMenuItem.Name = "SisaHariToolStripMenuItem"
        Me.SisaHariToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.SisaHariToolStripMenuItem.Text = "Sisa Hari"
        '
        'TglStartRecurringToolStripMenuItem
        '
        Me.TglStartRecurringToolStripMenuItem.Name = "TglStartRecurringToolStripMenuItem"
        Me.TglStartRecurringToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.TglStartRecurringToolStripMenuItem.Text = "Tgl Start Recurring"
        '
        'AlamatPelangganToolStripMenuItem
        '
        Me.AlamatPelangganToolStripMenuItem.Name = "AlamatPelangganToolStripMenuItem"
        Me.AlamatPelangganToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.AlamatPelangganToolStripMenuItem.Text = "Alamat Pelanggan"
        '
        'GrandTotalToolStripMenuItem
        '
        Me.GrandTotalToolStripMenuItem.Name = "GrandTotalToolStripMenuItem"
        Me.GrandTotalToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.GrandTotalToolStripMenuItem.Text = "Grand Total"
        '
        'MustPayToolStripMenuItem
        '
        Me.MustPayToolStripMenuItem.Name = "MustPayToolStripMenuItem"
        Me.MustPayToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.MustPayToolStripMenuItem.Text = "Must Pay"
        '
        'TotalToolStripMenuItem
        '
        Me.TotalToolStripMenuItem.Name = "TotalToolStripMenuItem"
        Me.TotalToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.TotalToolStripMenuItem.Text = "Total"
        '
        'PeriodeToolStripMenuItem
        '
        Me.PeriodeToolStripMenuItem.Name = "PeriodeToolStripMenuItem"
        Me.PeriodeToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.PeriodeToolStripMenuItem.Text = "Periode"
        '
        'TicketIDToolStripMenuItem
        '
        Me.TicketIDToolStripMenuItem.Name = "TicketIDToolStripMenuItem"
        Me.TicketIDToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.TicketIDToolStripMenuItem.Text = "Ticket ID"
        '
        'LoginUserToolStripMenuItem
        '
        Me.LoginUserToolStripMenuItem.Name = "LoginUserToolStripMenuItem"
        Me.LoginUserToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.LoginUserToolStripMenuItem.Text = "Login User"
        '
        'TanggalToolStripMenuItem1
        '
        Me.TanggalToolStripMenuItem1.Name = "TanggalToolStripMenuItem1"
        Me.TanggalToolStripMenuItem1.Size = New System.Drawing.Size(181, 22)
        Me.TanggalToolStripMenuItem1.Text = "Tanggal"
        '
        'ProductIDToolStripMenuItem
        '
        Me.ProductIDToolStripMenuItem.Name = "ProductIDToolStripMenuItem"
        Me.ProductIDToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.ProductIDToolStripMenuItem.Text = "Product ID"
        '
        'TanggalTicketToolStripMenuItem1
        '
        Me.TanggalTicketToolStripMenuItem1.Name = "TanggalTicketToolStripMenuItem1"
        Me.TanggalTicketToolStripMenuItem1.Size = New System.Drawing.Size(181, 22)
        Me.TanggalTicketToolStripMenuItem1.Text = "Tanggal Ticket"
        '
        'DPnoToolStripMenuItem1
        '
        Me.DPnoToolStripMenuItem1.Name = "DPnoToolStripMenuItem1"
        Me.DPnoToolStripMenuItem1.Size = New System.Drawing.Size(181, 22)
        Me.DPnoToolStripMenuItem1.Text = "DP No"
        '
        'RefNoToolStripMenuItem1
        '
        Me.RefNoToolStripMenuItem1.Name = "RefNoToolStripMenuItem1"
        Me.RefNoToolStripMenuItem1.Size = New System.Drawing.Size(181, 22)
        Me.RefNoToolStripMenuItem1.Text = "RefNo"
        '
        'CustomerCompanyToolStripMenuItem
        '
        Me.CustomerCompanyToolStripMenuItem.Name = "CustomerCompanyToolStripMenuItem"
        Me.CustomerCompanyToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.CustomerCompanyToolStripMenuItem.Text = "Customer Company"
        '
        'SubjectToolStripMenuItem1
        '
        Me.SubjectToolStripMenuItem1.Name = "SubjectToolStripMenuItem1"
        Me.SubjectToolStripMenuItem1.Size = New System.Drawing.Size(181, 22)
        Me.SubjectToolStripMenuItem1.Text = "Subject"
        '
        'RefSubjectToolStripMenuItem1
        '
        Me.RefSubjectToolStripMenuItem1.Name = "RefSubjectToolStripMenuItem1"
        Me.RefSubjectToolStripMenuItem1.Size = New System.Drawing.Size(181, 22)
        Me.RefSubjectToolStripMenuItem1.Text = "Ref Subject"
        '
        'RefMessageToolStripMenuItem1
        '
        Me.RefMessageToolStripMenuItem1.Name = "RefMessageToolStripMenuItem1"
        Me.RefMessageToolStripMenuItem1.Size = New System.Drawing.Size(181, 22)
        Me.RefMessageToolStripMenuItem1.Text = "Ref Message"
        '
        'UserNameToolStripMenuItem1
        '
        Me.UserNameToolStripMenuItem1.Name = "UserNameToolStripMenuItem1"
        Me.UserNameToolStripMenuItem1.Size = New System.Drawing.Size(181, 22)
        Me.UserNameToolStripMenuItem1.Text = "UserName"
        '
        'PasswordToolStripMenuItem1
        '
        Me.PasswordToolStripMenuItem1.Name = "PasswordToolStripMenuItem1"
        Me.PasswordToolStripMenuItem1.Size = New System.Drawing.Size(181, 22)
        Me.PasswordToolStripMenuItem1.Text = "Password"
        '
        'XtraTabPage10
        '
        Me.XtraTabPage10.Controls.Add(Me.Panel10)
        Me.XtraTabPage10.Name = "XtraTabPage10"
        Me.XtraTabPage10.Size = New System.Drawing.Size(1008, 620)
        Me.XtraTabPage10.Text = "POS Email"
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.XtraTabControl2)
        Me.Panel10.Controls.Add(Me.MenuStrip1)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel10.Location = New System.Drawing.Point(0, 0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(1008, 620)
        Me.Panel10.TabIndex = 0
        '
        'XtraTabControl2
        '
        Me.XtraTabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl2.Location = New System.Drawing.Point(0, 24)
        Me.XtraTabControl2.Name = "XtraTabControl2"
        Me.XtraTabControl2.SelectedTabPage = Me.XtraTabPage11
        Me.XtraTabControl2.Size = New System.Drawing.Size(1008, 596)
        Me.XtraTabControl2.TabIndex = 0
        Me.XtraTabControl2.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage11})
        '
        'XtraTabPage11
        '
        Me.XtraTabPage11.Controls.Add(Me.Panel11)
        Me.XtraTabPage11.Name = "XtraTabPage11"
        Me.XtraTabPage11.Size = New System.Drawing.Size(1002, 568)
        Me.XtraTabPage11.Text = "Email Template"
        '
        'Panel11
        '
        Me.Panel11.AutoScroll = True
        Me.Panel11.Controls.Add(Me.EmailTemplatePanel)
        Me.Panel11.Controls.Add(Me.EmailTemplateSubjectPanel)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel11.Location = New System.Drawing.Point(0, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(1002, 568)
        Me.Panel11.TabIndex = 0
        '
        'EmailTemplatePanel
        '
        Me.EmailTemplatePanel.Controls.Add(Me.Label104)
        Me.EmailTemplatePanel.Controls.Add(Me.VoidMailHtmlRichTextbox)
        Me.EmailTemplatePanel.Controls.Add(Me.ForgotPasswordHtmlRichTextbox)
        Me.EmailTemplatePanel.Controls.Add(Me.TicketResponseTemplateHtmlRichTextbox)
        Me.EmailTemplatePanel.Controls.Add(Me.TechnicianFieldReportHtmlRichTextbox)
        Me.EmailTemplatePanel.Controls.Add(Me.Label105)
        Me.EmailTemplatePanel.Controls.Add(Me.SWOMailFromTicketHtmlRichTextbox)
        Me.EmailTemplatePanel.Controls.Add(Me.Label123)
        Me.EmailTemplatePanel.Controls.Add(Me.SWOMailHtmlRichTextbox)
        Me.EmailTemplatePanel.Controls.Add(Me.Label122)
        Me.EmailTemplatePanel.Controls.Add(Me.TicketMailHtmlRichTextbox)
        Me.EmailTemplatePanel.Controls.Add(Me.Label158)
        Me.EmailTemplatePanel.Controls.Add(Me.Label124)
        Me.EmailTemplatePanel.Controls.Add(Me.Label155)
        Me.EmailTemplatePanel.Controls.Add(Me.CancelMailHtmlRichTextbox)
        Me.EmailTemplatePanel.Controls.Add(Me.Label135)
        Me.EmailTemplatePanel.Location = New System.Drawing.Point(9, 282)
        Me.EmailTemplatePanel.Name = "EmailTemplatePanel"
        Me.EmailTemplatePanel.Size = New System.Drawing.Size(903, 2395)
        Me.EmailTemplatePanel.TabIndex = 60
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(3, 10)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(54, 13)
        Me.Label104.TabIndex = 44
        Me.Label104.Text = "Void Email"
        '
        'VoidMailHtmlRichTextbox
        '
        Me.VoidMailHtmlRichTextbox.Location = New System.Drawing.Point(156, 10)
        Me.VoidMailHtmlRichTextbox.MustFill = False
        Me.VoidMailHtmlRichTextbox.Name = "VoidMailHtmlRichTextbox"
        Me.VoidMailHtmlRichTextbox.ShowRibbon = True
        Me.VoidMailHtmlRichTextbox.Size = New System.Drawing.Size(712, 269)
        Me.VoidMailHtmlRichTextbox.TabIndex = 7
        '
        'ForgotPasswordHtmlRichTextbox
        '
        Me.ForgotPasswordHtmlRichTextbox.Location = New System.Drawing.Point(159, 2101)
        Me.ForgotPasswordHtmlRichTextbox.MustFill = False
        Me.ForgotPasswordHtmlRichTextbox.Name = "ForgotPasswordHtmlRichTextbox"
        Me.ForgotPasswordHtmlRichTextbox.ShowRibbon = True
        Me.ForgotPasswordHtmlRichTextbox.Size = New System.Drawing.Size(712, 275)
        Me.ForgotPasswordHtmlRichTextbox.TabIndex = 58
        '
        'TicketResponseTemplateHtmlRichTextbox
        '
        Me.TicketResponseTemplateHtmlRichTextbox.Location = New System.Drawing.Point(159, 1818)
        Me.TicketResponseTemplateHtmlRichTextbox.MustFill = False
        Me.TicketResponseTemplateHtmlRichTextbox.Name = "TicketResponseTemplateHtmlRichTextbox"
        Me.TicketResponseTemplateHtmlRichTextbox.ShowRibbon = True
        Me.TicketResponseTemplateHtmlRichTextbox.Size = New System.Drawing.Size(712, 275)
        Me.TicketResponseTemplateHtmlRichTextbox.TabIndex = 58
        '
        'TechnicianFieldReportHtmlRichTextbox
        '
        Me.TechnicianFieldReportHtmlRichTextbox.Location = New System.Drawing.Point(159, 1525)
        Me.TechnicianFieldReportHtmlRichTextbox.MustFill = False
        Me.TechnicianFieldReportHtmlRichTextbox.Name = "TechnicianFieldReportHtmlRichTextbox"
        Me.TechnicianFieldReportHtmlRichTextbox.ShowRibbon = True
        Me.TechnicianFieldReportHtmlRichTextbox.Size = New System.Drawing.Size(712, 275)
        Me.TechnicianFieldReportHtmlRichTextbox.TabIndex = 58
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(13, 294)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(66, 13)
        Me.Label105.TabIndex = 51
        Me.Label105.Text = "Cancel Email"
        '
        'SWOMailFromTicketHtmlRichTextbox
        '
        Me.SWOMailFromTicketHtmlRichTextbox.Location = New System.Drawing.Point(159, 1227)
        Me.SWOMailFromTicketHtmlRichTextbox.MustFill = False
        Me.SWOMailFromTicketHtmlRichTextbox.Name = "SWOMailFromTicketHtmlRichTextbox"
        Me.SWOMailFromTicketHtmlRichTextbox.ShowRibbon = True
        Me.SWOMailFromTicketHtmlRichTextbox.Size = New System.Drawing.Size(712, 281)
        Me.SWOMailFromTicketHtmlRichTextbox.TabIndex = 11
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(17, 606)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(62, 13)
        Me.Label123.TabIndex = 52
        Me.Label123.Text = "Ticket Email"
        '
        'SWOMailHtmlRichTextbox
        '
        Me.SWOMailHtmlRichTextbox.Location = New System.Drawing.Point(159, 894)
        Me.SWOMailHtmlRichTextbox.MustFill = False
        Me.SWOMailHtmlRichTextbox.Name = "SWOMailHtmlRichTextbox"
        Me.SWOMailHtmlRichTextbox.ShowRibbon = True
        Me.SWOMailHtmlRichTextbox.Size = New System.Drawing.Size(712, 304)
        Me.SWOMailHtmlRichTextbox.TabIndex = 10
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(13, 894)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(128, 13)
        Me.Label122.TabIndex = 49
        Me.Label122.Text = "Service Work Order Email"
        '
        'TicketMailHtmlRichTextbox
        '
        Me.TicketMailHtmlRichTextbox.Location = New System.Drawing.Point(159, 597)
        Me.TicketMailHtmlRichTextbox.MustFill = False
        Me.TicketMailHtmlRichTextbox.Name = "TicketMailHtmlRichTextbox"
        Me.TicketMailHtmlRichTextbox.ShowRibbon = True
        Me.TicketMailHtmlRichTextbox.Size = New System.Drawing.Size(712, 279)
        Me.TicketMailHtmlRichTextbox.TabIndex = 9
        '
        'Label158
        '
        Me.Label158.AutoSize = True
        Me.Label158.Location = New System.Drawing.Point(13, 2101)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(88, 13)
        Me.Label158.TabIndex = 50
        Me.Label158.Text = "Forgot Password"
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Location = New System.Drawing.Point(13, 1201)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(186, 13)
        Me.Label124.TabIndex = 50
        Me.Label124.Text = "Service Work Order Email From Ticket"
        '
        'Label155
        '
        Me.Label155.AutoSize = True
        Me.Label155.Location = New System.Drawing.Point(13, 1818)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(85, 13)
        Me.Label155.TabIndex = 50
        Me.Label155.Text = "Ticket Response"
        '
        'CancelMailHtmlRichTextbox
        '
        Me.CancelMailHtmlRichTextbox.Location = New System.Drawing.Point(159, 294)
        Me.CancelMailHtmlRichTextbox.MustFill = False
        Me.CancelMailHtmlRichTextbox.Name = "CancelMailHtmlRichTextbox"
        Me.CancelMailHtmlRichTextbox.ShowRibbon = True
        Me.CancelMailHtmlRichTextbox.Size = New System.Drawing.Size(712, 278)
        Me.CancelMailHtmlRichTextbox.TabIndex = 8
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.Location = New System.Drawing.Point(13, 1525)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(113, 13)
        Me.Label135.TabIndex = 50
        Me.Label135.Text = "Techinian Field Report"
        '
        'EmailTemplateSubjectPanel
        '
        Me.EmailTemplateSubjectPanel.Controls.Add(Me.Label100)
        Me.EmailTemplateSubjectPanel.Controls.Add(Me.ServiceWorkOrderSubjectTextBox)
        Me.EmailTemplateSubjectPanel.Controls.Add(Me.TicketSubjectTextBox)
        Me.EmailTemplateSubjectPanel.Controls.Add(Me.ServiceWorkOrderFromTicketSubjectTextBox)
        Me.EmailTemplateSubjectPanel.Controls.Add(Me.ForgetPaswwordSubjectTextBox)
        Me.EmailTemplateSubjectPanel.Controls.Add(Me.TicketResponeseSubjectTextBox)
        Me.EmailTemplateSubjectPanel.Controls.Add(Me.TechnicianFieldReportTitleTextBox)
        Me.EmailTemplateSubjectPanel.Controls.Add(Me.SubjectTextBox)
        Me.EmailTemplateSubjectPanel.Controls.Add(Me.Label157)
        Me.EmailTemplateSubjectPanel.Controls.Add(Me.BCCTextBox)
        Me.EmailTemplateSubjectPanel.Controls.Add(Me.Label154)
        Me.EmailTemplateSubjectPanel.Controls.Add(Me.Label129)
        Me.EmailTemplateSubjectPanel.Controls.Add(Me.Label134)
        Me.EmailTemplateSubjectPanel.Controls.Add(Me.Label128)
        Me.EmailTemplateSubjectPanel.Controls.Add(Me.Label101)
        Me.EmailTemplateSubjectPanel.Controls.Add(Me.CCTextBox)
        Me.EmailTemplateSubjectPanel.Controls.Add(Me.Label127)
        Me.EmailTemplateSubjectPanel.Controls.Add(Me.Label103)
        Me.EmailTemplateSubjectPanel.Location = New System.Drawing.Point(3, 3)
        Me.EmailTemplateSubjectPanel.Name = "EmailTemplateSubjectPanel"
        Me.EmailTemplateSubjectPanel.Size = New System.Drawing.Size(904, 273)
        Me.EmailTemplateSubjectPanel.TabIndex = 59
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(3, 9)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(21, 13)
        Me.Label100.TabIndex = 37
        Me.Label100.Text = "CC"
        '
        'ServiceWorkOrderSubjectTextBox
        '
        Me.ServiceWorkOrderSubjectTextBox.Location = New System.Drawing.Point(229, 122)
        Me.ServiceWorkOrderSubjectTextBox.Name = "ServiceWorkOrderSubjectTextBox"
        Me.ServiceWorkOrderSubjectTextBox.Size = New System.Drawing.Size(339, 21)
        Me.ServiceWorkOrderSubjectTextBox.TabIndex = 4
        '
        'TicketSubjectTextBox
        '
        Me.TicketSubjectTextBox.Location = New System.Drawing.Point(229, 93)
        Me.TicketSubjectTextBox.Name = "TicketSubjectTextBox"
        Me.TicketSubjectTextBox.Size = New System.Drawing.Size(339, 21)
        Me.TicketSubjectTextBox.TabIndex = 3
        '
        'ServiceWorkOrderFromTicketSubjectTextBox
        '
        Me.ServiceWorkOrderFromTicketSubjectTextBox.Location = New System.Drawing.Point(229, 154)
        Me.ServiceWorkOrderFromTicketSubjectTextBox.Name = "ServiceWorkOrderFromTicketSubjectTextBox"
        Me.ServiceWorkOrderFromTicketSubjectTextBox.Size = New System.Drawing.Size(339, 21)
        Me.ServiceWorkOrderFromTicketSubjectTextBox.TabIndex = 5
        '
        'ForgetPaswwordSubjectTextBox
        '
        Me.ForgetPaswwordSubjectTextBox.Location = New System.Drawing.Point(229, 235)
        Me.ForgetPaswwordSubjectTextBox.Name = "ForgetPaswwordSubjectTextBox"
        Me.ForgetPaswwordSubjectTextBox.Size = New System.Drawing.Size(339, 21)
        Me.ForgetPaswwordSubjectTextBox.TabIndex = 6
        '
        'TicketResponeseSubjectTextBox
        '
        Me.TicketResponeseSubjectTextBox.Location = New System.Drawing.Point(229, 208)
        Me.TicketResponeseSubjectTextBox.Name = "TicketResponeseSubjectTextBox"
        Me.TicketResponeseSubjectTextBox.Size = New System.Drawing.Size(339, 21)
        Me.TicketResponeseSubjectTextBox.TabIndex = 6
        '
        'TechnicianFieldReportTitleTextBox
        '
        Me.TechnicianFieldReportTitleTextBox.Location = New System.Drawing.Point(229, 181)
        Me.TechnicianFieldReportTitleTextBox.Name = "TechnicianFieldReportTitleTextBox"
        Me.TechnicianFieldReportTitleTextBox.Size = New System.Drawing.Size(339, 21)
        Me.TechnicianFieldReportTitleTextBox.TabIndex = 6
        '
        'SubjectTextBox
        '
        Me.SubjectTextBox.Location = New System.Drawing.Point(229, 64)
        Me.SubjectTextBox.Name = "SubjectTextBox"
        Me.SubjectTextBox.Size = New System.Drawing.Size(339, 21)
        Me.SubjectTextBox.TabIndex = 2
        '
        'Label157
        '
        Me.Label157.AutoSize = True
        Me.Label157.Location = New System.Drawing.Point(3, 238)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(127, 13)
        Me.Label157.TabIndex = 41
        Me.Label157.Text = "Forget Password Subject"
        '
        'BCCTextBox
        '
        Me.BCCTextBox.Location = New System.Drawing.Point(229, 35)
        Me.BCCTextBox.Name = "BCCTextBox"
        Me.BCCTextBox.Size = New System.Drawing.Size(339, 21)
        Me.BCCTextBox.TabIndex = 1
        '
        'Label154
        '
        Me.Label154.AutoSize = True
        Me.Label154.Location = New System.Drawing.Point(3, 211)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(124, 13)
        Me.Label154.TabIndex = 41
        Me.Label154.Text = "Ticket Response Subject"
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.Location = New System.Drawing.Point(3, 157)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(179, 13)
        Me.Label129.TabIndex = 41
        Me.Label129.Text = "Service Work Order FromTicket Title"
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.Location = New System.Drawing.Point(3, 184)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(141, 13)
        Me.Label134.TabIndex = 41
        Me.Label134.Text = "Technician Field Report Title"
        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.Location = New System.Drawing.Point(3, 125)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(124, 13)
        Me.Label128.TabIndex = 41
        Me.Label128.Text = "Service Work Order Title"
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(3, 38)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(27, 13)
        Me.Label101.TabIndex = 39
        Me.Label101.Text = "BCC"
        '
        'CCTextBox
        '
        Me.CCTextBox.Location = New System.Drawing.Point(229, 6)
        Me.CCTextBox.Name = "CCTextBox"
        Me.CCTextBox.Size = New System.Drawing.Size(339, 21)
        Me.CCTextBox.TabIndex = 0
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Location = New System.Drawing.Point(3, 96)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(58, 13)
        Me.Label127.TabIndex = 41
        Me.Label127.Text = "Ticket Title"
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(3, 67)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(43, 13)
        Me.Label103.TabIndex = 41
        Me.Label103.Text = "Subject"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ParameterToolStripMenuItem})
        Me.MenuStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 24)
        Me.MenuStrip1.TabIndex = 21
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ParameterToolStripMenuItem
        '
        Me.ParameterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TanggalPenjualanToolStripMenuItem, Me.NoPenjualanToolStripMenuItem, Me.NamaPelangganToolStripMenuItem, Me.SubTotalPenjualanToolStripMenuItem, Me.GrandTotaPenjualanlToolStripMenuItem, Me.NamaKasirToolStripMenuItem, Me.VoidOlehToolStripMenuItem, Me.TanggalToolStripMenuItem, Me.RemarksToolStripMenuItem, Me.DibatalkanOlehToolStripMenuItem, Me.TanggalJamDibatalkanToolStripMenuItem, Me.NoProdukToolStripMenuItem, Me.NamaProdukToolStripMenuItem, Me.QtyToolStripMenuItem, Me.NoDetailPenjualanToolStripMenuItem, Me.NoTicketToolStripMenuItem, Me.NoServisWorkOrderToolStripMenuItem, Me.MenjadiStatusToolStripMenuItem, Me.TanggalServisToolStripMenuItem, Me.TanggalTicketToolStripMenuItem, Me.DPNOToolStripMenuItem, Me.LastRemarksToolStripMenuItem, Me.RefNOToolStripMenuItem, Me.CustomerCompanyNameToolStripMenuItem, Me.SubjectToolStripMenuItem, Me.SeToolStripMenuItem, Me.TotalEstimateDaysToolStripMenuItem, Me.RefSubjectToolStripMenuItem, Me.RefMessageToolStripMenuItem, Me.JobTypeToolStripMenuItem, Me.JobTitleToolStripMenuItem, Me.QuestionToolStripMenuItem, Me.ApproveByToolStripMenuItem, Me.CrerateByToolStripMenuItem, Me.CreateOnToolStripMenuItem, Me.UpdateByToolStripMenuItem, Me.UpdateOnToolStripMenuItem, Me.FieldReportDateToolStripMenuItem, Me.JobDescriptionToolStripMenuItem, Me.TicketResponseMessageToolStripMenuItem, Me.UserNameToolStripMenuItem, Me.PasswordToolStripMenuItem})
        Me.ParameterToolStripMenuItem.Name = "ParameterToolStripMenuItem"
        Me.ParameterToolStripMenuItem.Size = New System.Drawing.Size(73, 20)
        Me.ParameterToolStripMenuItem.Text = "Parameter"
        '
        'TanggalPenjualanToolStripMenuItem
        '
        Me.TanggalPenjualanToolStripMenuItem.Name = "TanggalPenjualanToolStripMenuItem"
        Me.TanggalPenjualanToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.TanggalPenjualanToolStripMenuItem.Text = "Tanggal Penjualan"
        '
        'NoPenjualanToolStripMenuItem
        '
        Me.NoPenjualanToolStripMenuItem.Name = "NoPenjualanToolStripMenuItem"
        Me.NoPenjualanToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.NoPenjualanToolStripMenuItem.Text = "No Penjualan"
        '
        'NamaPelangganToolStripMenuItem
        '
        Me.NamaPelangganToolStripMenuItem.Name = "NamaPelangganToolStripMenuItem"
        Me.NamaPelangganToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.NamaPelangganToolStripMenuItem.Text = "Nama Pelanggan "
        '
        'SubTotalPenjualanToolStripMenuItem
        '
        Me.SubTotalPenjualanToolStripMenuItem.Name = "SubTotalPenjualanToolStripMenuItem"
        Me.SubTotalPenjualanToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.SubTotalPenjualanToolStripMenuItem.Text = "Sub Total"
        '
        'GrandTotaPenjualanlToolStripMenuItem
        '
        Me.GrandTotaPenjualanlToolStripMenuItem.Name = "GrandTotaPenjualanlToolStripMenuItem"
        Me.GrandTotaPenjualanlToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.GrandTotaPenjualanlToolStripMenuItem.Text = "Grand Total"
        '
        'NamaKasirToolStripMenuItem
        '
        Me.NamaKasirToolStripMenuItem.Name = "NamaKasirToolStripMenuItem"
        Me.NamaKasirToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.NamaKasirToolStripMenuItem.Text = "Nama Kasir"
        '
        'VoidOlehToolStripMenuItem
        '
        Me.VoidOlehToolStripMenuItem.Name = "VoidOlehToolStripMenuItem"
        Me.VoidOlehToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.VoidOlehToolStripMenuItem.Text = "Nama User"
        '
        'TanggalToolStripMenuItem
        '
        Me.TanggalToolStripMenuItem.Name = "TanggalToolStripMenuItem"
        Me.TanggalToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.TanggalToolStripMenuItem.Text = "Tanggal"
        '
        'RemarksToolStripMenuItem
        '
        Me.RemarksToolStripMenuItem.Name = "RemarksToolStripMenuItem"
        Me.RemarksToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.RemarksToolStripMenuItem.Text = "Remarks"
        '
        'DibatalkanOlehToolStripMenuItem
        '
        Me.DibatalkanOlehToolStripMenuItem.Name = "DibatalkanOlehToolStripMenuItem"
        Me.DibatalkanOlehToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.DibatalkanOlehToolStripMenuItem.Text = "Dibatalkan Oleh"
        '
        'TanggalJamDibatalkanToolStripMenuItem
        '
        Me.TanggalJamDibatalkanToolStripMenuItem.Name = "TanggalJamDibatalkanToolStripMenuItem"
        Me.TanggalJamDibatalkanToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.TanggalJamDibatalkanToolStripMenuItem.Text = "Tanggal/Jam Dibatalkan"
        '
        'NoProdukToolStripMenuItem
        '
        Me.NoProdukToolStripMenuItem.Name = "NoProdukToolStripMenuItem"
        Me.NoProdukToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.NoProdukToolStripMenuItem.Text = "No Produk"
        '
        'NamaProdukToolStripMenuItem
        '
        Me.NamaProdukToolStripMenuItem.Name = "NamaProdukToolStripMenuItem"
        Me.NamaProdukToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.NamaProdukToolStripMenuItem.Text = "Nama Produk"
        '
        'QtyToolStripMenuItem
        '
        Me.QtyToolStripMenuItem.Name = "QtyToolStripMenuItem"
        Me.QtyToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.QtyToolStripMenuItem.Text = "Qty"
        '
        'NoDetailPenjualanToolStripMenuItem
        '
        Me.NoDetailPenjualanToolStripMenuItem.Name = "NoDetailPenjualanToolStripMenuItem"
        Me.NoDetailPenjualanToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.NoDetailPenjualanToolStripMenuItem.Text = "No Detail Penjualan"
        '
        'NoTicketToolStripMenuItem
        '
        Me.NoTicketToolStripMenuItem.Name = "NoTicketToolStripMenuItem"
        Me.NoTicketToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.NoTicketToolStripMenuItem.Text = "No Ticket"
        '
        'NoServisWorkOrderToolStripMenuItem
        '
        Me.NoServisWorkOrderToolStripMenuItem.Name = "NoServisWorkOrderToolStripMenuItem"
        Me.NoServisWorkOrderToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.NoServisWorkOrderToolStripMenuItem.Text = "No ServisWork Order"
        '
        'MenjadiStatusToolStripMenuItem
        '
        Me.MenjadiStatusToolStripMenuItem.Name = "MenjadiStatusToolStripMenuItem"
        Me.MenjadiStatusToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.MenjadiStatusToolStripMenuItem.Text = "Servis Work Order To Status"
        '
        'TanggalServisToolStripMenuItem
        '
        Me.TanggalServisToolStripMenuItem.Name = "TanggalServisToolStripMenuItem"
        Me.TanggalServisToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.TanggalServisToolStripMenuItem.Text = "Tanggal Servis"
        '
        'TanggalTicketToolStripMenuItem
        '
        Me.TanggalTicketToolStripMenuItem.Name = "TanggalTicketToolStripMenuItem"
        Me.TanggalTicketToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.TanggalTicketToolStripMenuItem.Text = "Tanggal Ticket"
        '
        'DPNOToolStripMenuItem
        '
        Me.DPNOToolStripMenuItem.Name = "DPNOToolStripMenuItem"
        Me.DPNOToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.DPNOToolStripMenuItem.Text = "DP No"
        '
        'LastRemarksToolStripMenuItem
        '
        Me.LastRemarksToolStripMenuItem.Name = "LastRemarksToolStripMenuItem"
        Me.LastRemarksToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.LastRemarksToolStripMenuItem.Text = "Last Remarks"
        '
        'RefNOToolStripMenuItem
        '
        Me.RefNOToolStripMenuItem.Name = "RefNOToolStripMenuItem"
        Me.RefNOToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.RefNOToolStripMenuItem.Text = "Ref No"
        '
        'CustomerCompanyNameToolStripMenuItem
        '
        Me.CustomerCompanyNameToolStripMenuItem.Name = "CustomerCompanyNameToolStripMenuItem"
        Me.CustomerCompanyNameToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.CustomerCompanyNameToolStripMenuItem.Text = "Customer Company Name"
        '
        'SubjectToolStripMenuItem
        '
        Me.SubjectToolStripMenuItem.Name = "SubjectToolStripMenuItem"
        Me.SubjectToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.SubjectToolStripMenuItem.Text = "Subject"
        '
        'SeToolStripMenuItem
        '
        Me.SeToolStripMenuItem.Name = "SeToolStripMenuItem"
        Me.SeToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.SeToolStripMenuItem.Text = "Service Work Order From Status"
        '
        'TotalEstimateDaysToolStripMenuItem
        '
        Me.TotalEstimateDaysToolStripMenuItem.Name = "TotalEstimateDaysToolStripMenuItem"
        Me.TotalEstimateDaysToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.TotalEstimateDaysToolStripMenuItem.Text = "Total Estimate Days"
        '
        'RefSubjectToolStripMenuItem
        '
        Me.RefSubjectToolStripMenuItem.Name = "RefSubjectToolStripMenuItem"
        Me.RefSubjectToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.RefSubjectToolStripMenuItem.Text = "Ref Subject"
        '
        'RefMessageToolStripMenuItem
        '
        Me.RefMessageToolStripMenuItem.Name = "RefMessageToolStripMenuItem"
        Me.RefMessageToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.RefMessageToolStripMenuItem.Text = "Ref Message"
        '
        'JobTypeToolStripMenuItem
        '
        Me.JobTypeToolStripMenuItem.Name = "JobTypeToolStripMenuItem"
        Me.JobTypeToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.JobTypeToolStripMenuItem.Text = "Job Type"
        '
        'JobTitleToolStripMenuItem
        '
        Me.JobTitleToolStripMenuItem.Name = "JobTitleToolStripMenuItem"
        Me.JobTitleToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.JobTitleToolStripMenuItem.Text = "Job Title"
        '
        'QuestionToolStripMenuItem
        '
        Me.QuestionToolStripMenuItem.Name = "QuestionToolStripMenuItem"
        Me.QuestionToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.QuestionToolStripMenuItem.Text = "Question"
        '
        'ApproveByToolStripMenuItem
        '
        Me.ApproveByToolStripMenuItem.Name = "ApproveByToolStripMenuItem"
        Me.ApproveByToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.ApproveByToolStripMenuItem.Text = "ApproveBy"
        '
        'CrerateByToolStripMenuItem
        '
        Me.CrerateByToolStripMenuItem.Name = "CrerateByToolStripMenuItem"
        Me.CrerateByToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.CrerateByToolStripMenuItem.Text = "Create By"
        '
        'CreateOnToolStripMenuItem
        '
        Me.CreateOnToolStripMenuItem.Name = "CreateOnToolStripMenuItem"
        Me.CreateOnToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.CreateOnToolStripMenuItem.Text = "CreateOn"
        '
        'UpdateByToolStripMenuItem
        '
        Me.UpdateByToolStripMenuItem.Name = "UpdateByToolStripMenuItem"
        Me.UpdateByToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.UpdateByToolStripMenuItem.Text = "Update By"
        '
        'UpdateOnToolStripMenuItem
        '
        Me.UpdateOnToolStripMenuItem.Name = "UpdateOnToolStripMenuItem"
        Me.UpdateOnToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.UpdateOnToolStripMenuItem.Text = "Update On"
        '
        'FieldReportDateToolStripMenuItem
        '
        Me.FieldReportDateToolStripMenuItem.Name = "FieldReportDateToolStripMenuItem"
        Me.FieldReportDateToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.FieldReportDateToolStripMenuItem.Text = "Field Report Date"
        '
        'JobDescriptionToolStripMenuItem
        '
        Me.JobDescriptionToolStripMenuItem.Name = "JobDescriptionToolStripMenuItem"
        Me.JobDescriptionToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.JobDescriptionToolStripMenuItem.Text = "Job Description"
        '
        'TicketResponseMessageToolStripMenuItem
        '
        Me.TicketResponseMessageToolStripMenuItem.Name = "TicketResponseMessageToolStripMenuItem"
        Me.TicketResponseMessageToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.TicketResponseMessageToolStripMenuItem.Text = "Ticket Response Message"
        '
        'UserNameToolStripMenuItem
        '
        Me.UserNameToolStripMenuItem.Name = "UserNameToolStripMenuItem"
        Me.UserNameToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.UserNameToolStripMenuItem.Text = "UserName"
        '
        'PasswordToolStripMenuItem
        '
        Me.PasswordToolStripMenuItem.Name = "PasswordToolStripMenuItem"
        Me.PasswordToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.PasswordToolStripMenuItem.Text = "Password"
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel3)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(1008, 620)
        Me.XtraTabPage1.Text = "Invoice"
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.Controls.Add(Me.PurchaseInvoiceGroupBox)
        Me.Panel3.Controls.Add(Me.SWOInvoiceGroupBox)
    End Sub
End Class
