<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomerDownPaymentForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TotalPaymentMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.BrowseSupplierButton = New System.Windows.Forms.Button()
        Me.DPAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.BrowseDPAccountButton = New System.Windows.Forms.Button()
        Me.CurrencyMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.SupplierMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.IsVoidChequeCheckBox = New System.Windows.Forms.CheckBox()
        Me.ChequeDateDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RateMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.BankAccountNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ChequeNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BrowseBankAccountButton = New System.Windows.Forms.Button()
        Me.PaymentDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.PaymentIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.SplitButton2 = New IxroRel.Control.SplitButton()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BranchMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TotalPaymentMultiTypeTextBox
        '
        Me.TotalPaymentMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.TotalPaymentMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TotalPaymentMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.TotalPaymentMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TotalPaymentMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TotalPaymentMultiTypeTextBox.CueText = ""
        Me.TotalPaymentMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TotalPaymentMultiTypeTextBox.DefaultValue = ""
        Me.TotalPaymentMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TotalPaymentMultiTypeTextBox.FormatOnLostFocus = True
        Me.TotalPaymentMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TotalPaymentMultiTypeTextBox.Location = New System.Drawing.Point(120, 182)
        Me.TotalPaymentMultiTypeTextBox.MessageBoxTitle = ""
        Me.TotalPaymentMultiTypeTextBox.MustFill = True
        Me.TotalPaymentMultiTypeTextBox.Name = "TotalPaymentMultiTypeTextBox"
        Me.TotalPaymentMultiTypeTextBox.Reformat = True
        Me.TotalPaymentMultiTypeTextBox.ShowErrorProvider = False
        Me.TotalPaymentMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.TotalPaymentMultiTypeTextBox.TabIndex = 12
        Me.TotalPaymentMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalPaymentMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(507, 480)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 17
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(669, 480)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 19
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'BrowseSupplierButton
        '
        Me.BrowseSupplierButton.Location = New System.Drawing.Point(291, 63)
        Me.BrowseSupplierButton.Name = "BrowseSupplierButton"
        Me.BrowseSupplierButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseSupplierButton.TabIndex = 5
        Me.BrowseSupplierButton.Text = "..."
        Me.BrowseSupplierButton.UseVisualStyleBackColor = True
        '
        'DPAccountMultiColumnComboBox
        '
        Me.DPAccountMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.DPAccountMultiColumnComboBox.AllowNotChoose = False
        Me.DPAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.DPAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DPAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.DPAccountMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DPAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.DPAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DPAccountMultiColumnComboBox.CueText = Nothing
        Me.DPAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.DPAccountMultiColumnComboBox.FormattingEnabled = True
        Me.DPAccountMultiColumnComboBox.IntegralHeight = False
        Me.DPAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.DPAccountMultiColumnComboBox.Location = New System.Drawing.Point(120, 94)
        Me.DPAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.DPAccountMultiColumnComboBox.Name = "DPAccountMultiColumnComboBox"
        Me.DPAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.DPAccountMultiColumnComboBox.Size = New System.Drawing.Size(166, 22)
        Me.DPAccountMultiColumnComboBox.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(4, 98)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 13)
        Me.Label10.TabIndex = 134
        Me.Label10.Text = "DP Account"
        '
        'BrowseDPAccountButton
        '
        Me.BrowseDPAccountButton.Location = New System.Drawing.Point(292, 93)
        Me.BrowseDPAccountButton.Name = "BrowseDPAccountButton"
        Me.BrowseDPAccountButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseDPAccountButton.TabIndex = 8
        Me.BrowseDPAccountButton.Text = "..."
        Me.BrowseDPAccountButton.UseVisualStyleBackColor = True
        '
        'CurrencyMultiColumnComboBox
        '
        Me.CurrencyMultiColumnComboBox.AcceptButton = Nothing
        Me.CurrencyMultiColumnComboBox.AllowNotChoose = False
        Me.CurrencyMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.CurrencyMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CurrencyMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CurrencyMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CurrencyMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.CurrencyMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CurrencyMultiColumnComboBox.CueText = Nothing
        Me.CurrencyMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CurrencyMultiColumnComboBox.Enabled = False
        Me.CurrencyMultiColumnComboBox.FormattingEnabled = True
        Me.CurrencyMultiColumnComboBox.IntegralHeight = False
        Me.CurrencyMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CurrencyMultiColumnComboBox.Location = New System.Drawing.Point(389, 64)
        Me.CurrencyMultiColumnComboBox.MessageBoxTitle = ""
        Me.CurrencyMultiColumnComboBox.Name = "CurrencyMultiColumnComboBox"
        Me.CurrencyMultiColumnComboBox.ShowVerticalGridline = True
        Me.CurrencyMultiColumnComboBox.Size = New System.Drawing.Size(62, 22)
        Me.CurrencyMultiColumnComboBox.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(324, 68)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 13)
        Me.Label8.TabIndex = 131
        Me.Label8.Text = "Mata Uang"
        '
        'SupplierMultiColumnComboBox
        '
        Me.SupplierMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.SupplierMultiColumnComboBox.AllowNotChoose = False
        Me.SupplierMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SupplierMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SupplierMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SupplierMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SupplierMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.SupplierMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SupplierMultiColumnComboBox.CueText = Nothing
        Me.SupplierMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SupplierMultiColumnComboBox.FormattingEnabled = True
        Me.SupplierMultiColumnComboBox.IntegralHeight = False
        Me.SupplierMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SupplierMultiColumnComboBox.Location = New System.Drawing.Point(120, 64)
        Me.SupplierMultiColumnComboBox.MessageBoxTitle = ""
        Me.SupplierMultiColumnComboBox.Name = "SupplierMultiColumnComboBox"
        Me.SupplierMultiColumnComboBox.ShowVerticalGridline = True
        Me.SupplierMultiColumnComboBox.Size = New System.Drawing.Size(167, 22)
        Me.SupplierMultiColumnComboBox.TabIndex = 4
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(2, 68)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 13)
        Me.Label9.TabIndex = 130
        Me.Label9.Text = "Pelanggan"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(2, 293)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 127
        Me.Label2.Text = "Memo"
        '
        'DescriptionMultiTypeTextBox
        '
        Me.DescriptionMultiTypeTextBox.AcceptButton = Nothing
        Me.DescriptionMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DescriptionMultiTypeTextBox.CancelButton = Nothing
        Me.DescriptionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DescriptionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.DescriptionMultiTypeTextBox.CueText = ""
        Me.DescriptionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DescriptionMultiTypeTextBox.DefaultValue = ""
        Me.DescriptionMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescriptionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(120, 290)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(488, 113)
        Me.DescriptionMultiTypeTextBox.TabIndex = 15
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.General
        '
        'IsVoidChequeCheckBox
        '
        Me.IsVoidChequeCheckBox.AutoSize = True
        Me.IsVoidChequeCheckBox.Location = New System.Drawing.Point(326, 8)
        Me.IsVoidChequeCheckBox.Name = "IsVoidChequeCheckBox"
        Me.IsVoidChequeCheckBox.Size = New System.Drawing.Size(86, 17)
        Me.IsVoidChequeCheckBox.TabIndex = 2
        Me.IsVoidChequeCheckBox.Text = "Void Cheque"
        Me.IsVoidChequeCheckBox.UseVisualStyleBackColor = True
        '
        'ChequeDateDateTimePicker
        '
        Me.ChequeDateDateTimePicker.Checked = False
        Me.ChequeDateDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ChequeDateDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ChequeDateDateTimePicker.Location = New System.Drawing.Point(120, 238)
        Me.ChequeDateDateTimePicker.Name = "ChequeDateDateTimePicker"
        Me.ChequeDateDateTimePicker.ShowCheckBox = True
        Me.ChequeDateDateTimePicker.Size = New System.Drawing.Size(166, 21)
        Me.ChequeDateDateTimePicker.TabIndex = 14
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(2, 244)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 123
        Me.Label6.Text = "Tanggal Giro"
        '
        'RateMultiTypeTextBox
        '
        Me.RateMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.RateMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.RateMultiTypeTextBox.CancelButton = Nothing
        Me.RateMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RateMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.RateMultiTypeTextBox.CueText = ""
        Me.RateMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RateMultiTypeTextBox.DefaultValue = ""
        Me.RateMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RateMultiTypeTextBox.FormatOnLostFocus = True
        Me.RateMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.RateMultiTypeTextBox.Location = New System.Drawing.Point(120, 154)
        Me.RateMultiTypeTextBox.MessageBoxTitle = ""
        Me.RateMultiTypeTextBox.MustFill = False
        Me.RateMultiTypeTextBox.Name = "RateMultiTypeTextBox"
        Me.RateMultiTypeTextBox.Reformat = True
        Me.RateMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.RateMultiTypeTextBox.TabIndex = 11
        Me.RateMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.RateMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Rate
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(2, 157)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 13)
        Me.Label7.TabIndex = 120
        Me.Label7.Text = "Rate"
        '
        'BankAccountNoMultiColumnComboBox
        '
        Me.BankAccountNoMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.BankAccountNoMultiColumnComboBox.AllowNotChoose = False
        Me.BankAccountNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.BankAccountNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.BankAccountNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.BankAccountNoMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BankAccountNoMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.BankAccountNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BankAccountNoMultiColumnComboBox.CueText = Nothing
        Me.BankAccountNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.BankAccountNoMultiColumnComboBox.FormattingEnabled = True
        Me.BankAccountNoMultiColumnComboBox.IntegralHeight = False
        Me.BankAccountNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.BankAccountNoMultiColumnComboBox.Location = New System.Drawing.Point(120, 124)
        Me.BankAccountNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.BankAccountNoMultiColumnComboBox.Name = "BankAccountNoMultiColumnComboBox"
        Me.BankAccountNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.BankAccountNoMultiColumnComboBox.Size = New System.Drawing.Size(166, 22)
        Me.BankAccountNoMultiColumnComboBox.TabIndex = 9
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(2, 128)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(84, 13)
        Me.Label20.TabIndex = 118
        Me.Label20.Text = "Akun Kas / Bank"
        '
        'ChequeNoMultiTypeTextBox
        '
        Me.ChequeNoMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.ChequeNoMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ChequeNoMultiTypeTextBox.CancelButton = Nothing
        Me.ChequeNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ChequeNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.ChequeNoMultiTypeTextBox.CueText = ""
        Me.ChequeNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ChequeNoMultiTypeTextBox.DefaultValue = ""
        Me.ChequeNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChequeNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ChequeNoMultiTypeTextBox.Location = New System.Drawing.Point(119, 210)
        Me.ChequeNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.ChequeNoMultiTypeTextBox.MustFill = False
        Me.ChequeNoMultiTypeTextBox.Name = "ChequeNoMultiTypeTextBox"
        Me.ChequeNoMultiTypeTextBox.Reformat = True
        Me.ChequeNoMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.ChequeNoMultiTypeTextBox.TabIndex = 13
        Me.ChequeNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.General
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(4, 213)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "No Giro"
        '
        'BrowseBankAccountButton
        '
        Me.BrowseBankAccountButton.Location = New System.Drawing.Point(292, 123)
        Me.BrowseBankAccountButton.Name = "BrowseBankAccountButton"
        Me.BrowseBankAccountButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseBankAccountButton.TabIndex = 10
        Me.BrowseBankAccountButton.Text = "..."
        Me.BrowseBankAccountButton.UseVisualStyleBackColor = True
        '
        'PaymentDateTimePicker
        '
        Me.PaymentDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.PaymentDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.PaymentDateTimePicker.Location = New System.Drawing.Point(120, 35)
        Me.PaymentDateTimePicker.Name = "PaymentDateTimePicker"
        Me.PaymentDateTimePicker.Size = New System.Drawing.Size(166, 21)
        Me.PaymentDateTimePicker.TabIndex = 3
        '
        'PaymentIDMultiTypeTextBox
        '
        Me.PaymentIDMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.PaymentIDMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PaymentIDMultiTypeTextBox.CancelButton = Nothing
        Me.PaymentIDMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PaymentIDMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.PaymentIDMultiTypeTextBox.CueText = ""
        Me.PaymentIDMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PaymentIDMultiTypeTextBox.DefaultValue = ""
        Me.PaymentIDMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PaymentIDMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PaymentIDMultiTypeTextBox.Location = New System.Drawing.Point(119, 6)
        Me.PaymentIDMultiTypeTextBox.MessageBoxTitle = ""
        Me.PaymentIDMultiTypeTextBox.MustFill = False
        Me.PaymentIDMultiTypeTextBox.Name = "PaymentIDMultiTypeTextBox"
        Me.PaymentIDMultiTypeTextBox.Reformat = True
        Me.PaymentIDMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.PaymentIDMultiTypeTextBox.TabIndex = 1
        Me.PaymentIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.General
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(4, 186)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Jumlah DP"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(4, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Tanggal"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "No Penerimaan DP"
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(588, 480)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 18
        Me.SaveButton.Text = "Save"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(3, 454)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(346, 60)
        Me.InfoLabel.TabIndex = 31
        Me.InfoLabel.Text = "Info"
        Me.InfoLabel.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.XtraTabControl1)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.SplitButton2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(747, 521)
        Me.Panel1.TabIndex = 32
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(6, 3)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(738, 448)
        Me.XtraTabControl1.TabIndex = 135
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(732, 420)
        Me.XtraTabPage1.Text = "Penerimaan DP"
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.BranchMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label32)
        Me.Panel2.Controls.Add(Me.TotalPaymentMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.BrowseSupplierButton)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.DPAccountMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.PaymentIDMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.BrowseDPAccountButton)
        Me.Panel2.Controls.Add(Me.PaymentDateTimePicker)
        Me.Panel2.Controls.Add(Me.CurrencyMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.BrowseBankAccountButton)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.SupplierMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.ChequeNoMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.BankAccountNoMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.IsVoidChequeCheckBox)
        Me.Panel2.Controls.Add(Me.RateMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.ChequeDateDateTimePicker)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(732, 420)
        Me.Panel2.TabIndex = 0
        '
        'SplitButton2
        '
        Me.SplitButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitButton2.ClickedImage = "Clicked"
        Me.SplitButton2.DisabledImage = "Disabled"
        Me.SplitButton2.FocusedImage = "Focused"
        Me.SplitButton2.HoverImage = "Hover"
        Me.SplitButton2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SplitButton2.ImageKey = "Normal"
        Me.SplitButton2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreviewToolStripMenuItem, Me.PrintToolStripMenuItem, Me.SavePrintToolStripMenuItem})
        Me.SplitButton2.Location = New System.Drawing.Point(368, 480)
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.NormalImage = "Normal"
        Me.SplitButton2.PerformItemClickWhenButtonClick = True
        Me.SplitButton2.SelectedIndex = 2
        Me.SplitButton2.SelectedItems = Me.SavePrintToolStripMenuItem
        Me.SplitButton2.Size = New System.Drawing.Size(133, 23)
        Me.SplitButton2.TabIndex = 16
        Me.SplitButton2.Text = "Simpan && Print"
        Me.SplitButton2.UseVisualStyleBackColor = True
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'SavePrintToolStripMenuItem
        '
        Me.SavePrintToolStripMenuItem.Name = "SavePrintToolStripMenuItem"
        Me.SavePrintToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.SavePrintToolStripMenuItem.Text = "Simpan && Print"
        '
        'BranchMultiColumnComboBox
        '
        Me.BranchMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.BranchMultiColumnComboBox.AllowNotChoose = False
        Me.BranchMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.BranchMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.BranchMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.BranchMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.BranchMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.BranchMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BranchMultiColumnComboBox.CueText = Nothing
        Me.BranchMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.BranchMultiColumnComboBox.FormattingEnabled = True
        Me.BranchMultiColumnComboBox.IntegralHeight = False
        Me.BranchMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.BranchMultiColumnComboBox.Location = New System.Drawing.Point(119, 262)
        Me.BranchMultiColumnComboBox.MessageBoxTitle = ""
        Me.BranchMultiColumnComboBox.Name = "BranchMultiColumnComboBox"
        Me.BranchMultiColumnComboBox.ShowVerticalGridline = True
        Me.BranchMultiColumnComboBox.Size = New System.Drawing.Size(168, 22)
        Me.BranchMultiColumnComboBox.TabIndex = 215
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(2, 265)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(44, 13)
        Me.Label32.TabIndex = 216
        Me.Label32.Text = "Cabang"
        '
        'CustomerDownPaymentForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(747, 521)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.Name = "CustomerDownPaymentForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pembayaran DP"
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PaymentDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents PaymentIDMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents BrowseBankAccountButton As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ChequeNoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents BankAccountNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents RateMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents ChequeDateDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents IsVoidChequeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CurrencyMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents SupplierMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents DPAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents BrowseDPAccountButton As System.Windows.Forms.Button
    Friend WithEvents BrowseSupplierButton As System.Windows.Forms.Button
    Friend WithEvents TotalPaymentMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents SplitButton2 As IxroRel.Control.SplitButton
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SavePrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents BranchMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
End Class
