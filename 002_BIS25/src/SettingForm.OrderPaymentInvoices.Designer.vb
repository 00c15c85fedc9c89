Partial Class SettingForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart9()
        '
        'ItemTransferOutInvoiceDownButton
        '
        Me.ItemTransferOutInvoiceDownButton.TabIndex = 171
        Me.ItemTransferOutInvoiceDownButton.Text = "Down"
        Me.ItemTransferOutInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'ItemTransferOutInvoiceUpButton
        '
        Me.ItemTransferOutInvoiceUpButton.Location = New System.Drawing.Point(355, 9)
        Me.ItemTransferOutInvoiceUpButton.Name = "ItemTransferOutInvoiceUpButton"
        Me.ItemTransferOutInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.ItemTransferOutInvoiceUpButton.TabIndex = 172
        Me.ItemTransferOutInvoiceUpButton.Text = "Up"
        Me.ItemTransferOutInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'ItemTransferOutInvoiceDeleteButton
        '
        Me.ItemTransferOutInvoiceDeleteButton.Location = New System.Drawing.Point(307, 34)
        Me.ItemTransferOutInvoiceDeleteButton.Name = "ItemTransferOutInvoiceDeleteButton"
        Me.ItemTransferOutInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.ItemTransferOutInvoiceDeleteButton.TabIndex = 144
        Me.ItemTransferOutInvoiceDeleteButton.Text = "Delete"
        Me.ItemTransferOutInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'ItemTransferOutInvoiceButton
        '
        Me.ItemTransferOutInvoiceButton.Location = New System.Drawing.Point(307, 11)
        Me.ItemTransferOutInvoiceButton.Name = "ItemTransferOutInvoiceButton"
        Me.ItemTransferOutInvoiceButton.Size = New System.Drawing.Size(49, 23)
        Me.ItemTransferOutInvoiceButton.TabIndex = 143
        Me.ItemTransferOutInvoiceButton.Text = "Add"
        Me.ItemTransferOutInvoiceButton.UseVisualStyleBackColor = True
        '
        'ItemTransferOutInvoiceListBox
        '
        Me.ItemTransferOutInvoiceListBox.FormattingEnabled = True
        Me.ItemTransferOutInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.ItemTransferOutInvoiceListBox.Name = "ItemTransferOutInvoiceListBox"
        Me.ItemTransferOutInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.ItemTransferOutInvoiceListBox.TabIndex = 0
        '
        'ItemTransferINInvoiceGroupBox
        '
        Me.ItemTransferINInvoiceGroupBox.Controls.Add(Me.ItemTransferINInvoiceDownButton)
        Me.ItemTransferINInvoiceGroupBox.Controls.Add(Me.ItemTransferINInvoiceUpButton)
        Me.ItemTransferINInvoiceGroupBox.Controls.Add(Me.ItemTransferInInvoiceDeleteButton)
        Me.ItemTransferINInvoiceGroupBox.Controls.Add(Me.ItemTransferINInvoiceButton)
        Me.ItemTransferINInvoiceGroupBox.Controls.Add(Me.ItemTransferINInvoiceListBox)
        Me.ItemTransferINInvoiceGroupBox.Location = New System.Drawing.Point(470, 1304)
        Me.ItemTransferINInvoiceGroupBox.Name = "ItemTransferINInvoiceGroupBox"
        Me.ItemTransferINInvoiceGroupBox.Size = New System.Drawing.Size(457, 94)
        Me.ItemTransferINInvoiceGroupBox.TabIndex = 155
        Me.ItemTransferINInvoiceGroupBox.TabStop = False
        Me.ItemTransferINInvoiceGroupBox.Text = "Item Transfer IN Invoice"
        '
        'ItemTransferINInvoiceDownButton
        '
        Me.ItemTransferINInvoiceDownButton.Location = New System.Drawing.Point(364, 43)
        Me.ItemTransferINInvoiceDownButton.Name = "ItemTransferINInvoiceDownButton"
        Me.ItemTransferINInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.ItemTransferINInvoiceDownButton.TabIndex = 171
        Me.ItemTransferINInvoiceDownButton.Text = "Down"
        Me.ItemTransferINInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'ItemTransferINInvoiceUpButton
        '
        Me.ItemTransferINInvoiceUpButton.Location = New System.Drawing.Point(363, 16)
        Me.ItemTransferINInvoiceUpButton.Name = "ItemTransferINInvoiceUpButton"
        Me.ItemTransferINInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.ItemTransferINInvoiceUpButton.TabIndex = 172
        Me.ItemTransferINInvoiceUpButton.Text = "Up"
        Me.ItemTransferINInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'ItemTransferInInvoiceDeleteButton
        '
        Me.ItemTransferInInvoiceDeleteButton.Location = New System.Drawing.Point(307, 42)
        Me.ItemTransferInInvoiceDeleteButton.Name = "ItemTransferInInvoiceDeleteButton"
        Me.ItemTransferInInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.ItemTransferInInvoiceDeleteButton.TabIndex = 144
        Me.ItemTransferInInvoiceDeleteButton.Text = "Delete"
        Me.ItemTransferInInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'ItemTransferINInvoiceButton
        '
        Me.ItemTransferINInvoiceButton.Location = New System.Drawing.Point(307, 19)
        Me.ItemTransferINInvoiceButton.Name = "ItemTransferINInvoiceButton"
        Me.ItemTransferINInvoiceButton.Size = New System.Drawing.Size(49, 23)
        Me.ItemTransferINInvoiceButton.TabIndex = 143
        Me.ItemTransferINInvoiceButton.Text = "Add"
        Me.ItemTransferINInvoiceButton.UseVisualStyleBackColor = True
        '
        'ItemTransferINInvoiceListBox
        '
        Me.ItemTransferINInvoiceListBox.FormattingEnabled = True
        Me.ItemTransferINInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.ItemTransferINInvoiceListBox.Name = "ItemTransferINInvoiceListBox"
        Me.ItemTransferINInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.ItemTransferINInvoiceListBox.TabIndex = 0
        '
        'JournalInvoiceGroupBox
        '
        Me.JournalInvoiceGroupBox.Controls.Add(Me.JournalInvoiceDownButton)
        Me.JournalInvoiceGroupBox.Controls.Add(Me.JournalInvoiceUpButton)
        Me.JournalInvoiceGroupBox.Controls.Add(Me.JpurnalVoucherInvoiceDeleteButton)
        Me.JournalInvoiceGroupBox.Controls.Add(Me.JournalInvoiceButton)
        Me.JournalInvoiceGroupBox.Controls.Add(Me.JournalInvoiceListBox)
        Me.JournalInvoiceGroupBox.Location = New System.Drawing.Point(470, 1202)
        Me.JournalInvoiceGroupBox.Name = "JournalInvoiceGroupBox"
        Me.JournalInvoiceGroupBox.Size = New System.Drawing.Size(457, 102)
        Me.JournalInvoiceGroupBox.TabIndex = 155
        Me.JournalInvoiceGroupBox.TabStop = False
        Me.JournalInvoiceGroupBox.Text = "Journal Invoice"
        '
        'JournalInvoiceDownButton
        '
        Me.JournalInvoiceDownButton.Location = New System.Drawing.Point(364, 44)
        Me.JournalInvoiceDownButton.Name = "JournalInvoiceDownButton"
        Me.JournalInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.JournalInvoiceDownButton.TabIndex = 169
        Me.JournalInvoiceDownButton.Text = "Down"
        Me.JournalInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'JournalInvoiceUpButton
        '
        Me.JournalInvoiceUpButton.Location = New System.Drawing.Point(363, 17)
        Me.JournalInvoiceUpButton.Name = "JournalInvoiceUpButton"
        Me.JournalInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.JournalInvoiceUpButton.TabIndex = 170
        Me.JournalInvoiceUpButton.Text = "Up"
        Me.JournalInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'JpurnalVoucherInvoiceDeleteButton
        '
        Me.JpurnalVoucherInvoiceDeleteButton.Location = New System.Drawing.Point(310, 43)
        Me.JpurnalVoucherInvoiceDeleteButton.Name = "JpurnalVoucherInvoiceDeleteButton"
        Me.JpurnalVoucherInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.JpurnalVoucherInvoiceDeleteButton.TabIndex = 144
        Me.JpurnalVoucherInvoiceDeleteButton.Text = "Delete"
        Me.JpurnalVoucherInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'JournalInvoiceButton
        '
        Me.JournalInvoiceButton.Location = New System.Drawing.Point(309, 20)
        Me.JournalInvoiceButton.Name = "JournalInvoiceButton"
        Me.JournalInvoiceButton.Size = New System.Drawing.Size(49, 23)
        Me.JournalInvoiceButton.TabIndex = 143
        Me.JournalInvoiceButton.Text = "Add"
        Me.JournalInvoiceButton.UseVisualStyleBackColor = True
        '
        'JournalInvoiceListBox
        '
        Me.JournalInvoiceListBox.FormattingEnabled = True
        Me.JournalInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.JournalInvoiceListBox.Name = "JournalInvoiceListBox"
        Me.JournalInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.JournalInvoiceListBox.TabIndex = 0
        '
        'OtherPaymentInvoiceGroupBox
        '
        Me.OtherPaymentInvoiceGroupBox.Controls.Add(Me.OtherPaymentInvoiceDownButton)
        Me.OtherPaymentInvoiceGroupBox.Controls.Add(Me.OtherPaymentInvoiceUpButton)
        Me.OtherPaymentInvoiceGroupBox.Controls.Add(Me.OtherPaymentInvoiceDeleteButton)
        Me.OtherPaymentInvoiceGroupBox.Controls.Add(Me.OtherPaymentInvoiceButton)
        Me.OtherPaymentInvoiceGroupBox.Controls.Add(Me.OtherPaymentInvoiceListBox)
        Me.OtherPaymentInvoiceGroupBox.Location = New System.Drawing.Point(470, 1096)
        Me.OtherPaymentInvoiceGroupBox.Name = "OtherPaymentInvoiceGroupBox"
        Me.OtherPaymentInvoiceGroupBox.Size = New System.Drawing.Size(457, 95)
        Me.OtherPaymentInvoiceGroupBox.TabIndex = 155
        Me.OtherPaymentInvoiceGroupBox.TabStop = False
        Me.OtherPaymentInvoiceGroupBox.Text = " Pembayaran Lainnya Invoice"
        '
        'OtherPaymentInvoiceDownButton
        '
        Me.OtherPaymentInvoiceDownButton.Location = New System.Drawing.Point(367, 45)
        Me.OtherPaymentInvoiceDownButton.Name = "OtherPaymentInvoiceDownButton"
        Me.OtherPaymentInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.OtherPaymentInvoiceDownButton.TabIndex = 167
        Me.OtherPaymentInvoiceDownButton.Text = "Down"
        Me.OtherPaymentInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'OtherPaymentInvoiceUpButton
        '
        Me.OtherPaymentInvoiceUpButton.Location = New System.Drawing.Point(366, 18)
        Me.OtherPaymentInvoiceUpButton.Name = "OtherPaymentInvoiceUpButton"
        Me.OtherPaymentInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.OtherPaymentInvoiceUpButton.TabIndex = 168
        Me.OtherPaymentInvoiceUpButton.Text = "Up"
        Me.OtherPaymentInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'OtherPaymentInvoiceDeleteButton
        '
        Me.OtherPaymentInvoiceDeleteButton.Location = New System.Drawing.Point(308, 43)
        Me.OtherPaymentInvoiceDeleteButton.Name = "OtherPaymentInvoiceDeleteButton"
        Me.OtherPaymentInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.OtherPaymentInvoiceDeleteButton.TabIndex = 144
        Me.OtherPaymentInvoiceDeleteButton.Text = "Delete"
        Me.OtherPaymentInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'OtherPaymentInvoiceButton
        '
        Me.OtherPaymentInvoiceButton.Location = New System.Drawing.Point(308, 20)
        Me.OtherPaymentInvoiceButton.Name = "OtherPaymentInvoiceButton"
        Me.OtherPaymentInvoiceButton.Size = New System.Drawing.Size(49, 23)
        Me.OtherPaymentInvoiceButton.TabIndex = 143
        Me.OtherPaymentInvoiceButton.Text = "Add"
        Me.OtherPaymentInvoiceButton.UseVisualStyleBackColor = True
        '
        'OtherPaymentInvoiceListBox
        '
        Me.OtherPaymentInvoiceListBox.FormattingEnabled = True
        Me.OtherPaymentInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.OtherPaymentInvoiceListBox.Name = "OtherPaymentInvoiceListBox"
        Me.OtherPaymentInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.OtherPaymentInvoiceListBox.TabIndex = 0
        '
        'OtherDepositInvoiceGroupBox
        '
        Me.OtherDepositInvoiceGroupBox.Controls.Add(Me.OtherDepositInvoiceDownButton)
        Me.OtherDepositInvoiceGroupBox.Controls.Add(Me.OtherDepositInvoiceUpButton)
        Me.OtherDepositInvoiceGroupBox.Controls.Add(Me.OtherDepositInvoiceDeleteButton)
        Me.OtherDepositInvoiceGroupBox.Controls.Add(Me.OtherDepositInvoiceButton)
        Me.OtherDepositInvoiceGroupBox.Controls.Add(Me.OtherDepositInvoiceListBox)
        Me.OtherDepositInvoiceGroupBox.Location = New System.Drawing.Point(28, 1303)
        Me.OtherDepositInvoiceGroupBox.Name = "OtherDepositInvoiceGroupBox"
        Me.OtherDepositInvoiceGroupBox.Size = New System.Drawing.Size(415, 95)
        Me.OtherDepositInvoiceGroupBox.TabIndex = 155
        Me.OtherDepositInvoiceGroupBox.TabStop = False
        Me.OtherDepositInvoiceGroupBox.Text = " Penerimaan Lainnya Invoice"
        '
        'OtherDepositInvoiceDownButton
        '
        Me.OtherDepositInvoiceDownButton.Location = New System.Drawing.Point(356, 34)
        Me.OtherDepositInvoiceDownButton.Name = "OtherDepositInvoiceDownButton"
        Me.OtherDepositInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.OtherDepositInvoiceDownButton.TabIndex = 169
        Me.OtherDepositInvoiceDownButton.Text = "Down"
        Me.OtherDepositInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'OtherDepositInvoiceUpButton
        '
        Me.OtherDepositInvoiceUpButton.Location = New System.Drawing.Point(356, 9)
        Me.OtherDepositInvoiceUpButton.Name = "OtherDepositInvoiceUpButton"
        Me.OtherDepositInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.OtherDepositInvoiceUpButton.TabIndex = 170
        Me.OtherDepositInvoiceUpButton.Text = "Up"
        Me.OtherDepositInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'OtherDepositInvoiceDeleteButton
        '
        Me.OtherDepositInvoiceDeleteButton.Location = New System.Drawing.Point(308, 34)
        Me.OtherDepositInvoiceDeleteButton.Name = "OtherDepositInvoiceDeleteButton"
        Me.OtherDepositInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.OtherDepositInvoiceDeleteButton.TabIndex = 144
        Me.OtherDepositInvoiceDeleteButton.Text = "Delete"
        Me.OtherDepositInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'OtherDepositInvoiceButton
        '
        Me.OtherDepositInvoiceButton.Location = New System.Drawing.Point(307, 9)
        Me.OtherDepositInvoiceButton.Name = "OtherDepositInvoiceButton"
        Me.OtherDepositInvoiceButton.Size = New System.Drawing.Size(49, 23)
        Me.OtherDepositInvoiceButton.TabIndex = 143
        Me.OtherDepositInvoiceButton.Text = "Add"
        Me.OtherDepositInvoiceButton.UseVisualStyleBackColor = True
        '
        'OtherDepositInvoiceListBox
        '
        Me.OtherDepositInvoiceListBox.FormattingEnabled = True
        Me.OtherDepositInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.OtherDepositInvoiceListBox.Name = "OtherDepositInvoiceListBox"
        Me.OtherDepositInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.OtherDepositInvoiceListBox.TabIndex = 0
        '
        'SupplierPaymentInvoiceGroupBox
        '
        Me.SupplierPaymentInvoiceGroupBox.Controls.Add(Me.SupplierPaymentInvoiceDownButton)
        Me.SupplierPaymentInvoiceGroupBox.Controls.Add(Me.SupplierPaymentInvoiceUpButton)
        Me.SupplierPaymentInvoiceGroupBox.Controls.Add(Me.SupplierPaymentInvoiceDeleteButton)
        Me.SupplierPaymentInvoiceGroupBox.Controls.Add(Me.SupplierPaymentInvoiceButton)
        Me.SupplierPaymentInvoiceGroupBox.Controls.Add(Me.SupplierPaymentInvoiceListBox)
        Me.SupplierPaymentInvoiceGroupBox.Location = New System.Drawing.Point(28, 1196)
        Me.SupplierPaymentInvoiceGroupBox.Name = "SupplierPaymentInvoiceGroupBox"
        Me.SupplierPaymentInvoiceGroupBox.Size = New System.Drawing.Size(415, 95)
        Me.SupplierPaymentInvoiceGroupBox.TabIndex = 155
        Me.SupplierPaymentInvoiceGroupBox.TabStop = False
        Me.SupplierPaymentInvoiceGroupBox.Text = "Supplier Payment Invoice"
        '
        'SupplierPaymentInvoiceDownButton
        '
        Me.SupplierPaymentInvoiceDownButton.Location = New System.Drawing.Point(356, 37)
        Me.SupplierPaymentInvoiceDownButton.Name = "SupplierPaymentInvoiceDownButton"
        Me.SupplierPaymentInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.SupplierPaymentInvoiceDownButton.TabIndex = 167
        Me.SupplierPaymentInvoiceDownButton.Text = "Down"
        Me.SupplierPaymentInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'SupplierPaymentInvoiceUpButton
        '
        Me.SupplierPaymentInvoiceUpButton.Location = New System.Drawing.Point(356, 12)
        Me.SupplierPaymentInvoiceUpButton.Name = "SupplierPaymentInvoiceUpButton"
        Me.SupplierPaymentInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.SupplierPaymentInvoiceUpButton.TabIndex = 168
        Me.SupplierPaymentInvoiceUpButton.Text = "Up"
        Me.SupplierPaymentInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'SupplierPaymentInvoiceDeleteButton
        '
        Me.SupplierPaymentInvoiceDeleteButton.Location = New System.Drawing.Point(308, 37)
        Me.SupplierPaymentInvoiceDeleteButton.Name = "SupplierPaymentInvoiceDeleteButton"
        Me.SupplierPaymentInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.SupplierPaymentInvoiceDeleteButton.TabIndex = 144
        Me.SupplierPaymentInvoiceDeleteButton.Text = "Delete"
        Me.SupplierPaymentInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'SupplierPaymentInvoiceButton
        '
        Me.SupplierPaymentInvoiceButton.Location = New System.Drawing.Point(307, 13)
        Me.SupplierPaymentInvoiceButton.Name = "SupplierPaymentInvoiceButton"
        Me.SupplierPaymentInvoiceButton.Size = New System.Drawing.Size(49, 23)
        Me.SupplierPaymentInvoiceButton.TabIndex = 143
        Me.SupplierPaymentInvoiceButton.Text = "Add"
        Me.SupplierPaymentInvoiceButton.UseVisualStyleBackColor = True
        '
        'SupplierPaymentInvoiceListBox
        '
        Me.SupplierPaymentInvoiceListBox.FormattingEnabled = True
        Me.SupplierPaymentInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.SupplierPaymentInvoiceListBox.Name = "SupplierPaymentInvoiceListBox"
        Me.SupplierPaymentInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.SupplierPaymentInvoiceListBox.TabIndex = 0
        '
        'ReceivingInvoiceGroupBox
        '
        Me.ReceivingInvoiceGroupBox.Controls.Add(Me.ReceivingInvoiceDownButton)
        Me.ReceivingInvoiceGroupBox.Controls.Add(Me.ReceivingInvoiceUpButton)
        Me.ReceivingInvoiceGroupBox.Controls.Add(Me.ReceivingInvoiceDeleteButton)
        Me.ReceivingInvoiceGroupBox.Controls.Add(Me.ReceivingInvoiceButton)
        Me.ReceivingInvoiceGroupBox.Controls.Add(Me.ReceivingInvoiceListBox)
        Me.ReceivingInvoiceGroupBox.Location = New System.Drawing.Point(28, 1088)
        Me.ReceivingInvoiceGroupBox.Name = "ReceivingInvoiceGroupBox"
        Me.ReceivingInvoiceGroupBox.Size = New System.Drawing.Size(415, 102)
        Me.ReceivingInvoiceGroupBox.TabIndex = 155
        Me.ReceivingInvoiceGroupBox.TabStop = False
        Me.ReceivingInvoiceGroupBox.Text = "Receiving Invoice"
        '
        'ReceivingInvoiceDownButton
        '
        Me.ReceivingInvoiceDownButton.Location = New System.Drawing.Point(356, 35)
        Me.ReceivingInvoiceDownButton.Name = "ReceivingInvoiceDownButton"
        Me.ReceivingInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.ReceivingInvoiceDownButton.TabIndex = 165
        Me.ReceivingInvoiceDownButton.Text = "Down"
        Me.ReceivingInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'ReceivingInvoiceUpButton
        '
        Me.ReceivingInvoiceUpButton.Location = New System.Drawing.Point(356, 10)
        Me.ReceivingInvoiceUpButton.Name = "ReceivingInvoiceUpButton"
        Me.ReceivingInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.ReceivingInvoiceUpButton.TabIndex = 166
        Me.ReceivingInvoiceUpButton.Text = "Up"
        Me.ReceivingInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'ReceivingInvoiceDeleteButton
        '
        Me.ReceivingInvoiceDeleteButton.Location = New System.Drawing.Point(307, 35)
        Me.ReceivingInvoiceDeleteButton.Name = "ReceivingInvoiceDeleteButton"
        Me.ReceivingInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.ReceivingInvoiceDeleteButton.TabIndex = 144
        Me.ReceivingInvoiceDeleteButton.Text = "Delete"
        Me.ReceivingInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'ReceivingInvoiceButton
        '
        Me.ReceivingInvoiceButton.Location = New System.Drawing.Point(307, 13)
        Me.ReceivingInvoiceButton.Name = "ReceivingInvoiceButton"
        Me.ReceivingInvoiceButton.Size = New System.Drawing.Size(49, 23)
        Me.ReceivingInvoiceButton.TabIndex = 143
        Me.ReceivingInvoiceButton.Text = "Add"
        Me.ReceivingInvoiceButton.UseVisualStyleBackColor = True
        '
        'ReceivingInvoiceListBox
        '
        Me.ReceivingInvoiceListBox.FormattingEnabled = True
        Me.ReceivingInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.ReceivingInvoiceListBox.Name = "ReceivingInvoiceListBox"
        Me.ReceivingInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.ReceivingInvoiceListBox.TabIndex = 0
        '
        'RIInvoiceGroupBox
        '
        Me.RIInvoiceGroupBox.Controls.Add(Me.RIInvoiceDownButton)
        Me.RIInvoiceGroupBox.Controls.Add(Me.RIInvoiceUpButton)
        Me.RIInvoiceGroupBox.Controls.Add(Me.ReceivedItemInvoiceDeleteButton)
        Me.RIInvoiceGroupBox.Controls.Add(Me.RIInvoiceAddButton)
        Me.RIInvoiceGroupBox.Controls.Add(Me.RIInvoiceListBox)
        Me.RIInvoiceGroupBox.Location = New System.Drawing.Point(25, 980)
        Me.RIInvoiceGroupBox.Name = "RIInvoiceGroupBox"
        Me.RIInvoiceGroupBox.Size = New System.Drawing.Size(418, 102)
        Me.RIInvoiceGroupBox.TabIndex = 155
        Me.RIInvoiceGroupBox.TabStop = False
        Me.RIInvoiceGroupBox.Text = "Received Item Invoice"
        '
        'RIInvoiceDownButton
        '
        Me.RIInvoiceDownButton.Location = New System.Drawing.Point(359, 37)
        Me.RIInvoiceDownButton.Name = "RIInvoiceDownButton"
        Me.RIInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.RIInvoiceDownButton.TabIndex = 163
        Me.RIInvoiceDownButton.Text = "Down"
        Me.RIInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'RIInvoiceUpButton
        '
        Me.RIInvoiceUpButton.Location = New System.Drawing.Point(359, 12)
        Me.RIInvoiceUpButton.Name = "RIInvoiceUpButton"
        Me.RIInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.RIInvoiceUpButton.TabIndex = 164
        Me.RIInvoiceUpButton.Text = "Up"
        Me.RIInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'ReceivedItemInvoiceDeleteButton
        '
        Me.ReceivedItemInvoiceDeleteButton.Location = New System.Drawing.Point(307, 35)
        Me.ReceivedItemInvoiceDeleteButton.Name = "ReceivedItemInvoiceDeleteButton"
        Me.ReceivedItemInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.ReceivedItemInvoiceDeleteButton.TabIndex = 144
        Me.ReceivedItemInvoiceDeleteButton.Text = "Delete"
        Me.ReceivedItemInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'RIInvoiceAddButton
        '
        Me.RIInvoiceAddButton.Location = New System.Drawing.Point(307, 12)
        Me.RIInvoiceAddButton.Name = "RIInvoiceAddButton"
        Me.RIInvoiceAddButton.Size = New System.Drawing.Size(49, 23)
        Me.RIInvoiceAddButton.TabIndex = 143
        Me.RIInvoiceAddButton.Text = "Add"
        Me.RIInvoiceAddButton.UseVisualStyleBackColor = True
        '
        'RIInvoiceListBox
        '
        Me.RIInvoiceListBox.FormattingEnabled = True
        Me.RIInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.RIInvoiceListBox.Name = "RIInvoiceListBox"
        Me.RIInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.RIInvoiceListBox.TabIndex = 0
        '
        'POInvoiceGroupBox
        '
        Me.POInvoiceGroupBox.Controls.Add(Me.POInvoiceDownButton)
        Me.POInvoiceGroupBox.Controls.Add(Me.POInvoiceUpButton)
        Me.POInvoiceGroupBox.Controls.Add(Me.PurchaseOrderInvoiceDeleteButton)
        Me.POInvoiceGroupBox.Controls.Add(Me.POInvoiceAddButton)
        Me.POInvoiceGroupBox.Controls.Add(Me.POInvoiceListBox)
        Me.POInvoiceGroupBox.Location = New System.Drawing.Point(25, 867)
        Me.POInvoiceGroupBox.Name = "POInvoiceGroupBox"
        Me.POInvoiceGroupBox.Size = New System.Drawing.Size(418, 102)
        Me.POInvoiceGroupBox.TabIndex = 155
        Me.POInvoiceGroupBox.TabStop = False
        Me.POInvoiceGroupBox.Text = "Purchase Order Invoice"
        '
        'POInvoiceDownButton
        '
        Me.POInvoiceDownButton.Location = New System.Drawing.Point(359, 33)
        Me.POInvoiceDownButton.Name = "POInvoiceDownButton"
        Me.POInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.POInvoiceDownButton.TabIndex = 161
        Me.POInvoiceDownButton.Text = "Down"
        Me.POInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'POInvoiceUpButton
        '
        Me.POInvoiceUpButton.Location = New System.Drawing.Point(359, 8)
        Me.POInvoiceUpButton.Name = "POInvoiceUpButton"
        Me.POInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.POInvoiceUpButton.TabIndex = 162
        Me.POInvoiceUpButton.Text = "Up"
        Me.POInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'PurchaseOrderInvoiceDeleteButton
        '
        Me.PurchaseOrderInvoiceDeleteButton.Location = New System.Drawing.Point(307, 33)
        Me.PurchaseOrderInvoiceDeleteButton.Name = "PurchaseOrderInvoiceDeleteButton"
        Me.PurchaseOrderInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.PurchaseOrderInvoiceDeleteButton.TabIndex = 144
        Me.PurchaseOrderInvoiceDeleteButton.Text = "Delete"
        Me.PurchaseOrderInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'POInvoiceAddButton
        '
        Me.POInvoiceAddButton.Location = New System.Drawing.Point(307, 10)
        Me.POInvoiceAddButton.Name = "POInvoiceAddButton"
        Me.POInvoiceAddButton.Size = New System.Drawing.Size(49, 23)
        Me.POInvoiceAddButton.TabIndex = 143
        Me.POInvoiceAddButton.Text = "Add"
        Me.POInvoiceAddButton.UseVisualStyleBackColor = True
        '
        'POInvoiceListBox
        '
        Me.POInvoiceListBox.FormattingEnabled = True
        Me.POInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.POInvoiceListBox.Name = "POInvoiceListBox"
        Me.POInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.POInvoiceListBox.TabIndex = 0
        '
        'PurchaseRequistionInvoiceGroupBox
        '
        Me.PurchaseRequistionInvoiceGroupBox.Controls.Add(Me.PurchaseRequisitionDownButton)
        Me.PurchaseRequistionInvoiceGroupBox.Controls.Add(Me.PurchaseRequisitionUpButton)
        Me.PurchaseRequistionInvoiceGroupBox.Controls.Add(Me.PurchaseRequistionInvoiceDeleteButton)
        Me.PurchaseRequistionInvoiceGroupBox.Controls.Add(Me.PurchaseRequistionInvoiceButton)
        Me.PurchaseRequistionInvoiceGroupBox.Controls.Add(Me.PurchaseRequistionInvoiceListBox)
        Me.PurchaseRequistionInvoiceGroupBox.Location = New System.Drawing.Point(28, 759)
        Me.PurchaseRequistionInvoiceGroupBox.Name = "PurchaseRequistionInvoiceGroupBox"
        Me.PurchaseRequistionInvoiceGroupBox.Size = New System.Drawing.Size(415, 102)
        Me.PurchaseRequistionInvoiceGroupBox.TabIndex = 155
        Me.PurchaseRequistionInvoiceGroupBox.TabStop = False
        Me.PurchaseRequistionInvoiceGroupBox.Text = "Purchase Requistion Invoice"
        '
        'PurchaseRequisitionDownButton
        '
        Me.PurchaseRequisitionDownButton.Location = New System.Drawing.Point(356, 36)
        Me.PurchaseRequisitionDownButton.Name = "PurchaseRequisitionDownButton"
        Me.PurchaseRequisitionDownButton.Size = New System.Drawing.Size(59, 23)
        Me.PurchaseRequisitionDownButton.TabIndex = 159
        Me.PurchaseRequisitionDownButton.Text = "Down"
        Me.PurchaseRequisitionDownButton.UseVisualStyleBackColor = True
        '
        'PurchaseRequisitionUpButton
        '
        Me.PurchaseRequisitionUpButton.Location = New System.Drawing.Point(356, 11)
        Me.PurchaseRequisitionUpButton.Name = "PurchaseRequisitionUpButton"
        Me.PurchaseRequisitionUpButton.Size = New System.Drawing.Size(59, 23)
        Me.PurchaseRequisitionUpButton.TabIndex = 160
        Me.PurchaseRequisitionUpButton.Text = "Up"
        Me.PurchaseRequisitionUpButton.UseVisualStyleBackColor = True
        '
        'PurchaseRequistionInvoiceDeleteButton
        '
        Me.PurchaseRequistionInvoiceDeleteButton.Location = New System.Drawing.Point(308, 35)
        Me.PurchaseRequistionInvoiceDeleteButton.Name = "PurchaseRequistionInvoiceDeleteButton"
        Me.PurchaseRequistionInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.PurchaseRequistionInvoiceDeleteButton.TabIndex = 144
        Me.PurchaseRequistionInvoiceDeleteButton.Text = "Delete"
        Me.PurchaseRequistionInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'PurchaseRequistionInvoiceButton
        '
        Me.PurchaseRequistionInvoiceButton.Location = New System.Drawing.Point(307, 11)
        Me.PurchaseRequistionInvoiceButton.Name = "PurchaseRequistionInvoiceButton"
        Me.PurchaseRequistionInvoiceButton.Size = New System.Drawing.Size(49, 23)
        Me.PurchaseRequistionInvoiceButton.TabIndex = 143
        Me.PurchaseRequistionInvoiceButton.Text = "Add"
        Me.PurchaseRequistionInvoiceButton.UseVisualStyleBackColor = True
        '
        'PurchaseRequistionInvoiceListBox
        '
        Me.PurchaseRequistionInvoiceListBox.FormattingEnabled = True
        Me.PurchaseRequistionInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.PurchaseRequistionInvoiceListBox.Name = "PurchaseRequistionInvoiceListBox"
        Me.PurchaseRequistionInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.PurchaseRequistionInvoiceListBox.TabIndex = 0
        '
        'SupplierDPInvoiceGroupBox
        '
        Me.SupplierDPInvoiceGroupBox.Controls.Add(Me.SupplierDPDownButton)
        Me.SupplierDPInvoiceGroupBox.Controls.Add(Me.SupplierDPUpButton)
        Me.SupplierDPInvoiceGroupBox.Controls.Add(Me.SupplierDPInvoiceDeleteButton)
        Me.SupplierDPInvoiceGroupBox.Controls.Add(Me.SupplierDPInvoiceAddButton)
        Me.SupplierDPInvoiceGroupBox.Controls.Add(Me.SupplierDPInvoiceListBox)
        Me.SupplierDPInvoiceGroupBox.Location = New System.Drawing.Point(28, 641)
        Me.SupplierDPInvoiceGroupBox.Name = "SupplierDPInvoiceGroupBox"
        Me.SupplierDPInvoiceGroupBox.Size = New System.Drawing.Size(415, 99)
        Me.SupplierDPInvoiceGroupBox.TabIndex = 155
        Me.SupplierDPInvoiceGroupBox.TabStop = False
        Me.SupplierDPInvoiceGroupBox.Text = "Supplier DP Invoice"
        '
        'SupplierDPDownButton
        '
        Me.SupplierDPDownButton.Location = New System.Drawing.Point(356, 38)
        Me.SupplierDPDownButton.Name = "SupplierDPDownButton"
        Me.SupplierDPDownButton.Size = New System.Drawing.Size(59, 23)
        Me.SupplierDPDownButton.TabIndex = 157
        Me.SupplierDPDownButton.Text = "Down"
        Me.SupplierDPDownButton.UseVisualStyleBackColor = True
        '
        'SupplierDPUpButton
        '
        Me.SupplierDPUpButton.Location = New System.Drawing.Point(356, 13)
        Me.SupplierDPUpButton.Name = "SupplierDPUpButton"
        Me.SupplierDPUpButton.Size = New System.Drawing.Size(59, 23)
        Me.SupplierDPUpButton.TabIndex = 158
        Me.SupplierDPUpButton.Text = "Up"
        Me.SupplierDPUpButton.UseVisualStyleBackColor = True
        '
        'SupplierDPInvoiceDeleteButton
        '
        Me.SupplierDPInvoiceDeleteButton.Location = New System.Drawing.Point(307, 36)
        Me.SupplierDPInvoiceDeleteButton.Name = "SupplierDPInvoiceDeleteButton"
        Me.SupplierDPInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.SupplierDPInvoiceDeleteButton.TabIndex = 144
        Me.SupplierDPInvoiceDeleteButton.Text = "Delete"
        Me.SupplierDPInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'SupplierDPInvoiceAddButton
        '
        Me.SupplierDPInvoiceAddButton.Location = New System.Drawing.Point(307, 13)
        Me.SupplierDPInvoiceAddButton.Name = "SupplierDPInvoiceAddButton"
        Me.SupplierDPInvoiceAddButton.Size = New System.Drawing.Size(49, 23)
        Me.SupplierDPInvoiceAddButton.TabIndex = 143
        Me.SupplierDPInvoiceAddButton.Text = "Add"
        Me.SupplierDPInvoiceAddButton.UseVisualStyleBackColor = True
        '
        'SupplierDPInvoiceListBox
        '
        Me.SupplierDPInvoiceListBox.FormattingEnabled = True
        Me.SupplierDPInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.SupplierDPInvoiceListBox.Name = "SupplierDPInvoiceListBox"
        Me.SupplierDPInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.SupplierDPInvoiceListBox.TabIndex = 0
        '
        'ShippingInvoiceGroupBox
        '
        Me.ShippingInvoiceGroupBox.Controls.Add(Me.ShippingInvoiceDownButton)
        Me.ShippingInvoiceGroupBox.Controls.Add(Me.ShippingInvoiceUpButton)
        Me.ShippingInvoiceGroupBox.Controls.Add(Me.ShippingInvoiceDeleteButton)
        Me.ShippingInvoiceGroupBox.Controls.Add(Me.ShippingInvoiceAddButton)
        Me.ShippingInvoiceGroupBox.Controls.Add(Me.ShippingInvoiceListBox)
        Me.ShippingInvoiceGroupBox.Location = New System.Drawing.Point(473, 763)
        Me.ShippingInvoiceGroupBox.Name = "ShippingInvoiceGroupBox"
        Me.ShippingInvoiceGroupBox.Size = New System.Drawing.Size(454, 99)
        Me.ShippingInvoiceGroupBox.TabIndex = 155
        Me.ShippingInvoiceGroupBox.TabStop = False
        Me.ShippingInvoiceGroupBox.Text = "Shipping Invoice"
        '
        'ShippingInvoiceDownButton
        '
        Me.ShippingInvoiceDownButton.Location = New System.Drawing.Point(366, 41)
        Me.ShippingInvoiceDownButton.Name = "ShippingInvoiceDownButton"
        Me.ShippingInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.ShippingInvoiceDownButton.TabIndex = 161
        Me.ShippingInvoiceDownButton.Text = "Down"
        Me.ShippingInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'ShippingInvoiceUpButton
        '
        Me.ShippingInvoiceUpButton.Location = New System.Drawing.Point(365, 14)
        Me.ShippingInvoiceUpButton.Name = "ShippingInvoiceUpButton"
        Me.ShippingInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.ShippingInvoiceUpButton.TabIndex = 162
        Me.ShippingInvoiceUpButton.Text = "Up"
        Me.ShippingInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'ShippingInvoiceDeleteButton
        '
        Me.ShippingInvoiceDeleteButton.Location = New System.Drawing.Point(312, 41)
        Me.ShippingInvoiceDeleteButton.Name = "ShippingInvoiceDeleteButton"
        Me.ShippingInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.ShippingInvoiceDeleteButton.TabIndex = 144
        Me.ShippingInvoiceDeleteButton.Text = "Delete"
        Me.ShippingInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'ShippingInvoiceAddButton
        '
        Me.ShippingInvoiceAddButton.Location = New System.Drawing.Point(312, 16)
        Me.ShippingInvoiceAddButton.Name = "ShippingInvoiceAddButton"
        Me.ShippingInvoiceAddButton.Size = New System.Drawing.Size(49, 23)
        Me.ShippingInvoiceAddButton.TabIndex = 143
        Me.ShippingInvoiceAddButton.Text = "Add"
        Me.ShippingInvoiceAddButton.UseVisualStyleBackColor = True
        '
        'ShippingInvoiceListBox
        '
        Me.ShippingInvoiceListBox.FormattingEnabled = True
        Me.ShippingInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.ShippingInvoiceListBox.Name = "ShippingInvoiceListBox"
        Me.ShippingInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.ShippingInvoiceListBox.TabIndex = 0
        '
        'DOInvoiceGroupBox
        '
        Me.DOInvoiceGroupBox.Controls.Add(Me.DOInvoiceDownButton)
        Me.DOInvoiceGroupBox.Controls.Add(Me.DOInvoiceUpButton)
        Me.DOInvoiceGroupBox.Controls.Add(Me.DeiveryOrderInvoiceDeleteButton)
        Me.DOInvoiceGroupBox.Controls.Add(Me.DOInvoiceAddButton)
        Me.DOInvoiceGroupBox.Controls.Add(Me.DOInvoiceListBox)
        Me.DOInvoiceGroupBox.Location = New System.Drawing.Point(470, 644)
        Me.DOInvoiceGroupBox.Name = "DOInvoiceGroupBox"
        Me.DOInvoiceGroupBox.Size = New System.Drawing.Size(457, 96)
        Me.DOInvoiceGroupBox.TabIndex = 155
        Me.DOInvoiceGroupBox.TabStop = False
        Me.DOInvoiceGroupBox.Text = "Delivery Order Invoice"
        '
        'DOInvoiceDownButton
        '
        Me.DOInvoiceDownButton.Location = New System.Drawing.Point(364, 39)
        Me.DOInvoiceDownButton.Name = "DOInvoiceDownButton"
        Me.DOInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.DOInvoiceDownButton.TabIndex = 159
        Me.DOInvoiceDownButton.Text = "Down"
        Me.DOInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'DOInvoiceUpButton
        '
        Me.DOInvoiceUpButton.Location = New System.Drawing.Point(363, 12)
        Me.DOInvoiceUpButton.Name = "DOInvoiceUpButton"
        Me.DOInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.DOInvoiceUpButton.TabIndex = 160
        Me.DOInvoiceUpButton.Text = "Up"
        Me.DOInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'DeiveryOrderInvoiceDeleteButton
        '
        Me.DeiveryOrderInvoiceDeleteButton.Location = New System.Drawing.Point(307, 35)
        Me.DeiveryOrderInvoiceDeleteButton.Name = "DeiveryOrderInvoiceDeleteButton"
        Me.DeiveryOrderInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.DeiveryOrderInvoiceDeleteButton.TabIndex = 144
        Me.DeiveryOrderInvoiceDeleteButton.Text = "Delete"
        Me.DeiveryOrderInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'DOInvoiceAddButton
        '
        Me.DOInvoiceAddButton.Location = New System.Drawing.Point(307, 12)
        Me.DOInvoiceAddButton.Name = "DOInvoiceAddButton"
        Me.DOInvoiceAddButton.Size = New System.Drawing.Size(49, 23)
        Me.DOInvoiceAddButton.TabIndex = 143
        Me.DOInvoiceAddButton.Text = "Add"
        Me.DOInvoiceAddButton.UseVisualStyleBackColor = True
        '
        'DOInvoiceListBox
        '
        Me.DOInvoiceListBox.FormattingEnabled = True
        Me.DOInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.DOInvoiceListBox.Name = "DOInvoiceListBox"
        Me.DOInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.DOInvoiceListBox.TabIndex = 0
        '
        'SOInvoiceGroupBox
        '
        Me.SOInvoiceGroupBox.Controls.Add(Me.SODownButton)
        Me.SOInvoiceGroupBox.Controls.Add(Me.SOUpButton)
        Me.SOInvoiceGroupBox.Controls.Add(Me.SalesOrderDeleteButton)
        Me.SOInvoiceGroupBox.Controls.Add(Me.SOAddButton)
        Me.SOInvoiceGroupBox.Controls.Add(Me.SOListBox)
        Me.SOInvoiceGroupBox.Location = New System.Drawing.Point(470, 535)
        Me.SOInvoiceGroupBox.Name = "SOInvoiceGroupBox"
        Me.SOInvoiceGroupBox.Size = New System.Drawing.Size(457, 101)
        Me.SOInvoiceGroupBox.TabIndex = 155
        Me.SOInvoiceGroupBox.TabStop = False
        Me.SOInvoiceGroupBox.Text = "Sales Order Invoice"
        '
        'SODownButton
        '
        Me.SODownButton.Location = New System.Drawing.Point(362, 49)
        Me.SODownButton.Name = "SODownButton"
        Me.SODownButton.Size = New System.Drawing.Size(59, 23)
        Me.SODownButton.TabIndex = 157
        Me.SODownButton.Text = "Down"
        Me.SODownButton.UseVisualStyleBackColor = True
        '
        'SOUpButton
        '
        Me.SOUpButton.Location = New System.Drawing.Point(361, 18)
        Me.SOUpButton.Name = "SOUpButton"
        Me.SOUpButton.Size = New System.Drawing.Size(59, 23)
        Me.SOUpButton.TabIndex = 158
        Me.SOUpButton.Text = "Up"
        Me.SOUpButton.UseVisualStyleBackColor = True
        '
        'SalesOrderDeleteButton
        '
        Me.SalesOrderDeleteButton.Location = New System.Drawing.Point(308, 49)
        Me.SalesOrderDeleteButton.Name = "SalesOrderDeleteButton"
        Me.SalesOrderDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.SalesOrderDeleteButton.TabIndex = 144
        Me.SalesOrderDeleteButton.Text = "Delete"
        Me.SalesOrderDeleteButton.UseVisualStyleBackColor = True
        '
        'SOAddButton
        '
        Me.SOAddButton.Location = New System.Drawing.Point(307, 20)
        Me.SOAddButton.Name = "SOAddButton"
        Me.SOAddButton.Size = New System.Drawing.Size(49, 23)
        Me.SOAddButton.TabIndex = 143
        Me.SOAddButton.Text = "Add"
        Me.SOAddButton.UseVisualStyleBackColor = True
        '
        'SOListBox
        '
        Me.SOListBox.FormattingEnabled = True
        Me.SOListBox.Location = New System.Drawing.Point(9, 20)
        Me.SOListBox.Name = "SOListBox"
        Me.SOListBox.Size = New System.Drawing.Size(291, 69)
        Me.SOListBox.TabIndex = 0
        '
        'SalesQuotationInvoiceGroupBox
        '
        Me.SalesQuotationInvoiceGroupBox.Controls.Add(Me.SalesQuotationInvoiceDownButton)
        Me.SalesQuotationInvoiceGroupBox.Controls.Add(Me.SalesQuotationInvoiceUpButton)
        Me.SalesQuotationInvoiceGroupBox.Controls.Add(Me.SalesQuotationInvoiceDeleteButton)
        Me.SalesQuotationInvoiceGroupBox.Controls.Add(Me.SalesQuotationInvoiceAddButton)
        Me.SalesQuotationInvoiceGroupBox.Controls.Add(Me.SalesQuotationInvoiceListBox)
        Me.SalesQuotationInvoiceGroupBox.Location = New System.Drawing.Point(470, 422)
        Me.SalesQuotationInvoiceGroupBox.Name = "SalesQuotationInvoiceGroupBox"
        Me.SalesQuotationInvoiceGroupBox.Size = New System.Drawing.Size(457, 101)
        Me.SalesQuotationInvoiceGroupBox.TabIndex = 155
        Me.SalesQuotationInvoiceGroupBox.TabStop = False
        Me.SalesQuotationInvoiceGroupBox.Text = "Sales Quotation Invoice"
        '
        'SalesQuotationInvoiceDownButton
        '
        Me.SalesQuotationInvoiceDownButton.Location = New System.Drawing.Point(363, 42)
        Me.SalesQuotationInvoiceDownButton.Name = "SalesQuotationInvoiceDownButton"
        Me.SalesQuotationInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.SalesQuotationInvoiceDownButton.TabIndex = 155
        Me.SalesQuotationInvoiceDownButton.Text = "Down"
        Me.SalesQuotationInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'SalesQuotationInvoiceUpButton
        '
        Me.SalesQuotationInvoiceUpButton.Location = New System.Drawing.Point(362, 13)
        Me.SalesQuotationInvoiceUpButton.Name = "SalesQuotationInvoiceUpButton"
        Me.SalesQuotationInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.SalesQuotationInvoiceUpButton.TabIndex = 156
        Me.SalesQuotationInvoiceUpButton.Text = "Up"
        Me.SalesQuotationInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'SalesQuotationInvoiceDeleteButton
        '
        Me.SalesQuotationInvoiceDeleteButton.Location = New System.Drawing.Point(310, 42)
        Me.SalesQuotationInvoiceDeleteButton.Name = "SalesQuotationInvoiceDeleteButton"
        Me.SalesQuotationInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.SalesQuotationInvoiceDeleteButton.TabIndex = 144
        Me.SalesQuotationInvoiceDeleteButton.Text = "Delete"
        Me.SalesQuotationInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'SalesQuotationInvoiceAddButton
        '
        Me.SalesQuotationInvoiceAddButton.Location = New System.Drawing.Point(307, 13)
        Me.SalesQuotationInvoiceAddButton.Name = "SalesQuotationInvoiceAddButton"
        Me.SalesQuotationInvoiceAddButton.Size = New System.Drawing.Size(49, 23)
        Me.SalesQuotationInvoiceAddButton.TabIndex = 143
        Me.SalesQuotationInvoiceAddButton.Text = "Add"
        Me.SalesQuotationInvoiceAddButton.UseVisualStyleBackColor = True
        '
        'SalesQuotationInvoiceListBox
        '
        Me.SalesQuotationInvoiceListBox.FormattingEnabled = True
        Me.SalesQuotationInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.SalesQuotationInvoiceListBox.Name = "SalesQuotationInvoiceListBox"
        Me.SalesQuotationInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.SalesQuotationInvoiceListBox.TabIndex = 0
        '
        'CustomerDPInvoiceGroupBox
        '
        Me.CustomerDPInvoiceGroupBox.Controls.Add(Me.CustomerDPInvoiceDownButton)
        Me.CustomerDPInvoiceGroupBox.Controls.Add(Me.CustomerDPInvoiceUpButton)
        Me.CustomerDPInvoiceGroupBox.Controls.Add(Me.CustomerDPInvoiceDeleteButton)
        Me.CustomerDPInvoiceGroupBox.Controls.Add(Me.CustomerDPInvoiceButton)
        Me.CustomerDPInvoiceGroupBox.Controls.Add(Me.CustomerDPInvoiceListBox)
        Me.CustomerDPInvoiceGroupBox.Location = New System.Drawing.Point(468, 225)
        Me.CustomerDPInvoiceGroupBox.Name = "CustomerDPInvoiceGroupBox"
        Me.CustomerDPInvoiceGroupBox.Size = New System.Drawing.Size(430, 100)
        Me.CustomerDPInvoiceGroupBox.TabIndex = 155
        Me.CustomerDPInvoiceGroupBox.TabStop = False
        Me.CustomerDPInvoiceGroupBox.Text = "Customer DP Invoice"
        '
        'CustomerDPInvoiceDownButton
        '
        Me.CustomerDPInvoiceDownButton.Location = New System.Drawing.Point(361, 42)
        Me.CustomerDPInvoiceDownButton.Name = "CustomerDPInvoiceDownButton"
        Me.CustomerDPInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.CustomerDPInvoiceDownButton.TabIndex = 151
        Me.CustomerDPInvoiceDownButton.Text = "Down"
        Me.CustomerDPInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'CustomerDPInvoiceUpButton
        '
        Me.CustomerDPInvoiceUpButton.Location = New System.Drawing.Point(361, 17)
        Me.CustomerDPInvoiceUpButton.Name = "CustomerDPInvoiceUpButton"
        Me.CustomerDPInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.CustomerDPInvoiceUpButton.TabIndex = 152
        Me.CustomerDPInvoiceUpButton.Text = "Up"
        Me.CustomerDPInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'CustomerDPInvoiceDeleteButton
        '
        Me.CustomerDPInvoiceDeleteButton.Location = New System.Drawing.Point(306, 41)
        Me.CustomerDPInvoiceDeleteButton.Name = "CustomerDPInvoiceDeleteButton"
        Me.CustomerDPInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.CustomerDPInvoiceDeleteButton.TabIndex = 144
        Me.CustomerDPInvoiceDeleteButton.Text = "Delete"
        Me.CustomerDPInvoiceDeleteButton.UseVisualStyleBackColor = True
        '
        'CustomerDPInvoiceButton
        '
        Me.CustomerDPInvoiceButton.Location = New System.Drawing.Point(306, 17)
        Me.CustomerDPInvoiceButton.Name = "CustomerDPInvoiceButton"
        Me.CustomerDPInvoiceButton.Size = New System.Drawing.Size(49, 23)
        Me.CustomerDPInvoiceButton.TabIndex = 143
        Me.CustomerDPInvoiceButton.Text = "Add"
        Me.CustomerDPInvoiceButton.UseVisualStyleBackColor = True
        '
        'CustomerDPInvoiceListBox
        '
        Me.CustomerDPInvoiceListBox.FormattingEnabled = True
        Me.CustomerDPInvoiceListBox.Location = New System.Drawing.Point(9, 20)
        Me.CustomerDPInvoiceListBox.Name = "CustomerDPInvoiceListBox"
        Me.CustomerDPInvoiceListBox.Size = New System.Drawing.Size(291, 69)
        Me.CustomerDPInvoiceListBox.TabIndex = 0
        '
        'SalesReturnGroupBox
        '
        Me.SalesReturnGroupBox.Controls.Add(Me.SalesReturnInvoiceDownButton)
        Me.SalesReturnGroupBox.Controls.Add(Me.SalesReturnInvoiceUpButton)
        Me.SalesReturnGroupBox.Controls.Add(Me.SalesReturnInvoiceDeleteButton)
        Me.SalesReturnGroupBox.Controls.Add(Me.SalesReturnInvoiceAddButton)
        Me.SalesReturnGroupBox.Controls.Add(Me.SalesReturnInvoiceListBox)
        Me.SalesReturnGroupBox.Location = New System.Drawing.Point(16, 217)
        Me.SalesReturnGroupBox.Name = "SalesReturnGroupBox"
        Me.SalesReturnGroupBox.Size = New System.Drawing.Size(427, 100)
        Me.SalesReturnGroupBox.TabIndex = 155
        Me.SalesReturnGroupBox.TabStop = False
        Me.SalesReturnGroupBox.Text = "Sales Return Invoice"
        '
        'SalesReturnInvoiceDownButton
        '
        Me.SalesReturnInvoiceDownButton.Location = New System.Drawing.Point(358, 38)
        Me.SalesReturnInvoiceDownButton.Name = "SalesReturnInvoiceDownButton"
        Me.SalesReturnInvoiceDownButton.Size = New System.Drawing.Size(59, 23)
        Me.SalesReturnInvoiceDownButton.TabIndex = 149
        Me.SalesReturnInvoiceDownButton.Text = "Down"
        Me.SalesReturnInvoiceDownButton.UseVisualStyleBackColor = True
        '
        'SalesReturnInvoiceUpButton
        '
        Me.SalesReturnInvoiceUpButton.Location = New System.Drawing.Point(357, 11)
        Me.SalesReturnInvoiceUpButton.Name = "SalesReturnInvoiceUpButton"
        Me.SalesReturnInvoiceUpButton.Size = New System.Drawing.Size(59, 23)
        Me.SalesReturnInvoiceUpButton.TabIndex = 150
        Me.SalesReturnInvoiceUpButton.Text = "Up"
        Me.SalesReturnInvoiceUpButton.UseVisualStyleBackColor = True
        '
        'SalesReturnInvoiceDeleteButton
        '
        Me.SalesReturnInvoiceDeleteButton.Location = New System.Drawing.Point(303, 38)
        Me.SalesReturnInvoiceDeleteButton.Name = "SalesReturnInvoiceDeleteButton"
        Me.SalesReturnInvoiceDeleteButton.Size = New System.Drawing.Size(49, 23)
        Me.SalesReturnInvoiceDeleteButton.TabIndex = 144
        Me.SalesReturnInvoiceDeleteButton.Text = "Delete"
        Me.SalesReturnInvoiceDeleteButton.UseVisualStyleBackColor = True
    End Sub

End Class
