<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FastVoucherForm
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
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.AmountTextBoxt = New IxroRel.Control.MultiTypeTextBox()
        Me.ExpiredDateTime = New System.Windows.Forms.DateTimePicker()
        Me.StartDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.JumlahVoucherTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.VDataGridView2 = New IxroRel.Control.VDataGridView()
        Me.VoucherIdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CategoryNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CategoryNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BranchNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BranchNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VoucherTypeNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VoucherTypeNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VoucherKindNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VoucherKindNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AmountColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiscountColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StartDateColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ExpiredColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MaxPemakaianColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumberRadioButton = New System.Windows.Forms.RadioButton()
        Me.NumberAndAlphabethRadioButton = New System.Windows.Forms.RadioButton()
        Me.AlpabetTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DigitMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.AlphabetRadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BothRadioButton = New System.Windows.Forms.RadioButton()
        Me.LowerCaseRadioButton = New System.Windows.Forms.RadioButton()
        Me.UpperCaseRadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.StartNumberMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AscendingRadioButton = New System.Windows.Forms.RadioButton()
        Me.RandomRadioButton = New System.Windows.Forms.RadioButton()
        Me.ProductMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.VoucherTypeMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.VoucherTypeBrowseButtonButton = New System.Windows.Forms.Button()
        Me.CategoryMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.VoucherKindMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CategoryBrowseButton = New System.Windows.Forms.Button()
        Me.BranchBrowseButton = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.MaxUsageMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.BranchMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ProductXtraTabControl = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.ProductGridControl = New DevExpress.XtraGrid.GridControl()
        Me.ProductGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.CategoryXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.CategoryGridControl = New DevExpress.XtraGrid.GridControl()
        Me.CategoryGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DiscountMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        CType(Me.VDataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.ProductXtraTabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ProductXtraTabControl.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        CType(Me.ProductGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProductGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CategoryXtraTabPage.SuspendLayout()
        CType(Me.CategoryGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CategoryGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(885, 462)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 28
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(966, 462)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 29
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(297, 238)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(32, 20)
        Me.OKButton.TabIndex = 13
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 92
        Me.Label1.Text = "Amount"
        '
        'AmountTextBoxt
        '
        Me.AmountTextBoxt.AcceptButton = Me.OKButton
        Me.AmountTextBoxt.AllowTextEmpty = False
        Me.AmountTextBoxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AmountTextBoxt.CancelButton = Me.CloseButton
        Me.AmountTextBoxt.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AmountTextBoxt.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.AmountTextBoxt.CueText = ""
        Me.AmountTextBoxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AmountTextBoxt.DefaultValue = ""
        Me.AmountTextBoxt.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AmountTextBoxt.FormatOnLostFocus = True
        Me.AmountTextBoxt.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AmountTextBoxt.Location = New System.Drawing.Point(89, 8)
        Me.AmountTextBoxt.MaxLength = 100
        Me.AmountTextBoxt.MessageBoxTitle = ""
        Me.AmountTextBoxt.MustFill = True
        Me.AmountTextBoxt.Name = "AmountTextBoxt"
        Me.AmountTextBoxt.Reformat = True
        Me.AmountTextBoxt.ShowErrorProvider = False
        Me.AmountTextBoxt.Size = New System.Drawing.Size(206, 21)
        Me.AmountTextBoxt.TabIndex = 0
        Me.AmountTextBoxt.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericWithNegative
        '
        'ExpiredDateTime
        '
        Me.ExpiredDateTime.CustomFormat = "dd-MMMM-yyyy"
        Me.ExpiredDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ExpiredDateTime.Location = New System.Drawing.Point(89, 58)
        Me.ExpiredDateTime.Name = "ExpiredDateTime"
        Me.ExpiredDateTime.ShowCheckBox = True
        Me.ExpiredDateTime.Size = New System.Drawing.Size(206, 21)
        Me.ExpiredDateTime.TabIndex = 2
        '
        'StartDateTimePicker
        '
        Me.StartDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.StartDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.StartDateTimePicker.Location = New System.Drawing.Point(89, 33)
        Me.StartDateTimePicker.Name = "StartDateTimePicker"
        Me.StartDateTimePicker.Size = New System.Drawing.Size(206, 21)
        Me.StartDateTimePicker.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 94
        Me.Label3.Text = "Expired Date"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(3, 39)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(57, 13)
        Me.Label7.TabIndex = 94
        Me.Label7.Text = "Start Date"
        '
        'JumlahVoucherTextBox
        '
        Me.JumlahVoucherTextBox.AcceptButton = Me.OKButton
        Me.JumlahVoucherTextBox.AllowTextEmpty = False
        Me.JumlahVoucherTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.JumlahVoucherTextBox.CancelButton = Me.CloseButton
        Me.JumlahVoucherTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.JumlahVoucherTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.JumlahVoucherTextBox.CueText = ""
        Me.JumlahVoucherTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.JumlahVoucherTextBox.DefaultValue = ""
        Me.JumlahVoucherTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.JumlahVoucherTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.JumlahVoucherTextBox.Location = New System.Drawing.Point(85, 238)
        Me.JumlahVoucherTextBox.MaxLength = 100
        Me.JumlahVoucherTextBox.MessageBoxTitle = ""
        Me.JumlahVoucherTextBox.MustFill = True
        Me.JumlahVoucherTextBox.Name = "JumlahVoucherTextBox"
        Me.JumlahVoucherTextBox.Reformat = True
        Me.JumlahVoucherTextBox.ShowErrorProvider = False
        Me.JumlahVoucherTextBox.Size = New System.Drawing.Size(208, 21)
        Me.JumlahVoucherTextBox.TabIndex = 12
        Me.JumlahVoucherTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericWithNegative
        '
        'VDataGridView2
        '
        Me.VDataGridView2.AllowUserToAddRows = False
        Me.VDataGridView2.AllowUserToDeleteRows = False
        Me.VDataGridView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VDataGridView2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.VDataGridView2.BackgroundColor = System.Drawing.Color.White
        Me.VDataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.VoucherIdColumn, Me.ProductNoColumn, Me.ProductNameColumn, Me.CategoryNoColumn, Me.CategoryNameColumn, Me.BranchNoColumn, Me.BranchNameColumn, Me.VoucherTypeNameColumn, Me.VoucherTypeNoColumn, Me.VoucherKindNoColumn, Me.VoucherKindNameColumn, Me.AmountColumn, Me.DiscountColumn, Me.StartDateColumn, Me.ExpiredColumn, Me.MaxPemakaianColumn})
        Me.VDataGridView2.Location = New System.Drawing.Point(6, 269)
        Me.VDataGridView2.Name = "VDataGridView2"
        Me.VDataGridView2.ReadOnly = True
        Me.VDataGridView2.RowHeadersVisible = False
        Me.VDataGridView2.RowHeadersWidth = 45
        Me.VDataGridView2.Size = New System.Drawing.Size(1047, 187)
        Me.VDataGridView2.StartFromZero = True
        Me.VDataGridView2.TabIndex = 27
        '
        'VoucherIdColumn
        '
        Me.VoucherIdColumn.HeaderText = "No Voucher"
        Me.VoucherIdColumn.Name = "VoucherIdColumn"
        Me.VoucherIdColumn.ReadOnly = True
        '
        'ProductNoColumn
        '
        Me.ProductNoColumn.HeaderText = "Product No"
        Me.ProductNoColumn.Name = "ProductNoColumn"
        Me.ProductNoColumn.ReadOnly = True
        Me.ProductNoColumn.Visible = False
        '
        'ProductNameColumn
        '
        Me.ProductNameColumn.HeaderText = "Produk"
        Me.ProductNameColumn.Name = "ProductNameColumn"
        Me.ProductNameColumn.ReadOnly = True
        '
        'CategoryNoColumn
        '
        Me.CategoryNoColumn.HeaderText = "CategoryNo"
        Me.CategoryNoColumn.Name = "CategoryNoColumn"
        Me.CategoryNoColumn.ReadOnly = True
        Me.CategoryNoColumn.Visible = False
        '
        'CategoryNameColumn
        '
        Me.CategoryNameColumn.HeaderText = "Kategori"
        Me.CategoryNameColumn.Name = "CategoryNameColumn"
        Me.CategoryNameColumn.ReadOnly = True
        '
        'BranchNoColumn
        '
        Me.BranchNoColumn.HeaderText = "CabangNo"
        Me.BranchNoColumn.Name = "BranchNoColumn"
        Me.BranchNoColumn.ReadOnly = True
        Me.BranchNoColumn.Visible = False
        '
        'BranchNameColumn
        '
        Me.BranchNameColumn.HeaderText = "Cabang"
        Me.BranchNameColumn.Name = "BranchNameColumn"
        Me.BranchNameColumn.ReadOnly = True
        '
        'VoucherTypeNameColumn
        '
        Me.VoucherTypeNameColumn.HeaderText = "Tipe"
        Me.VoucherTypeNameColumn.Name = "VoucherTypeNameColumn"
        Me.VoucherTypeNameColumn.ReadOnly = True
        '
        'VoucherTypeNoColumn
        '
        Me.VoucherTypeNoColumn.HeaderText = "VoucherTypeNo"
        Me.VoucherTypeNoColumn.Name = "VoucherTypeNoColumn"
        Me.VoucherTypeNoColumn.ReadOnly = True
        Me.VoucherTypeNoColumn.Visible = False
        '
        'VoucherKindNoColumn
        '
        Me.VoucherKindNoColumn.HeaderText = "KindNo"
        Me.VoucherKindNoColumn.Name = "VoucherKindNoColumn"
        Me.VoucherKindNoColumn.ReadOnly = True
        Me.VoucherKindNoColumn.Visible = False
        '
        'VoucherKindNameColumn
        '
        Me.VoucherKindNameColumn.HeaderText = "Jenis"
        Me.VoucherKindNameColumn.Name = "VoucherKindNameColumn"
        Me.VoucherKindNameColumn.ReadOnly = True
        '
        'AmountColumn
        '
        Me.AmountColumn.HeaderText = "Amount"
        Me.AmountColumn.Name = "AmountColumn"
        Me.AmountColumn.ReadOnly = True
        '
        'DiscountColumn
        '
        Me.DiscountColumn.HeaderText = "Diskon"
        Me.DiscountColumn.Name = "DiscountColumn"
        Me.DiscountColumn.ReadOnly = True
        '
        'StartDateColumn
        '
        Me.StartDateColumn.HeaderText = "Start Date"
        Me.StartDateColumn.Name = "StartDateColumn"
        Me.StartDateColumn.ReadOnly = True
        '
        'ExpiredColumn
        '
        Me.ExpiredColumn.HeaderText = "Expired"
        Me.ExpiredColumn.Name = "ExpiredColumn"
        Me.ExpiredColumn.ReadOnly = True
        '
        'MaxPemakaianColumn
        '
        Me.MaxPemakaianColumn.HeaderText = "Max Pemakaian"
        Me.MaxPemakaianColumn.Name = "MaxPemakaianColumn"
        Me.MaxPemakaianColumn.ReadOnly = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(1, 238)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(25, 13)
        Me.Label4.TabIndex = 97
        Me.Label4.Text = "Qty"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(1, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 98
        Me.Label2.Text = "Jenis ID"
        '
        'NumberRadioButton
        '
        Me.NumberRadioButton.AutoSize = True
        Me.NumberRadioButton.Checked = True
        Me.NumberRadioButton.Location = New System.Drawing.Point(87, 84)
        Me.NumberRadioButton.Name = "NumberRadioButton"
        Me.NumberRadioButton.Size = New System.Drawing.Size(62, 17)
        Me.NumberRadioButton.TabIndex = 3
        Me.NumberRadioButton.TabStop = True
        Me.NumberRadioButton.Text = "Number"
        Me.NumberRadioButton.UseVisualStyleBackColor = True
        '
        'NumberAndAlphabethRadioButton
        '
        Me.NumberAndAlphabethRadioButton.AutoSize = True
        Me.NumberAndAlphabethRadioButton.Location = New System.Drawing.Point(87, 109)
        Me.NumberAndAlphabethRadioButton.Name = "NumberAndAlphabethRadioButton"
        Me.NumberAndAlphabethRadioButton.Size = New System.Drawing.Size(130, 17)
        Me.NumberAndAlphabethRadioButton.TabIndex = 5
        Me.NumberAndAlphabethRadioButton.Text = "Number And Alphabet"
        Me.NumberAndAlphabethRadioButton.UseVisualStyleBackColor = True
        '
        'AlpabetTextBox
        '
        Me.AlpabetTextBox.AcceptButton = Me.OKButton
        Me.AlpabetTextBox.AllowTextEmpty = False
        Me.AlpabetTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AlpabetTextBox.CancelButton = Me.CloseButton
        Me.AlpabetTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AlpabetTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.AlpabetTextBox.CueText = ""
        Me.AlpabetTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AlpabetTextBox.DefaultValue = ""
        Me.AlpabetTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AlpabetTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AlpabetTextBox.Location = New System.Drawing.Point(436, 43)
        Me.AlpabetTextBox.MaxLength = 100
        Me.AlpabetTextBox.MessageBoxTitle = ""
        Me.AlpabetTextBox.MustFill = True
        Me.AlpabetTextBox.Name = "AlpabetTextBox"
        Me.AlpabetTextBox.Reformat = True
        Me.AlpabetTextBox.ShowErrorProvider = False
        Me.AlpabetTextBox.Size = New System.Drawing.Size(80, 21)
        Me.AlpabetTextBox.TabIndex = 15
        Me.AlpabetTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AlphabeticWhiteSpace
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(366, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 13)
        Me.Label5.TabIndex = 103
        Me.Label5.Text = "Jumlah Digit"
        '
        'DigitMultiTypeTextBox
        '
        Me.DigitMultiTypeTextBox.AcceptButton = Nothing
        Me.DigitMultiTypeTextBox.AllowTextEmpty = False
        Me.DigitMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DigitMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.DigitMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DigitMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DigitMultiTypeTextBox.CueText = ""
        Me.DigitMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DigitMultiTypeTextBox.DefaultValue = ""
        Me.DigitMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DigitMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DigitMultiTypeTextBox.Location = New System.Drawing.Point(436, 14)
        Me.DigitMultiTypeTextBox.MaxLength = 100
        Me.DigitMultiTypeTextBox.MessageBoxTitle = ""
        Me.DigitMultiTypeTextBox.MustFill = True
        Me.DigitMultiTypeTextBox.Name = "DigitMultiTypeTextBox"
        Me.DigitMultiTypeTextBox.Reformat = True
        Me.DigitMultiTypeTextBox.ShowErrorProvider = False
        Me.DigitMultiTypeTextBox.Size = New System.Drawing.Size(150, 21)
        Me.DigitMultiTypeTextBox.TabIndex = 14
        Me.DigitMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericOnly
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(366, 46)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 13)
        Me.Label6.TabIndex = 105
        Me.Label6.Text = "Kode Awal"
        '
        'AlphabetRadioButton
        '
        Me.AlphabetRadioButton.AutoSize = True
        Me.AlphabetRadioButton.Location = New System.Drawing.Point(244, 86)
        Me.AlphabetRadioButton.Name = "AlphabetRadioButton"
        Me.AlphabetRadioButton.Size = New System.Drawing.Size(68, 17)
        Me.AlphabetRadioButton.TabIndex = 4
        Me.AlphabetRadioButton.Text = "Alphabet"
        Me.AlphabetRadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BothRadioButton)
        Me.GroupBox1.Controls.Add(Me.LowerCaseRadioButton)
        Me.GroupBox1.Controls.Add(Me.UpperCaseRadioButton)
        Me.GroupBox1.Location = New System.Drawing.Point(369, 69)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 87)
        Me.GroupBox1.TabIndex = 107
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Alphabet"
        '
        'BothRadioButton
        '
        Me.BothRadioButton.AutoSize = True
        Me.BothRadioButton.Checked = True
        Me.BothRadioButton.Location = New System.Drawing.Point(105, 19)
        Me.BothRadioButton.Name = "BothRadioButton"
        Me.BothRadioButton.Size = New System.Drawing.Size(72, 17)
        Me.BothRadioButton.TabIndex = 18
        Me.BothRadioButton.TabStop = True
        Me.BothRadioButton.Text = "Kombinasi"
        Me.BothRadioButton.UseVisualStyleBackColor = True
        '
        'LowerCaseRadioButton
        '
        Me.LowerCaseRadioButton.AutoSize = True
        Me.LowerCaseRadioButton.Location = New System.Drawing.Point(6, 42)
        Me.LowerCaseRadioButton.Name = "LowerCaseRadioButton"
        Me.LowerCaseRadioButton.Size = New System.Drawing.Size(76, 17)
        Me.LowerCaseRadioButton.TabIndex = 17
        Me.LowerCaseRadioButton.Text = "Huruf Kecil"
        Me.LowerCaseRadioButton.UseVisualStyleBackColor = True
        '
        'UpperCaseRadioButton
        '
        Me.UpperCaseRadioButton.AutoSize = True
        Me.UpperCaseRadioButton.Location = New System.Drawing.Point(6, 19)
        Me.UpperCaseRadioButton.Name = "UpperCaseRadioButton"
        Me.UpperCaseRadioButton.Size = New System.Drawing.Size(82, 17)
        Me.UpperCaseRadioButton.TabIndex = 16
        Me.UpperCaseRadioButton.Text = "Huruf Besar"
        Me.UpperCaseRadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.StartNumberMultiTypeTextBox)
        Me.GroupBox2.Controls.Add(Me.AscendingRadioButton)
        Me.GroupBox2.Controls.Add(Me.RandomRadioButton)
        Me.GroupBox2.Location = New System.Drawing.Point(586, 69)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(193, 87)
        Me.GroupBox2.TabIndex = 108
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Penomoran"
        '
        'StartNumberMultiTypeTextBox
        '
        Me.StartNumberMultiTypeTextBox.AcceptButton = Nothing
        Me.StartNumberMultiTypeTextBox.AllowTextEmpty = False
        Me.StartNumberMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.StartNumberMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.StartNumberMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.StartNumberMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.StartNumberMultiTypeTextBox.CueText = ""
        Me.StartNumberMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.StartNumberMultiTypeTextBox.DefaultValue = ""
        Me.StartNumberMultiTypeTextBox.Enabled = False
        Me.StartNumberMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.StartNumberMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.StartNumberMultiTypeTextBox.Location = New System.Drawing.Point(83, 43)
        Me.StartNumberMultiTypeTextBox.MaxLength = 100
        Me.StartNumberMultiTypeTextBox.MessageBoxTitle = ""
        Me.StartNumberMultiTypeTextBox.MustFill = True
        Me.StartNumberMultiTypeTextBox.Name = "StartNumberMultiTypeTextBox"
        Me.StartNumberMultiTypeTextBox.Reformat = True
        Me.StartNumberMultiTypeTextBox.ShowErrorProvider = False
        Me.StartNumberMultiTypeTextBox.Size = New System.Drawing.Size(52, 21)
        Me.StartNumberMultiTypeTextBox.TabIndex = 21
        Me.StartNumberMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericWithNegative
        Me.StartNumberMultiTypeTextBox.Visible = False
        '
        'AscendingRadioButton
        '
        Me.AscendingRadioButton.AutoSize = True
        Me.AscendingRadioButton.Location = New System.Drawing.Point(6, 42)
        Me.AscendingRadioButton.Name = "AscendingRadioButton"
        Me.AscendingRadioButton.Size = New System.Drawing.Size(73, 17)
        Me.AscendingRadioButton.TabIndex = 20
        Me.AscendingRadioButton.Text = "Berurutan"
        Me.AscendingRadioButton.UseVisualStyleBackColor = True
        '
        'RandomRadioButton
        '
        Me.RandomRadioButton.AutoSize = True
        Me.RandomRadioButton.Checked = True
        Me.RandomRadioButton.Location = New System.Drawing.Point(6, 19)
        Me.RandomRadioButton.Name = "RandomRadioButton"
        Me.RandomRadioButton.Size = New System.Drawing.Size(48, 17)
        Me.RandomRadioButton.TabIndex = 19
        Me.RandomRadioButton.TabStop = True
        Me.RandomRadioButton.Text = "Acak"
        Me.RandomRadioButton.UseVisualStyleBackColor = True
        '
        'ProductMultiColumnComboBox
        '
        Me.ProductMultiColumnComboBox.AcceptButton = Nothing
        Me.ProductMultiColumnComboBox.AllowNotChoose = False
        Me.ProductMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ProductMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProductMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ProductMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ProductMultiColumnComboBox.CancelButton = Nothing
        Me.ProductMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ProductMultiColumnComboBox.CueText = Nothing
        Me.ProductMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ProductMultiColumnComboBox.FormattingEnabled = True
        Me.ProductMultiColumnComboBox.IntegralHeight = False
        Me.ProductMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ProductMultiColumnComboBox.Location = New System.Drawing.Point(87, 161)
        Me.ProductMultiColumnComboBox.MessageBoxTitle = ""
        Me.ProductMultiColumnComboBox.Name = "ProductMultiColumnComboBox"
        Me.ProductMultiColumnComboBox.ShowVerticalGridline = True
        Me.ProductMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.ProductMultiColumnComboBox.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(3, 164)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.TabIndex = 117
        Me.Label8.Text = "Produk"
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(299, 159)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseButton.TabIndex = 8
        Me.BrowseButton.Text = "..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'VoucherTypeMultiColumnComboBox
        '
        Me.VoucherTypeMultiColumnComboBox.AcceptButton = Nothing
        Me.VoucherTypeMultiColumnComboBox.AllowNotChoose = False
        Me.VoucherTypeMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.VoucherTypeMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.VoucherTypeMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.VoucherTypeMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.VoucherTypeMultiColumnComboBox.CancelButton = Nothing
        Me.VoucherTypeMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.VoucherTypeMultiColumnComboBox.CueText = Nothing
        Me.VoucherTypeMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.VoucherTypeMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.VoucherTypeMultiColumnComboBox.FormattingEnabled = True
        Me.VoucherTypeMultiColumnComboBox.IntegralHeight = False
        Me.VoucherTypeMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.VoucherTypeMultiColumnComboBox.Location = New System.Drawing.Point(85, 188)
        Me.VoucherTypeMultiColumnComboBox.MessageBoxTitle = ""
        Me.VoucherTypeMultiColumnComboBox.Name = "VoucherTypeMultiColumnComboBox"
        Me.VoucherTypeMultiColumnComboBox.ShowVerticalGridline = True
        Me.VoucherTypeMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.VoucherTypeMultiColumnComboBox.TabIndex = 9
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(1, 191)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(61, 13)
        Me.Label9.TabIndex = 120
        Me.Label9.Text = "Tipe / Jenis"
        '
        'VoucherTypeBrowseButtonButton
        '
        Me.VoucherTypeBrowseButtonButton.Location = New System.Drawing.Point(300, 186)
        Me.VoucherTypeBrowseButtonButton.Name = "VoucherTypeBrowseButtonButton"
        Me.VoucherTypeBrowseButtonButton.Size = New System.Drawing.Size(29, 23)
        Me.VoucherTypeBrowseButtonButton.TabIndex = 10
        Me.VoucherTypeBrowseButtonButton.Text = "..."
        Me.VoucherTypeBrowseButtonButton.UseVisualStyleBackColor = True
        '
        'CategoryMultiColumnComboBox
        '
        Me.CategoryMultiColumnComboBox.AcceptButton = Nothing
        Me.CategoryMultiColumnComboBox.AllowNotChoose = False
        Me.CategoryMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.CategoryMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CategoryMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CategoryMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.CategoryMultiColumnComboBox.CancelButton = Nothing
        Me.CategoryMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CategoryMultiColumnComboBox.CueText = Nothing
        Me.CategoryMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CategoryMultiColumnComboBox.FormattingEnabled = True
        Me.CategoryMultiColumnComboBox.IntegralHeight = False
        Me.CategoryMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CategoryMultiColumnComboBox.Location = New System.Drawing.Point(442, 187)
        Me.CategoryMultiColumnComboBox.MessageBoxTitle = ""
        Me.CategoryMultiColumnComboBox.Name = "CategoryMultiColumnComboBox"
        Me.CategoryMultiColumnComboBox.ShowVerticalGridline = True
        Me.CategoryMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.CategoryMultiColumnComboBox.TabIndex = 23
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(361, 190)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 134
        Me.Label13.Text = "Kategori"
        '
        'VoucherKindMultiColumnComboBox
        '
        Me.VoucherKindMultiColumnComboBox.AcceptButton = Nothing
        Me.VoucherKindMultiColumnComboBox.AllowNotChoose = False
        Me.VoucherKindMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.VoucherKindMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.VoucherKindMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.VoucherKindMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.VoucherKindMultiColumnComboBox.CancelButton = Nothing
        Me.VoucherKindMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.VoucherKindMultiColumnComboBox.CueText = Nothing
        Me.VoucherKindMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.VoucherKindMultiColumnComboBox.FormattingEnabled = True
        Me.VoucherKindMultiColumnComboBox.IntegralHeight = False
        Me.VoucherKindMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.VoucherKindMultiColumnComboBox.Location = New System.Drawing.Point(88, 130)
        Me.VoucherKindMultiColumnComboBox.MessageBoxTitle = ""
        Me.VoucherKindMultiColumnComboBox.Name = "VoucherKindMultiColumnComboBox"
        Me.VoucherKindMultiColumnComboBox.ShowVerticalGridline = True
        Me.VoucherKindMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.VoucherKindMultiColumnComboBox.TabIndex = 6
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(4, 133)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(73, 13)
        Me.Label12.TabIndex = 135
        Me.Label12.Text = "Jenis Voucher"
        '
        'CategoryBrowseButton
        '
        Me.CategoryBrowseButton.Location = New System.Drawing.Point(655, 185)
        Me.CategoryBrowseButton.Name = "CategoryBrowseButton"
        Me.CategoryBrowseButton.Size = New System.Drawing.Size(29, 23)
        Me.CategoryBrowseButton.TabIndex = 24
        Me.CategoryBrowseButton.Text = "..."
        Me.CategoryBrowseButton.UseVisualStyleBackColor = True
        '
        'BranchBrowseButton
        '
        Me.BranchBrowseButton.Location = New System.Drawing.Point(656, 214)
        Me.BranchBrowseButton.Name = "BranchBrowseButton"
        Me.BranchBrowseButton.Size = New System.Drawing.Size(29, 23)
        Me.BranchBrowseButton.TabIndex = 26
        Me.BranchBrowseButton.Text = "..."
        Me.BranchBrowseButton.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(358, 164)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(81, 13)
        Me.Label11.TabIndex = 137
        Me.Label11.Text = "Max Pemakaian"
        '
        'MaxUsageMultiTypeTextBox
        '
        Me.MaxUsageMultiTypeTextBox.AcceptButton = Nothing
        Me.MaxUsageMultiTypeTextBox.AllowTextEmpty = False
        Me.MaxUsageMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.MaxUsageMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.MaxUsageMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.MaxUsageMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.MaxUsageMultiTypeTextBox.CueText = ""
        Me.MaxUsageMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.MaxUsageMultiTypeTextBox.DefaultValue = ""
        Me.MaxUsageMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.MaxUsageMultiTypeTextBox.FormatOnLostFocus = True
        Me.MaxUsageMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.MaxUsageMultiTypeTextBox.Location = New System.Drawing.Point(444, 161)
        Me.MaxUsageMultiTypeTextBox.MaxLength = 100
        Me.MaxUsageMultiTypeTextBox.MessageBoxTitle = ""
        Me.MaxUsageMultiTypeTextBox.MustFill = False
        Me.MaxUsageMultiTypeTextBox.Name = "MaxUsageMultiTypeTextBox"
        Me.MaxUsageMultiTypeTextBox.Reformat = True
        Me.MaxUsageMultiTypeTextBox.ShowErrorProvider = False
        Me.MaxUsageMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.MaxUsageMultiTypeTextBox.TabIndex = 22
        Me.MaxUsageMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumericWithNegative
        '
        'BranchMultiColumnComboBox
        '
        Me.BranchMultiColumnComboBox.AcceptButton = Nothing
        Me.BranchMultiColumnComboBox.AllowNotChoose = False
        Me.BranchMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.BranchMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.BranchMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.BranchMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.BranchMultiColumnComboBox.CancelButton = Nothing
        Me.BranchMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BranchMultiColumnComboBox.CueText = Nothing
        Me.BranchMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.BranchMultiColumnComboBox.FormattingEnabled = True
        Me.BranchMultiColumnComboBox.IntegralHeight = False
        Me.BranchMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.BranchMultiColumnComboBox.Location = New System.Drawing.Point(444, 216)
        Me.BranchMultiColumnComboBox.MessageBoxTitle = ""
        Me.BranchMultiColumnComboBox.Name = "BranchMultiColumnComboBox"
        Me.BranchMultiColumnComboBox.ShowVerticalGridline = True
        Me.BranchMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.BranchMultiColumnComboBox.TabIndex = 25
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(361, 219)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 13)
        Me.Label10.TabIndex = 139
        Me.Label10.Text = "Cabang"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ProductXtraTabControl)
        Me.GroupBox3.Location = New System.Drawing.Point(785, 9)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(256, 231)
        Me.GroupBox3.TabIndex = 140
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Pilih Banyak"
        '
        'ProductXtraTabControl
        '
        Me.ProductXtraTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProductXtraTabControl.Location = New System.Drawing.Point(3, 17)
        Me.ProductXtraTabControl.Name = "ProductXtraTabControl"
        Me.ProductXtraTabControl.SelectedTabPage = Me.XtraTabPage1
        Me.ProductXtraTabControl.Size = New System.Drawing.Size(250, 211)
        Me.ProductXtraTabControl.TabIndex = 130
        Me.ProductXtraTabControl.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.CategoryXtraTabPage})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.ProductGridControl)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(244, 183)
        Me.XtraTabPage1.Text = "Product"
        '
        'ProductGridControl
        '
        Me.ProductGridControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProductGridControl.Location = New System.Drawing.Point(0, 0)
        Me.ProductGridControl.MainView = Me.ProductGridView
        Me.ProductGridControl.Name = "ProductGridControl"
        Me.ProductGridControl.Size = New System.Drawing.Size(244, 183)
        Me.ProductGridControl.TabIndex = 0
        Me.ProductGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.ProductGridView, Me.GridView2})
        '
        'ProductGridView
        '
        Me.ProductGridView.GridControl = Me.ProductGridControl
        Me.ProductGridView.Name = "ProductGridView"
        Me.ProductGridView.OptionsBehavior.Editable = False
        Me.ProductGridView.OptionsSelection.MultiSelect = True
        Me.ProductGridView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.ProductGridView.OptionsView.ShowGroupPanel = False
        '
        'GridView2
        '
        Me.GridView2.GridControl = Me.ProductGridControl
        Me.GridView2.Name = "GridView2"
        '
        'CategoryXtraTabPage
        '
        Me.CategoryXtraTabPage.Controls.Add(Me.CategoryGridControl)
        Me.CategoryXtraTabPage.Name = "CategoryXtraTabPage"
        Me.CategoryXtraTabPage.Size = New System.Drawing.Size(244, 183)
        Me.CategoryXtraTabPage.Text = "Kategori"
        '
        'CategoryGridControl
        '
        Me.CategoryGridControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CategoryGridControl.Location = New System.Drawing.Point(0, 0)
        Me.CategoryGridControl.MainView = Me.CategoryGridView
        Me.CategoryGridControl.Name = "CategoryGridControl"
        Me.CategoryGridControl.Size = New System.Drawing.Size(244, 183)
        Me.CategoryGridControl.TabIndex = 1
        Me.CategoryGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.CategoryGridView, Me.GridView1})
        '
        'CategoryGridView
        '
        Me.CategoryGridView.GridControl = Me.CategoryGridControl
        Me.CategoryGridView.Name = "CategoryGridView"
        Me.CategoryGridView.OptionsBehavior.Editable = False
        Me.CategoryGridView.OptionsSelection.MultiSelect = True
        Me.CategoryGridView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.CategoryGridView.OptionsView.ShowGroupPanel = False
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.CategoryGridControl
        Me.GridView1.Name = "GridView1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.DiscountMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.BranchMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.MaxUsageMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.BranchBrowseButton)
        Me.Panel1.Controls.Add(Me.CategoryBrowseButton)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.VoucherKindMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.CategoryMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.VoucherTypeBrowseButtonButton)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.VoucherTypeMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.BrowseButton)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.ProductMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.AlphabetRadioButton)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.DigitMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.AlpabetTextBox)
        Me.Panel1.Controls.Add(Me.NumberAndAlphabethRadioButton)
        Me.Panel1.Controls.Add(Me.NumberRadioButton)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.VDataGridView2)
        Me.Panel1.Controls.Add(Me.JumlahVoucherTextBox)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.StartDateTimePicker)
        Me.Panel1.Controls.Add(Me.ExpiredDateTime)
        Me.Panel1.Controls.Add(Me.AmountTextBoxt)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.OKButton)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1053, 497)
        Me.Panel1.TabIndex = 94
        '
        'DiscountMultiTypeTextBox
        '
        Me.DiscountMultiTypeTextBox.AcceptButton = Nothing
        Me.DiscountMultiTypeTextBox.AllowTextEmpty = False
        Me.DiscountMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DiscountMultiTypeTextBox.CancelButton = Nothing
        Me.DiscountMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DiscountMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DiscountMultiTypeTextBox.CueText = ""
        Me.DiscountMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DiscountMultiTypeTextBox.DefaultValue = ""
        Me.DiscountMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DiscountMultiTypeTextBox.FormatOnLostFocus = True
        Me.DiscountMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DiscountMultiTypeTextBox.Location = New System.Drawing.Point(85, 214)
        Me.DiscountMultiTypeTextBox.MaxLength = 100
        Me.DiscountMultiTypeTextBox.MessageBoxTitle = ""
        Me.DiscountMultiTypeTextBox.MustFill = False
        Me.DiscountMultiTypeTextBox.Name = "DiscountMultiTypeTextBox"
        Me.DiscountMultiTypeTextBox.Reformat = True
        Me.DiscountMultiTypeTextBox.ShowErrorProvider = False
        Me.DiscountMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.DiscountMultiTypeTextBox.TabIndex = 11
        Me.DiscountMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(5, 217)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 13)
        Me.Label14.TabIndex = 132
        Me.Label14.Text = "Discount"
        '
        'FastVoucherForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1053, 497)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FastVoucherForm"
        Me.Text = "Buat Voucher"
        CType(Me.VDataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.ProductXtraTabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ProductXtraTabControl.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        CType(Me.ProductGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProductGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CategoryXtraTabPage.ResumeLayout(False)
        CType(Me.CategoryGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CategoryGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AmountTextBoxt As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents ExpiredDateTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents StartDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents JumlahVoucherTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents VDataGridView2 As IxroRel.Control.VDataGridView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumberRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents NumberAndAlphabethRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents AlpabetTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DigitMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents AlphabetRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BothRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents LowerCaseRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents UpperCaseRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents StartNumberMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents AscendingRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents RandomRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ProductMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents VoucherTypeMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents VoucherTypeBrowseButtonButton As System.Windows.Forms.Button
    Friend WithEvents CategoryMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents VoucherKindMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents CategoryBrowseButton As System.Windows.Forms.Button
    Friend WithEvents BranchBrowseButton As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents MaxUsageMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents BranchMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ProductXtraTabControl As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents ProductGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents ProductGridView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents CategoryXtraTabPage As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents CategoryGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents CategoryGridView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DiscountMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents VoucherIdColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CategoryNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CategoryNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BranchNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BranchNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VoucherTypeNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VoucherTypeNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VoucherKindNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VoucherKindNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AmountColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiscountColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StartDateColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExpiredColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MaxPemakaianColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
