Partial Class SettingForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart10()
        Me.SalesReturnInvoiceAddButton.Location = New System.Drawing.Point(303, 11)
        Me.SalesReturnInvoiceAddButton.Name = "SalesReturnInvoiceAddButton"
        Me.SalesReturnInvoiceAddButton.Size = New System.Drawing.Size(49, 23)
        Me.SalesReturnInvoiceAddButton.TabIndex = 143
        Me.SalesReturnInvoiceAddButton.Text = "Add"
        Me.SalesReturnInvoiceAddButton.UseVisualStyleBackColor = True
        '
        'SalesReturnInvoiceListBox
        '
        Me.SalesReturnInvoiceListBox.FormattingEnabled = True
        Me.SalesReturnInvoiceListBox.Location = New System.Drawing.Point(6, 25)
        Me.SalesReturnInvoiceListBox.Name = "SalesReturnInvoiceListBox"
        Me.SalesReturnInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.SalesReturnInvoiceListBox.TabIndex = 0
        '
        'FakturPajakGroupBox
        '
        Me.FakturPajakGroupBox.Controls.Add(Me.FakturPajakDownButton)
        Me.FakturPajakGroupBox.Controls.Add(Me.FakturPajakUpButton)
        Me.FakturPajakGroupBox.Controls.Add(Me.FakturPajakDeleteButton)
        Me.FakturPajakGroupBox.Controls.Add(Me.FakturPajakAddButton)
        Me.FakturPajakGroupBox.Controls.Add(Me.FakturPajakListBox)
        Me.FakturPajakGroupBox.Location = New System.Drawing.Point(464, 11)
        Me.FakturPajakGroupBox.Name = "FakturPajakGroupBox"
        Me.FakturPajakGroupBox.Size = New System.Drawing.Size(434, 100)
        Me.FakturPajakGroupBox.TabIndex = 155
        Me.FakturPajakGroupBox.TabStop = False
        Me.FakturPajakGroupBox.Text = "Faktur Pajak Invoice"
        '
        'FakturPajakDownButton
        '
        Me.FakturPajakDownButton.Location = New System.Drawing.Point(361, 36)
        Me.FakturPajakDownButton.Name = "FakturPajakDownButton"
        Me.FakturPajakDownButton.Size = New System.Drawing.Size(59, 23)
        Me.FakturPajakDownButton.TabIndex = 147
        Me.FakturPajakDownButton.Text = "Down"
        Me.FakturPajakDownButton.UseVisualStyleBackColor = True
        '
        'FakturPajakUpButton
        '
        Me.FakturPajakUpButton.Location = New System.Drawing.Point(361, 11)
        Me.FakturPajakUpButton.Name = "FakturPajakUpButton"
        Me.FakturPajakUpButton.Size = New System.Drawing.Size(59, 23)
        Me.FakturPajakUpButton.TabIndex = 148
        Me.FakturPajakUpButton.Text = "Up"
        Me.FakturPajakUpButton.UseVisualStyleBackColor = True
        '
        'FakturPajakDeleteButton
        '
        Me.FakturPajakDeleteButton.Location = New System.Drawing.Point(307, 36)
        Me.FakturPajakDeleteButton.Name = "FakturPajakDeleteButton"
        Me.FakturPajakDeleteButton.Size = New System.Drawing.Size(46, 23)
        Me.FakturPajakDeleteButton.TabIndex = 144
        Me.FakturPajakDeleteButton.Text = "Delete"
        Me.FakturPajakDeleteButton.UseVisualStyleBackColor = True
        '
        'FakturPajakAddButton
        '
        Me.FakturPajakAddButton.Location = New System.Drawing.Point(306, 11)
        Me.FakturPajakAddButton.Name = "FakturPajakAddButton"
        Me.FakturPajakAddButton.Size = New System.Drawing.Size(49, 23)
        Me.FakturPajakAddButton.TabIndex = 143
        Me.FakturPajakAddButton.Text = "Add"
        Me.FakturPajakAddButton.UseVisualStyleBackColor = True
        '
        'FakturPajakListBox
        '
        Me.FakturPajakListBox.FormattingEnabled = True
        Me.FakturPajakListBox.Location = New System.Drawing.Point(9, 20)
        Me.FakturPajakListBox.Name = "FakturPajakListBox"
        Me.FakturPajakListBox.Size = New System.Drawing.Size(291, 69)
        Me.FakturPajakListBox.TabIndex = 0
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.SalesDOInvoiceDownButton)
        Me.GroupBox6.Controls.Add(Me.SalesDOInvoiceUpButton)
        Me.GroupBox6.Controls.Add(Me.SalesDOInvoiceDeleteButton)
        Me.GroupBox6.Controls.Add(Me.SalesDOAddButton)
        Me.GroupBox6.Controls.Add(Me.SalesDOInvoiceListBox)
        Me.GroupBox6.Location = New System.Drawing.Point(464, 117)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(434, 100)
        Me.GroupBox6.TabIndex = 155
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Sales DO Invoice"
        '
        'SalesDOInvoiceDownButton
        '
        Me.SalesDOInvoiceDownButton.Location = New System.Drawing.Point(361, 36)
        Me.SalesDOInvoiceDownButton.Name = "SalesDOInvoiceDownButton"
        Me.SalesDOInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.SalesDOInvoiceDownButton.TabIndex = 149
        Me.SalesDOInvoiceDownButton.Text = "Down"
        Me.SalesDOInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'SalesDOInvoiceUpButton
        '
        Me.SalesDOInvoiceUpButton.Location = New System.Drawing.Point(361, 11)
        Me.SalesDOInvoiceUpButton.Name = "SalesDOInvoiceUpButton"
        Me.SalesDOInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.SalesDOInvoiceUpButton.TabIndex = 150
        Me.SalesDOInvoiceUpButton.Text = "Up"
        Me.SalesDOInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'SalesDOInvoiceDeleteButton
        '
        Me.SalesDOInvoiceDeleteButton.Location = New System.Drawing.Point(308, 36)
        Me.SalesDOInvoiceDeleteButton.Name = "SalesDOInvoiceDeleteButton"
        Me.SalesDOInvoiceDeleteButton.Size = New System.Drawing.Size(48, 23)
        Me.SalesDOInvoiceDeleteButton.TabIndex = 144
        Me.SalesDOInvoiceDeleteButton.Text = "Delete"
        Me.SalesDOInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'SalesDOAddButton
        '
        Me.SalesDOAddButton.Location = New System.Drawing.Point(307, 13)
        Me.SalesDOAddButton.Name = "SalesDOAddButton"
        Me.SalesDOAddButton.Size = New System.Drawing.Size(49, 23)
        Me.SalesDOAddButton.TabIndex = 143
        Me.SalesDOAddButton.Text = "Add"
        Me.SalesDOAddButton.UseVisualStyleBackColor = True
        '
        'SalesDOInvoiceListBox
        '
        Me.SalesDOInvoiceListBox.FormattingEnabled = True
        Me.SalesDOInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.SalesDOInvoiceListBox.Name = "SalesDOInvoiceListBox"
        Me.SalesDOInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.SalesDOInvoiceListBox.TabIndex = 0
        '
        'SalesInvoiceGroupBox
        '
        Me.SalesInvoiceGroupBox.Controls.Add(Me.SalesInvoiceDownButton)
        Me.SalesInvoiceGroupBox.Controls.Add(Me.SalesInvoiceUpButton)
        Me.SalesInvoiceGroupBox.Controls.Add(Me.SalesInvoiceDeleteButton)
        Me.SalesInvoiceGroupBox.Controls.Add(Me.SalesInvoiceAddButton)
        Me.SalesInvoiceGroupBox.Controls.Add(Me.SalesInvoiceListBox)
        Me.SalesInvoiceGroupBox.Location = New System.Drawing.Point(16, 8)
        Me.SalesInvoiceGroupBox.Name = "SalesInvoiceGroupBox"
        Me.SalesInvoiceGroupBox.Size = New System.Drawing.Size(427, 100)
        Me.SalesInvoiceGroupBox.TabIndex = 155
        Me.SalesInvoiceGroupBox.TabStop = False
        Me.SalesInvoiceGroupBox.Text = "Sales Invoice"
        '
        'SalesInvoiceDownButton
        '
        Me.SalesInvoiceDownButton.Location = New System.Drawing.Point(362, 39)
        Me.SalesInvoiceDownButton.Name = "SalesInvoiceDownButton"
        Me.SalesInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.SalesInvoiceDownButton.TabIndex = 145
        Me.SalesInvoiceDownButton.Text = "Down"
        Me.SalesInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'SalesInvoiceUpButton
        '
        Me.SalesInvoiceUpButton.Location = New System.Drawing.Point(362, 14)
        Me.SalesInvoiceUpButton.Name = "SalesInvoiceUpButton"
        Me.SalesInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.SalesInvoiceUpButton.TabIndex = 146
        Me.SalesInvoiceUpButton.Text = "Up"
        Me.SalesInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'SalesInvoiceDeleteButton
        '
        Me.SalesInvoiceDeleteButton.Location = New System.Drawing.Point(309, 39)
        Me.SalesInvoiceDeleteButton.Name = "SalesInvoiceDeleteButton"
        Me.SalesInvoiceDeleteButton.Size = New System.Drawing.Size(46, 23)
        Me.SalesInvoiceDeleteButton.TabIndex = 144
        Me.SalesInvoiceDeleteButton.Text = "Delete"
        Me.SalesInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'SalesInvoiceAddButton
        '
        Me.SalesInvoiceAddButton.Location = New System.Drawing.Point(307, 14)
        Me.SalesInvoiceAddButton.Name = "SalesInvoiceAddButton"
        Me.SalesInvoiceAddButton.Size = New System.Drawing.Size(49, 23)
        Me.SalesInvoiceAddButton.TabIndex = 143
        Me.SalesInvoiceAddButton.Text = "Add"
        Me.SalesInvoiceAddButton.UseVisualStyleBackColor = True
        '
        'SalesInvoiceListBox
        '
        Me.SalesInvoiceListBox.FormattingEnabled = True
        Me.SalesInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.SalesInvoiceListBox.Name = "SalesInvoiceListBox"
        Me.SalesInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.SalesInvoiceListBox.TabIndex = 0
        '
        'PrintReturBeliSNTerpisahCheckBox
        '
        Me.PrintReturBeliSNTerpisahCheckBox.AutoSize = True
        Me.PrintReturBeliSNTerpisahCheckBox.Location = New System.Drawing.Point(479, 353)
        Me.PrintReturBeliSNTerpisahCheckBox.Name = "PrintReturBeliSNTerpisahCheckBox"
        Me.PrintReturBeliSNTerpisahCheckBox.Size = New System.Drawing.Size(157, 17)
        Me.PrintReturBeliSNTerpisahCheckBox.TabIndex = 145
        Me.PrintReturBeliSNTerpisahCheckBox.Text = "Print Retur Beli SN Terpisah"
        Me.PrintReturBeliSNTerpisahCheckBox.UseVisualStyleBackColor = True
        '
        'QRCodeXtraTabPage
        '
        Me.QRCodeXtraTabPage.Controls.Add(Me.QRCodeFormatTextBox)
        Me.QRCodeXtraTabPage.Controls.Add(Me.Label125)
        Me.QRCodeXtraTabPage.Controls.Add(Me.MenuStrip3)
        Me.QRCodeXtraTabPage.Name = "QRCodeXtraTabPage"
        Me.QRCodeXtraTabPage.Size = New System.Drawing.Size(1008, 620)
        Me.QRCodeXtraTabPage.Text = "QRCode"
        '
        'QRCodeFormatTextBox
        '
        Me.QRCodeFormatTextBox.Location = New System.Drawing.Point(115, 45)
        Me.QRCodeFormatTextBox.Name = "QRCodeFormatTextBox"
        Me.QRCodeFormatTextBox.Size = New System.Drawing.Size(298, 21)
        Me.QRCodeFormatTextBox.TabIndex = 0
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Location = New System.Drawing.Point(15, 48)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(84, 13)
        Me.Label125.TabIndex = 21
        Me.Label125.Text = "QRCode Format"
        '
        'MenuStrip3
        '
        Me.MenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ParameterToolStripMenuItem2})
        Me.MenuStrip3.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip3.Name = "MenuStrip3"
        Me.MenuStrip3.Size = New System.Drawing.Size(1008, 24)
        Me.MenuStrip3.TabIndex = 0
        Me.MenuStrip3.Text = "MenuStrip3"
        '
        'ParameterToolStripMenuItem2
        '
        Me.ParameterToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CustomerNameToolStripMenuItem, Me.GrandTotalToolStripMenuItem1, Me.KodeMemberToolStripMenuItem, Me.MerchantIDToolStripMenuItem})
        Me.ParameterToolStripMenuItem2.Name = "ParameterToolStripMenuItem2"
        Me.ParameterToolStripMenuItem2.Size = New System.Drawing.Size(73, 20)
        Me.ParameterToolStripMenuItem2.Text = "Parameter"
        '
        'CustomerNameToolStripMenuItem
        '
        Me.CustomerNameToolStripMenuItem.Name = "CustomerNameToolStripMenuItem"
        Me.CustomerNameToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.CustomerNameToolStripMenuItem.Text = "CustomerName"
        '
        'GrandTotalToolStripMenuItem1
        '
        Me.GrandTotalToolStripMenuItem1.Name = "GrandTotalToolStripMenuItem1"
        Me.GrandTotalToolStripMenuItem1.Size = New System.Drawing.Size(158, 22)
        Me.GrandTotalToolStripMenuItem1.Text = "GrandTotal"
        '
        'KodeMemberToolStripMenuItem
        '
        Me.KodeMemberToolStripMenuItem.Name = "KodeMemberToolStripMenuItem"
        Me.KodeMemberToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.KodeMemberToolStripMenuItem.Text = "KodeMember"
        '
        'MerchantIDToolStripMenuItem
        '
        Me.MerchantIDToolStripMenuItem.Name = "MerchantIDToolStripMenuItem"
        Me.MerchantIDToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.MerchantIDToolStripMenuItem.Text = "MerchantID"
        '
        'miniToolStrip
        '
        Me.miniToolStrip.AutoSize = False
        Me.miniToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.miniToolStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.miniToolStrip.Location = New System.Drawing.Point(79, 2)
        Me.miniToolStrip.Name = "miniToolStrip"
        Me.miniToolStrip.Size = New System.Drawing.Size(689, 24)
        Me.miniToolStrip.TabIndex = 22
        '
        'AllowMinusCheckBox
        '
        Me.AllowMinusCheckBox.AutoSize = True
        Me.AllowMinusCheckBox.Location = New System.Drawing.Point(244, 537)
        Me.AllowMinusCheckBox.Name = "AllowMinusCheckBox"
        Me.AllowMinusCheckBox.Size = New System.Drawing.Size(81, 17)
        Me.AllowMinusCheckBox.TabIndex = 29
        Me.AllowMinusCheckBox.Text = "Allow Minus"
        Me.AllowMinusCheckBox.UseVisualStyleBackColor = True
        '
        'SettingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1102, 702)
        Me.Controls.Add(Me.Panel1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SettingForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Setting"
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.ImageCompressionPercentNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.TransparancyTrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage3.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.XtraTabPage4.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.XtraTabPage5.ResumeLayout(False)
        Me.XtraTabPage5.PerformLayout()
        Me.XtraTabPage6.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.XtraTabPage7.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.XtraTabPage8.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.PrintTimeNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage9.ResumeLayout(False)
        Me.XtraTabPage9.PerformLayout()
        Me.XtraTabPage12.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.XtraTabPage13.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.SMSPanel.ResumeLayout(False)
        Me.SMSPanel.PerformLayout()
        Me.SMSAPIGroupBox.ResumeLayout(False)
        Me.SMSAPIGroupBox.PerformLayout()
        Me.MenuStrip2.ResumeLayout(False)
        Me.MenuStrip2.PerformLayout()
        Me.XtraTabPage10.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        CType(Me.XtraTabControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl2.ResumeLayout(False)
        Me.XtraTabPage11.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.EmailTemplatePanel.ResumeLayout(False)
        Me.EmailTemplatePanel.PerformLayout()
        Me.EmailTemplateSubjectPanel.ResumeLayout(False)
        Me.EmailTemplateSubjectPanel.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.PurchaseInvoiceGroupBox.ResumeLayout(False)
        Me.SWOInvoiceGroupBox.ResumeLayout(False)
        Me.CustomerPaymentInstallmentInvoiceGroupBox.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.CustomerPaymentInvoiceGroupBox.ResumeLayout(False)
        Me.PurchaseReturnInvoiceGroupBox.ResumeLayout(False)
        Me.SWOProsesGroupBox.ResumeLayout(False)
        Me.TicketInvoiceGroupBox.ResumeLayout(False)
        Me.MaterialResultInvoiceGroupBox.ResumeLayout(False)
        Me.MaterialReleaseInvoiceGroupBox.ResumeLayout(False)
        Me.WOMaterialInvoiceGroupBox.ResumeLayout(False)
        Me.WOFormulaInvoiceGroupBox.ResumeLayout(False)
        Me.WOInvoiceGroupBox.ResumeLayout(False)
        Me.BOMInvoiceGroupBox.ResumeLayout(False)
        Me.AdjustmentInvoiceGroupBox.ResumeLayout(False)
        Me.ItemTransferOutInvoiceGroupBox.ResumeLayout(False)
        Me.ItemTransferINInvoiceGroupBox.ResumeLayout(False)
        Me.JournalInvoiceGroupBox.ResumeLayout(False)
        Me.OtherPaymentInvoiceGroupBox.ResumeLayout(False)
        Me.OtherDepositInvoiceGroupBox.ResumeLayout(False)
        Me.SupplierPaymentInvoiceGroupBox.ResumeLayout(False)
        Me.ReceivingInvoiceGroupBox.ResumeLayout(False)
        Me.RIInvoiceGroupBox.ResumeLayout(False)
        Me.POInvoiceGroupBox.ResumeLayout(False)
        Me.PurchaseRequistionInvoiceGroupBox.ResumeLayout(False)
        Me.SupplierDPInvoiceGroupBox.ResumeLayout(False)
        Me.ShippingInvoiceGroupBox.ResumeLayout(False)
        Me.DOInvoiceGroupBox.ResumeLayout(False)
        Me.SOInvoiceGroupBox.ResumeLayout(False)
        Me.SalesQuotationInvoiceGroupBox.ResumeLayout(False)
        Me.CustomerDPInvoiceGroupBox.ResumeLayout(False)
        Me.SalesReturnGroupBox.ResumeLayout(False)
        Me.FakturPajakGroupBox.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.SalesInvoiceGroupBox.ResumeLayout(False)
        Me.QRCodeXtraTabPage.ResumeLayout(False)
        Me.QRCodeXtraTabPage.PerformLayout()
        Me.MenuStrip3.ResumeLayout(False)
        Me.MenuStrip3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
