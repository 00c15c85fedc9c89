Partial Class ProductForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'Label20
        '
        Me.Label20.Size = New System.Drawing.Size(44, 13)
        Me.Label20.TabIndex = 109
        Me.Label20.Text = "Gudang"
        '
        'BrowseUnitsButton
        '
        Me.BrowseUnitsButton.Location = New System.Drawing.Point(189, 314)
        Me.BrowseUnitsButton.Name = "BrowseUnitsButton"
        Me.BrowseUnitsButton.Size = New System.Drawing.Size(30, 23)
        Me.BrowseUnitsButton.TabIndex = 21
        Me.BrowseUnitsButton.Text = "..."
        Me.BrowseUnitsButton.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.OBMultiColumnComboBox)
        Me.GroupBox3.Controls.Add(Me.Label38)
        Me.GroupBox3.Controls.Add(Me.MultiOBButton)
        Me.GroupBox3.Controls.Add(Me.SNButton)
        Me.GroupBox3.Controls.Add(Me.OpeningWarehouseMultiColumnComboBox)
        Me.GroupBox3.Controls.Add(Me.Label37)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.OpeningBalanceDateTimePicker)
        Me.GroupBox3.Controls.Add(Me.OpeningUnitPriceMultiTypeTextBox)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.OpeningQtyMultiTypeTextBox)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.OpeningBalanceMultiTypeTextBox)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Location = New System.Drawing.Point(17, 428)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(352, 193)
        Me.GroupBox3.TabIndex = 13
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Saldo Awal"
        Me.GroupBox3.Visible = False
        '
        'OBMultiColumnComboBox
        '
        Me.OBMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.OBMultiColumnComboBox.AllowNotChoose = False
        Me.OBMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.OBMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.OBMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.OBMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.OBMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.OBMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.OBMultiColumnComboBox.CueText = Nothing
        Me.OBMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.OBMultiColumnComboBox.FormattingEnabled = True
        Me.OBMultiColumnComboBox.IntegralHeight = False
        Me.OBMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.OBMultiColumnComboBox.Location = New System.Drawing.Point(76, 158)
        Me.OBMultiColumnComboBox.MessageBoxTitle = ""
        Me.OBMultiColumnComboBox.Name = "OBMultiColumnComboBox"
        Me.OBMultiColumnComboBox.ShowVerticalGridline = True
        Me.OBMultiColumnComboBox.Size = New System.Drawing.Size(194, 22)
        Me.OBMultiColumnComboBox.TabIndex = 42
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(6, 161)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(63, 13)
        Me.Label38.TabIndex = 133
        Me.Label38.Text = "OB Account"
        '
        'MultiOBButton
        '
        Me.MultiOBButton.Location = New System.Drawing.Point(276, 45)
        Me.MultiOBButton.Name = "MultiOBButton"
        Me.MultiOBButton.Size = New System.Drawing.Size(70, 23)
        Me.MultiOBButton.TabIndex = 38
        Me.MultiOBButton.Text = "Multi OB"
        Me.MultiOBButton.UseVisualStyleBackColor = True
        Me.MultiOBButton.Visible = False
        '
        'SNButton
        '
        Me.SNButton.Location = New System.Drawing.Point(276, 20)
        Me.SNButton.Name = "SNButton"
        Me.SNButton.Size = New System.Drawing.Size(70, 23)
        Me.SNButton.TabIndex = 36
        Me.SNButton.Text = "SN"
        Me.SNButton.UseVisualStyleBackColor = True
        '
        'OpeningWarehouseMultiColumnComboBox
        '
        Me.OpeningWarehouseMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.OpeningWarehouseMultiColumnComboBox.AllowNotChoose = False
        Me.OpeningWarehouseMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.OpeningWarehouseMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.OpeningWarehouseMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.OpeningWarehouseMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.OpeningWarehouseMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.OpeningWarehouseMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.OpeningWarehouseMultiColumnComboBox.CueText = Nothing
        Me.OpeningWarehouseMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.OpeningWarehouseMultiColumnComboBox.FormattingEnabled = True
        Me.OpeningWarehouseMultiColumnComboBox.IntegralHeight = False
        Me.OpeningWarehouseMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.OpeningWarehouseMultiColumnComboBox.Location = New System.Drawing.Point(76, 128)
        Me.OpeningWarehouseMultiColumnComboBox.MessageBoxTitle = ""
        Me.OpeningWarehouseMultiColumnComboBox.Name = "OpeningWarehouseMultiColumnComboBox"
        Me.OpeningWarehouseMultiColumnComboBox.ShowVerticalGridline = True
        Me.OpeningWarehouseMultiColumnComboBox.Size = New System.Drawing.Size(194, 22)
        Me.OpeningWarehouseMultiColumnComboBox.TabIndex = 41
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(6, 131)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(44, 13)
        Me.Label37.TabIndex = 129
        Me.Label37.Text = "Gudang"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(6, 107)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(62, 13)
        Me.Label14.TabIndex = 111
        Me.Label14.Text = "Per tanggal"
        '
        'OpeningBalanceDateTimePicker
        '
        Me.OpeningBalanceDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.OpeningBalanceDateTimePicker.Enabled = False
        Me.OpeningBalanceDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.OpeningBalanceDateTimePicker.Location = New System.Drawing.Point(76, 101)
        Me.OpeningBalanceDateTimePicker.Name = "OpeningBalanceDateTimePicker"
        Me.OpeningBalanceDateTimePicker.Size = New System.Drawing.Size(194, 21)
        Me.OpeningBalanceDateTimePicker.TabIndex = 40
        '
        'OpeningUnitPriceMultiTypeTextBox
        '
        Me.OpeningUnitPriceMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.OpeningUnitPriceMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.OpeningUnitPriceMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.OpeningUnitPriceMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.OpeningUnitPriceMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.OpeningUnitPriceMultiTypeTextBox.CueText = ""
        Me.OpeningUnitPriceMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.OpeningUnitPriceMultiTypeTextBox.DefaultValue = ""
        Me.OpeningUnitPriceMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.OpeningUnitPriceMultiTypeTextBox.FormatOnLostFocus = True
        Me.OpeningUnitPriceMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.OpeningUnitPriceMultiTypeTextBox.Location = New System.Drawing.Point(76, 47)
        Me.OpeningUnitPriceMultiTypeTextBox.MaxLength = 3
        Me.OpeningUnitPriceMultiTypeTextBox.MessageBoxTitle = ""
        Me.OpeningUnitPriceMultiTypeTextBox.MustFill = False
        Me.OpeningUnitPriceMultiTypeTextBox.Name = "OpeningUnitPriceMultiTypeTextBox"
        Me.OpeningUnitPriceMultiTypeTextBox.ReadOnly = True
        Me.OpeningUnitPriceMultiTypeTextBox.Reformat = True
        Me.OpeningUnitPriceMultiTypeTextBox.Size = New System.Drawing.Size(194, 21)
        Me.OpeningUnitPriceMultiTypeTextBox.TabIndex = 37
        Me.OpeningUnitPriceMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.OpeningUnitPriceMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 13)
        Me.Label5.TabIndex = 109
        Me.Label5.Text = "Harga / Unit"
        '
        'OpeningQtyMultiTypeTextBox
        '
        Me.OpeningQtyMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.OpeningQtyMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.OpeningQtyMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.OpeningQtyMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.OpeningQtyMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.OpeningQtyMultiTypeTextBox.CueText = ""
        Me.OpeningQtyMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.OpeningQtyMultiTypeTextBox.DefaultValue = ""
        Me.OpeningQtyMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.OpeningQtyMultiTypeTextBox.FormatOnLostFocus = True
        Me.OpeningQtyMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.OpeningQtyMultiTypeTextBox.Location = New System.Drawing.Point(76, 20)
        Me.OpeningQtyMultiTypeTextBox.MaxLength = 3
        Me.OpeningQtyMultiTypeTextBox.MessageBoxTitle = ""
        Me.OpeningQtyMultiTypeTextBox.MustFill = False
        Me.OpeningQtyMultiTypeTextBox.Name = "OpeningQtyMultiTypeTextBox"
        Me.OpeningQtyMultiTypeTextBox.ReadOnly = True
        Me.OpeningQtyMultiTypeTextBox.Reformat = True
        Me.OpeningQtyMultiTypeTextBox.Size = New System.Drawing.Size(194, 21)
        Me.OpeningQtyMultiTypeTextBox.TabIndex = 35
        Me.OpeningQtyMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.OpeningQtyMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Non_Decimal
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(6, 23)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(25, 13)
        Me.Label12.TabIndex = 107
        Me.Label12.Text = "Qty"
        '
        'OpeningBalanceMultiTypeTextBox
        '
        Me.OpeningBalanceMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.OpeningBalanceMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.OpeningBalanceMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.OpeningBalanceMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.OpeningBalanceMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.OpeningBalanceMultiTypeTextBox.CueText = ""
        Me.OpeningBalanceMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.OpeningBalanceMultiTypeTextBox.DefaultValue = ""
        Me.OpeningBalanceMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.OpeningBalanceMultiTypeTextBox.FormatOnLostFocus = True
        Me.OpeningBalanceMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.OpeningBalanceMultiTypeTextBox.Location = New System.Drawing.Point(76, 74)
        Me.OpeningBalanceMultiTypeTextBox.MaxLength = 3
        Me.OpeningBalanceMultiTypeTextBox.MessageBoxTitle = ""
        Me.OpeningBalanceMultiTypeTextBox.MustFill = False
        Me.OpeningBalanceMultiTypeTextBox.Name = "OpeningBalanceMultiTypeTextBox"
        Me.OpeningBalanceMultiTypeTextBox.ReadOnly = True
        Me.OpeningBalanceMultiTypeTextBox.Reformat = True
        Me.OpeningBalanceMultiTypeTextBox.Size = New System.Drawing.Size(194, 21)
        Me.OpeningBalanceMultiTypeTextBox.TabIndex = 39
        Me.OpeningBalanceMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.OpeningBalanceMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(6, 77)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(33, 13)
        Me.Label13.TabIndex = 105
        Me.Label13.Text = "Saldo"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(7, 315)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 13)
        Me.Label10.TabIndex = 107
        Me.Label10.Text = "Satuan"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(7, 287)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 13)
        Me.Label8.TabIndex = 103
        Me.Label8.Text = "Stok Minimum"
        '
        'BrowseImageButton
        '
        Me.BrowseImageButton.Location = New System.Drawing.Point(583, 229)
        Me.BrowseImageButton.Name = "BrowseImageButton"
        Me.BrowseImageButton.Size = New System.Drawing.Size(30, 23)
        Me.BrowseImageButton.TabIndex = 29
        Me.BrowseImageButton.Text = "..."
        Me.BrowseImageButton.UseVisualStyleBackColor = True
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(619, 229)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(26, 23)
        Me.DeleteButton.TabIndex = 30
        Me.DeleteButton.Text = "X"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.UnitPriceMultiTypeTextBox)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.QtyMultiTypeTextBox)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.BalanceMultiTypeTextBox)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Location = New System.Drawing.Point(375, 428)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(285, 193)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Saldo Sekarang"
        '
        'UnitPriceMultiTypeTextBox
        '
        Me.UnitPriceMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.UnitPriceMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.UnitPriceMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.UnitPriceMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.UnitPriceMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.UnitPriceMultiTypeTextBox.CueText = ""
        Me.UnitPriceMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UnitPriceMultiTypeTextBox.DefaultValue = ""
        Me.UnitPriceMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UnitPriceMultiTypeTextBox.FormatOnLostFocus = True
        Me.UnitPriceMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.UnitPriceMultiTypeTextBox.Location = New System.Drawing.Point(80, 47)
        Me.UnitPriceMultiTypeTextBox.MaxLength = 3
        Me.UnitPriceMultiTypeTextBox.MessageBoxTitle = ""
        Me.UnitPriceMultiTypeTextBox.MustFill = False
        Me.UnitPriceMultiTypeTextBox.Name = "UnitPriceMultiTypeTextBox"
        Me.UnitPriceMultiTypeTextBox.ReadOnly = True
        Me.UnitPriceMultiTypeTextBox.Reformat = True
        Me.UnitPriceMultiTypeTextBox.Size = New System.Drawing.Size(194, 21)
        Me.UnitPriceMultiTypeTextBox.TabIndex = 44
        Me.UnitPriceMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.UnitPriceMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(5, 50)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 13)
        Me.Label11.TabIndex = 109
        Me.Label11.Text = "Harga / Unit"
        '
        'QtyMultiTypeTextBox
        '
        Me.QtyMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.QtyMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.QtyMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.QtyMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.QtyMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.QtyMultiTypeTextBox.CueText = ""
        Me.QtyMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.QtyMultiTypeTextBox.DefaultValue = ""
        Me.QtyMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.QtyMultiTypeTextBox.FormatOnLostFocus = True
        Me.QtyMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.QtyMultiTypeTextBox.Location = New System.Drawing.Point(80, 20)
        Me.QtyMultiTypeTextBox.MaxLength = 3
        Me.QtyMultiTypeTextBox.MessageBoxTitle = ""
        Me.QtyMultiTypeTextBox.MustFill = False
        Me.QtyMultiTypeTextBox.Name = "QtyMultiTypeTextBox"
        Me.QtyMultiTypeTextBox.ReadOnly = True
        Me.QtyMultiTypeTextBox.Reformat = True
        Me.QtyMultiTypeTextBox.Size = New System.Drawing.Size(194, 21)
        Me.QtyMultiTypeTextBox.TabIndex = 43
        Me.QtyMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.QtyMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 13)
        Me.Label3.TabIndex = 107
        Me.Label3.Text = "Qty"
        '
        'BalanceMultiTypeTextBox
        '
        Me.BalanceMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.BalanceMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.BalanceMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.BalanceMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BalanceMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.BalanceMultiTypeTextBox.CueText = ""
        Me.BalanceMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BalanceMultiTypeTextBox.DefaultValue = ""
        Me.BalanceMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BalanceMultiTypeTextBox.FormatOnLostFocus = True
        Me.BalanceMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.BalanceMultiTypeTextBox.Location = New System.Drawing.Point(80, 74)
        Me.BalanceMultiTypeTextBox.MaxLength = 3
        Me.BalanceMultiTypeTextBox.MessageBoxTitle = ""
        Me.BalanceMultiTypeTextBox.MustFill = False
        Me.BalanceMultiTypeTextBox.Name = "BalanceMultiTypeTextBox"
        Me.BalanceMultiTypeTextBox.ReadOnly = True
        Me.BalanceMultiTypeTextBox.Reformat = True
        Me.BalanceMultiTypeTextBox.Size = New System.Drawing.Size(194, 21)
        Me.BalanceMultiTypeTextBox.TabIndex = 45
        Me.BalanceMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.BalanceMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(5, 77)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(33, 13)
        Me.Label9.TabIndex = 105
        Me.Label9.Text = "Saldo"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(353, 258)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.TabIndex = 98
        Me.Label6.Text = "Kode SMS"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(7, 93)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(64, 13)
        Me.Label35.TabIndex = 55
        Me.Label35.Text = "Active Days"
        '
        'ActiveDaysMultiTypeTextBox
        '
        Me.ActiveDaysMultiTypeTextBox.AcceptButton = Nothing
        Me.ActiveDaysMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ActiveDaysMultiTypeTextBox.CancelButton = Nothing
        Me.ActiveDaysMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ActiveDaysMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ActiveDaysMultiTypeTextBox.CueText = ""
        Me.ActiveDaysMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ActiveDaysMultiTypeTextBox.DefaultValue = ""
        Me.ActiveDaysMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ActiveDaysMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ActiveDaysMultiTypeTextBox.Location = New System.Drawing.Point(142, 90)
        Me.ActiveDaysMultiTypeTextBox.MessageBoxTitle = ""
        Me.ActiveDaysMultiTypeTextBox.MustFill = False
        Me.ActiveDaysMultiTypeTextBox.Name = "ActiveDaysMultiTypeTextBox"
        Me.ActiveDaysMultiTypeTextBox.Reformat = True
        Me.ActiveDaysMultiTypeTextBox.Size = New System.Drawing.Size(77, 21)
        Me.ActiveDaysMultiTypeTextBox.TabIndex = 6
        Me.ActiveDaysMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ActiveDaysMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Integer
        '
        'UnitNameMultiTypeTextBox
        '
        Me.UnitNameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.UnitNameMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.UnitNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.UnitNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.UnitNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.UnitNameMultiTypeTextBox.CueText = ""
        Me.UnitNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UnitNameMultiTypeTextBox.DefaultValue = ""
        Me.UnitNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UnitNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.UnitNameMultiTypeTextBox.Location = New System.Drawing.Point(141, 312)
        Me.UnitNameMultiTypeTextBox.MaxLength = 3
        Me.UnitNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.UnitNameMultiTypeTextBox.MustFill = False
        Me.UnitNameMultiTypeTextBox.Name = "UnitNameMultiTypeTextBox"
        Me.UnitNameMultiTypeTextBox.Reformat = True
        Me.UnitNameMultiTypeTextBox.Size = New System.Drawing.Size(42, 21)
        Me.UnitNameMultiTypeTextBox.TabIndex = 20
        Me.UnitNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'MinimumStockMultiTypeTextBox
        '
        Me.MinimumStockMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.MinimumStockMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MinimumStockMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.MinimumStockMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.MinimumStockMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.MinimumStockMultiTypeTextBox.CueText = ""
        Me.MinimumStockMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.MinimumStockMultiTypeTextBox.DefaultValue = ""
        Me.MinimumStockMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MinimumStockMultiTypeTextBox.FormatOnLostFocus = True
        Me.MinimumStockMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.MinimumStockMultiTypeTextBox.Location = New System.Drawing.Point(141, 284)
        Me.MinimumStockMultiTypeTextBox.MessageBoxTitle = ""
        Me.MinimumStockMultiTypeTextBox.MustFill = True
        Me.MinimumStockMultiTypeTextBox.Name = "MinimumStockMultiTypeTextBox"
        Me.MinimumStockMultiTypeTextBox.Reformat = True
        Me.MinimumStockMultiTypeTextBox.ShowErrorProvider = False
        Me.MinimumStockMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.MinimumStockMultiTypeTextBox.TabIndex = 18
        Me.MinimumStockMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Non_Decimal
        '
        'SMSIDMultiTypeTextBox
        '
        Me.SMSIDMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.SMSIDMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SMSIDMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.SMSIDMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SMSIDMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SMSIDMultiTypeTextBox.CueText = ""
        Me.SMSIDMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SMSIDMultiTypeTextBox.DefaultValue = ""
        Me.SMSIDMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SMSIDMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SMSIDMultiTypeTextBox.Location = New System.Drawing.Point(428, 255)
        Me.SMSIDMultiTypeTextBox.MaxLength = 20
        Me.SMSIDMultiTypeTextBox.MessageBoxTitle = ""
        Me.SMSIDMultiTypeTextBox.MustFill = False
        Me.SMSIDMultiTypeTextBox.Name = "SMSIDMultiTypeTextBox"
        Me.SMSIDMultiTypeTextBox.Reformat = True
        Me.SMSIDMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.SMSIDMultiTypeTextBox.TabIndex = 17
        Me.SMSIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'ProductIDMultiTypeTextBox
        '
        Me.ProductIDMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.ProductIDMultiTypeTextBox.AllowTextEmpty = False
        Me.ProductIDMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProductIDMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.ProductIDMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ProductIDMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ProductIDMultiTypeTextBox.CueText = ""
        Me.ProductIDMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ProductIDMultiTypeTextBox.DefaultValue = ""
        Me.ProductIDMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProductIDMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ProductIDMultiTypeTextBox.Location = New System.Drawing.Point(141, 11)
        Me.ProductIDMultiTypeTextBox.MaxLength = 100
        Me.ProductIDMultiTypeTextBox.MessageBoxTitle = ""
        Me.ProductIDMultiTypeTextBox.MustFill = True
        Me.ProductIDMultiTypeTextBox.Name = "ProductIDMultiTypeTextBox"
        Me.ProductIDMultiTypeTextBox.Reformat = True
        Me.ProductIDMultiTypeTextBox.ShowErrorProvider = False
        Me.ProductIDMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.ProductIDMultiTypeTextBox.TabIndex = 0
        Me.ProductIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'ProductNameMultiTypeTextBox
        '
        Me.ProductNameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.ProductNameMultiTypeTextBox.AllowTextEmpty = False
        Me.ProductNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProductNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.ProductNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ProductNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ProductNameMultiTypeTextBox.CueText = ""
        Me.ProductNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ProductNameMultiTypeTextBox.DefaultValue = ""
        Me.ProductNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProductNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ProductNameMultiTypeTextBox.Location = New System.Drawing.Point(141, 36)
        Me.ProductNameMultiTypeTextBox.MaxLength = 100
        Me.ProductNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.ProductNameMultiTypeTextBox.MustFill = True
        Me.ProductNameMultiTypeTextBox.Name = "ProductNameMultiTypeTextBox"
        Me.ProductNameMultiTypeTextBox.Reformat = True
        Me.ProductNameMultiTypeTextBox.ShowErrorProvider = False
        Me.ProductNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.ProductNameMultiTypeTextBox.TabIndex = 2
        Me.ProductNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'BarcodeNoMultiTypeTextBox
        '
        Me.BarcodeNoMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.BarcodeNoMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.BarcodeNoMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.BarcodeNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BarcodeNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.BarcodeNoMultiTypeTextBox.CueText = ""
        Me.BarcodeNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BarcodeNoMultiTypeTextBox.DefaultValue = ""
        Me.BarcodeNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BarcodeNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.BarcodeNoMultiTypeTextBox.Location = New System.Drawing.Point(142, 255)
        Me.BarcodeNoMultiTypeTextBox.MaxLength = 50
        Me.BarcodeNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.BarcodeNoMultiTypeTextBox.MustFill = False
        Me.BarcodeNoMultiTypeTextBox.Name = "BarcodeNoMultiTypeTextBox"
        Me.BarcodeNoMultiTypeTextBox.Reformat = True
        Me.BarcodeNoMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.BarcodeNoMultiTypeTextBox.TabIndex = 16
        Me.BarcodeNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'CategoryIDMultiColumnComboBox
        '
        Me.CategoryIDMultiColumnComboBox.AcceptButton = Nothing
        Me.CategoryIDMultiColumnComboBox.AllowNotChoose = False
        Me.CategoryIDMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.CategoryIDMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CategoryIDMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CategoryIDMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.CategoryIDMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.CategoryIDMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CategoryIDMultiColumnComboBox.CueText = Nothing
        Me.CategoryIDMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CategoryIDMultiColumnComboBox.FormattingEnabled = True
        Me.CategoryIDMultiColumnComboBox.IntegralHeight = False
        Me.CategoryIDMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CategoryIDMultiColumnComboBox.Location = New System.Drawing.Point(141, 62)
        Me.CategoryIDMultiColumnComboBox.MessageBoxTitle = ""
        Me.CategoryIDMultiColumnComboBox.Name = "CategoryIDMultiColumnComboBox"
        Me.CategoryIDMultiColumnComboBox.ShowVerticalGridline = True
        Me.CategoryIDMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.CategoryIDMultiColumnComboBox.TabIndex = 4
        '
        'TaxMultiColumnComboBox
        '
        Me.TaxMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.TaxMultiColumnComboBox.AllowNotChoose = False
        Me.TaxMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.TaxMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TaxMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TaxMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.TaxMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.TaxMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TaxMultiColumnComboBox.CueText = Nothing
        Me.TaxMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.TaxMultiColumnComboBox.FormattingEnabled = True
        Me.TaxMultiColumnComboBox.IntegralHeight = False
        Me.TaxMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.TaxMultiColumnComboBox.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.TaxMultiColumnComboBox.Location = New System.Drawing.Point(102, 224)
        Me.TaxMultiColumnComboBox.MessageBoxTitle = ""
        Me.TaxMultiColumnComboBox.Name = "TaxMultiColumnComboBox"
        Me.TaxMultiColumnComboBox.ShowVerticalGridline = True
        Me.TaxMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.TaxMultiColumnComboBox.TabIndex = 14
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Location = New System.Drawing.Point(13, 227)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(33, 13)
        Me.Label39.TabIndex = 168
        Me.Label39.Text = "Pajak"
        '
        'DiscountTypeMultiColumnComboBox
        '
        Me.DiscountTypeMultiColumnComboBox.AcceptButton = Nothing
        Me.DiscountTypeMultiColumnComboBox.AllowNotChoose = False
        Me.DiscountTypeMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.DiscountTypeMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DiscountTypeMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.DiscountTypeMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DiscountTypeMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.DiscountTypeMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DiscountTypeMultiColumnComboBox.CueText = Nothing
        Me.DiscountTypeMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.DiscountTypeMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DiscountTypeMultiColumnComboBox.FormattingEnabled = True
        Me.DiscountTypeMultiColumnComboBox.IntegralHeight = False
        Me.DiscountTypeMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.DiscountTypeMultiColumnComboBox.Items.AddRange(New Object() {"Persen", "Nilai"})
        Me.DiscountTypeMultiColumnComboBox.Location = New System.Drawing.Point(102, 196)
        Me.DiscountTypeMultiColumnComboBox.MessageBoxTitle = ""
        Me.DiscountTypeMultiColumnComboBox.Name = "DiscountTypeMultiColumnComboBox"
        Me.DiscountTypeMultiColumnComboBox.ShowVerticalGridline = True
        Me.DiscountTypeMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.DiscountTypeMultiColumnComboBox.TabIndex = 13
        Me.DiscountTypeMultiColumnComboBox.Visible = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(13, 199)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(75, 13)
        Me.Label34.TabIndex = 165
        Me.Label34.Text = "Satuan Diskon"
        Me.Label34.Visible = False
        '
        'SalesDiscountMultiTypeTextBox
        '
        Me.SalesDiscountMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.SalesDiscountMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SalesDiscountMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.SalesDiscountMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesDiscountMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SalesDiscountMultiTypeTextBox.CueText = ""
        Me.SalesDiscountMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SalesDiscountMultiTypeTextBox.DefaultValue = ""
        Me.SalesDiscountMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SalesDiscountMultiTypeTextBox.FormatOnLostFocus = True
        Me.SalesDiscountMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
    End Sub
End Class
