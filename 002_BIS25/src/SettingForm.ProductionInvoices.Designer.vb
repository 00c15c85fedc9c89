Partial Class SettingForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()

        Panel3.Controls.Add(Me.CustomerPaymentInstallmentInvoiceGroupBox)
        Panel3.Controls.Add(Me.GroupBox5)
        Panel3.Controls.Add(Me.CustomerPaymentInvoiceGroupBox)
        Panel3.Controls.Add(Me.PurchaseReturnInvoiceGroupBox)
        Panel3.Controls.Add(Me.SWOProsesGroupBox)
        Panel3.Controls.Add(Me.TicketInvoiceGroupBox)
        Panel3.Controls.Add(Me.MaterialResultInvoiceGroupBox)
        Panel3.Controls.Add(Me.MaterialReleaseInvoiceGroupBox)
        Panel3.Controls.Add(Me.WOMaterialInvoiceGroupBox)
        Panel3.Controls.Add(Me.WOFormulaInvoiceGroupBox)
        Panel3.Controls.Add(Me.WOInvoiceGroupBox)
        Panel3.Controls.Add(Me.BOMInvoiceGroupBox)
        Panel3.Controls.Add(Me.AdjustmentInvoiceGroupBox)
        Panel3.Controls.Add(Me.ItemTransferOutInvoiceGroupBox)
        Panel3.Controls.Add(Me.ItemTransferINInvoiceGroupBox)
        Panel3.Controls.Add(Me.JournalInvoiceGroupBox)
        Panel3.Controls.Add(Me.OtherPaymentInvoiceGroupBox)
        Panel3.Controls.Add(Me.OtherDepositInvoiceGroupBox)
        Panel3.Controls.Add(Me.SupplierPaymentInvoiceGroupBox)
        Panel3.Controls.Add(Me.ReceivingInvoiceGroupBox)
        Panel3.Controls.Add(Me.RIInvoiceGroupBox)
        Panel3.Controls.Add(Me.POInvoiceGroupBox)
        Panel3.Controls.Add(Me.PurchaseRequistionInvoiceGroupBox)
        Panel3.Controls.Add(Me.SupplierDPInvoiceGroupBox)
        Panel3.Controls.Add(Me.ShippingInvoiceGroupBox)
        Panel3.Controls.Add(Me.DOInvoiceGroupBox)
        Panel3.Controls.Add(Me.SOInvoiceGroupBox)
        Panel3.Controls.Add(Me.SalesQuotationInvoiceGroupBox)
        Panel3.Controls.Add(Me.CustomerDPInvoiceGroupBox)
        Panel3.Controls.Add(Me.SalesReturnGroupBox)
        Panel3.Controls.Add(Me.FakturPajakGroupBox)
        Panel3.Controls.Add(Me.GroupBox6)
        Panel3.Controls.Add(Me.SalesInvoiceGroupBox)
        Panel3.Controls.Add(Me.PrintReturBeliSNTerpisahCheckBox)
        Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Panel3.Location = New System.Drawing.Point(0, 0)
        Panel3.Name = "Panel3"
        Panel3.Size = New System.Drawing.Size(1008, 620)
        Panel3.TabIndex = 0
        '
        'PurchaseInvoiceGroupBox
        '
        Me.PurchaseInvoiceGroupBox.Controls.Add(Me.PurchaseInvoiceDownButton)
        Me.PurchaseInvoiceGroupBox.Controls.Add(Me.PurchaseInvoiceUpButton)
        Me.PurchaseInvoiceGroupBox.Controls.Add(Me.PurchaseInvoiceDeleteButton)
        Me.PurchaseInvoiceGroupBox.Controls.Add(Me.PurchaseInvoiceAddButton)
        Me.PurchaseInvoiceGroupBox.Controls.Add(Me.PurchaseInvoiceListBox)
        Me.PurchaseInvoiceGroupBox.Location = New System.Drawing.Point(16, 113)
        Me.PurchaseInvoiceGroupBox.Name = "PurchaseInvoiceGroupBox"
        Me.PurchaseInvoiceGroupBox.Size = New System.Drawing.Size(427, 103)
        Me.PurchaseInvoiceGroupBox.TabIndex = 155
        Me.PurchaseInvoiceGroupBox.TabStop = False
        Me.PurchaseInvoiceGroupBox.Text = "Purchase Invoice"
        '
        'PurchaseInvoiceDownButton
        '
        Me.PurchaseInvoiceDownButton.Location = New System.Drawing.Point(362, 40)
        Me.PurchaseInvoiceDownButton.Name = "PurchaseInvoiceDownButton"
        Me.PurchaseInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.PurchaseInvoiceDownButton.TabIndex = 147
        Me.PurchaseInvoiceDownButton.Text = "Down"
        Me.PurchaseInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'PurchaseInvoiceUpButton
        '
        Me.PurchaseInvoiceUpButton.Location = New System.Drawing.Point(361, 13)
        Me.PurchaseInvoiceUpButton.Name = "PurchaseInvoiceUpButton"
        Me.PurchaseInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.PurchaseInvoiceUpButton.TabIndex = 148
        Me.PurchaseInvoiceUpButton.Text = "Up"
        Me.PurchaseInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'PurchaseInvoiceDeleteButton
        '
        Me.PurchaseInvoiceDeleteButton.Location = New System.Drawing.Point(308, 40)
        Me.PurchaseInvoiceDeleteButton.Name = "PurchaseInvoiceDeleteButton"
        Me.PurchaseInvoiceDeleteButton.Size = New System.Drawing.Size(47, 23)
        Me.PurchaseInvoiceDeleteButton.TabIndex = 144
        Me.PurchaseInvoiceDeleteButton.Text = "Delete"
        Me.PurchaseInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'PurchaseInvoiceAddButton
        '
        Me.PurchaseInvoiceAddButton.Location = New System.Drawing.Point(307, 13)
        Me.PurchaseInvoiceAddButton.Name = "PurchaseInvoiceAddButton"
        Me.PurchaseInvoiceAddButton.Size = New System.Drawing.Size(49, 23)
        Me.PurchaseInvoiceAddButton.TabIndex = 143
        Me.PurchaseInvoiceAddButton.Text = "Add"
        Me.PurchaseInvoiceAddButton.UseVisualStyleBackColor = True
        '
        'PurchaseInvoiceListBox
        '
        Me.PurchaseInvoiceListBox.FormattingEnabled = True
        Me.PurchaseInvoiceListBox.Location = New System.Drawing.Point(6, 25)
        Me.PurchaseInvoiceListBox.Name = "PurchaseInvoiceListBox"
        Me.PurchaseInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.PurchaseInvoiceListBox.TabIndex = 0
        '
        'SWOInvoiceGroupBox
        '
        Me.SWOInvoiceGroupBox.Controls.Add(Me.SWODownButton)
        Me.SWOInvoiceGroupBox.Controls.Add(Me.SWOUpButton)
        Me.SWOInvoiceGroupBox.Controls.Add(Me.SWOInvoiceDeleteButton)
        Me.SWOInvoiceGroupBox.Controls.Add(Me.SWOInvoiceAddButton)
        Me.SWOInvoiceGroupBox.Controls.Add(Me.SWOInvoiceListBox)
        Me.SWOInvoiceGroupBox.Location = New System.Drawing.Point(28, 535)
        Me.SWOInvoiceGroupBox.Name = "SWOInvoiceGroupBox"
        Me.SWOInvoiceGroupBox.Size = New System.Drawing.Size(415, 100)
        Me.SWOInvoiceGroupBox.TabIndex = 155
        Me.SWOInvoiceGroupBox.TabStop = False
        Me.SWOInvoiceGroupBox.Text = "Service Work Order Invoice"
        '
        'SWODownButton
        '
        Me.SWODownButton.Location = New System.Drawing.Point(350, 45)
        Me.SWODownButton.Name = "SWODownButton"
        Me.SWODownButton.Size = New System.Drawing.Size(59, 23)
        Me.SWODownButton.TabIndex = 155
        Me.SWODownButton.Text = "Down"
        Me.SWODownButton.UseVisualStyleBackColor = True
        '
        'SWOUpButton
        '
        Me.SWOUpButton.Location = New System.Drawing.Point(350, 20)
        Me.SWOUpButton.Name = "SWOUpButton"
        Me.SWOUpButton.Size = New System.Drawing.Size(59, 23)
        Me.SWOUpButton.TabIndex = 156
        Me.SWOUpButton.Text = "Up"
        Me.SWOUpButton.UseVisualStyleBackColor = True
        '
        'SWOInvoiceDeleteButton
        '
        Me.SWOInvoiceDeleteButton.Location = New System.Drawing.Point(301, 45)
        Me.SWOInvoiceDeleteButton.Name = "SWOInvoiceDeleteButton"
        Me.SWOInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.SWOInvoiceDeleteButton.TabIndex = 144
        Me.SWOInvoiceDeleteButton.Text = "Delete"
        Me.SWOInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'SWOInvoiceAddButton
        '
        Me.SWOInvoiceAddButton.Location = New System.Drawing.Point(301, 20)
        Me.SWOInvoiceAddButton.Name = "SWOInvoiceAddButton"
        Me.SWOInvoiceAddButton.Size = New System.Drawing.Size(49, 23)
        Me.SWOInvoiceAddButton.TabIndex = 143
        Me.SWOInvoiceAddButton.Text = "Add"
        Me.SWOInvoiceAddButton.UseVisualStyleBackColor = True
        '
        'SWOInvoiceListBox
        '
        Me.SWOInvoiceListBox.FormattingEnabled = True
        Me.SWOInvoiceListBox.Location = New System.Drawing.Point(6, 25)
        Me.SWOInvoiceListBox.Name = "SWOInvoiceListBox"
        Me.SWOInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.SWOInvoiceListBox.TabIndex = 0
        '
        'CustomerPaymentInstallmentInvoiceGroupBox
        '
        Me.CustomerPaymentInstallmentInvoiceGroupBox.Controls.Add(Me.CustomerPaymentInstallmentInvoiceDownButton)
        Me.CustomerPaymentInstallmentInvoiceGroupBox.Controls.Add(Me.CustomerPaymentInstallmentInvoiceUpButton)
        Me.CustomerPaymentInstallmentInvoiceGroupBox.Controls.Add(Me.CustomerPaymentInstallmentInvoiceDelteButton)
        Me.CustomerPaymentInstallmentInvoiceGroupBox.Controls.Add(Me.CustomerPaymentInstallmentInvoiceButton)
        Me.CustomerPaymentInstallmentInvoiceGroupBox.Controls.Add(Me.CustomerPaymentInstallmentInvoiceListBox)
        Me.CustomerPaymentInstallmentInvoiceGroupBox.Location = New System.Drawing.Point(470, 982)
        Me.CustomerPaymentInstallmentInvoiceGroupBox.Name = "CustomerPaymentInstallmentInvoiceGroupBox"
        Me.CustomerPaymentInstallmentInvoiceGroupBox.Size = New System.Drawing.Size(457, 105)
        Me.CustomerPaymentInstallmentInvoiceGroupBox.TabIndex = 155
        Me.CustomerPaymentInstallmentInvoiceGroupBox.TabStop = False
        Me.CustomerPaymentInstallmentInvoiceGroupBox.Text = "Customer Payment Installment Invoice"
        Me.CustomerPaymentInstallmentInvoiceGroupBox.Visible = False
        '
        'CustomerPaymentInstallmentInvoiceDownButton
        '
        Me.CustomerPaymentInstallmentInvoiceDownButton.Location = New System.Drawing.Point(364, 35)
        Me.CustomerPaymentInstallmentInvoiceDownButton.Name = "CustomerPaymentInstallmentInvoiceDownButton"
        Me.CustomerPaymentInstallmentInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.CustomerPaymentInstallmentInvoiceDownButton.TabIndex = 165
        Me.CustomerPaymentInstallmentInvoiceDownButton.Text = "Down"
        Me.CustomerPaymentInstallmentInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'CustomerPaymentInstallmentInvoiceUpButton
        '
        Me.CustomerPaymentInstallmentInvoiceUpButton.Location = New System.Drawing.Point(363, 8)
        Me.CustomerPaymentInstallmentInvoiceUpButton.Name = "CustomerPaymentInstallmentInvoiceUpButton"
        Me.CustomerPaymentInstallmentInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.CustomerPaymentInstallmentInvoiceUpButton.TabIndex = 166
        Me.CustomerPaymentInstallmentInvoiceUpButton.Text = "Up"
        Me.CustomerPaymentInstallmentInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'CustomerPaymentInstallmentInvoiceDelteButton
        '
        Me.CustomerPaymentInstallmentInvoiceDelteButton.Location = New System.Drawing.Point(308, 35)
        Me.CustomerPaymentInstallmentInvoiceDelteButton.Name = "CustomerPaymentInstallmentInvoiceDelteButton"
        Me.CustomerPaymentInstallmentInvoiceDelteButton.Size = New System.Drawing.Size(49, 23)
        Me.CustomerPaymentInstallmentInvoiceDelteButton.TabIndex = 144
        Me.CustomerPaymentInstallmentInvoiceDelteButton.Text = "Delete"
        Me.CustomerPaymentInstallmentInvoiceDelteButton.UseVisualStyleBackColor = True
        '
        'CustomerPaymentInstallmentInvoiceButton
        '
        Me.CustomerPaymentInstallmentInvoiceButton.Location = New System.Drawing.Point(307, 11)
        Me.CustomerPaymentInstallmentInvoiceButton.Name = "CustomerPaymentInstallmentInvoiceButton"
        Me.CustomerPaymentInstallmentInvoiceButton.Size = New System.Drawing.Size(49, 23)
        Me.CustomerPaymentInstallmentInvoiceButton.TabIndex = 143
        Me.CustomerPaymentInstallmentInvoiceButton.Text = "Add"
        Me.CustomerPaymentInstallmentInvoiceButton.UseVisualStyleBackColor = True
        '
        'CustomerPaymentInstallmentInvoiceListBox
        '
        Me.CustomerPaymentInstallmentInvoiceListBox.FormattingEnabled = True
        Me.CustomerPaymentInstallmentInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.CustomerPaymentInstallmentInvoiceListBox.Name = "CustomerPaymentInstallmentInvoiceListBox"
        Me.CustomerPaymentInstallmentInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.CustomerPaymentInstallmentInvoiceListBox.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.ProductionInvoiceDownButton)
        Me.GroupBox5.Controls.Add(Me.ProductionInvoiceUpButton)
        Me.GroupBox5.Controls.Add(Me.ProductionInvoiceDeleteButton)
        Me.GroupBox5.Controls.Add(Me.ProductionInvoiceAddButton)
        Me.GroupBox5.Controls.Add(Me.ProductionInvoiceListBox)
        Me.GroupBox5.Location = New System.Drawing.Point(22, 429)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(421, 100)
        Me.GroupBox5.TabIndex = 155
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Production Invoice"
        '
        'ProductionInvoiceDownButton
        '
        Me.ProductionInvoiceDownButton.Location = New System.Drawing.Point(356, 39)
        Me.ProductionInvoiceDownButton.Name = "ProductionInvoiceDownButton"
        Me.ProductionInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.ProductionInvoiceDownButton.TabIndex = 153
        Me.ProductionInvoiceDownButton.Text = "Down"
        Me.ProductionInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'ProductionInvoiceUpButton
        '
        Me.ProductionInvoiceUpButton.Location = New System.Drawing.Point(355, 12)
        Me.ProductionInvoiceUpButton.Name = "ProductionInvoiceUpButton"
        Me.ProductionInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.ProductionInvoiceUpButton.TabIndex = 154
        Me.ProductionInvoiceUpButton.Text = "Up"
        Me.ProductionInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'ProductionInvoiceDeleteButton
        '
        Me.ProductionInvoiceDeleteButton.Location = New System.Drawing.Point(300, 39)
        Me.ProductionInvoiceDeleteButton.Name = "ProductionInvoiceDeleteButton"
        Me.ProductionInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.ProductionInvoiceDeleteButton.TabIndex = 144
        Me.ProductionInvoiceDeleteButton.Text = "Delete"
        Me.ProductionInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'ProductionInvoiceAddButton
        '
        Me.ProductionInvoiceAddButton.Location = New System.Drawing.Point(300, 12)
        Me.ProductionInvoiceAddButton.Name = "ProductionInvoiceAddButton"
        Me.ProductionInvoiceAddButton.Size = New System.Drawing.Size(49, 23)
        Me.ProductionInvoiceAddButton.TabIndex = 143
        Me.ProductionInvoiceAddButton.Text = "Add"
        Me.ProductionInvoiceAddButton.UseVisualStyleBackColor = True
        '
        'ProductionInvoiceListBox
        '
        Me.ProductionInvoiceListBox.FormattingEnabled = True
        Me.ProductionInvoiceListBox.Location = New System.Drawing.Point(6, 25)
        Me.ProductionInvoiceListBox.Name = "ProductionInvoiceListBox"
        Me.ProductionInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.ProductionInvoiceListBox.TabIndex = 0
        '
        'CustomerPaymentInvoiceGroupBox
        '
        Me.CustomerPaymentInvoiceGroupBox.Controls.Add(Me.CustomerPaymentInvoiceDownButton)
        Me.CustomerPaymentInvoiceGroupBox.Controls.Add(Me.CustomerPaymentInvoiceUpButton)
        Me.CustomerPaymentInvoiceGroupBox.Controls.Add(Me.CustomerPaymentinvoiceDeleteButton)
        Me.CustomerPaymentInvoiceGroupBox.Controls.Add(Me.CustomerPaymentInvoiceButton)
        Me.CustomerPaymentInvoiceGroupBox.Controls.Add(Me.CustomerPaymentInvoiceListBox)
        Me.CustomerPaymentInvoiceGroupBox.Location = New System.Drawing.Point(473, 873)
        Me.CustomerPaymentInvoiceGroupBox.Name = "CustomerPaymentInvoiceGroupBox"
        Me.CustomerPaymentInvoiceGroupBox.Size = New System.Drawing.Size(454, 103)
        Me.CustomerPaymentInvoiceGroupBox.TabIndex = 155
        Me.CustomerPaymentInvoiceGroupBox.TabStop = False
        Me.CustomerPaymentInvoiceGroupBox.Text = "Customer Payment Invoice"
        '
        'CustomerPaymentInvoiceDownButton
        '
        Me.CustomerPaymentInvoiceDownButton.Location = New System.Drawing.Point(365, 49)
        Me.CustomerPaymentInvoiceDownButton.Name = "CustomerPaymentInvoiceDownButton"
        Me.CustomerPaymentInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.CustomerPaymentInvoiceDownButton.TabIndex = 163
        Me.CustomerPaymentInvoiceDownButton.Text = "Down"
        Me.CustomerPaymentInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'CustomerPaymentInvoiceUpButton
        '
        Me.CustomerPaymentInvoiceUpButton.Location = New System.Drawing.Point(364, 22)
        Me.CustomerPaymentInvoiceUpButton.Name = "CustomerPaymentInvoiceUpButton"
        Me.CustomerPaymentInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.CustomerPaymentInvoiceUpButton.TabIndex = 164
        Me.CustomerPaymentInvoiceUpButton.Text = "Up"
        Me.CustomerPaymentInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'CustomerPaymentinvoiceDeleteButton
        '
        Me.CustomerPaymentinvoiceDeleteButton.Location = New System.Drawing.Point(312, 49)
        Me.CustomerPaymentinvoiceDeleteButton.Name = "CustomerPaymentinvoiceDeleteButton"
        Me.CustomerPaymentinvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.CustomerPaymentinvoiceDeleteButton.TabIndex = 144
        Me.CustomerPaymentinvoiceDeleteButton.Text = "Delete"
        Me.CustomerPaymentinvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'CustomerPaymentInvoiceButton
        '
        Me.CustomerPaymentInvoiceButton.Location = New System.Drawing.Point(309, 22)
        Me.CustomerPaymentInvoiceButton.Name = "CustomerPaymentInvoiceButton"
        Me.CustomerPaymentInvoiceButton.Size = New System.Drawing.Size(49, 23)
        Me.CustomerPaymentInvoiceButton.TabIndex = 143
        Me.CustomerPaymentInvoiceButton.Text = "Add"
        Me.CustomerPaymentInvoiceButton.UseVisualStyleBackColor = True
        '
        'CustomerPaymentInvoiceListBox
        '
        Me.CustomerPaymentInvoiceListBox.FormattingEnabled = True
        Me.CustomerPaymentInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.CustomerPaymentInvoiceListBox.Name = "CustomerPaymentInvoiceListBox"
        Me.CustomerPaymentInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.CustomerPaymentInvoiceListBox.TabIndex = 0
        '
        'PurchaseReturnInvoiceGroupBox
        '
        Me.PurchaseReturnInvoiceGroupBox.Controls.Add(Me.PurchaseReturnInvoiceDownButton)
        Me.PurchaseReturnInvoiceGroupBox.Controls.Add(Me.PurchaseReturnInvoiceUpButton)
        Me.PurchaseReturnInvoiceGroupBox.Controls.Add(Me.PurchaseReturnInvoiceDeleteButton)
        Me.PurchaseReturnInvoiceGroupBox.Controls.Add(Me.PurchaseReturnInvoiceAddButton)
        Me.PurchaseReturnInvoiceGroupBox.Controls.Add(Me.PurchaseReturnInvoiceListBox)
        Me.PurchaseReturnInvoiceGroupBox.Location = New System.Drawing.Point(19, 323)
        Me.PurchaseReturnInvoiceGroupBox.Name = "PurchaseReturnInvoiceGroupBox"
        Me.PurchaseReturnInvoiceGroupBox.Size = New System.Drawing.Size(424, 100)
        Me.PurchaseReturnInvoiceGroupBox.TabIndex = 155
        Me.PurchaseReturnInvoiceGroupBox.TabStop = False
        Me.PurchaseReturnInvoiceGroupBox.Text = "Purchase Return Invoice"
        '
        'PurchaseReturnInvoiceDownButton
        '
        Me.PurchaseReturnInvoiceDownButton.Location = New System.Drawing.Point(355, 55)
        Me.PurchaseReturnInvoiceDownButton.Name = "PurchaseReturnInvoiceDownButton"
        Me.PurchaseReturnInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.PurchaseReturnInvoiceDownButton.TabIndex = 151
        Me.PurchaseReturnInvoiceDownButton.Text = "Down"
        Me.PurchaseReturnInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'PurchaseReturnInvoiceUpButton
        '
        Me.PurchaseReturnInvoiceUpButton.Location = New System.Drawing.Point(354, 28)
        Me.PurchaseReturnInvoiceUpButton.Name = "PurchaseReturnInvoiceUpButton"
        Me.PurchaseReturnInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.PurchaseReturnInvoiceUpButton.TabIndex = 152
        Me.PurchaseReturnInvoiceUpButton.Text = "Up"
        Me.PurchaseReturnInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'PurchaseReturnInvoiceDeleteButton
        '
        Me.PurchaseReturnInvoiceDeleteButton.Location = New System.Drawing.Point(299, 53)
        Me.PurchaseReturnInvoiceDeleteButton.Name = "PurchaseReturnInvoiceDeleteButton"
        Me.PurchaseReturnInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.PurchaseReturnInvoiceDeleteButton.TabIndex = 144
        Me.PurchaseReturnInvoiceDeleteButton.Text = "Delete"
        Me.PurchaseReturnInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'PurchaseReturnInvoiceAddButton
        '
        Me.PurchaseReturnInvoiceAddButton.Location = New System.Drawing.Point(300, 26)
        Me.PurchaseReturnInvoiceAddButton.Name = "PurchaseReturnInvoiceAddButton"
        Me.PurchaseReturnInvoiceAddButton.Size = New System.Drawing.Size(49, 23)
        Me.PurchaseReturnInvoiceAddButton.TabIndex = 143
        Me.PurchaseReturnInvoiceAddButton.Text = "Add"
        Me.PurchaseReturnInvoiceAddButton.UseVisualStyleBackColor = True
        '
        'PurchaseReturnInvoiceListBox
        '
        Me.PurchaseReturnInvoiceListBox.FormattingEnabled = True
        Me.PurchaseReturnInvoiceListBox.Location = New System.Drawing.Point(6, 25)
        Me.PurchaseReturnInvoiceListBox.Name = "PurchaseReturnInvoiceListBox"
        Me.PurchaseReturnInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.PurchaseReturnInvoiceListBox.TabIndex = 0
        '
        'SWOProsesGroupBox
        '
        Me.SWOProsesGroupBox.Controls.Add(Me.SWOProsesDownButton)
        Me.SWOProsesGroupBox.Controls.Add(Me.SWOProsesUpButton)
        Me.SWOProsesGroupBox.Controls.Add(Me.SWOProsesInvoiceDeleteButton)
        Me.SWOProsesGroupBox.Controls.Add(Me.SWOProsesButton)
        Me.SWOProsesGroupBox.Controls.Add(Me.SWOProsesListBox)
        Me.SWOProsesGroupBox.Location = New System.Drawing.Point(22, 1892)
        Me.SWOProsesGroupBox.Name = "SWOProsesGroupBox"
        Me.SWOProsesGroupBox.Size = New System.Drawing.Size(421, 116)
        Me.SWOProsesGroupBox.TabIndex = 155
        Me.SWOProsesGroupBox.TabStop = False
        Me.SWOProsesGroupBox.Text = "Service Work Order Proses Invoice"
        '
        'SWOProsesDownButton
        '
        Me.SWOProsesDownButton.Location = New System.Drawing.Point(362, 34)
        Me.SWOProsesDownButton.Name = "SWOProsesDownButton"
        Me.SWOProsesDownButton.Size = New System.Drawing.Size(59, 23)
        Me.SWOProsesDownButton.TabIndex = 179
        Me.SWOProsesDownButton.Text = "Down"
        Me.SWOProsesDownButton.UseVisualStyleBackColor = True
        '
        'SWOProsesUpButton
        '
        Me.SWOProsesUpButton.Location = New System.Drawing.Point(362, 9)
        Me.SWOProsesUpButton.Name = "SWOProsesUpButton"
        Me.SWOProsesUpButton.Size = New System.Drawing.Size(59, 23)
        Me.SWOProsesUpButton.TabIndex = 180
        Me.SWOProsesUpButton.Text = "Up"
        Me.SWOProsesUpButton.UseVisualStyleBackColor = True
        '
        'SWOProsesInvoiceDeleteButton
        '
        Me.SWOProsesInvoiceDeleteButton.Location = New System.Drawing.Point(307, 34)
        Me.SWOProsesInvoiceDeleteButton.Name = "SWOProsesInvoiceDeleteButton"
        Me.SWOProsesInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.SWOProsesInvoiceDeleteButton.TabIndex = 144
        Me.SWOProsesInvoiceDeleteButton.Text = "Delete"
        Me.SWOProsesInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'SWOProsesButton
        '
        Me.SWOProsesButton.Location = New System.Drawing.Point(307, 11)
        Me.SWOProsesButton.Name = "SWOProsesButton"
        Me.SWOProsesButton.Size = New System.Drawing.Size(49, 23)
        Me.SWOProsesButton.TabIndex = 143
        Me.SWOProsesButton.Text = "Add"
        Me.SWOProsesButton.UseVisualStyleBackColor = True
        '
        'SWOProsesListBox
        '
        Me.SWOProsesListBox.FormattingEnabled = True
        Me.SWOProsesListBox.Location = New System.Drawing.Point(9, 20)
        Me.SWOProsesListBox.Name = "SWOProsesListBox"
        Me.SWOProsesListBox.Size = New System.Drawing.Size(291, 69)
        Me.SWOProsesListBox.TabIndex = 0
        '
        'TicketInvoiceGroupBox
        '
        Me.TicketInvoiceGroupBox.Controls.Add(Me.TicketInvoiceDownButton)
        Me.TicketInvoiceGroupBox.Controls.Add(Me.TicketInvoiceUpButton)
        Me.TicketInvoiceGroupBox.Controls.Add(Me.TicketInvoiceDeleteButton)
        Me.TicketInvoiceGroupBox.Controls.Add(Me.TicketInvoiceAddButton)
        Me.TicketInvoiceGroupBox.Controls.Add(Me.TicketInvoiceListBox)
        Me.TicketInvoiceGroupBox.Location = New System.Drawing.Point(477, 1903)
        Me.TicketInvoiceGroupBox.Name = "TicketInvoiceGroupBox"
        Me.TicketInvoiceGroupBox.Size = New System.Drawing.Size(450, 116)
        Me.TicketInvoiceGroupBox.TabIndex = 155
        Me.TicketInvoiceGroupBox.TabStop = False
        Me.TicketInvoiceGroupBox.Text = "Ticket Invoice"
        '
        'TicketInvoiceDownButton
        '
        Me.TicketInvoiceDownButton.Location = New System.Drawing.Point(362, 38)
        Me.TicketInvoiceDownButton.Name = "TicketInvoiceDownButton"
        Me.TicketInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.TicketInvoiceDownButton.TabIndex = 181
        Me.TicketInvoiceDownButton.Text = "Down"
        Me.TicketInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'TicketInvoiceUpButton
        '
        Me.TicketInvoiceUpButton.Location = New System.Drawing.Point(362, 13)
        Me.TicketInvoiceUpButton.Name = "TicketInvoiceUpButton"
        Me.TicketInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.TicketInvoiceUpButton.TabIndex = 182
        Me.TicketInvoiceUpButton.Text = "Up"
        Me.TicketInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'TicketInvoiceDeleteButton
        '
        Me.TicketInvoiceDeleteButton.Location = New System.Drawing.Point(308, 37)
        Me.TicketInvoiceDeleteButton.Name = "TicketInvoiceDeleteButton"
        Me.TicketInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.TicketInvoiceDeleteButton.TabIndex = 144
        Me.TicketInvoiceDeleteButton.Text = "Delete"
        Me.TicketInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'TicketInvoiceAddButton
        '
        Me.TicketInvoiceAddButton.Location = New System.Drawing.Point(307, 13)
        Me.TicketInvoiceAddButton.Name = "TicketInvoiceAddButton"
        Me.TicketInvoiceAddButton.Size = New System.Drawing.Size(49, 23)
        Me.TicketInvoiceAddButton.TabIndex = 143
        Me.TicketInvoiceAddButton.Text = "Add"
        Me.TicketInvoiceAddButton.UseVisualStyleBackColor = True
        '
        'TicketInvoiceListBox
        '
        Me.TicketInvoiceListBox.FormattingEnabled = True
        Me.TicketInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.TicketInvoiceListBox.Name = "TicketInvoiceListBox"
        Me.TicketInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.TicketInvoiceListBox.TabIndex = 0
        '
        'MaterialResultInvoiceGroupBox
        '
        Me.MaterialResultInvoiceGroupBox.Controls.Add(Me.MaterialResultInvoiceDownButton)
        Me.MaterialResultInvoiceGroupBox.Controls.Add(Me.MaterialResultInvoiceUpButton)
        Me.MaterialResultInvoiceGroupBox.Controls.Add(Me.MaterialResultInvoiceDeleteButton)
        Me.MaterialResultInvoiceGroupBox.Controls.Add(Me.MaterialResultInvoiceButton)
        Me.MaterialResultInvoiceGroupBox.Controls.Add(Me.MaterialResultInvoiceListBox)
        Me.MaterialResultInvoiceGroupBox.Location = New System.Drawing.Point(477, 1778)
        Me.MaterialResultInvoiceGroupBox.Name = "MaterialResultInvoiceGroupBox"
        Me.MaterialResultInvoiceGroupBox.Size = New System.Drawing.Size(450, 116)
        Me.MaterialResultInvoiceGroupBox.TabIndex = 155
        Me.MaterialResultInvoiceGroupBox.TabStop = False
        Me.MaterialResultInvoiceGroupBox.Text = "Material Result Invoice"
        '
        'MaterialResultInvoiceDownButton
        '
        Me.MaterialResultInvoiceDownButton.Location = New System.Drawing.Point(362, 35)
        Me.MaterialResultInvoiceDownButton.Name = "MaterialResultInvoiceDownButton"
        Me.MaterialResultInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.MaterialResultInvoiceDownButton.TabIndex = 181
        Me.MaterialResultInvoiceDownButton.Text = "Down"
        Me.MaterialResultInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'MaterialResultInvoiceUpButton
        '
        Me.MaterialResultInvoiceUpButton.Location = New System.Drawing.Point(362, 10)
        Me.MaterialResultInvoiceUpButton.Name = "MaterialResultInvoiceUpButton"
        Me.MaterialResultInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.MaterialResultInvoiceUpButton.TabIndex = 182
        Me.MaterialResultInvoiceUpButton.Text = "Up"
        Me.MaterialResultInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'MaterialResultInvoiceDeleteButton
        '
        Me.MaterialResultInvoiceDeleteButton.Location = New System.Drawing.Point(308, 35)
        Me.MaterialResultInvoiceDeleteButton.Name = "MaterialResultInvoiceDeleteButton"
        Me.MaterialResultInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.MaterialResultInvoiceDeleteButton.TabIndex = 144
        Me.MaterialResultInvoiceDeleteButton.Text = "Delete"
        Me.MaterialResultInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'MaterialResultInvoiceButton
        '
        Me.MaterialResultInvoiceButton.Location = New System.Drawing.Point(307, 13)
        Me.MaterialResultInvoiceButton.Name = "MaterialResultInvoiceButton"
        Me.MaterialResultInvoiceButton.Size = New System.Drawing.Size(49, 23)
        Me.MaterialResultInvoiceButton.TabIndex = 143
        Me.MaterialResultInvoiceButton.Text = "Add"
        Me.MaterialResultInvoiceButton.UseVisualStyleBackColor = True
        '
        'MaterialResultInvoiceListBox
        '
        Me.MaterialResultInvoiceListBox.FormattingEnabled = True
        Me.MaterialResultInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.MaterialResultInvoiceListBox.Name = "MaterialResultInvoiceListBox"
        Me.MaterialResultInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.MaterialResultInvoiceListBox.TabIndex = 0
        '
        'MaterialReleaseInvoiceGroupBox
        '
        Me.MaterialReleaseInvoiceGroupBox.Controls.Add(Me.MaterialReleaseDownButton)
        Me.MaterialReleaseInvoiceGroupBox.Controls.Add(Me.MaterialReleaseUpButton)
        Me.MaterialReleaseInvoiceGroupBox.Controls.Add(Me.MaterialReleaseInvoiceDeleteButton)
        Me.MaterialReleaseInvoiceGroupBox.Controls.Add(Me.MaterialReleaseInvoiceButton)
        Me.MaterialReleaseInvoiceGroupBox.Controls.Add(Me.MaterialReleaseInvoiceListBox)
        Me.MaterialReleaseInvoiceGroupBox.Location = New System.Drawing.Point(25, 1770)
        Me.MaterialReleaseInvoiceGroupBox.Name = "MaterialReleaseInvoiceGroupBox"
        Me.MaterialReleaseInvoiceGroupBox.Size = New System.Drawing.Size(418, 116)
        Me.MaterialReleaseInvoiceGroupBox.TabIndex = 155
        Me.MaterialReleaseInvoiceGroupBox.TabStop = False
        Me.MaterialReleaseInvoiceGroupBox.Text = "Material Release Invoice"
        '
        'MaterialReleaseDownButton
        '
        Me.MaterialReleaseDownButton.Location = New System.Drawing.Point(359, 34)
        Me.MaterialReleaseDownButton.Name = "MaterialReleaseDownButton"
        Me.MaterialReleaseDownButton.Size = New System.Drawing.Size(59, 23)
        Me.MaterialReleaseDownButton.TabIndex = 177
        Me.MaterialReleaseDownButton.Text = "Down"
        Me.MaterialReleaseDownButton.UseVisualStyleBackColor = True
        '
        'MaterialReleaseUpButton
        '
        Me.MaterialReleaseUpButton.Location = New System.Drawing.Point(359, 9)
        Me.MaterialReleaseUpButton.Name = "MaterialReleaseUpButton"
        Me.MaterialReleaseUpButton.Size = New System.Drawing.Size(59, 23)
        Me.MaterialReleaseUpButton.TabIndex = 178
        Me.MaterialReleaseUpButton.Text = "Up"
        Me.MaterialReleaseUpButton.UseVisualStyleBackColor = True
        '
        'MaterialReleaseInvoiceDeleteButton
        '
        Me.MaterialReleaseInvoiceDeleteButton.Location = New System.Drawing.Point(307, 34)
        Me.MaterialReleaseInvoiceDeleteButton.Name = "MaterialReleaseInvoiceDeleteButton"
        Me.MaterialReleaseInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.MaterialReleaseInvoiceDeleteButton.TabIndex = 144
        Me.MaterialReleaseInvoiceDeleteButton.Text = "Delete"
        Me.MaterialReleaseInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'MaterialReleaseInvoiceButton
        '
        Me.MaterialReleaseInvoiceButton.Location = New System.Drawing.Point(307, 11)
        Me.MaterialReleaseInvoiceButton.Name = "MaterialReleaseInvoiceButton"
        Me.MaterialReleaseInvoiceButton.Size = New System.Drawing.Size(49, 23)
        Me.MaterialReleaseInvoiceButton.TabIndex = 143
        Me.MaterialReleaseInvoiceButton.Text = "Add"
        Me.MaterialReleaseInvoiceButton.UseVisualStyleBackColor = True
        '
        'MaterialReleaseInvoiceListBox
        '
        Me.MaterialReleaseInvoiceListBox.FormattingEnabled = True
        Me.MaterialReleaseInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.MaterialReleaseInvoiceListBox.Name = "MaterialReleaseInvoiceListBox"
        Me.MaterialReleaseInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.MaterialReleaseInvoiceListBox.TabIndex = 0
        '
        'WOMaterialInvoiceGroupBox
        '
        Me.WOMaterialInvoiceGroupBox.Controls.Add(Me.WOMaterialInvoiceDownButton)
        Me.WOMaterialInvoiceGroupBox.Controls.Add(Me.WOMaterialInvoiceUpButton)
        Me.WOMaterialInvoiceGroupBox.Controls.Add(Me.WOMaterialInvoiceDeleteButton)
        Me.WOMaterialInvoiceGroupBox.Controls.Add(Me.WOMaterialInvoiceButton)
        Me.WOMaterialInvoiceGroupBox.Controls.Add(Me.WOMaterialInvoiceListBox)
        Me.WOMaterialInvoiceGroupBox.Location = New System.Drawing.Point(474, 1653)
        Me.WOMaterialInvoiceGroupBox.Name = "WOMaterialInvoiceGroupBox"
        Me.WOMaterialInvoiceGroupBox.Size = New System.Drawing.Size(453, 116)
        Me.WOMaterialInvoiceGroupBox.TabIndex = 155
        Me.WOMaterialInvoiceGroupBox.TabStop = False
        Me.WOMaterialInvoiceGroupBox.Text = "Work Order Material Invoice"
        '
        'WOMaterialInvoiceDownButton
        '
        Me.WOMaterialInvoiceDownButton.Location = New System.Drawing.Point(366, 61)
        Me.WOMaterialInvoiceDownButton.Name = "WOMaterialInvoiceDownButton"
        Me.WOMaterialInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.WOMaterialInvoiceDownButton.TabIndex = 177
        Me.WOMaterialInvoiceDownButton.Text = "Down"
        Me.WOMaterialInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'WOMaterialInvoiceUpButton
        '
        Me.WOMaterialInvoiceUpButton.Location = New System.Drawing.Point(365, 30)
        Me.WOMaterialInvoiceUpButton.Name = "WOMaterialInvoiceUpButton"
        Me.WOMaterialInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.WOMaterialInvoiceUpButton.TabIndex = 178
        Me.WOMaterialInvoiceUpButton.Text = "Up"
        Me.WOMaterialInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'WOMaterialInvoiceDeleteButton
        '
        Me.WOMaterialInvoiceDeleteButton.Location = New System.Drawing.Point(311, 61)
        Me.WOMaterialInvoiceDeleteButton.Name = "WOMaterialInvoiceDeleteButton"
        Me.WOMaterialInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.WOMaterialInvoiceDeleteButton.TabIndex = 144
        Me.WOMaterialInvoiceDeleteButton.Text = "Delete"
        Me.WOMaterialInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'WOMaterialInvoiceButton
        '
        Me.WOMaterialInvoiceButton.Location = New System.Drawing.Point(311, 30)
        Me.WOMaterialInvoiceButton.Name = "WOMaterialInvoiceButton"
        Me.WOMaterialInvoiceButton.Size = New System.Drawing.Size(49, 23)
        Me.WOMaterialInvoiceButton.TabIndex = 143
        Me.WOMaterialInvoiceButton.Text = "Add"
        Me.WOMaterialInvoiceButton.UseVisualStyleBackColor = True
        '
        'WOMaterialInvoiceListBox
        '
        Me.WOMaterialInvoiceListBox.FormattingEnabled = True
        Me.WOMaterialInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.WOMaterialInvoiceListBox.Name = "WOMaterialInvoiceListBox"
        Me.WOMaterialInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.WOMaterialInvoiceListBox.TabIndex = 0
        '
        'WOFormulaInvoiceGroupBox
        '
        Me.WOFormulaInvoiceGroupBox.Controls.Add(Me.WOFormulaInvoiceDownButton)
        Me.WOFormulaInvoiceGroupBox.Controls.Add(Me.WOFormulaInvoiceUpButton)
        Me.WOFormulaInvoiceGroupBox.Controls.Add(Me.WOFormulaInvoiceDelteButton)
        Me.WOFormulaInvoiceGroupBox.Controls.Add(Me.WOFormulaInvoiceButton)
        Me.WOFormulaInvoiceGroupBox.Controls.Add(Me.WOFormulaInvoiceListBox)
        Me.WOFormulaInvoiceGroupBox.Location = New System.Drawing.Point(28, 1648)
        Me.WOFormulaInvoiceGroupBox.Name = "WOFormulaInvoiceGroupBox"
        Me.WOFormulaInvoiceGroupBox.Size = New System.Drawing.Size(415, 116)
        Me.WOFormulaInvoiceGroupBox.TabIndex = 155
        Me.WOFormulaInvoiceGroupBox.TabStop = False
        Me.WOFormulaInvoiceGroupBox.Text = "Work Order Formula Invoice"
        '
        'WOFormulaInvoiceDownButton
        '
        Me.WOFormulaInvoiceDownButton.Location = New System.Drawing.Point(356, 37)
        Me.WOFormulaInvoiceDownButton.Name = "WOFormulaInvoiceDownButton"
        Me.WOFormulaInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.WOFormulaInvoiceDownButton.TabIndex = 175
        Me.WOFormulaInvoiceDownButton.Text = "Down"
        Me.WOFormulaInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'WOFormulaInvoiceUpButton
        '
        Me.WOFormulaInvoiceUpButton.Location = New System.Drawing.Point(356, 12)
        Me.WOFormulaInvoiceUpButton.Name = "WOFormulaInvoiceUpButton"
        Me.WOFormulaInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.WOFormulaInvoiceUpButton.TabIndex = 176
        Me.WOFormulaInvoiceUpButton.Text = "Up"
        Me.WOFormulaInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'WOFormulaInvoiceDelteButton
        '
        Me.WOFormulaInvoiceDelteButton.Location = New System.Drawing.Point(305, 35)
        Me.WOFormulaInvoiceDelteButton.Name = "WOFormulaInvoiceDelteButton"
        Me.WOFormulaInvoiceDelteButton.Size = New System.Drawing.Size(49, 23)
        Me.WOFormulaInvoiceDelteButton.TabIndex = 144
        Me.WOFormulaInvoiceDelteButton.Text = "Delete"
        Me.WOFormulaInvoiceDelteButton.UseVisualStyleBackColor = True
        '
        'WOFormulaInvoiceButton
        '
        Me.WOFormulaInvoiceButton.Location = New System.Drawing.Point(306, 12)
        Me.WOFormulaInvoiceButton.Name = "WOFormulaInvoiceButton"
        Me.WOFormulaInvoiceButton.Size = New System.Drawing.Size(49, 23)
        Me.WOFormulaInvoiceButton.TabIndex = 143
        Me.WOFormulaInvoiceButton.Text = "Add"
        Me.WOFormulaInvoiceButton.UseVisualStyleBackColor = True
        '
        'WOFormulaInvoiceListBox
        '
        Me.WOFormulaInvoiceListBox.FormattingEnabled = True
        Me.WOFormulaInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.WOFormulaInvoiceListBox.Name = "WOFormulaInvoiceListBox"
        Me.WOFormulaInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.WOFormulaInvoiceListBox.TabIndex = 0
        '
        'WOInvoiceGroupBox
        '
        Me.WOInvoiceGroupBox.Controls.Add(Me.WOInvoiceDownButton)
        Me.WOInvoiceGroupBox.Controls.Add(Me.WOInvoiceUpButton)
        Me.WOInvoiceGroupBox.Controls.Add(Me.WOInvoiceDeleteButton)
        Me.WOInvoiceGroupBox.Controls.Add(Me.WOInvoiceButton)
        Me.WOInvoiceGroupBox.Controls.Add(Me.WOInvoiceListBox)
        Me.WOInvoiceGroupBox.Location = New System.Drawing.Point(474, 1531)
        Me.WOInvoiceGroupBox.Name = "WOInvoiceGroupBox"
        Me.WOInvoiceGroupBox.Size = New System.Drawing.Size(453, 116)
        Me.WOInvoiceGroupBox.TabIndex = 155
        Me.WOInvoiceGroupBox.TabStop = False
        Me.WOInvoiceGroupBox.Text = "Work Order Invoice"
        '
        'WOInvoiceDownButton
        '
        Me.WOInvoiceDownButton.Location = New System.Drawing.Point(366, 48)
        Me.WOInvoiceDownButton.Name = "WOInvoiceDownButton"
        Me.WOInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.WOInvoiceDownButton.TabIndex = 175
        Me.WOInvoiceDownButton.Text = "Down"
        Me.WOInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'WOInvoiceUpButton
        '
        Me.WOInvoiceUpButton.Location = New System.Drawing.Point(365, 21)
        Me.WOInvoiceUpButton.Name = "WOInvoiceUpButton"
        Me.WOInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.WOInvoiceUpButton.TabIndex = 176
        Me.WOInvoiceUpButton.Text = "Up"
        Me.WOInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'WOInvoiceDeleteButton
        '
        Me.WOInvoiceDeleteButton.Location = New System.Drawing.Point(308, 48)
        Me.WOInvoiceDeleteButton.Name = "WOInvoiceDeleteButton"
        Me.WOInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.WOInvoiceDeleteButton.TabIndex = 144
        Me.WOInvoiceDeleteButton.Text = "Delete"
        Me.WOInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'WOInvoiceButton
        '
        Me.WOInvoiceButton.Location = New System.Drawing.Point(307, 21)
        Me.WOInvoiceButton.Name = "WOInvoiceButton"
        Me.WOInvoiceButton.Size = New System.Drawing.Size(49, 23)
        Me.WOInvoiceButton.TabIndex = 143
        Me.WOInvoiceButton.Text = "Add"
        Me.WOInvoiceButton.UseVisualStyleBackColor = True
        '
        'WOInvoiceListBox
        '
        Me.WOInvoiceListBox.FormattingEnabled = True
        Me.WOInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.WOInvoiceListBox.Name = "WOInvoiceListBox"
        Me.WOInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.WOInvoiceListBox.TabIndex = 0
        '
        'BOMInvoiceGroupBox
        '
        Me.BOMInvoiceGroupBox.Controls.Add(Me.BOMInvoiceDownButton)
        Me.BOMInvoiceGroupBox.Controls.Add(Me.BOMInvoiceUpButton)
        Me.BOMInvoiceGroupBox.Controls.Add(Me.BOMInvoiceDeleteButton)
        Me.BOMInvoiceGroupBox.Controls.Add(Me.BOMInvoiceButton)
        Me.BOMInvoiceGroupBox.Controls.Add(Me.BOMInvoiceListBox)
        Me.BOMInvoiceGroupBox.Location = New System.Drawing.Point(29, 1526)
        Me.BOMInvoiceGroupBox.Name = "BOMInvoiceGroupBox"
        Me.BOMInvoiceGroupBox.Size = New System.Drawing.Size(414, 116)
        Me.BOMInvoiceGroupBox.TabIndex = 155
        Me.BOMInvoiceGroupBox.TabStop = False
        Me.BOMInvoiceGroupBox.Text = "Bill of Material Invoice"
        '
        'BOMInvoiceDownButton
        '
        Me.BOMInvoiceDownButton.Location = New System.Drawing.Point(355, 37)
        Me.BOMInvoiceDownButton.Name = "BOMInvoiceDownButton"
        Me.BOMInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.BOMInvoiceDownButton.TabIndex = 173
        Me.BOMInvoiceDownButton.Text = "Down"
        Me.BOMInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'BOMInvoiceUpButton
        '
        Me.BOMInvoiceUpButton.Location = New System.Drawing.Point(355, 12)
        Me.BOMInvoiceUpButton.Name = "BOMInvoiceUpButton"
        Me.BOMInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.BOMInvoiceUpButton.TabIndex = 174
        Me.BOMInvoiceUpButton.Text = "Up"
        Me.BOMInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'BOMInvoiceDeleteButton
        '
        Me.BOMInvoiceDeleteButton.Location = New System.Drawing.Point(307, 36)
        Me.BOMInvoiceDeleteButton.Name = "BOMInvoiceDeleteButton"
        Me.BOMInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.BOMInvoiceDeleteButton.TabIndex = 144
        Me.BOMInvoiceDeleteButton.Text = "Delete"
        Me.BOMInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'BOMInvoiceButton
        '
        Me.BOMInvoiceButton.Location = New System.Drawing.Point(307, 13)
        Me.BOMInvoiceButton.Name = "BOMInvoiceButton"
        Me.BOMInvoiceButton.Size = New System.Drawing.Size(49, 23)
        Me.BOMInvoiceButton.TabIndex = 143
        Me.BOMInvoiceButton.Text = "Add"
        Me.BOMInvoiceButton.UseVisualStyleBackColor = True
        '
        'BOMInvoiceListBox
        '
        Me.BOMInvoiceListBox.FormattingEnabled = True
        Me.BOMInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.BOMInvoiceListBox.Name = "BOMInvoiceListBox"
        Me.BOMInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.BOMInvoiceListBox.TabIndex = 0
        '
        'AdjustmentInvoiceGroupBox
        '
        Me.AdjustmentInvoiceGroupBox.Controls.Add(Me.AdjustmentInvoiceDownButton)
        Me.AdjustmentInvoiceGroupBox.Controls.Add(Me.AdjustmentInvoiceUpButton)
        Me.AdjustmentInvoiceGroupBox.Controls.Add(Me.AdjustmentInvoiceDeleteButton)
        Me.AdjustmentInvoiceGroupBox.Controls.Add(Me.AdjustmentInvoiceAddButton)
        Me.AdjustmentInvoiceGroupBox.Controls.Add(Me.AdjustmentInvoiceListBox)
        Me.AdjustmentInvoiceGroupBox.Location = New System.Drawing.Point(473, 1409)
        Me.AdjustmentInvoiceGroupBox.Name = "AdjustmentInvoiceGroupBox"
        Me.AdjustmentInvoiceGroupBox.Size = New System.Drawing.Size(454, 116)
        Me.AdjustmentInvoiceGroupBox.TabIndex = 155
        Me.AdjustmentInvoiceGroupBox.TabStop = False
        Me.AdjustmentInvoiceGroupBox.Text = "Adjustment Invoice"
        '
        'AdjustmentInvoiceDownButton
        '
        Me.AdjustmentInvoiceDownButton.Location = New System.Drawing.Point(367, 47)
        Me.AdjustmentInvoiceDownButton.Name = "AdjustmentInvoiceDownButton"
        Me.AdjustmentInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.AdjustmentInvoiceDownButton.TabIndex = 173
        Me.AdjustmentInvoiceDownButton.Text = "Down"
        Me.AdjustmentInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'AdjustmentInvoiceUpButton
        '
        Me.AdjustmentInvoiceUpButton.Location = New System.Drawing.Point(366, 20)
        Me.AdjustmentInvoiceUpButton.Name = "AdjustmentInvoiceUpButton"
        Me.AdjustmentInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.AdjustmentInvoiceUpButton.TabIndex = 174
        Me.AdjustmentInvoiceUpButton.Text = "Up"
        Me.AdjustmentInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'AdjustmentInvoiceDeleteButton
        '
        Me.AdjustmentInvoiceDeleteButton.Location = New System.Drawing.Point(312, 49)
        Me.AdjustmentInvoiceDeleteButton.Name = "AdjustmentInvoiceDeleteButton"
        Me.AdjustmentInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.AdjustmentInvoiceDeleteButton.TabIndex = 144
        Me.AdjustmentInvoiceDeleteButton.Text = "Delete"
        Me.AdjustmentInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'AdjustmentInvoiceAddButton
        '
        Me.AdjustmentInvoiceAddButton.Location = New System.Drawing.Point(311, 20)
        Me.AdjustmentInvoiceAddButton.Name = "AdjustmentInvoiceAddButton"
        Me.AdjustmentInvoiceAddButton.Size = New System.Drawing.Size(49, 23)
        Me.AdjustmentInvoiceAddButton.TabIndex = 143
        Me.AdjustmentInvoiceAddButton.Text = "Add"
        Me.AdjustmentInvoiceAddButton.UseVisualStyleBackColor = True
        '
        'AdjustmentInvoiceListBox
        '
        Me.AdjustmentInvoiceListBox.FormattingEnabled = True
        Me.AdjustmentInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.AdjustmentInvoiceListBox.Name = "AdjustmentInvoiceListBox"
        Me.AdjustmentInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.AdjustmentInvoiceListBox.TabIndex = 0
        '
        'ItemTransferOutInvoiceGroupBox
        '
        Me.ItemTransferOutInvoiceGroupBox.Controls.Add(Me.ItemTransferOutInvoiceDownButton)
        Me.ItemTransferOutInvoiceGroupBox.Controls.Add(Me.ItemTransferOutInvoiceUpButton)
        Me.ItemTransferOutInvoiceGroupBox.Controls.Add(Me.ItemTransferOutInvoiceDeleteButton)
        Me.ItemTransferOutInvoiceGroupBox.Controls.Add(Me.ItemTransferOutInvoiceButton)
        Me.ItemTransferOutInvoiceGroupBox.Controls.Add(Me.ItemTransferOutInvoiceListBox)
        Me.ItemTransferOutInvoiceGroupBox.Location = New System.Drawing.Point(29, 1404)
        Me.ItemTransferOutInvoiceGroupBox.Name = "ItemTransferOutInvoiceGroupBox"
        Me.ItemTransferOutInvoiceGroupBox.Size = New System.Drawing.Size(414, 116)
        Me.ItemTransferOutInvoiceGroupBox.TabIndex = 155
        Me.ItemTransferOutInvoiceGroupBox.TabStop = False
        Me.ItemTransferOutInvoiceGroupBox.Text = "Item Transfer Out Invoice"
        '
        'ItemTransferOutInvoiceDownButton
        '
        Me.ItemTransferOutInvoiceDownButton.Location = New System.Drawing.Point(355, 34)
        Me.ItemTransferOutInvoiceDownButton.Name = "ItemTransferOutInvoiceDownButton"
        Me.ItemTransferOutInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
    End Sub

End Class
