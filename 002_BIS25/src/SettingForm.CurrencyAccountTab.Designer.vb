Partial Class SettingForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.GoodsInTransitAccountMultiColumnComboBox.CueText = Nothing
        Me.GoodsInTransitAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.GoodsInTransitAccountMultiColumnComboBox.FormattingEnabled = True
        Me.GoodsInTransitAccountMultiColumnComboBox.IntegralHeight = False
        Me.GoodsInTransitAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.GoodsInTransitAccountMultiColumnComboBox.Location = New System.Drawing.Point(172, 129)
        Me.GoodsInTransitAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.GoodsInTransitAccountMultiColumnComboBox.Name = "GoodsInTransitAccountMultiColumnComboBox"
        Me.GoodsInTransitAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.GoodsInTransitAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.GoodsInTransitAccountMultiColumnComboBox.TabIndex = 4
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(14, 223)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(142, 13)
        Me.Label28.TabIndex = 144
        Me.Label28.Text = "Akun Barang belum Tertagih"
        '
        'SalesDiscountAccountMultiColumnComboBox
        '
        Me.SalesDiscountAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.SalesDiscountAccountMultiColumnComboBox.AllowNotChoose = False
        Me.SalesDiscountAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesDiscountAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesDiscountAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesDiscountAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.SalesDiscountAccountMultiColumnComboBox.CancelButton = Nothing
        Me.SalesDiscountAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesDiscountAccountMultiColumnComboBox.CueText = Nothing
        Me.SalesDiscountAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesDiscountAccountMultiColumnComboBox.FormattingEnabled = True
        Me.SalesDiscountAccountMultiColumnComboBox.IntegralHeight = False
        Me.SalesDiscountAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesDiscountAccountMultiColumnComboBox.Location = New System.Drawing.Point(172, 99)
        Me.SalesDiscountAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesDiscountAccountMultiColumnComboBox.Name = "SalesDiscountAccountMultiColumnComboBox"
        Me.SalesDiscountAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesDiscountAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.SalesDiscountAccountMultiColumnComboBox.TabIndex = 3
        '
        'SalesAccountMultiColumnComboBox
        '
        Me.SalesAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.SalesAccountMultiColumnComboBox.AllowNotChoose = False
        Me.SalesAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.SalesAccountMultiColumnComboBox.CancelButton = Nothing
        Me.SalesAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesAccountMultiColumnComboBox.CueText = Nothing
        Me.SalesAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesAccountMultiColumnComboBox.FormattingEnabled = True
        Me.SalesAccountMultiColumnComboBox.IntegralHeight = False
        Me.SalesAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesAccountMultiColumnComboBox.Location = New System.Drawing.Point(172, 38)
        Me.SalesAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesAccountMultiColumnComboBox.Name = "SalesAccountMultiColumnComboBox"
        Me.SalesAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.SalesAccountMultiColumnComboBox.TabIndex = 1
        '
        'SalesReturnAccountMultiColumnComboBox
        '
        Me.SalesReturnAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.SalesReturnAccountMultiColumnComboBox.AllowNotChoose = False
        Me.SalesReturnAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesReturnAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesReturnAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesReturnAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.SalesReturnAccountMultiColumnComboBox.CancelButton = Nothing
        Me.SalesReturnAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesReturnAccountMultiColumnComboBox.CueText = Nothing
        Me.SalesReturnAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesReturnAccountMultiColumnComboBox.FormattingEnabled = True
        Me.SalesReturnAccountMultiColumnComboBox.IntegralHeight = False
        Me.SalesReturnAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesReturnAccountMultiColumnComboBox.Location = New System.Drawing.Point(172, 69)
        Me.SalesReturnAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesReturnAccountMultiColumnComboBox.Name = "SalesReturnAccountMultiColumnComboBox"
        Me.SalesReturnAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesReturnAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.SalesReturnAccountMultiColumnComboBox.TabIndex = 2
        '
        'XtraTabPage7
        '
        Me.XtraTabPage7.Controls.Add(Me.Panel8)
        Me.XtraTabPage7.Name = "XtraTabPage7"
        Me.XtraTabPage7.Size = New System.Drawing.Size(1008, 620)
        Me.XtraTabPage7.Text = "Akun Currency"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Label33)
        Me.Panel8.Controls.Add(Me.PurchaseDPMultiColumnComboBox)
        Me.Panel8.Controls.Add(Me.DPAccountNoMultiColumnComboBox)
        Me.Panel8.Controls.Add(Me.Label13)
        Me.Panel8.Controls.Add(Me.Label32)
        Me.Panel8.Controls.Add(Me.PurchaseDiscountAccountMultiColumnComboBox)
        Me.Panel8.Controls.Add(Me.Label31)
        Me.Panel8.Controls.Add(Me.Label16)
        Me.Panel8.Controls.Add(Me.MultiColumnComboBox2)
        Me.Panel8.Controls.Add(Me.MultiColumnComboBox1)
        Me.Panel8.Controls.Add(Me.ForeignExchangeAccountMultiColumnComboBox)
        Me.Panel8.Controls.Add(Me.PurchaseAccountMultiColumnComboBox)
        Me.Panel8.Controls.Add(Me.Label30)
        Me.Panel8.Controls.Add(Me.Label17)
        Me.Panel8.Controls.Add(Me.SalesDiscountMultiColumnComboBox)
        Me.Panel8.Controls.Add(Me.Label18)
        Me.Panel8.Controls.Add(Me.Label29)
        Me.Panel8.Controls.Add(Me.FineDiscountAccountMultiColumnComboBox)
        Me.Panel8.Controls.Add(Me.PaymentMultiColumnComboBox)
        Me.Panel8.Controls.Add(Me.FineAccountMultiColumnComboBox)
        Me.Panel8.Controls.Add(Me.Label21)
        Me.Panel8.Controls.Add(Me.Label19)
        Me.Panel8.Controls.Add(Me.ARAccountMultiColumnComboBox)
        Me.Panel8.Controls.Add(Me.Label20)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(1008, 620)
        Me.Panel8.TabIndex = 0
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(18, 15)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(69, 13)
        Me.Label33.TabIndex = 187
        Me.Label33.Text = "Akun DP Jual"
        '
        'PurchaseDPMultiColumnComboBox
        '
        Me.PurchaseDPMultiColumnComboBox.AcceptButton = Nothing
        Me.PurchaseDPMultiColumnComboBox.AllowNotChoose = False
        Me.PurchaseDPMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.PurchaseDPMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PurchaseDPMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.PurchaseDPMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.PurchaseDPMultiColumnComboBox.CancelButton = Nothing
        Me.PurchaseDPMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PurchaseDPMultiColumnComboBox.CueText = Nothing
        Me.PurchaseDPMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.PurchaseDPMultiColumnComboBox.FormattingEnabled = True
        Me.PurchaseDPMultiColumnComboBox.IntegralHeight = False
        Me.PurchaseDPMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.PurchaseDPMultiColumnComboBox.Location = New System.Drawing.Point(149, 193)
        Me.PurchaseDPMultiColumnComboBox.MessageBoxTitle = ""
        Me.PurchaseDPMultiColumnComboBox.Name = "PurchaseDPMultiColumnComboBox"
        Me.PurchaseDPMultiColumnComboBox.ShowVerticalGridline = True
        Me.PurchaseDPMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.PurchaseDPMultiColumnComboBox.TabIndex = 6
        '
        'DPAccountNoMultiColumnComboBox
        '
        Me.DPAccountNoMultiColumnComboBox.AcceptButton = Nothing
        Me.DPAccountNoMultiColumnComboBox.AllowNotChoose = False
        Me.DPAccountNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.DPAccountNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DPAccountNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.DPAccountNoMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.DPAccountNoMultiColumnComboBox.CancelButton = Nothing
        Me.DPAccountNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DPAccountNoMultiColumnComboBox.CueText = Nothing
        Me.DPAccountNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.DPAccountNoMultiColumnComboBox.FormattingEnabled = True
        Me.DPAccountNoMultiColumnComboBox.IntegralHeight = False
        Me.DPAccountNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.DPAccountNoMultiColumnComboBox.Location = New System.Drawing.Point(149, 15)
        Me.DPAccountNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.DPAccountNoMultiColumnComboBox.Name = "DPAccountNoMultiColumnComboBox"
        Me.DPAccountNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.DPAccountNoMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.DPAccountNoMultiColumnComboBox.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(18, 193)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(66, 13)
        Me.Label13.TabIndex = 198
        Me.Label13.Text = "Akun DP Beli"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(18, 133)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(83, 13)
        Me.Label32.TabIndex = 188
        Me.Label32.Text = "Akun Retur Jual"
        '
        'PurchaseDiscountAccountMultiColumnComboBox
        '
        Me.PurchaseDiscountAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.PurchaseDiscountAccountMultiColumnComboBox.AllowNotChoose = False
        Me.PurchaseDiscountAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.PurchaseDiscountAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PurchaseDiscountAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.PurchaseDiscountAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.PurchaseDiscountAccountMultiColumnComboBox.CancelButton = Nothing
        Me.PurchaseDiscountAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PurchaseDiscountAccountMultiColumnComboBox.CueText = Nothing
        Me.PurchaseDiscountAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.PurchaseDiscountAccountMultiColumnComboBox.FormattingEnabled = True
        Me.PurchaseDiscountAccountMultiColumnComboBox.IntegralHeight = False
        Me.PurchaseDiscountAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.PurchaseDiscountAccountMultiColumnComboBox.Location = New System.Drawing.Point(149, 285)
        Me.PurchaseDiscountAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.PurchaseDiscountAccountMultiColumnComboBox.Name = "PurchaseDiscountAccountMultiColumnComboBox"
        Me.PurchaseDiscountAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.PurchaseDiscountAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.PurchaseDiscountAccountMultiColumnComboBox.TabIndex = 9
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(18, 163)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(87, 13)
        Me.Label31.TabIndex = 189
        Me.Label31.Text = "Akun Selisih Kurs"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(18, 285)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(104, 13)
        Me.Label16.TabIndex = 197
        Me.Label16.Text = "Akun Disc Pembelian"
        '
        'MultiColumnComboBox2
        '
        Me.MultiColumnComboBox2.AcceptButton = Nothing
        Me.MultiColumnComboBox2.AllowNotChoose = False
        Me.MultiColumnComboBox2.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.MultiColumnComboBox2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.MultiColumnComboBox2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.MultiColumnComboBox2.BackColor = System.Drawing.Color.White
        Me.MultiColumnComboBox2.CancelButton = Nothing
        Me.MultiColumnComboBox2.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.MultiColumnComboBox2.CueText = Nothing
        Me.MultiColumnComboBox2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.MultiColumnComboBox2.FormattingEnabled = True
        Me.MultiColumnComboBox2.IntegralHeight = False
        Me.MultiColumnComboBox2.ItemBackgroundColor = System.Drawing.Color.White
        Me.MultiColumnComboBox2.Location = New System.Drawing.Point(149, 133)
        Me.MultiColumnComboBox2.MessageBoxTitle = ""
        Me.MultiColumnComboBox2.Name = "MultiColumnComboBox2"
        Me.MultiColumnComboBox2.ShowVerticalGridline = True
        Me.MultiColumnComboBox2.Size = New System.Drawing.Size(235, 22)
        Me.MultiColumnComboBox2.TabIndex = 4
        '
        'MultiColumnComboBox1
        '
        Me.MultiColumnComboBox1.AcceptButton = Nothing
        Me.MultiColumnComboBox1.AllowNotChoose = False
        Me.MultiColumnComboBox1.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.MultiColumnComboBox1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.MultiColumnComboBox1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.MultiColumnComboBox1.BackColor = System.Drawing.Color.White
        Me.MultiColumnComboBox1.CancelButton = Nothing
        Me.MultiColumnComboBox1.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.MultiColumnComboBox1.CueText = Nothing
        Me.MultiColumnComboBox1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.MultiColumnComboBox1.FormattingEnabled = True
        Me.MultiColumnComboBox1.IntegralHeight = False
        Me.MultiColumnComboBox1.ItemBackgroundColor = System.Drawing.Color.White
        Me.MultiColumnComboBox1.Location = New System.Drawing.Point(149, 255)
        Me.MultiColumnComboBox1.MessageBoxTitle = ""
        Me.MultiColumnComboBox1.Name = "MultiColumnComboBox1"
        Me.MultiColumnComboBox1.ShowVerticalGridline = True
        Me.MultiColumnComboBox1.Size = New System.Drawing.Size(235, 22)
        Me.MultiColumnComboBox1.TabIndex = 8
        '
        'ForeignExchangeAccountMultiColumnComboBox
        '
        Me.ForeignExchangeAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.ForeignExchangeAccountMultiColumnComboBox.AllowNotChoose = False
        Me.ForeignExchangeAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ForeignExchangeAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ForeignExchangeAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ForeignExchangeAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ForeignExchangeAccountMultiColumnComboBox.CancelButton = Nothing
        Me.ForeignExchangeAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ForeignExchangeAccountMultiColumnComboBox.CueText = Nothing
        Me.ForeignExchangeAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ForeignExchangeAccountMultiColumnComboBox.FormattingEnabled = True
        Me.ForeignExchangeAccountMultiColumnComboBox.IntegralHeight = False
        Me.ForeignExchangeAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ForeignExchangeAccountMultiColumnComboBox.Location = New System.Drawing.Point(149, 163)
        Me.ForeignExchangeAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.ForeignExchangeAccountMultiColumnComboBox.Name = "ForeignExchangeAccountMultiColumnComboBox"
        Me.ForeignExchangeAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.ForeignExchangeAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.ForeignExchangeAccountMultiColumnComboBox.TabIndex = 5
        '
        'PurchaseAccountMultiColumnComboBox
        '
        Me.PurchaseAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.PurchaseAccountMultiColumnComboBox.AllowNotChoose = False
        Me.PurchaseAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.PurchaseAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PurchaseAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.PurchaseAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.PurchaseAccountMultiColumnComboBox.CancelButton = Nothing
        Me.PurchaseAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PurchaseAccountMultiColumnComboBox.CueText = Nothing
        Me.PurchaseAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.PurchaseAccountMultiColumnComboBox.FormattingEnabled = True
        Me.PurchaseAccountMultiColumnComboBox.IntegralHeight = False
        Me.PurchaseAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.PurchaseAccountMultiColumnComboBox.Location = New System.Drawing.Point(149, 225)
        Me.PurchaseAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.PurchaseAccountMultiColumnComboBox.Name = "PurchaseAccountMultiColumnComboBox"
        Me.PurchaseAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.PurchaseAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.PurchaseAccountMultiColumnComboBox.TabIndex = 7
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(18, 73)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(103, 13)
        Me.Label30.TabIndex = 190
        Me.Label30.Text = "Akun Disc Penjualan"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(18, 255)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(112, 13)
        Me.Label17.TabIndex = 196
        Me.Label17.Text = "Akun Retur Pembelian"
        '
        'SalesDiscountMultiColumnComboBox
        '
        Me.SalesDiscountMultiColumnComboBox.AcceptButton = Nothing
        Me.SalesDiscountMultiColumnComboBox.AllowNotChoose = False
        Me.SalesDiscountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesDiscountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesDiscountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesDiscountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.SalesDiscountMultiColumnComboBox.CancelButton = Nothing
        Me.SalesDiscountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesDiscountMultiColumnComboBox.CueText = Nothing
        Me.SalesDiscountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesDiscountMultiColumnComboBox.FormattingEnabled = True
        Me.SalesDiscountMultiColumnComboBox.IntegralHeight = False
        Me.SalesDiscountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesDiscountMultiColumnComboBox.Location = New System.Drawing.Point(149, 73)
        Me.SalesDiscountMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesDiscountMultiColumnComboBox.Name = "SalesDiscountMultiColumnComboBox"
        Me.SalesDiscountMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesDiscountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.SalesDiscountMultiColumnComboBox.TabIndex = 2
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(18, 225)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(82, 13)
        Me.Label18.TabIndex = 195
        Me.Label18.Text = "Akun Pembelian"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(18, 103)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(116, 13)
        Me.Label29.TabIndex = 191
        Me.Label29.Text = "Akun Disc Pembayaran"
        '
        'FineDiscountAccountMultiColumnComboBox
        '
        Me.FineDiscountAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.FineDiscountAccountMultiColumnComboBox.AllowNotChoose = False
        Me.FineDiscountAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.FineDiscountAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.FineDiscountAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.FineDiscountAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.FineDiscountAccountMultiColumnComboBox.CancelButton = Nothing
        Me.FineDiscountAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FineDiscountAccountMultiColumnComboBox.CueText = Nothing
        Me.FineDiscountAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.FineDiscountAccountMultiColumnComboBox.FormattingEnabled = True
        Me.FineDiscountAccountMultiColumnComboBox.IntegralHeight = False
        Me.FineDiscountAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.FineDiscountAccountMultiColumnComboBox.Location = New System.Drawing.Point(149, 345)
        Me.FineDiscountAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.FineDiscountAccountMultiColumnComboBox.Name = "FineDiscountAccountMultiColumnComboBox"
        Me.FineDiscountAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.FineDiscountAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.FineDiscountAccountMultiColumnComboBox.TabIndex = 11
        '
        'PaymentMultiColumnComboBox
        '
        Me.PaymentMultiColumnComboBox.AcceptButton = Nothing
        Me.PaymentMultiColumnComboBox.AllowNotChoose = False
        Me.PaymentMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.PaymentMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PaymentMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.PaymentMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.PaymentMultiColumnComboBox.CancelButton = Nothing
        Me.PaymentMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PaymentMultiColumnComboBox.CueText = Nothing
        Me.PaymentMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.PaymentMultiColumnComboBox.FormattingEnabled = True
        Me.PaymentMultiColumnComboBox.IntegralHeight = False
        Me.PaymentMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.PaymentMultiColumnComboBox.Location = New System.Drawing.Point(149, 103)
        Me.PaymentMultiColumnComboBox.MessageBoxTitle = ""
        Me.PaymentMultiColumnComboBox.Name = "PaymentMultiColumnComboBox"
        Me.PaymentMultiColumnComboBox.ShowVerticalGridline = True
        Me.PaymentMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.PaymentMultiColumnComboBox.TabIndex = 3
        '
        'FineAccountMultiColumnComboBox
        '
        Me.FineAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.FineAccountMultiColumnComboBox.AllowNotChoose = False
        Me.FineAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.FineAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.FineAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.FineAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.FineAccountMultiColumnComboBox.CancelButton = Nothing
        Me.FineAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FineAccountMultiColumnComboBox.CueText = Nothing
        Me.FineAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.FineAccountMultiColumnComboBox.FormattingEnabled = True
        Me.FineAccountMultiColumnComboBox.IntegralHeight = False
        Me.FineAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.FineAccountMultiColumnComboBox.Location = New System.Drawing.Point(149, 315)
        Me.FineAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.FineAccountMultiColumnComboBox.Name = "FineAccountMultiColumnComboBox"
        Me.FineAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.FineAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.FineAccountMultiColumnComboBox.TabIndex = 10
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(18, 43)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(63, 13)
        Me.Label21.TabIndex = 192
        Me.Label21.Text = "AR Account"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(18, 345)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(87, 13)
        Me.Label19.TabIndex = 194
        Me.Label19.Text = "Akun Disc Denda"
        '
        'ARAccountMultiColumnComboBox
        '
        Me.ARAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.ARAccountMultiColumnComboBox.AllowNotChoose = False
        Me.ARAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ARAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ARAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ARAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ARAccountMultiColumnComboBox.CancelButton = Nothing
        Me.ARAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ARAccountMultiColumnComboBox.CueText = Nothing
        Me.ARAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ARAccountMultiColumnComboBox.FormattingEnabled = True
        Me.ARAccountMultiColumnComboBox.IntegralHeight = False
        Me.ARAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ARAccountMultiColumnComboBox.Location = New System.Drawing.Point(149, 43)
        Me.ARAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.ARAccountMultiColumnComboBox.Name = "ARAccountMultiColumnComboBox"
        Me.ARAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.ARAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.ARAccountMultiColumnComboBox.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(18, 315)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(65, 13)
        Me.Label20.TabIndex = 193
        Me.Label20.Text = "Akun Denda"
        '
        'XtraTabPage8
        '
        Me.XtraTabPage8.Controls.Add(Me.Panel9)
        Me.XtraTabPage8.Name = "XtraTabPage8"
        Me.XtraTabPage8.Size = New System.Drawing.Size(1008, 620)
        Me.XtraTabPage8.Text = "POS"
        '
        'Panel9
        '
        Me.Panel9.AutoScroll = True
        Me.Panel9.Controls.Add(Me.PrintCCMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.Label142)
        Me.Panel9.Controls.Add(Me.PrintTimeNumericUpDown)
        Me.Panel9.Controls.Add(Me.Label141)
        Me.Panel9.Controls.Add(Me.DeliveryFormulaEditorButton)
        Me.Panel9.Controls.Add(Me.Label147)
        Me.Panel9.Controls.Add(Me.Label146)
        Me.Panel9.Controls.Add(Me.Label34)
        Me.Panel9.Controls.Add(Me.ServiceIncludeTaxCheckBox)
        Me.Panel9.Controls.Add(Me.AmbilMemberOnlineCheckBox)
        Me.Panel9.Controls.Add(Me.CancelPOSMustSameUserCheckBox)
        Me.Panel9.Controls.Add(Me.DiscountMemberValidForMultiColumnComboBox)
        Me.Panel9.Controls.Add(Me.POSDiscountTypeMultiColumnComboBox)
        Me.Panel9.Controls.Add(Me.PB1CalcTypeMultiColumnComboBox)
        Me.Panel9.Controls.Add(Me.ServiceTaxCalcTypeMultiColumnComboBox)
        Me.Panel9.Controls.Add(Me.ServiceTaxMultiColumnComboBox)
        Me.Panel9.Controls.Add(Me.POSQueueTypeMultiColumnComboBox)
        Me.Panel9.Controls.Add(Me.ServerTypeMultiColumnComboBox)
        Me.Panel9.Controls.Add(Me.AkunSelisihKursComboBox)
        Me.Panel9.Controls.Add(Me.Label131)
        Me.Panel9.Controls.Add(Me.Label36)
        Me.Panel9.Controls.Add(Me.ModPoinMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.ServerConnectionStringMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.AbaikanProdukMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.DeliveryCostTypeMultiColumnComboBox)
        Me.Panel9.Controls.Add(Me.DeliveryAccountMultiColumnComboBox)
        Me.Panel9.Controls.Add(Me.Label96)
        Me.Panel9.Controls.Add(Me.Label140)
        Me.Panel9.Controls.Add(Me.Label132)
        Me.Panel9.Controls.Add(Me.Label138)
        Me.Panel9.Controls.Add(Me.Label133)
        Me.Panel9.Controls.Add(Me.Label137)
        Me.Panel9.Controls.Add(Me.Label136)
        Me.Panel9.Controls.Add(Me.Label37)
        Me.Panel9.Controls.Add(Me.Label95)
        Me.Panel9.Controls.Add(Me.Label45)
        Me.Panel9.Controls.Add(Me.DefaultCustomerComboBox)
        Me.Panel9.Controls.Add(Me.DeliveryCostByKMMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.DeliveryFormulaMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.DeliveryCostMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.GuestmemberdiscountMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.POSCreditCardMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.LotteryFormulaMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.POSDebitCardMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.SpaTextBox)
        Me.Panel9.Controls.Add(Me.DeliveryCostTaxMultiColumnComboBox)
        Me.Panel9.Controls.Add(Me.KarokeTextbox)
        Me.Panel9.Controls.Add(Me.Label76)
        Me.Panel9.Controls.Add(Me.AddonKarokeTextbox)
        Me.Panel9.Controls.Add(Me.Label77)
        Me.Panel9.Controls.Add(Me.AddOnSpaTextBox)
        Me.Panel9.Controls.Add(Me.Label46)
        Me.Panel9.Controls.Add(Me.NilaiTukarPoinMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.Label47)
        Me.Panel9.Controls.Add(Me.VoucherFormulaMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.PointFormulaButton)
        Me.Panel9.Controls.Add(Me.PointFormulaMultiTypeTextBox)
        Me.Panel9.Controls.Add(Me.Label57)
        Me.Panel9.Controls.Add(Me.POSFooterTextBox)
        Me.Panel9.Controls.Add(Me.Label75)
        Me.Panel9.Controls.Add(Me.PosHeaderTextBox)
        Me.Panel9.Controls.Add(Me.VoucherFormulaButton)
        Me.Panel9.Controls.Add(Me.Label94)
        Me.Panel9.Controls.Add(Me.Label145)
        Me.Panel9.Controls.Add(Me.Label86)
        Me.Panel9.Controls.Add(Me.Label144)
        Me.Panel9.Controls.Add(Me.Label91)
        Me.Panel9.Controls.Add(Me.Label92)
        Me.Panel9.Controls.Add(Me.LotteryFormulaButton)
        Me.Panel9.Controls.Add(Me.Label87)
        Me.Panel9.Controls.Add(Me.Label90)
        Me.Panel9.Controls.Add(Me.Label88)
        Me.Panel9.Controls.Add(Me.Label89)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(1008, 620)
        Me.Panel9.TabIndex = 0
        '
        'PrintCCMultiTypeTextBox
        '
        Me.PrintCCMultiTypeTextBox.AcceptButton = Nothing
        Me.PrintCCMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PrintCCMultiTypeTextBox.CancelButton = Nothing
        Me.PrintCCMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PrintCCMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PrintCCMultiTypeTextBox.CueText = ""
        Me.PrintCCMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PrintCCMultiTypeTextBox.DefaultValue = ""
        Me.PrintCCMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.PrintCCMultiTypeTextBox.FormatOnLostFocus = True
        Me.PrintCCMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PrintCCMultiTypeTextBox.Location = New System.Drawing.Point(673, 276)
        Me.PrintCCMultiTypeTextBox.MessageBoxTitle = ""
        Me.PrintCCMultiTypeTextBox.MustFill = False
        Me.PrintCCMultiTypeTextBox.Name = "PrintCCMultiTypeTextBox"
        Me.PrintCCMultiTypeTextBox.Reformat = True
        Me.PrintCCMultiTypeTextBox.ShowErrorProvider = False
        Me.PrintCCMultiTypeTextBox.Size = New System.Drawing.Size(235, 21)
        Me.PrintCCMultiTypeTextBox.TabIndex = 15
        Me.PrintCCMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PrintCCMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.BackColor = System.Drawing.Color.Transparent
        Me.Label142.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label142.Location = New System.Drawing.Point(602, 279)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(56, 13)
        Me.Label142.TabIndex = 241
        Me.Label142.Text = "Printer CC"
        '
        'PrintTimeNumericUpDown
        '
        Me.PrintTimeNumericUpDown.Location = New System.Drawing.Point(673, 249)
        Me.PrintTimeNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.PrintTimeNumericUpDown.Name = "PrintTimeNumericUpDown"
        Me.PrintTimeNumericUpDown.Size = New System.Drawing.Size(120, 21)
        Me.PrintTimeNumericUpDown.TabIndex = 14
        Me.PrintTimeNumericUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.BackColor = System.Drawing.Color.Transparent
        Me.Label141.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label141.Location = New System.Drawing.Point(602, 251)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(65, 13)
        Me.Label141.TabIndex = 238
        Me.Label141.Text = "Jumlah Print"
        '
        'DeliveryFormulaEditorButton
        '
        Me.DeliveryFormulaEditorButton.Location = New System.Drawing.Point(411, 129)
        Me.DeliveryFormulaEditorButton.Name = "DeliveryFormulaEditorButton"
        Me.DeliveryFormulaEditorButton.Size = New System.Drawing.Size(75, 23)
        Me.DeliveryFormulaEditorButton.TabIndex = 8
        Me.DeliveryFormulaEditorButton.Text = "Buka Editor"
        Me.DeliveryFormulaEditorButton.UseVisualStyleBackColor = True
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.BackColor = System.Drawing.Color.Transparent
        Me.Label147.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label147.Location = New System.Drawing.Point(489, 51)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(75, 13)
        Me.Label147.TabIndex = 196
        Me.Label147.Text = "PB1 Calc Type"
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.BackColor = System.Drawing.Color.Transparent
        Me.Label146.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label146.Location = New System.Drawing.Point(489, 17)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(113, 13)
        Me.Label146.TabIndex = 196
        Me.Label146.Text = "Service Tax Calc Type"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 8.25!)
    End Sub

End Class
