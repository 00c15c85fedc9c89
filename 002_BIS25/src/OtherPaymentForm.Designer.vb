<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OtherPaymentForm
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
        Me.GetClipboardButton = New System.Windows.Forms.Button()
        Me.PayeeNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.IsVoidChequeCheckBox = New System.Windows.Forms.CheckBox()
        Me.ChequeDateDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RateMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.BankAccountNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ChequeNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.AccountNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AccountIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.AccountNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PaidAmountColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.MemoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.TotalPaymentMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PaymentDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.PaymentIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.SavePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitButton2 = New IxroRel.Control.SplitButton()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.BranchMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.XtraTabPage2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GetClipboardButton
        '
        Me.GetClipboardButton.Location = New System.Drawing.Point(376, 100)
        Me.GetClipboardButton.Name = "GetClipboardButton"
        Me.GetClipboardButton.Size = New System.Drawing.Size(128, 23)
        Me.GetClipboardButton.TabIndex = 9
        Me.GetClipboardButton.Text = "Get From Clipboard"
        Me.GetClipboardButton.UseVisualStyleBackColor = True
        '
        'PayeeNameMultiTypeTextBox
        '
        Me.PayeeNameMultiTypeTextBox.AcceptButton = Nothing
        Me.PayeeNameMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PayeeNameMultiTypeTextBox.CancelButton = Nothing
        Me.PayeeNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PayeeNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.PayeeNameMultiTypeTextBox.CueText = ""
        Me.PayeeNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PayeeNameMultiTypeTextBox.DefaultValue = ""
        Me.PayeeNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PayeeNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PayeeNameMultiTypeTextBox.Location = New System.Drawing.Point(103, 102)
        Me.PayeeNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.PayeeNameMultiTypeTextBox.MustFill = False
        Me.PayeeNameMultiTypeTextBox.Name = "PayeeNameMultiTypeTextBox"
        Me.PayeeNameMultiTypeTextBox.Reformat = True
        Me.PayeeNameMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.PayeeNameMultiTypeTextBox.TabIndex = 4
        Me.PayeeNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Default
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(3, 105)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(68, 13)
        Me.Label8.TabIndex = 129
        Me.Label8.Text = "Dibayar Kepada"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(3, 363)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 127
        Me.Label2.Text = "Memo"
        '
        'DescriptionMultiTypeTextBox
        '
        Me.DescriptionMultiTypeTextBox.AcceptButton = Nothing
        Me.DescriptionMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DescriptionMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DescriptionMultiTypeTextBox.CancelButton = Nothing
        Me.DescriptionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DescriptionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.DescriptionMultiTypeTextBox.CueText = ""
        Me.DescriptionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DescriptionMultiTypeTextBox.DefaultValue = ""
        Me.DescriptionMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescriptionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(56, 361)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(346, 58)
        Me.DescriptionMultiTypeTextBox.TabIndex = 11
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Default
        '
        'IsVoidChequeCheckBox
        '
        Me.IsVoidChequeCheckBox.AutoSize = True
        Me.IsVoidChequeCheckBox.Location = New System.Drawing.Point(275, 104)
        Me.IsVoidChequeCheckBox.Name = "IsVoidChequeCheckBox"
        Me.IsVoidChequeCheckBox.Size = New System.Drawing.Size(86, 17)
        Me.IsVoidChequeCheckBox.TabIndex = 8
        Me.IsVoidChequeCheckBox.Text = "Void Cheque"
        Me.IsVoidChequeCheckBox.UseVisualStyleBackColor = True
        '
        'ChequeDateDateTimePicker
        '
        Me.ChequeDateDateTimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChequeDateDateTimePicker.Checked = False
        Me.ChequeDateDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ChequeDateDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ChequeDateDateTimePicker.Location = New System.Drawing.Point(862, 67)
        Me.ChequeDateDateTimePicker.Name = "ChequeDateDateTimePicker"
        Me.ChequeDateDateTimePicker.ShowCheckBox = True
        Me.ChequeDateDateTimePicker.Size = New System.Drawing.Size(167, 21)
        Me.ChequeDateDateTimePicker.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(782, 73)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 123
        Me.Label6.Text = "Tanggal Giro"
        '
        'RateMultiTypeTextBox
        '
        Me.RateMultiTypeTextBox.AcceptButton = Nothing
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
        Me.RateMultiTypeTextBox.Location = New System.Drawing.Point(103, 73)
        Me.RateMultiTypeTextBox.MessageBoxTitle = ""
        Me.RateMultiTypeTextBox.MustFill = False
        Me.RateMultiTypeTextBox.Name = "RateMultiTypeTextBox"
        Me.RateMultiTypeTextBox.Reformat = True
        Me.RateMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.RateMultiTypeTextBox.TabIndex = 3
        Me.RateMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.RateMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(3, 76)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 13)
        Me.Label7.TabIndex = 120
        Me.Label7.Text = "Rate"
        '
        'BankAccountNoMultiColumnComboBox
        '
        Me.BankAccountNoMultiColumnComboBox.AcceptButton = Nothing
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
        Me.BankAccountNoMultiColumnComboBox.Location = New System.Drawing.Point(103, 43)
        Me.BankAccountNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.BankAccountNoMultiColumnComboBox.Name = "BankAccountNoMultiColumnComboBox"
        Me.BankAccountNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.BankAccountNoMultiColumnComboBox.Size = New System.Drawing.Size(166, 22)
        Me.BankAccountNoMultiColumnComboBox.TabIndex = 1
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(976, 514)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 16
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(3, 47)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(57, 13)
        Me.Label20.TabIndex = 118
        Me.Label20.Text = "Dibayar Dari"
        '
        'ChequeNoMultiTypeTextBox
        '
        Me.ChequeNoMultiTypeTextBox.AcceptButton = Nothing
        Me.ChequeNoMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChequeNoMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ChequeNoMultiTypeTextBox.CancelButton = Nothing
        Me.ChequeNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ChequeNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.ChequeNoMultiTypeTextBox.CueText = ""
        Me.ChequeNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ChequeNoMultiTypeTextBox.DefaultValue = ""
        Me.ChequeNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChequeNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ChequeNoMultiTypeTextBox.Location = New System.Drawing.Point(862, 39)
        Me.ChequeNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.ChequeNoMultiTypeTextBox.MustFill = False
        Me.ChequeNoMultiTypeTextBox.Name = "ChequeNoMultiTypeTextBox"
        Me.ChequeNoMultiTypeTextBox.Reformat = True
        Me.ChequeNoMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.ChequeNoMultiTypeTextBox.TabIndex = 6
        Me.ChequeNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Default
        '
        'VDataGridView1
        '
        Me.VDataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.AccountNoColumn, Me.AccountIDColumn, Me.AccountNameColumn, Me.PaidAmountColumn, Me.MemoColumn})
        Me.VDataGridView1.Location = New System.Drawing.Point(4, 129)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(1036, 225)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 10
        '
        'AccountNoColumn
        '
        Me.AccountNoColumn.HeaderText = "No Akun"
        Me.AccountNoColumn.Name = "AccountNoColumn"
        Me.AccountNoColumn.ReadOnly = True
        Me.AccountNoColumn.Visible = False
        '
        'AccountIDColumn
        '
        Me.AccountIDColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.AccountIDColumn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.AccountIDColumn.ButtonText = "..."
        Me.AccountIDColumn.HeaderText = "No Akun"
        Me.AccountIDColumn.MaxLength = 32767
        Me.AccountIDColumn.Name = "AccountIDColumn"
        Me.AccountIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Default
        '
        'AccountNameColumn
        '
        Me.AccountNameColumn.HeaderText = "Nama Akun"
        Me.AccountNameColumn.Name = "AccountNameColumn"
        Me.AccountNameColumn.ReadOnly = True
        '
        'PaidAmountColumn
        '
        Me.PaidAmountColumn.HeaderText = "Jumlah Bayar"
        Me.PaidAmountColumn.Name = "PaidAmountColumn"
        Me.PaidAmountColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'MemoColumn
        '
        Me.MemoColumn.HeaderText = "Memo"
        Me.MemoColumn.Name = "MemoColumn"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(782, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "No Giro"
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(275, 42)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseButton.TabIndex = 2
        Me.BrowseButton.Text = "..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'TotalPaymentMultiTypeTextBox
        '
        Me.TotalPaymentMultiTypeTextBox.AcceptButton = Nothing
        Me.TotalPaymentMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TotalPaymentMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TotalPaymentMultiTypeTextBox.CancelButton = Nothing
        Me.TotalPaymentMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TotalPaymentMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.TotalPaymentMultiTypeTextBox.CueText = ""
        Me.TotalPaymentMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TotalPaymentMultiTypeTextBox.DefaultValue = ""
        Me.TotalPaymentMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TotalPaymentMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TotalPaymentMultiTypeTextBox.Location = New System.Drawing.Point(862, 360)
        Me.TotalPaymentMultiTypeTextBox.MessageBoxTitle = ""
        Me.TotalPaymentMultiTypeTextBox.MustFill = False
        Me.TotalPaymentMultiTypeTextBox.Name = "TotalPaymentMultiTypeTextBox"
        Me.TotalPaymentMultiTypeTextBox.ReadOnly = True
        Me.TotalPaymentMultiTypeTextBox.Reformat = True
        Me.TotalPaymentMultiTypeTextBox.Size = New System.Drawing.Size(175, 21)
        Me.TotalPaymentMultiTypeTextBox.TabIndex = 12
        Me.TotalPaymentMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalPaymentMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Default
        '
        'PaymentDateTimePicker
        '
        Me.PaymentDateTimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PaymentDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.PaymentDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.PaymentDateTimePicker.Location = New System.Drawing.Point(863, 11)
        Me.PaymentDateTimePicker.Name = "PaymentDateTimePicker"
        Me.PaymentDateTimePicker.Size = New System.Drawing.Size(166, 21)
        Me.PaymentDateTimePicker.TabIndex = 5
        '
        'PaymentIDMultiTypeTextBox
        '
        Me.PaymentIDMultiTypeTextBox.AcceptButton = Nothing
        Me.PaymentIDMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PaymentIDMultiTypeTextBox.CancelButton = Nothing
        Me.PaymentIDMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PaymentIDMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.PaymentIDMultiTypeTextBox.CueText = ""
        Me.PaymentIDMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PaymentIDMultiTypeTextBox.DefaultValue = ""
        Me.PaymentIDMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PaymentIDMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PaymentIDMultiTypeTextBox.Location = New System.Drawing.Point(103, 15)
        Me.PaymentIDMultiTypeTextBox.MessageBoxTitle = ""
        Me.PaymentIDMultiTypeTextBox.MustFill = True
        Me.PaymentIDMultiTypeTextBox.Name = "PaymentIDMultiTypeTextBox"
        Me.PaymentIDMultiTypeTextBox.Reformat = True
        Me.PaymentIDMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.PaymentIDMultiTypeTextBox.TabIndex = 0
        Me.PaymentIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Default
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(731, 364)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(123, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Jumlah Pembayaran"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(782, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Tanggal"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(3, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "No Pembayaran"
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(895, 514)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 15
        Me.SaveButton.Text = "Save"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'SavePrintToolStripMenuItem
        '
        Me.SavePrintToolStripMenuItem.Name = "SavePrintToolStripMenuItem"
        Me.SavePrintToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.SavePrintToolStripMenuItem.Text = "Save And Print"
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(12, 477)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(316, 60)
        Me.InfoLabel.TabIndex = 31
        Me.InfoLabel.Text = "Info"
        Me.InfoLabel.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.XtraTabControl1)
        Me.Panel1.Controls.Add(Me.SplitButton2)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1054, 549)
        Me.Panel1.TabIndex = 32
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(5, 4)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(1049, 457)
        Me.XtraTabControl1.TabIndex = 188
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(1043, 429)
        Me.XtraTabPage1.Text = "Pembayaran"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.BranchMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.VDataGridView1)
        Me.Panel2.Controls.Add(Me.PayeeNameMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.TotalPaymentMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.GetClipboardButton)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.PaymentDateTimePicker)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.ChequeNoMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.IsVoidChequeCheckBox)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.RateMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.ChequeDateDateTimePicker)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.BankAccountNoMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.PaymentIDMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.BrowseButton)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1043, 429)
        Me.Panel2.TabIndex = 0
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.ListView1)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(746, 429)
        Me.XtraTabPage2.Text = "Gambar"
        '
        'ListView1
        '
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.LabelEdit = True
        Me.ListView1.LargeImageList = Me.ImageList1
        Me.ListView1.Location = New System.Drawing.Point(0, 0)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(746, 429)
        Me.ListView1.TabIndex = 4
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(97, 26)
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(96, 22)
        Me.AddToolStripMenuItem.Text = "&Add"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(128, 128)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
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
        Me.SplitButton2.Location = New System.Drawing.Point(675, 514)
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.NormalImage = "Normal"
        Me.SplitButton2.PerformItemClickWhenButtonClick = True
        Me.SplitButton2.SelectedIndex = 0
        Me.SplitButton2.SelectedItems = Me.PreviewToolStripMenuItem
        Me.SplitButton2.Size = New System.Drawing.Size(133, 23)
        Me.SplitButton2.TabIndex = 13
        Me.SplitButton2.Text = "Preview"
        Me.SplitButton2.UseVisualStyleBackColor = True
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(814, 514)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 14
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'BranchMultiColumnComboBox
        '
        Me.BranchMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.BranchMultiColumnComboBox.AllowNotChoose = False
        Me.BranchMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.BranchMultiColumnComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.BranchMultiColumnComboBox.Location = New System.Drawing.Point(863, 98)
        Me.BranchMultiColumnComboBox.MessageBoxTitle = ""
        Me.BranchMultiColumnComboBox.Name = "BranchMultiColumnComboBox"
        Me.BranchMultiColumnComboBox.ShowVerticalGridline = True
        Me.BranchMultiColumnComboBox.Size = New System.Drawing.Size(166, 22)
        Me.BranchMultiColumnComboBox.TabIndex = 132
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(782, 101)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 13)
        Me.Label9.TabIndex = 133
        Me.Label9.Text = "Cabang"
        '
        'OtherPaymentForm
        '
        Me.AcceptButton = Me.SaveButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(1054, 549)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.Name = "OtherPaymentForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pembayaran Lainnya"
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.XtraTabPage2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TotalPaymentMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents PaymentDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents PaymentIDMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents SavePrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ChequeNoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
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
    Friend WithEvents AccountNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AccountIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents AccountNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PaidAmountColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents MemoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PayeeNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents SplitButton2 As IxroRel.Control.SplitButton
    Friend WithEvents GetClipboardButton As System.Windows.Forms.Button
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents BranchMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
