Partial Class SettingForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Label34.Location = New System.Drawing.Point(521, 218)
        Label34.Name = "Label34"
        Label34.Size = New System.Drawing.Size(63, 13)
        Label34.TabIndex = 196
        Label34.Text = "Service Tax"
        Label34.Visible = False
        '
        'ServiceIncludeTaxCheckBox
        '
        ServiceIncludeTaxCheckBox.AutoSize = True
        ServiceIncludeTaxCheckBox.Location = New System.Drawing.Point(492, 89)
        ServiceIncludeTaxCheckBox.Name = "ServiceIncludeTaxCheckBox"
        ServiceIncludeTaxCheckBox.Size = New System.Drawing.Size(120, 17)
        ServiceIncludeTaxCheckBox.TabIndex = 5
        ServiceIncludeTaxCheckBox.Text = "Service Include Tax"
        ServiceIncludeTaxCheckBox.UseVisualStyleBackColor = True
        '
        'AmbilMemberOnlineCheckBox
        '
        AmbilMemberOnlineCheckBox.AutoSize = True
        AmbilMemberOnlineCheckBox.Location = New System.Drawing.Point(315, 862)
        AmbilMemberOnlineCheckBox.Name = "AmbilMemberOnlineCheckBox"
        AmbilMemberOnlineCheckBox.Size = New System.Drawing.Size(125, 17)
        AmbilMemberOnlineCheckBox.TabIndex = 39
        AmbilMemberOnlineCheckBox.Text = "Ambil Member Online"
        AmbilMemberOnlineCheckBox.UseVisualStyleBackColor = True
        '
        'CancelPOSMustSameUserCheckBox
        '
        CancelPOSMustSameUserCheckBox.AutoSize = True
        CancelPOSMustSameUserCheckBox.Location = New System.Drawing.Point(20, 862)
        CancelPOSMustSameUserCheckBox.Name = "CancelPOSMustSameUserCheckBox"
        CancelPOSMustSameUserCheckBox.Size = New System.Drawing.Size(257, 17)
        CancelPOSMustSameUserCheckBox.TabIndex = 38
        CancelPOSMustSameUserCheckBox.Text = "Pembatalan POS Sales harus orang yang sama ?"
        CancelPOSMustSameUserCheckBox.UseVisualStyleBackColor = True
        '
        'DiscountMemberValidForMultiColumnComboBox
        '
        DiscountMemberValidForMultiColumnComboBox.AcceptButton = Nothing
        DiscountMemberValidForMultiColumnComboBox.AllowNotChoose = False
        DiscountMemberValidForMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        DiscountMemberValidForMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        DiscountMemberValidForMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        DiscountMemberValidForMultiColumnComboBox.BackColor = System.Drawing.Color.White
        DiscountMemberValidForMultiColumnComboBox.CancelButton = Nothing
        DiscountMemberValidForMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        DiscountMemberValidForMultiColumnComboBox.CueText = Nothing
        DiscountMemberValidForMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        DiscountMemberValidForMultiColumnComboBox.FormattingEnabled = True
        DiscountMemberValidForMultiColumnComboBox.IntegralHeight = False
        DiscountMemberValidForMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        DiscountMemberValidForMultiColumnComboBox.Items.AddRange(New Object() {"All Item Include Product Discount", "All Item Not Include Product Discount"})
        DiscountMemberValidForMultiColumnComboBox.Location = New System.Drawing.Point(558, 529)
        DiscountMemberValidForMultiColumnComboBox.MessageBoxTitle = ""
        DiscountMemberValidForMultiColumnComboBox.Name = "DiscountMemberValidForMultiColumnComboBox"
        DiscountMemberValidForMultiColumnComboBox.ShowVerticalGridline = True
        DiscountMemberValidForMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        DiscountMemberValidForMultiColumnComboBox.TabIndex = 24
        '
        'POSDiscountTypeMultiColumnComboBox
        '
        POSDiscountTypeMultiColumnComboBox.AcceptButton = Nothing
        POSDiscountTypeMultiColumnComboBox.AllowNotChoose = False
        POSDiscountTypeMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        POSDiscountTypeMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        POSDiscountTypeMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        POSDiscountTypeMultiColumnComboBox.BackColor = System.Drawing.Color.White
        POSDiscountTypeMultiColumnComboBox.CancelButton = Nothing
        POSDiscountTypeMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        POSDiscountTypeMultiColumnComboBox.CueText = Nothing
        POSDiscountTypeMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        POSDiscountTypeMultiColumnComboBox.FormattingEnabled = True
        POSDiscountTypeMultiColumnComboBox.IntegralHeight = False
        POSDiscountTypeMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        POSDiscountTypeMultiColumnComboBox.Items.AddRange(New Object() {"Customer", "Customer Type"})
        POSDiscountTypeMultiColumnComboBox.Location = New System.Drawing.Point(525, 561)
        POSDiscountTypeMultiColumnComboBox.MessageBoxTitle = ""
        POSDiscountTypeMultiColumnComboBox.Name = "POSDiscountTypeMultiColumnComboBox"
        POSDiscountTypeMultiColumnComboBox.ShowVerticalGridline = True
        POSDiscountTypeMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        POSDiscountTypeMultiColumnComboBox.TabIndex = 26
        '
        'PB1CalcTypeMultiColumnComboBox
        '
        PB1CalcTypeMultiColumnComboBox.AcceptButton = Nothing
        PB1CalcTypeMultiColumnComboBox.AllowNotChoose = False
        PB1CalcTypeMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        PB1CalcTypeMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        PB1CalcTypeMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        PB1CalcTypeMultiColumnComboBox.BackColor = System.Drawing.Color.White
        PB1CalcTypeMultiColumnComboBox.CancelButton = Nothing
        PB1CalcTypeMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        PB1CalcTypeMultiColumnComboBox.CueText = Nothing
        PB1CalcTypeMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        PB1CalcTypeMultiColumnComboBox.FormattingEnabled = True
        PB1CalcTypeMultiColumnComboBox.IntegralHeight = False
        PB1CalcTypeMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        PB1CalcTypeMultiColumnComboBox.Items.AddRange(New Object() {"From Subtotal Include Disc", "From SubTotal Not Include Disc"})
        PB1CalcTypeMultiColumnComboBox.Location = New System.Drawing.Point(608, 48)
        PB1CalcTypeMultiColumnComboBox.MessageBoxTitle = ""
        PB1CalcTypeMultiColumnComboBox.Name = "PB1CalcTypeMultiColumnComboBox"
        PB1CalcTypeMultiColumnComboBox.ShowVerticalGridline = True
        PB1CalcTypeMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        PB1CalcTypeMultiColumnComboBox.TabIndex = 3
        '
        'ServiceTaxCalcTypeMultiColumnComboBox
        '
        ServiceTaxCalcTypeMultiColumnComboBox.AcceptButton = Nothing
        ServiceTaxCalcTypeMultiColumnComboBox.AllowNotChoose = False
        ServiceTaxCalcTypeMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        ServiceTaxCalcTypeMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        ServiceTaxCalcTypeMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        ServiceTaxCalcTypeMultiColumnComboBox.BackColor = System.Drawing.Color.White
        ServiceTaxCalcTypeMultiColumnComboBox.CancelButton = Nothing
        ServiceTaxCalcTypeMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        ServiceTaxCalcTypeMultiColumnComboBox.CueText = Nothing
        ServiceTaxCalcTypeMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        ServiceTaxCalcTypeMultiColumnComboBox.FormattingEnabled = True
        ServiceTaxCalcTypeMultiColumnComboBox.IntegralHeight = False
        ServiceTaxCalcTypeMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        ServiceTaxCalcTypeMultiColumnComboBox.Items.AddRange(New Object() {"From Subtotal Include Disc", "From SubTotal Not Include Disc"})
        ServiceTaxCalcTypeMultiColumnComboBox.Location = New System.Drawing.Point(608, 14)
        ServiceTaxCalcTypeMultiColumnComboBox.MessageBoxTitle = ""
        ServiceTaxCalcTypeMultiColumnComboBox.Name = "ServiceTaxCalcTypeMultiColumnComboBox"
        ServiceTaxCalcTypeMultiColumnComboBox.ShowVerticalGridline = True
        ServiceTaxCalcTypeMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        ServiceTaxCalcTypeMultiColumnComboBox.TabIndex = 1
        '
        'ServiceTaxMultiColumnComboBox
        '
        ServiceTaxMultiColumnComboBox.AcceptButton = Nothing
        ServiceTaxMultiColumnComboBox.AllowNotChoose = False
        ServiceTaxMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        ServiceTaxMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        ServiceTaxMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        ServiceTaxMultiColumnComboBox.BackColor = System.Drawing.Color.White
        ServiceTaxMultiColumnComboBox.CancelButton = Nothing
        ServiceTaxMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        ServiceTaxMultiColumnComboBox.CueText = Nothing
        ServiceTaxMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        ServiceTaxMultiColumnComboBox.FormattingEnabled = True
        ServiceTaxMultiColumnComboBox.IntegralHeight = False
        ServiceTaxMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        ServiceTaxMultiColumnComboBox.Location = New System.Drawing.Point(620, 218)
        ServiceTaxMultiColumnComboBox.MessageBoxTitle = ""
        ServiceTaxMultiColumnComboBox.Name = "ServiceTaxMultiColumnComboBox"
        ServiceTaxMultiColumnComboBox.ShowVerticalGridline = True
        ServiceTaxMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        ServiceTaxMultiColumnComboBox.TabIndex = 12
        ServiceTaxMultiColumnComboBox.Visible = False
        '
        'POSQueueTypeMultiColumnComboBox
        '
        POSQueueTypeMultiColumnComboBox.AcceptButton = Nothing
        POSQueueTypeMultiColumnComboBox.AllowNotChoose = False
        POSQueueTypeMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        POSQueueTypeMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        POSQueueTypeMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        POSQueueTypeMultiColumnComboBox.BackColor = System.Drawing.Color.White
        POSQueueTypeMultiColumnComboBox.CancelButton = Nothing
        POSQueueTypeMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        POSQueueTypeMultiColumnComboBox.CueText = Nothing
        POSQueueTypeMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        POSQueueTypeMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        POSQueueTypeMultiColumnComboBox.FormattingEnabled = True
        POSQueueTypeMultiColumnComboBox.IntegralHeight = False
        POSQueueTypeMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        POSQueueTypeMultiColumnComboBox.Items.AddRange(New Object() {"No check", "Member", "No Hp", "Member Dan No HP"})
        POSQueueTypeMultiColumnComboBox.Location = New System.Drawing.Point(157, 821)
        POSQueueTypeMultiColumnComboBox.MessageBoxTitle = ""
        POSQueueTypeMultiColumnComboBox.Name = "POSQueueTypeMultiColumnComboBox"
        POSQueueTypeMultiColumnComboBox.ShowVerticalGridline = True
        POSQueueTypeMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        POSQueueTypeMultiColumnComboBox.TabIndex = 37
        '
        'ServerTypeMultiColumnComboBox
        '
        ServerTypeMultiColumnComboBox.AcceptButton = Nothing
        ServerTypeMultiColumnComboBox.AllowNotChoose = False
        ServerTypeMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        ServerTypeMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        ServerTypeMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        ServerTypeMultiColumnComboBox.BackColor = System.Drawing.Color.White
        ServerTypeMultiColumnComboBox.CancelButton = Nothing
        ServerTypeMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        ServerTypeMultiColumnComboBox.CueText = Nothing
        ServerTypeMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        ServerTypeMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ServerTypeMultiColumnComboBox.FormattingEnabled = True
        ServerTypeMultiColumnComboBox.IntegralHeight = False
        ServerTypeMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        ServerTypeMultiColumnComboBox.Items.AddRange(New Object() {"Sama", "Server"})
        ServerTypeMultiColumnComboBox.Location = New System.Drawing.Point(158, 733)
        ServerTypeMultiColumnComboBox.MessageBoxTitle = ""
        ServerTypeMultiColumnComboBox.Name = "ServerTypeMultiColumnComboBox"
        ServerTypeMultiColumnComboBox.ShowVerticalGridline = True
        ServerTypeMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        ServerTypeMultiColumnComboBox.TabIndex = 34
        '
        'AkunSelisihKursComboBox
        '
        AkunSelisihKursComboBox.AcceptButton = Nothing
        AkunSelisihKursComboBox.AllowNotChoose = False
        AkunSelisihKursComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        AkunSelisihKursComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        AkunSelisihKursComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        AkunSelisihKursComboBox.BackColor = System.Drawing.Color.White
        AkunSelisihKursComboBox.CancelButton = Nothing
        AkunSelisihKursComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        AkunSelisihKursComboBox.CueText = Nothing
        AkunSelisihKursComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        AkunSelisihKursComboBox.FormattingEnabled = True
        AkunSelisihKursComboBox.IntegralHeight = False
        AkunSelisihKursComboBox.ItemBackgroundColor = System.Drawing.Color.White
        AkunSelisihKursComboBox.Location = New System.Drawing.Point(158, 678)
        AkunSelisihKursComboBox.MessageBoxTitle = ""
        AkunSelisihKursComboBox.Name = "AkunSelisihKursComboBox"
        AkunSelisihKursComboBox.ShowVerticalGridline = True
        AkunSelisihKursComboBox.Size = New System.Drawing.Size(235, 22)
        AkunSelisihKursComboBox.TabIndex = 32
        '
        'Label131
        '
        Label131.AutoSize = True
        Label131.BackColor = System.Drawing.Color.Transparent
        Label131.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Label131.Location = New System.Drawing.Point(16, 48)
        Label131.Name = "Label131"
        Label131.Size = New System.Drawing.Size(73, 13)
        Label131.TabIndex = 198
        Label131.Text = "Delivery Type"
        '
        'Label36
        '
        Label36.AutoSize = True
        Label36.BackColor = System.Drawing.Color.Transparent
        Label36.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Label36.Location = New System.Drawing.Point(16, 20)
        Label36.Name = "Label36"
        Label36.Size = New System.Drawing.Size(88, 13)
        Label36.TabIndex = 198
        Label36.Text = "Delivery Account"
        '
        'ModPoinMultiTypeTextBox
        '
        ModPoinMultiTypeTextBox.AcceptButton = Nothing
        ModPoinMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        ModPoinMultiTypeTextBox.CancelButton = Nothing
        ModPoinMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        ModPoinMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        ModPoinMultiTypeTextBox.CueText = ""
        ModPoinMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        ModPoinMultiTypeTextBox.DefaultValue = ""
        ModPoinMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        ModPoinMultiTypeTextBox.FormatOnLostFocus = True
        ModPoinMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        ModPoinMultiTypeTextBox.Location = New System.Drawing.Point(157, 794)
        ModPoinMultiTypeTextBox.MessageBoxTitle = ""
        ModPoinMultiTypeTextBox.MustFill = False
        ModPoinMultiTypeTextBox.Name = "ModPoinMultiTypeTextBox"
        ModPoinMultiTypeTextBox.Reformat = True
        ModPoinMultiTypeTextBox.ShowErrorProvider = False
        ModPoinMultiTypeTextBox.Size = New System.Drawing.Size(225, 21)
        ModPoinMultiTypeTextBox.TabIndex = 36
        ModPoinMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Values
        '
        'ServerConnectionStringMultiTypeTextBox
        '
        ServerConnectionStringMultiTypeTextBox.AcceptButton = Nothing
        ServerConnectionStringMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        ServerConnectionStringMultiTypeTextBox.CancelButton = Nothing
        ServerConnectionStringMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        ServerConnectionStringMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        ServerConnectionStringMultiTypeTextBox.CueText = ""
        ServerConnectionStringMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        ServerConnectionStringMultiTypeTextBox.DefaultValue = ""
        ServerConnectionStringMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        ServerConnectionStringMultiTypeTextBox.FormatOnLostFocus = True
        ServerConnectionStringMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        ServerConnectionStringMultiTypeTextBox.Location = New System.Drawing.Point(157, 767)
        ServerConnectionStringMultiTypeTextBox.MessageBoxTitle = ""
        ServerConnectionStringMultiTypeTextBox.MustFill = False
        ServerConnectionStringMultiTypeTextBox.Name = "ServerConnectionStringMultiTypeTextBox"
        ServerConnectionStringMultiTypeTextBox.Reformat = True
        ServerConnectionStringMultiTypeTextBox.ShowErrorProvider = False
        ServerConnectionStringMultiTypeTextBox.Size = New System.Drawing.Size(225, 21)
        ServerConnectionStringMultiTypeTextBox.TabIndex = 35
        ServerConnectionStringMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'AbaikanProdukMultiTypeTextBox
        '
        AbaikanProdukMultiTypeTextBox.AcceptButton = Nothing
        AbaikanProdukMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        AbaikanProdukMultiTypeTextBox.CancelButton = Nothing
        AbaikanProdukMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        AbaikanProdukMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        AbaikanProdukMultiTypeTextBox.CueText = ""
        AbaikanProdukMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        AbaikanProdukMultiTypeTextBox.DefaultValue = ""
        AbaikanProdukMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        AbaikanProdukMultiTypeTextBox.FormatOnLostFocus = True
        AbaikanProdukMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        AbaikanProdukMultiTypeTextBox.Location = New System.Drawing.Point(158, 706)
        AbaikanProdukMultiTypeTextBox.MessageBoxTitle = ""
        AbaikanProdukMultiTypeTextBox.MustFill = False
        AbaikanProdukMultiTypeTextBox.Name = "AbaikanProdukMultiTypeTextBox"
        AbaikanProdukMultiTypeTextBox.Reformat = True
        AbaikanProdukMultiTypeTextBox.ShowErrorProvider = False
        AbaikanProdukMultiTypeTextBox.Size = New System.Drawing.Size(225, 21)
        AbaikanProdukMultiTypeTextBox.TabIndex = 33
        AbaikanProdukMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'DeliveryCostTypeMultiColumnComboBox
        '
        DeliveryCostTypeMultiColumnComboBox.AcceptButton = Nothing
        DeliveryCostTypeMultiColumnComboBox.AllowNotChoose = False
        DeliveryCostTypeMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        DeliveryCostTypeMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        DeliveryCostTypeMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        DeliveryCostTypeMultiColumnComboBox.BackColor = System.Drawing.Color.White
        DeliveryCostTypeMultiColumnComboBox.CancelButton = Nothing
        DeliveryCostTypeMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        DeliveryCostTypeMultiColumnComboBox.CueText = Nothing
        DeliveryCostTypeMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        DeliveryCostTypeMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        DeliveryCostTypeMultiColumnComboBox.FormattingEnabled = True
        DeliveryCostTypeMultiColumnComboBox.IntegralHeight = False
        DeliveryCostTypeMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        DeliveryCostTypeMultiColumnComboBox.Items.AddRange(New Object() {"DeliveryCost", "By KM", "Both", "Formula"})
        DeliveryCostTypeMultiColumnComboBox.Location = New System.Drawing.Point(157, 44)
        DeliveryCostTypeMultiColumnComboBox.MessageBoxTitle = ""
        DeliveryCostTypeMultiColumnComboBox.Name = "DeliveryCostTypeMultiColumnComboBox"
        DeliveryCostTypeMultiColumnComboBox.ShowVerticalGridline = True
        DeliveryCostTypeMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        DeliveryCostTypeMultiColumnComboBox.TabIndex = 2
        '
        'DeliveryAccountMultiColumnComboBox
        '
        DeliveryAccountMultiColumnComboBox.AcceptButton = Nothing
        DeliveryAccountMultiColumnComboBox.AllowNotChoose = False
        DeliveryAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        DeliveryAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        DeliveryAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        DeliveryAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        DeliveryAccountMultiColumnComboBox.CancelButton = Nothing
        DeliveryAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        DeliveryAccountMultiColumnComboBox.CueText = Nothing
        DeliveryAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        DeliveryAccountMultiColumnComboBox.FormattingEnabled = True
        DeliveryAccountMultiColumnComboBox.IntegralHeight = False
        DeliveryAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        DeliveryAccountMultiColumnComboBox.Location = New System.Drawing.Point(157, 16)
        DeliveryAccountMultiColumnComboBox.MessageBoxTitle = ""
        DeliveryAccountMultiColumnComboBox.Name = "DeliveryAccountMultiColumnComboBox"
        DeliveryAccountMultiColumnComboBox.ShowVerticalGridline = True
        DeliveryAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        DeliveryAccountMultiColumnComboBox.TabIndex = 0
        '
        'Label96
        '
        Label96.AutoSize = True
        Label96.Location = New System.Drawing.Point(17, 681)
        Label96.Name = "Label96"
        Label96.Size = New System.Drawing.Size(87, 13)
        Label96.TabIndex = 234
        Label96.Text = "Akun Selisih Kurs"
        '
        'Label140
        '
        Label140.AutoSize = True
        Label140.Location = New System.Drawing.Point(15, 821)
        Label140.Name = "Label140"
        Label140.Size = New System.Drawing.Size(93, 13)
        Label140.TabIndex = 232
        Label140.Text = "Tipe Ambil Antrian"
        '
        'Label132
        '
        Label132.AutoSize = True
        Label132.BackColor = System.Drawing.Color.Transparent
        Label132.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Label132.Location = New System.Drawing.Point(15, 104)
        Label132.Name = "Label132"
        Label132.Size = New System.Drawing.Size(107, 13)
        Label132.TabIndex = 199
        Label132.Text = "Delivery Cost Per KM"
        '
        'Label138
        '
        Label138.AutoSize = True
        Label138.Location = New System.Drawing.Point(16, 797)
        Label138.Name = "Label138"
        Label138.Size = New System.Drawing.Size(50, 13)
        Label138.TabIndex = 232
        Label138.Text = "Mod Poin"
        '
        'Label133
        '
        Label133.AutoSize = True
        Label133.BackColor = System.Drawing.Color.Transparent
        Label133.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Label133.Location = New System.Drawing.Point(16, 134)
        Label133.Name = "Label133"
        Label133.Size = New System.Drawing.Size(87, 13)
        Label133.TabIndex = 199
        Label133.Text = "Delivery Formula"
        '
        'Label137
        '
        Label137.AutoSize = True
        Label137.Location = New System.Drawing.Point(16, 770)
        Label137.Name = "Label137"
        Label137.Size = New System.Drawing.Size(96, 13)
        Label137.TabIndex = 232
        Label137.Text = "Server Connection"
        '
        'Label136
        '
        Label136.AutoSize = True
        Label136.Location = New System.Drawing.Point(16, 736)
        Label136.Name = "Label136"
        Label136.Size = New System.Drawing.Size(62, 13)
        Label136.TabIndex = 232
        Label136.Text = "Tipe Server"
        '
        'Label37
        '
        Label37.AutoSize = True
        Label37.BackColor = System.Drawing.Color.Transparent
        Label37.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Label37.Location = New System.Drawing.Point(16, 76)
        Label37.Name = "Label37"
        Label37.Size = New System.Drawing.Size(71, 13)
        Label37.TabIndex = 199
        Label37.Text = "Delivery Cost"
        '
        'Label95
        '
        Label95.AutoSize = True
        Label95.Location = New System.Drawing.Point(17, 709)
        Label95.Name = "Label95"
        Label95.Size = New System.Drawing.Size(122, 13)
        Label95.TabIndex = 232
        Label95.Text = "Abaikan Default Produk "
        '
        'Label45
        '
        Label45.AutoSize = True
        Label45.BackColor = System.Drawing.Color.Transparent
        Label45.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Label45.Location = New System.Drawing.Point(16, 162)
        Label45.Name = "Label45"
        Label45.Size = New System.Drawing.Size(92, 13)
        Label45.TabIndex = 201
        Label45.Text = "Delivery Cost Tax"
        '
        'DefaultCustomerComboBox
        '
        DefaultCustomerComboBox.AcceptButton = Nothing
        DefaultCustomerComboBox.AllowNotChoose = False
        DefaultCustomerComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        DefaultCustomerComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        DefaultCustomerComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        DefaultCustomerComboBox.BackColor = System.Drawing.Color.White
        DefaultCustomerComboBox.CancelButton = Nothing
        DefaultCustomerComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        DefaultCustomerComboBox.CueText = Nothing
        DefaultCustomerComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        DefaultCustomerComboBox.FormattingEnabled = True
        DefaultCustomerComboBox.IntegralHeight = False
        DefaultCustomerComboBox.ItemBackgroundColor = System.Drawing.Color.White
        DefaultCustomerComboBox.Location = New System.Drawing.Point(158, 644)
        DefaultCustomerComboBox.MessageBoxTitle = ""
        DefaultCustomerComboBox.Name = "DefaultCustomerComboBox"
        DefaultCustomerComboBox.ShowVerticalGridline = True
        DefaultCustomerComboBox.Size = New System.Drawing.Size(235, 22)
        DefaultCustomerComboBox.TabIndex = 31
        '
        'DeliveryCostByKMMultiTypeTextBox
        '
        DeliveryCostByKMMultiTypeTextBox.AcceptButton = Nothing
        DeliveryCostByKMMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        DeliveryCostByKMMultiTypeTextBox.CancelButton = Nothing
        DeliveryCostByKMMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        DeliveryCostByKMMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        DeliveryCostByKMMultiTypeTextBox.CueText = ""
        DeliveryCostByKMMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        DeliveryCostByKMMultiTypeTextBox.DefaultValue = ""
        DeliveryCostByKMMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        DeliveryCostByKMMultiTypeTextBox.FormatOnLostFocus = True
        DeliveryCostByKMMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        DeliveryCostByKMMultiTypeTextBox.Location = New System.Drawing.Point(156, 100)
        DeliveryCostByKMMultiTypeTextBox.MessageBoxTitle = ""
        DeliveryCostByKMMultiTypeTextBox.MustFill = False
        DeliveryCostByKMMultiTypeTextBox.Name = "DeliveryCostByKMMultiTypeTextBox"
        DeliveryCostByKMMultiTypeTextBox.Reformat = True
        DeliveryCostByKMMultiTypeTextBox.ShowErrorProvider = False
        DeliveryCostByKMMultiTypeTextBox.Size = New System.Drawing.Size(235, 21)
        DeliveryCostByKMMultiTypeTextBox.TabIndex = 6
        DeliveryCostByKMMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        DeliveryCostByKMMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Values
        '
        'DeliveryFormulaMultiTypeTextBox
        '
        DeliveryFormulaMultiTypeTextBox.AcceptButton = Nothing
        DeliveryFormulaMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        DeliveryFormulaMultiTypeTextBox.CancelButton = Nothing
        DeliveryFormulaMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        DeliveryFormulaMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        DeliveryFormulaMultiTypeTextBox.CueText = ""
        DeliveryFormulaMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        DeliveryFormulaMultiTypeTextBox.DefaultValue = ""
        DeliveryFormulaMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        DeliveryFormulaMultiTypeTextBox.FormatOnLostFocus = True
        DeliveryFormulaMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        DeliveryFormulaMultiTypeTextBox.Location = New System.Drawing.Point(156, 131)
        DeliveryFormulaMultiTypeTextBox.MessageBoxTitle = ""
        DeliveryFormulaMultiTypeTextBox.MustFill = False
        DeliveryFormulaMultiTypeTextBox.Name = "DeliveryFormulaMultiTypeTextBox"
        DeliveryFormulaMultiTypeTextBox.Reformat = True
        DeliveryFormulaMultiTypeTextBox.ShowErrorProvider = False
        DeliveryFormulaMultiTypeTextBox.Size = New System.Drawing.Size(235, 21)
        DeliveryFormulaMultiTypeTextBox.TabIndex = 7
        DeliveryFormulaMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'DeliveryCostMultiTypeTextBox
        '
        DeliveryCostMultiTypeTextBox.AcceptButton = Nothing
        DeliveryCostMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        DeliveryCostMultiTypeTextBox.CancelButton = Nothing
        DeliveryCostMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        DeliveryCostMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        DeliveryCostMultiTypeTextBox.CueText = ""
        DeliveryCostMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        DeliveryCostMultiTypeTextBox.DefaultValue = ""
        DeliveryCostMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        DeliveryCostMultiTypeTextBox.FormatOnLostFocus = True
        DeliveryCostMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        DeliveryCostMultiTypeTextBox.Location = New System.Drawing.Point(157, 72)
        DeliveryCostMultiTypeTextBox.MessageBoxTitle = ""
        DeliveryCostMultiTypeTextBox.MustFill = False
        DeliveryCostMultiTypeTextBox.Name = "DeliveryCostMultiTypeTextBox"
        DeliveryCostMultiTypeTextBox.Reformat = True
        DeliveryCostMultiTypeTextBox.ShowErrorProvider = False
        DeliveryCostMultiTypeTextBox.Size = New System.Drawing.Size(235, 21)
        DeliveryCostMultiTypeTextBox.TabIndex = 4
        DeliveryCostMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        DeliveryCostMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Values
        '
        'GuestmemberdiscountMultiTypeTextBox
        '
        GuestmemberdiscountMultiTypeTextBox.AcceptButton = Nothing
        GuestmemberdiscountMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        GuestmemberdiscountMultiTypeTextBox.CancelButton = Nothing
        GuestmemberdiscountMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        GuestmemberdiscountMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        GuestmemberdiscountMultiTypeTextBox.CueText = ""
        GuestmemberdiscountMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        GuestmemberdiscountMultiTypeTextBox.DefaultValue = ""
        GuestmemberdiscountMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        GuestmemberdiscountMultiTypeTextBox.FormatOnLostFocus = True
        GuestmemberdiscountMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        GuestmemberdiscountMultiTypeTextBox.Location = New System.Drawing.Point(157, 559)
        GuestmemberdiscountMultiTypeTextBox.MessageBoxTitle = ""
        GuestmemberdiscountMultiTypeTextBox.MustFill = False
        GuestmemberdiscountMultiTypeTextBox.Name = "GuestmemberdiscountMultiTypeTextBox"
        GuestmemberdiscountMultiTypeTextBox.Reformat = True
        GuestmemberdiscountMultiTypeTextBox.ShowErrorProvider = False
        GuestmemberdiscountMultiTypeTextBox.Size = New System.Drawing.Size(235, 21)
        GuestmemberdiscountMultiTypeTextBox.TabIndex = 25
        GuestmemberdiscountMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        GuestmemberdiscountMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'POSCreditCardMultiTypeTextBox
        '
        POSCreditCardMultiTypeTextBox.AcceptButton = Nothing
        POSCreditCardMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        POSCreditCardMultiTypeTextBox.CancelButton = Nothing
        POSCreditCardMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        POSCreditCardMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        POSCreditCardMultiTypeTextBox.CueText = ""
        POSCreditCardMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        POSCreditCardMultiTypeTextBox.DefaultValue = ""
        POSCreditCardMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        POSCreditCardMultiTypeTextBox.FormatOnLostFocus = True
        POSCreditCardMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        POSCreditCardMultiTypeTextBox.Location = New System.Drawing.Point(157, 188)
        POSCreditCardMultiTypeTextBox.MessageBoxTitle = ""
        POSCreditCardMultiTypeTextBox.MustFill = False
        POSCreditCardMultiTypeTextBox.Name = "POSCreditCardMultiTypeTextBox"
        POSCreditCardMultiTypeTextBox.Reformat = True
        POSCreditCardMultiTypeTextBox.ShowErrorProvider = False
        POSCreditCardMultiTypeTextBox.Size = New System.Drawing.Size(235, 21)
        POSCreditCardMultiTypeTextBox.TabIndex = 10
        POSCreditCardMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        POSCreditCardMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'LotteryFormulaMultiTypeTextBox
        '
        LotteryFormulaMultiTypeTextBox.AcceptButton = Nothing
        LotteryFormulaMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        LotteryFormulaMultiTypeTextBox.CancelButton = Nothing
        LotteryFormulaMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        LotteryFormulaMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        LotteryFormulaMultiTypeTextBox.CueText = ""
        LotteryFormulaMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        LotteryFormulaMultiTypeTextBox.DefaultValue = ""
        LotteryFormulaMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        LotteryFormulaMultiTypeTextBox.FormatOnLostFocus = True
        LotteryFormulaMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        LotteryFormulaMultiTypeTextBox.Location = New System.Drawing.Point(157, 493)
        LotteryFormulaMultiTypeTextBox.MessageBoxTitle = ""
        LotteryFormulaMultiTypeTextBox.MustFill = False
        LotteryFormulaMultiTypeTextBox.Name = "LotteryFormulaMultiTypeTextBox"
        LotteryFormulaMultiTypeTextBox.ReadOnly = True
        LotteryFormulaMultiTypeTextBox.Reformat = True
        LotteryFormulaMultiTypeTextBox.ShowErrorProvider = False
        LotteryFormulaMultiTypeTextBox.Size = New System.Drawing.Size(235, 21)
        LotteryFormulaMultiTypeTextBox.TabIndex = 21
        LotteryFormulaMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'POSDebitCardMultiTypeTextBox
        '
        POSDebitCardMultiTypeTextBox.AcceptButton = Nothing
        POSDebitCardMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        POSDebitCardMultiTypeTextBox.CancelButton = Nothing
        POSDebitCardMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        POSDebitCardMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        POSDebitCardMultiTypeTextBox.CueText = ""
        POSDebitCardMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        POSDebitCardMultiTypeTextBox.DefaultValue = ""
        POSDebitCardMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        POSDebitCardMultiTypeTextBox.FormatOnLostFocus = True
        POSDebitCardMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        POSDebitCardMultiTypeTextBox.Location = New System.Drawing.Point(158, 218)
        POSDebitCardMultiTypeTextBox.MessageBoxTitle = ""
        POSDebitCardMultiTypeTextBox.MustFill = False
        POSDebitCardMultiTypeTextBox.Name = "POSDebitCardMultiTypeTextBox"
        POSDebitCardMultiTypeTextBox.Reformat = True
        POSDebitCardMultiTypeTextBox.ShowErrorProvider = False
        POSDebitCardMultiTypeTextBox.Size = New System.Drawing.Size(235, 21)
        POSDebitCardMultiTypeTextBox.TabIndex = 11
    End Sub

End Class
