<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CurrencyForm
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
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CurrencyNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.SymbolMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.PurchaseDPMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.InventoryLabel = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DPAccountNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.PurchaseDiscountAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.PurchaseReturnAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.SalesReturnAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.PurchaseAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.ForeignExchangeAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SalesDiscountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.FineDiscountAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.FineAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.PaymentMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.ARAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.XtraTabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(492, 486)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(411, 486)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 3
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "Nama"
        '
        'CurrencyNameMultiTypeTextBox
        '
        Me.CurrencyNameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.CurrencyNameMultiTypeTextBox.AllowTextEmpty = False
        Me.CurrencyNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CurrencyNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.CurrencyNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CurrencyNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.CurrencyNameMultiTypeTextBox.CueText = ""
        Me.CurrencyNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CurrencyNameMultiTypeTextBox.DefaultValue = ""
        Me.CurrencyNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CurrencyNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CurrencyNameMultiTypeTextBox.Location = New System.Drawing.Point(89, 10)
        Me.CurrencyNameMultiTypeTextBox.MaxLength = 5
        Me.CurrencyNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.CurrencyNameMultiTypeTextBox.MustFill = True
        Me.CurrencyNameMultiTypeTextBox.Name = "CurrencyNameMultiTypeTextBox"
        Me.CurrencyNameMultiTypeTextBox.Reformat = True
        Me.CurrencyNameMultiTypeTextBox.ShowErrorProvider = False
        Me.CurrencyNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.CurrencyNameMultiTypeTextBox.TabIndex = 0
        Me.CurrencyNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(330, 486)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 2
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.XtraTabControl1)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(593, 521)
        Me.Panel1.TabIndex = 91
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 3)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(590, 477)
        Me.XtraTabControl1.TabIndex = 94
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.SymbolMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.Label2)
        Me.XtraTabPage1.Controls.Add(Me.Label1)
        Me.XtraTabPage1.Controls.Add(Me.CurrencyNameMultiTypeTextBox)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(584, 449)
        Me.XtraTabPage1.Text = "Mata Uang"
        '
        'SymbolMultiTypeTextBox
        '
        Me.SymbolMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.SymbolMultiTypeTextBox.AllowTextEmpty = False
        Me.SymbolMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SymbolMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.SymbolMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SymbolMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SymbolMultiTypeTextBox.CueText = ""
        Me.SymbolMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SymbolMultiTypeTextBox.DefaultValue = ""
        Me.SymbolMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SymbolMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SymbolMultiTypeTextBox.Location = New System.Drawing.Point(89, 36)
        Me.SymbolMultiTypeTextBox.MaxLength = 5
        Me.SymbolMultiTypeTextBox.MessageBoxTitle = ""
        Me.SymbolMultiTypeTextBox.MustFill = True
        Me.SymbolMultiTypeTextBox.Name = "SymbolMultiTypeTextBox"
        Me.SymbolMultiTypeTextBox.Reformat = True
        Me.SymbolMultiTypeTextBox.ShowErrorProvider = False
        Me.SymbolMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.SymbolMultiTypeTextBox.TabIndex = 1
        Me.SymbolMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 92
        Me.Label1.Text = "Simbol"
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.PurchaseDPMultiColumnComboBox)
        Me.XtraTabPage2.Controls.Add(Me.InventoryLabel)
        Me.XtraTabPage2.Controls.Add(Me.Label6)
        Me.XtraTabPage2.Controls.Add(Me.DPAccountNoMultiColumnComboBox)
        Me.XtraTabPage2.Controls.Add(Me.PurchaseDiscountAccountMultiColumnComboBox)
        Me.XtraTabPage2.Controls.Add(Me.Label30)
        Me.XtraTabPage2.Controls.Add(Me.Label5)
        Me.XtraTabPage2.Controls.Add(Me.Label29)
        Me.XtraTabPage2.Controls.Add(Me.PurchaseReturnAccountMultiColumnComboBox)
        Me.XtraTabPage2.Controls.Add(Me.SalesReturnAccountMultiColumnComboBox)
        Me.XtraTabPage2.Controls.Add(Me.PurchaseAccountMultiColumnComboBox)
        Me.XtraTabPage2.Controls.Add(Me.ForeignExchangeAccountMultiColumnComboBox)
        Me.XtraTabPage2.Controls.Add(Me.Label3)
        Me.XtraTabPage2.Controls.Add(Me.Label24)
        Me.XtraTabPage2.Controls.Add(Me.Label4)
        Me.XtraTabPage2.Controls.Add(Me.SalesDiscountMultiColumnComboBox)
        Me.XtraTabPage2.Controls.Add(Me.FineDiscountAccountMultiColumnComboBox)
        Me.XtraTabPage2.Controls.Add(Me.Label25)
        Me.XtraTabPage2.Controls.Add(Me.FineAccountMultiColumnComboBox)
        Me.XtraTabPage2.Controls.Add(Me.PaymentMultiColumnComboBox)
        Me.XtraTabPage2.Controls.Add(Me.Label27)
        Me.XtraTabPage2.Controls.Add(Me.Label26)
        Me.XtraTabPage2.Controls.Add(Me.Label28)
        Me.XtraTabPage2.Controls.Add(Me.ARAccountMultiColumnComboBox)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(572, 440)
        Me.XtraTabPage2.Text = "Akun GL"
        '
        'PurchaseDPMultiColumnComboBox
        '
        Me.PurchaseDPMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.PurchaseDPMultiColumnComboBox.AllowNotChoose = False
        Me.PurchaseDPMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.PurchaseDPMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PurchaseDPMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.PurchaseDPMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.PurchaseDPMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.PurchaseDPMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PurchaseDPMultiColumnComboBox.CueText = Nothing
        Me.PurchaseDPMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.PurchaseDPMultiColumnComboBox.FormattingEnabled = True
        Me.PurchaseDPMultiColumnComboBox.IntegralHeight = False
        Me.PurchaseDPMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.PurchaseDPMultiColumnComboBox.Location = New System.Drawing.Point(161, 186)
        Me.PurchaseDPMultiColumnComboBox.MessageBoxTitle = ""
        Me.PurchaseDPMultiColumnComboBox.Name = "PurchaseDPMultiColumnComboBox"
        Me.PurchaseDPMultiColumnComboBox.ShowVerticalGridline = True
        Me.PurchaseDPMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.PurchaseDPMultiColumnComboBox.TabIndex = 7
        '
        'InventoryLabel
        '
        Me.InventoryLabel.AutoSize = True
        Me.InventoryLabel.BackColor = System.Drawing.Color.Transparent
        Me.InventoryLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InventoryLabel.Location = New System.Drawing.Point(3, 12)
        Me.InventoryLabel.Name = "InventoryLabel"
        Me.InventoryLabel.Size = New System.Drawing.Size(80, 13)
        Me.InventoryLabel.TabIndex = 151
        Me.InventoryLabel.Text = "Akun DP Jual"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 190)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 13)
        Me.Label6.TabIndex = 174
        Me.Label6.Text = "Akun DP Beli"
        '
        'DPAccountNoMultiColumnComboBox
        '
        Me.DPAccountNoMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.DPAccountNoMultiColumnComboBox.AllowNotChoose = False
        Me.DPAccountNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.DPAccountNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DPAccountNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.DPAccountNoMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.DPAccountNoMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.DPAccountNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DPAccountNoMultiColumnComboBox.CueText = Nothing
        Me.DPAccountNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.DPAccountNoMultiColumnComboBox.FormattingEnabled = True
        Me.DPAccountNoMultiColumnComboBox.IntegralHeight = False
        Me.DPAccountNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.DPAccountNoMultiColumnComboBox.Location = New System.Drawing.Point(161, 8)
        Me.DPAccountNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.DPAccountNoMultiColumnComboBox.Name = "DPAccountNoMultiColumnComboBox"
        Me.DPAccountNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.DPAccountNoMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.DPAccountNoMultiColumnComboBox.TabIndex = 0
        '
        'PurchaseDiscountAccountMultiColumnComboBox
        '
        Me.PurchaseDiscountAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.PurchaseDiscountAccountMultiColumnComboBox.AllowNotChoose = False
        Me.PurchaseDiscountAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.PurchaseDiscountAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PurchaseDiscountAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.PurchaseDiscountAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.PurchaseDiscountAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.PurchaseDiscountAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PurchaseDiscountAccountMultiColumnComboBox.CueText = Nothing
        Me.PurchaseDiscountAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.PurchaseDiscountAccountMultiColumnComboBox.FormattingEnabled = True
        Me.PurchaseDiscountAccountMultiColumnComboBox.IntegralHeight = False
        Me.PurchaseDiscountAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.PurchaseDiscountAccountMultiColumnComboBox.Location = New System.Drawing.Point(161, 278)
        Me.PurchaseDiscountAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.PurchaseDiscountAccountMultiColumnComboBox.Name = "PurchaseDiscountAccountMultiColumnComboBox"
        Me.PurchaseDiscountAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.PurchaseDiscountAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.PurchaseDiscountAccountMultiColumnComboBox.TabIndex = 10
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(3, 130)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(97, 13)
        Me.Label30.TabIndex = 153
        Me.Label30.Text = "Akun Retur Jual"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 282)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(124, 13)
        Me.Label5.TabIndex = 172
        Me.Label5.Text = "Akun Disc Pembelian"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(3, 160)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(103, 13)
        Me.Label29.TabIndex = 154
        Me.Label29.Text = "Akun Selisih Kurs"
        '
        'PurchaseReturnAccountMultiColumnComboBox
        '
        Me.PurchaseReturnAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.PurchaseReturnAccountMultiColumnComboBox.AllowNotChoose = False
        Me.PurchaseReturnAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.PurchaseReturnAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PurchaseReturnAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.PurchaseReturnAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.PurchaseReturnAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.PurchaseReturnAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PurchaseReturnAccountMultiColumnComboBox.CueText = Nothing
        Me.PurchaseReturnAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.PurchaseReturnAccountMultiColumnComboBox.FormattingEnabled = True
        Me.PurchaseReturnAccountMultiColumnComboBox.IntegralHeight = False
        Me.PurchaseReturnAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.PurchaseReturnAccountMultiColumnComboBox.Location = New System.Drawing.Point(161, 248)
        Me.PurchaseReturnAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.PurchaseReturnAccountMultiColumnComboBox.Name = "PurchaseReturnAccountMultiColumnComboBox"
        Me.PurchaseReturnAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.PurchaseReturnAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.PurchaseReturnAccountMultiColumnComboBox.TabIndex = 9
        '
        'SalesReturnAccountMultiColumnComboBox
        '
        Me.SalesReturnAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.SalesReturnAccountMultiColumnComboBox.AllowNotChoose = False
        Me.SalesReturnAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesReturnAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesReturnAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesReturnAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.SalesReturnAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.SalesReturnAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesReturnAccountMultiColumnComboBox.CueText = Nothing
        Me.SalesReturnAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesReturnAccountMultiColumnComboBox.FormattingEnabled = True
        Me.SalesReturnAccountMultiColumnComboBox.IntegralHeight = False
        Me.SalesReturnAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesReturnAccountMultiColumnComboBox.Location = New System.Drawing.Point(161, 126)
        Me.SalesReturnAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesReturnAccountMultiColumnComboBox.Name = "SalesReturnAccountMultiColumnComboBox"
        Me.SalesReturnAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesReturnAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.SalesReturnAccountMultiColumnComboBox.TabIndex = 5
        '
        'PurchaseAccountMultiColumnComboBox
        '
        Me.PurchaseAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.PurchaseAccountMultiColumnComboBox.AllowNotChoose = False
        Me.PurchaseAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.PurchaseAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PurchaseAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.PurchaseAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.PurchaseAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.PurchaseAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PurchaseAccountMultiColumnComboBox.CueText = Nothing
        Me.PurchaseAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.PurchaseAccountMultiColumnComboBox.FormattingEnabled = True
        Me.PurchaseAccountMultiColumnComboBox.IntegralHeight = False
        Me.PurchaseAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.PurchaseAccountMultiColumnComboBox.Location = New System.Drawing.Point(161, 218)
        Me.PurchaseAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.PurchaseAccountMultiColumnComboBox.Name = "PurchaseAccountMultiColumnComboBox"
        Me.PurchaseAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.PurchaseAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.PurchaseAccountMultiColumnComboBox.TabIndex = 8
        '
        'ForeignExchangeAccountMultiColumnComboBox
        '
        Me.ForeignExchangeAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.ForeignExchangeAccountMultiColumnComboBox.AllowNotChoose = False
        Me.ForeignExchangeAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ForeignExchangeAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ForeignExchangeAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ForeignExchangeAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ForeignExchangeAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.ForeignExchangeAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ForeignExchangeAccountMultiColumnComboBox.CueText = Nothing
        Me.ForeignExchangeAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ForeignExchangeAccountMultiColumnComboBox.FormattingEnabled = True
        Me.ForeignExchangeAccountMultiColumnComboBox.IntegralHeight = False
        Me.ForeignExchangeAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ForeignExchangeAccountMultiColumnComboBox.Location = New System.Drawing.Point(161, 156)
        Me.ForeignExchangeAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.ForeignExchangeAccountMultiColumnComboBox.Name = "ForeignExchangeAccountMultiColumnComboBox"
        Me.ForeignExchangeAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.ForeignExchangeAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.ForeignExchangeAccountMultiColumnComboBox.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 252)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(133, 13)
        Me.Label3.TabIndex = 170
        Me.Label3.Text = "Akun Retur Pembelian"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(3, 70)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(121, 13)
        Me.Label24.TabIndex = 158
        Me.Label24.Text = "Akun Disc Penjualan"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 222)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 13)
        Me.Label4.TabIndex = 169
        Me.Label4.Text = "Akun Pembelian"
        '
        'SalesDiscountMultiColumnComboBox
        '
        Me.SalesDiscountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.SalesDiscountMultiColumnComboBox.AllowNotChoose = False
        Me.SalesDiscountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesDiscountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesDiscountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesDiscountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.SalesDiscountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.SalesDiscountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesDiscountMultiColumnComboBox.CueText = Nothing
        Me.SalesDiscountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesDiscountMultiColumnComboBox.FormattingEnabled = True
        Me.SalesDiscountMultiColumnComboBox.IntegralHeight = False
        Me.SalesDiscountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesDiscountMultiColumnComboBox.Location = New System.Drawing.Point(161, 66)
        Me.SalesDiscountMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesDiscountMultiColumnComboBox.Name = "SalesDiscountMultiColumnComboBox"
        Me.SalesDiscountMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesDiscountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.SalesDiscountMultiColumnComboBox.TabIndex = 2
        '
        'FineDiscountAccountMultiColumnComboBox
        '
        Me.FineDiscountAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.FineDiscountAccountMultiColumnComboBox.AllowNotChoose = False
        Me.FineDiscountAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.FineDiscountAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.FineDiscountAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.FineDiscountAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.FineDiscountAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.FineDiscountAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FineDiscountAccountMultiColumnComboBox.CueText = Nothing
        Me.FineDiscountAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.FineDiscountAccountMultiColumnComboBox.FormattingEnabled = True
        Me.FineDiscountAccountMultiColumnComboBox.IntegralHeight = False
        Me.FineDiscountAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.FineDiscountAccountMultiColumnComboBox.Location = New System.Drawing.Point(161, 338)
        Me.FineDiscountAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.FineDiscountAccountMultiColumnComboBox.Name = "FineDiscountAccountMultiColumnComboBox"
        Me.FineDiscountAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.FineDiscountAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.FineDiscountAccountMultiColumnComboBox.TabIndex = 12
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(3, 100)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(137, 13)
        Me.Label25.TabIndex = 160
        Me.Label25.Text = "Akun Disc Pembayaran"
        '
        'FineAccountMultiColumnComboBox
        '
        Me.FineAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.FineAccountMultiColumnComboBox.AllowNotChoose = False
        Me.FineAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.FineAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.FineAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.FineAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.FineAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.FineAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FineAccountMultiColumnComboBox.CueText = Nothing
        Me.FineAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.FineAccountMultiColumnComboBox.FormattingEnabled = True
        Me.FineAccountMultiColumnComboBox.IntegralHeight = False
        Me.FineAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.FineAccountMultiColumnComboBox.Location = New System.Drawing.Point(161, 308)
        Me.FineAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.FineAccountMultiColumnComboBox.Name = "FineAccountMultiColumnComboBox"
        Me.FineAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.FineAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.FineAccountMultiColumnComboBox.TabIndex = 11
        '
        'PaymentMultiColumnComboBox
        '
        Me.PaymentMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.PaymentMultiColumnComboBox.AllowNotChoose = False
        Me.PaymentMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.PaymentMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PaymentMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.PaymentMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.PaymentMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.PaymentMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PaymentMultiColumnComboBox.CueText = Nothing
        Me.PaymentMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.PaymentMultiColumnComboBox.FormattingEnabled = True
        Me.PaymentMultiColumnComboBox.IntegralHeight = False
        Me.PaymentMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.PaymentMultiColumnComboBox.Location = New System.Drawing.Point(161, 96)
        Me.PaymentMultiColumnComboBox.MessageBoxTitle = ""
        Me.PaymentMultiColumnComboBox.Name = "PaymentMultiColumnComboBox"
        Me.PaymentMultiColumnComboBox.ShowVerticalGridline = True
        Me.PaymentMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.PaymentMultiColumnComboBox.TabIndex = 4
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(3, 342)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(101, 13)
        Me.Label27.TabIndex = 166
        Me.Label27.Text = "Akun Disc Denda"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(3, 40)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(72, 13)
        Me.Label26.TabIndex = 162
        Me.Label26.Text = "AR Account"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(3, 312)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(75, 13)
        Me.Label28.TabIndex = 165
        Me.Label28.Text = "Akun Denda"
        '
        'ARAccountMultiColumnComboBox
        '
        Me.ARAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.ARAccountMultiColumnComboBox.AllowNotChoose = False
        Me.ARAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ARAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ARAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ARAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ARAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.ARAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ARAccountMultiColumnComboBox.CueText = Nothing
        Me.ARAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ARAccountMultiColumnComboBox.FormattingEnabled = True
        Me.ARAccountMultiColumnComboBox.IntegralHeight = False
        Me.ARAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ARAccountMultiColumnComboBox.Location = New System.Drawing.Point(161, 36)
        Me.ARAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.ARAccountMultiColumnComboBox.Name = "ARAccountMultiColumnComboBox"
        Me.ARAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.ARAccountMultiColumnComboBox.Size = New System.Drawing.Size(235, 22)
        Me.ARAccountMultiColumnComboBox.TabIndex = 1
        '
        'CurrencyForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(593, 521)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CurrencyForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mata Uang"
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.XtraTabPage1.PerformLayout()
        Me.XtraTabPage2.ResumeLayout(False)
        Me.XtraTabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CurrencyNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SymbolMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents FineDiscountAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents FineAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents ARAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents PaymentMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents SalesDiscountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents ForeignExchangeAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents SalesReturnAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents DPAccountNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents InventoryLabel As System.Windows.Forms.Label
    Friend WithEvents PurchaseReturnAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents PurchaseAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PurchaseDiscountAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PurchaseDPMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
End Class
