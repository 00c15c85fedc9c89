<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ServiceWorkOrderTemplateForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.IsSendMailCheckBox = New System.Windows.Forms.CheckBox()
        Me.TitleTextBox = New System.Windows.Forms.TextBox()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.SMSRichTextBox = New System.Windows.Forms.RichTextBox()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ParameterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoServiceWorkOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdateFromToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpdateToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EstimatedDaysToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DPNoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LastRemarksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefNoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomerCompanyNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TicketNoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TanggalTicketToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefSubjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefMessageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancelButton2 = New System.Windows.Forms.Button()
        Me.TanggalPenjualanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoPenjualanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NamaPelangganToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubTotalPenjualanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GrandTotaPenjualanlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NamaKasirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VoidOlehToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TanggalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemarksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DibatalkanOlehToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TanggalJamDibatalkanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoProdukToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NamaProdukToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QtyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoDetailPenjualanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MailHtmlRichTextbox = New BIS25.HtmlRichTextbox()
        Me.Panel1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(674, 553)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 2
        Me.SaveButton.Text = "OK"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.MailHtmlRichTextbox)
        Me.Panel1.Controls.Add(Me.IsSendMailCheckBox)
        Me.Panel1.Controls.Add(Me.TitleTextBox)
        Me.Panel1.Controls.Add(Me.Label127)
        Me.Panel1.Controls.Add(Me.Label105)
        Me.Panel1.Controls.Add(Me.SMSRichTextBox)
        Me.Panel1.Controls.Add(Me.Label104)
        Me.Panel1.Controls.Add(Me.MenuStrip1)
        Me.Panel1.Controls.Add(Me.CancelButton2)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(830, 588)
        Me.Panel1.TabIndex = 91
        '
        'IsSendMailCheckBox
        '
        Me.IsSendMailCheckBox.AutoSize = True
        Me.IsSendMailCheckBox.Location = New System.Drawing.Point(100, 54)
        Me.IsSendMailCheckBox.Name = "IsSendMailCheckBox"
        Me.IsSendMailCheckBox.Size = New System.Drawing.Size(75, 17)
        Me.IsSendMailCheckBox.TabIndex = 45
        Me.IsSendMailCheckBox.Text = "Kirim Email"
        Me.IsSendMailCheckBox.UseVisualStyleBackColor = True
        '
        'TitleTextBox
        '
        Me.TitleTextBox.Location = New System.Drawing.Point(100, 27)
        Me.TitleTextBox.Name = "TitleTextBox"
        Me.TitleTextBox.Size = New System.Drawing.Size(595, 21)
        Me.TitleTextBox.TabIndex = 44
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Location = New System.Drawing.Point(3, 30)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(27, 13)
        Me.Label127.TabIndex = 43
        Me.Label127.Text = "Title"
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(3, 385)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(74, 13)
        Me.Label105.TabIndex = 26
        Me.Label105.Text = "SMS Template"
        '
        'SMSRichTextBox
        '
        Me.SMSRichTextBox.Location = New System.Drawing.Point(100, 382)
        Me.SMSRichTextBox.Name = "SMSRichTextBox"
        Me.SMSRichTextBox.Size = New System.Drawing.Size(713, 142)
        Me.SMSRichTextBox.TabIndex = 25
        Me.SMSRichTextBox.Text = ""
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(3, 87)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(78, 13)
        Me.Label104.TabIndex = 24
        Me.Label104.Text = "Email Template"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.Transparent
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ParameterToolStripMenuItem})
        Me.MenuStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(830, 24)
        Me.MenuStrip1.TabIndex = 22
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ParameterToolStripMenuItem
        '
        Me.ParameterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem16, Me.ToolStripMenuItem17, Me.ToolStripMenuItem18, Me.ToolStripMenuItem20, Me.ToolStripMenuItem22, Me.ToolStripMenuItem23, Me.ToolStripMenuItem24, Me.ToolStripMenuItem27, Me.ToolStripMenuItem28, Me.NoServiceWorkOrderToolStripMenuItem, Me.UpdateFromToolStripMenuItem, Me.UpdateToToolStripMenuItem, Me.EstimatedDaysToolStripMenuItem, Me.DPNoToolStripMenuItem, Me.LastRemarksToolStripMenuItem, Me.RefNoToolStripMenuItem, Me.CustomerCompanyNameToolStripMenuItem, Me.TicketNoToolStripMenuItem, Me.SubjectToolStripMenuItem, Me.TanggalTicketToolStripMenuItem, Me.RefSubjectToolStripMenuItem, Me.RefMessageToolStripMenuItem})
        Me.ParameterToolStripMenuItem.Name = "ParameterToolStripMenuItem"
        Me.ParameterToolStripMenuItem.Size = New System.Drawing.Size(73, 20)
        Me.ParameterToolStripMenuItem.Text = "Parameter"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem16.Text = "Tanggal Servis"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem17.Text = "No Penjualan"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem18.Text = "Nama Pelanggan "
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem20.Text = "Grand Total"
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem22.Text = "Nama User"
        '
        'ToolStripMenuItem23
        '
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem23.Text = "Tanggal"
        '
        'ToolStripMenuItem24
        '
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem24.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem24.Text = "Remarks"
        '
        'ToolStripMenuItem27
        '
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem27.Text = "No Produk"
        '
        'ToolStripMenuItem28
        '
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem28.Text = "Nama Produk"
        '
        'NoServiceWorkOrderToolStripMenuItem
        '
        Me.NoServiceWorkOrderToolStripMenuItem.Name = "NoServiceWorkOrderToolStripMenuItem"
        Me.NoServiceWorkOrderToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.NoServiceWorkOrderToolStripMenuItem.Text = "No Service Work Order"
        '
        'UpdateFromToolStripMenuItem
        '
        Me.UpdateFromToolStripMenuItem.Name = "UpdateFromToolStripMenuItem"
        Me.UpdateFromToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.UpdateFromToolStripMenuItem.Text = "Service Work Order From Status"
        '
        'UpdateToToolStripMenuItem
        '
        Me.UpdateToToolStripMenuItem.Name = "UpdateToToolStripMenuItem"
        Me.UpdateToToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.UpdateToToolStripMenuItem.Text = "Service Work Order To Status"
        '
        'EstimatedDaysToolStripMenuItem
        '
        Me.EstimatedDaysToolStripMenuItem.Name = "EstimatedDaysToolStripMenuItem"
        Me.EstimatedDaysToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.EstimatedDaysToolStripMenuItem.Text = "Total Estimated Days"
        '
        'DPNoToolStripMenuItem
        '
        Me.DPNoToolStripMenuItem.Name = "DPNoToolStripMenuItem"
        Me.DPNoToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.DPNoToolStripMenuItem.Text = "DP No"
        '
        'LastRemarksToolStripMenuItem
        '
        Me.LastRemarksToolStripMenuItem.Name = "LastRemarksToolStripMenuItem"
        Me.LastRemarksToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.LastRemarksToolStripMenuItem.Text = "Last Remarks"
        '
        'RefNoToolStripMenuItem
        '
        Me.RefNoToolStripMenuItem.Name = "RefNoToolStripMenuItem"
        Me.RefNoToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.RefNoToolStripMenuItem.Text = "Ref No"
        '
        'CustomerCompanyNameToolStripMenuItem
        '
        Me.CustomerCompanyNameToolStripMenuItem.Name = "CustomerCompanyNameToolStripMenuItem"
        Me.CustomerCompanyNameToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.CustomerCompanyNameToolStripMenuItem.Text = "Customer Company Name"
        '
        'TicketNoToolStripMenuItem
        '
        Me.TicketNoToolStripMenuItem.Name = "TicketNoToolStripMenuItem"
        Me.TicketNoToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.TicketNoToolStripMenuItem.Text = "Ticket No"
        '
        'SubjectToolStripMenuItem
        '
        Me.SubjectToolStripMenuItem.Name = "SubjectToolStripMenuItem"
        Me.SubjectToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.SubjectToolStripMenuItem.Text = "Subject"
        '
        'TanggalTicketToolStripMenuItem
        '
        Me.TanggalTicketToolStripMenuItem.Name = "TanggalTicketToolStripMenuItem"
        Me.TanggalTicketToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.TanggalTicketToolStripMenuItem.Text = "Tanggal Ticket"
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
        'CancelButton2
        '
        Me.CancelButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelButton2.Location = New System.Drawing.Point(755, 553)
        Me.CancelButton2.Name = "CancelButton2"
        Me.CancelButton2.Size = New System.Drawing.Size(75, 23)
        Me.CancelButton2.TabIndex = 2
        Me.CancelButton2.Text = "Cancel"
        Me.CancelButton2.UseVisualStyleBackColor = True
        '
        'TanggalPenjualanToolStripMenuItem
        '
        Me.TanggalPenjualanToolStripMenuItem.Name = "TanggalPenjualanToolStripMenuItem"
        Me.TanggalPenjualanToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.TanggalPenjualanToolStripMenuItem.Text = "Tanggal Penjualan"
        '
        'NoPenjualanToolStripMenuItem
        '
        Me.NoPenjualanToolStripMenuItem.Name = "NoPenjualanToolStripMenuItem"
        Me.NoPenjualanToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.NoPenjualanToolStripMenuItem.Text = "No Penjualan"
        '
        'NamaPelangganToolStripMenuItem
        '
        Me.NamaPelangganToolStripMenuItem.Name = "NamaPelangganToolStripMenuItem"
        Me.NamaPelangganToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.NamaPelangganToolStripMenuItem.Text = "Nama Pelanggan "
        '
        'SubTotalPenjualanToolStripMenuItem
        '
        Me.SubTotalPenjualanToolStripMenuItem.Name = "SubTotalPenjualanToolStripMenuItem"
        Me.SubTotalPenjualanToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.SubTotalPenjualanToolStripMenuItem.Text = "Sub Total"
        '
        'GrandTotaPenjualanlToolStripMenuItem
        '
        Me.GrandTotaPenjualanlToolStripMenuItem.Name = "GrandTotaPenjualanlToolStripMenuItem"
        Me.GrandTotaPenjualanlToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.GrandTotaPenjualanlToolStripMenuItem.Text = "Grand Total"
        '
        'NamaKasirToolStripMenuItem
        '
        Me.NamaKasirToolStripMenuItem.Name = "NamaKasirToolStripMenuItem"
        Me.NamaKasirToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.NamaKasirToolStripMenuItem.Text = "Nama Kasir"
        '
        'VoidOlehToolStripMenuItem
        '
        Me.VoidOlehToolStripMenuItem.Name = "VoidOlehToolStripMenuItem"
        Me.VoidOlehToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.VoidOlehToolStripMenuItem.Text = "Nama User"
        '
        'TanggalToolStripMenuItem
        '
        Me.TanggalToolStripMenuItem.Name = "TanggalToolStripMenuItem"
        Me.TanggalToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.TanggalToolStripMenuItem.Text = "Tanggal"
        '
        'RemarksToolStripMenuItem
        '
        Me.RemarksToolStripMenuItem.Name = "RemarksToolStripMenuItem"
        Me.RemarksToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.RemarksToolStripMenuItem.Text = "Remarks"
        '
        'DibatalkanOlehToolStripMenuItem
        '
        Me.DibatalkanOlehToolStripMenuItem.Name = "DibatalkanOlehToolStripMenuItem"
        Me.DibatalkanOlehToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.DibatalkanOlehToolStripMenuItem.Text = "Dibatalkan Oleh"
        '
        'TanggalJamDibatalkanToolStripMenuItem
        '
        Me.TanggalJamDibatalkanToolStripMenuItem.Name = "TanggalJamDibatalkanToolStripMenuItem"
        Me.TanggalJamDibatalkanToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.TanggalJamDibatalkanToolStripMenuItem.Text = "Tanggal/Jam Dibatalkan"
        '
        'NoProdukToolStripMenuItem
        '
        Me.NoProdukToolStripMenuItem.Name = "NoProdukToolStripMenuItem"
        Me.NoProdukToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.NoProdukToolStripMenuItem.Text = "No Produk"
        '
        'NamaProdukToolStripMenuItem
        '
        Me.NamaProdukToolStripMenuItem.Name = "NamaProdukToolStripMenuItem"
        Me.NamaProdukToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.NamaProdukToolStripMenuItem.Text = "Nama Produk"
        '
        'QtyToolStripMenuItem
        '
        Me.QtyToolStripMenuItem.Name = "QtyToolStripMenuItem"
        Me.QtyToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.QtyToolStripMenuItem.Text = "Qty"
        '
        'NoDetailPenjualanToolStripMenuItem
        '
        Me.NoDetailPenjualanToolStripMenuItem.Name = "NoDetailPenjualanToolStripMenuItem"
        Me.NoDetailPenjualanToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.NoDetailPenjualanToolStripMenuItem.Text = "No Detail Penjualan"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(202, 22)
        Me.ToolStripMenuItem1.Text = "Tanggal Penjualan"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(202, 22)
        Me.ToolStripMenuItem2.Text = "No Penjualan"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(202, 22)
        Me.ToolStripMenuItem3.Text = "Nama Pelanggan "
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(202, 22)
        Me.ToolStripMenuItem4.Text = "Sub Total"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(202, 22)
        Me.ToolStripMenuItem5.Text = "Grand Total"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(202, 22)
        Me.ToolStripMenuItem6.Text = "Nama Kasir"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(202, 22)
        Me.ToolStripMenuItem7.Text = "Nama User"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(202, 22)
        Me.ToolStripMenuItem8.Text = "Tanggal"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(202, 22)
        Me.ToolStripMenuItem9.Text = "Remarks"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(202, 22)
        Me.ToolStripMenuItem10.Text = "Dibatalkan Oleh"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(202, 22)
        Me.ToolStripMenuItem11.Text = "Tanggal/Jam Dibatalkan"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(202, 22)
        Me.ToolStripMenuItem12.Text = "No Produk"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(202, 22)
        Me.ToolStripMenuItem13.Text = "Nama Produk"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(202, 22)
        Me.ToolStripMenuItem14.Text = "Qty"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(202, 22)
        Me.ToolStripMenuItem15.Text = "No Detail Penjualan"
        '
        'MailHtmlRichTextbox
        '
        Me.MailHtmlRichTextbox.Location = New System.Drawing.Point(100, 87)
        Me.MailHtmlRichTextbox.Name = "MailHtmlRichTextbox"
        Me.MailHtmlRichTextbox.Size = New System.Drawing.Size(713, 278)
        Me.MailHtmlRichTextbox.TabIndex = 46
        '
        'ServiceWorkOrderTemplateForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(830, 588)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ServiceWorkOrderTemplateForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Template Setting"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CancelButton2 As System.Windows.Forms.Button
    Friend WithEvents TanggalPenjualanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoPenjualanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NamaPelangganToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubTotalPenjualanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GrandTotaPenjualanlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NamaKasirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VoidOlehToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TanggalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemarksToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DibatalkanOlehToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TanggalJamDibatalkanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoProdukToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NamaProdukToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QtyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoDetailPenjualanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ParameterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents SMSRichTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents NoServiceWorkOrderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateFromToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateToToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EstimatedDaysToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DPNoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TitleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents LastRemarksToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefNoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomerCompanyNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IsSendMailCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TicketNoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TanggalTicketToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefSubjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefMessageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MailHtmlRichTextbox As BIS25.HtmlRichTextbox
End Class
