<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FixedAssetForm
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.RefNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.YearRadioButton = New System.Windows.Forms.RadioButton()
        Me.MonthRadioButton = New System.Windows.Forms.RadioButton()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.NoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DueDateColumn = New IxroRel.Control.VDataGridViewDateTimePickerColumn()
        Me.AmountColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.IsStop = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IsExecuteColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.CalculateButton = New System.Windows.Forms.Button()
        Me.AccumulateAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.CashBankAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.AssetAccountNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.DepreciationAccountNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.InventoryLabel = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LifeMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.MethodMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ResidualValueMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.UsageDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.AcquisitionDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.AssetIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AssetNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AssetTypeNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DisposalDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.TotalMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.BranchMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(505, 666)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 24
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(424, 666)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 23
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BranchMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label32)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.BrowseButton)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.RefNoMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Controls.Add(Me.VDataGridView1)
        Me.Panel1.Controls.Add(Me.CalculateButton)
        Me.Panel1.Controls.Add(Me.AccumulateAccountMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.CashBankAccountMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.AssetAccountNoMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.DepreciationAccountNoMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.InventoryLabel)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.LifeMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.MethodMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.ResidualValueMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.UsageDateTimePicker)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.AcquisitionDateTimePicker)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.AssetIDMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.AssetNameMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.AssetTypeNoMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.DisposalDateTimePicker)
        Me.Panel1.Controls.Add(Me.TotalMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(606, 718)
        Me.Panel1.TabIndex = 91
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(358, 299)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(29, 23)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(358, 270)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseButton.TabIndex = 11
        Me.BrowseButton.Text = "..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(343, 666)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 22
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(18, 250)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 13)
        Me.Label11.TabIndex = 171
        Me.Label11.Text = "Jurnal Ref No"
        '
        'RefNoMultiTypeTextBox
        '
        Me.RefNoMultiTypeTextBox.AcceptButton = Nothing
        Me.RefNoMultiTypeTextBox.AllowTextEmpty = False
        Me.RefNoMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.RefNoMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.RefNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RefNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.RefNoMultiTypeTextBox.CueText = ""
        Me.RefNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RefNoMultiTypeTextBox.DefaultValue = ""
        Me.RefNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.RefNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.RefNoMultiTypeTextBox.Location = New System.Drawing.Point(145, 247)
        Me.RefNoMultiTypeTextBox.MaxLength = 100
        Me.RefNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.RefNoMultiTypeTextBox.MustFill = False
        Me.RefNoMultiTypeTextBox.Name = "RefNoMultiTypeTextBox"
        Me.RefNoMultiTypeTextBox.Reformat = True
        Me.RefNoMultiTypeTextBox.ShowErrorProvider = False
        Me.RefNoMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.RefNoMultiTypeTextBox.TabIndex = 9
        Me.RefNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AllCharacter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.GroupBox2.Location = New System.Drawing.Point(403, 168)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(200, 100)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Catatan"
        '
        'DescriptionMultiTypeTextBox
        '
        Me.DescriptionMultiTypeTextBox.AcceptButton = Nothing
        Me.DescriptionMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DescriptionMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.DescriptionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DescriptionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DescriptionMultiTypeTextBox.CueText = ""
        Me.DescriptionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DescriptionMultiTypeTextBox.DefaultValue = ""
        Me.DescriptionMultiTypeTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DescriptionMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescriptionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(3, 17)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(194, 80)
        Me.DescriptionMultiTypeTextBox.TabIndex = 20
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AllCharacter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.YearRadioButton)
        Me.GroupBox1.Controls.Add(Me.MonthRadioButton)
        Me.GroupBox1.Location = New System.Drawing.Point(371, 62)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 100)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Penyusutan"
        '
        'YearRadioButton
        '
        Me.YearRadioButton.AutoSize = True
        Me.YearRadioButton.Checked = True
        Me.YearRadioButton.Location = New System.Drawing.Point(7, 43)
        Me.YearRadioButton.Name = "YearRadioButton"
        Me.YearRadioButton.Size = New System.Drawing.Size(74, 17)
        Me.YearRadioButton.TabIndex = 19
        Me.YearRadioButton.TabStop = True
        Me.YearRadioButton.Text = "Per Tahun"
        Me.YearRadioButton.UseVisualStyleBackColor = True
        '
        'MonthRadioButton
        '
        Me.MonthRadioButton.AutoSize = True
        Me.MonthRadioButton.Location = New System.Drawing.Point(7, 20)
        Me.MonthRadioButton.Name = "MonthRadioButton"
        Me.MonthRadioButton.Size = New System.Drawing.Size(70, 17)
        Me.MonthRadioButton.TabIndex = 18
        Me.MonthRadioButton.Text = "Per Bulan"
        Me.MonthRadioButton.UseVisualStyleBackColor = True
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(19, 671)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(316, 46)
        Me.InfoLabel.TabIndex = 169
        Me.InfoLabel.Text = "Info"
        Me.InfoLabel.Visible = False
        '
        'VDataGridView1
        '
        Me.VDataGridView1.AllowUserToAddRows = False
        Me.VDataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NoColumn, Me.DueDateColumn, Me.AmountColumn, Me.IsStop, Me.IsExecuteColumn})
        Me.VDataGridView1.Location = New System.Drawing.Point(21, 418)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.ShowRowNumber = False
        Me.VDataGridView1.Size = New System.Drawing.Size(573, 242)
        Me.VDataGridView1.TabIndex = 21
        '
        'NoColumn
        '
        Me.NoColumn.HeaderText = "No"
        Me.NoColumn.Name = "NoColumn"
        Me.NoColumn.ReadOnly = True
        Me.NoColumn.Width = 50
        '
        'DueDateColumn
        '
        Me.DueDateColumn.DateTimePickerFormat = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DueDateColumn.Format = "dd-MMMM-yyyy"
        Me.DueDateColumn.HeaderText = "Tanggal"
        Me.DueDateColumn.Name = "DueDateColumn"
        '
        'AmountColumn
        '
        Me.AmountColumn.HeaderText = "Jumlah Peny."
        Me.AmountColumn.Name = "AmountColumn"
        Me.AmountColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'IsStop
        '
        Me.IsStop.HeaderText = "Stop"
        Me.IsStop.Name = "IsStop"
        '
        'IsExecuteColumn
        '
        Me.IsExecuteColumn.HeaderText = "Sudah Diproses"
        Me.IsExecuteColumn.Name = "IsExecuteColumn"
        Me.IsExecuteColumn.ReadOnly = True
        '
        'CalculateButton
        '
        Me.CalculateButton.Location = New System.Drawing.Point(248, 384)
        Me.CalculateButton.Name = "CalculateButton"
        Me.CalculateButton.Size = New System.Drawing.Size(75, 23)
        Me.CalculateButton.TabIndex = 16
        Me.CalculateButton.Text = "Kalkulasi"
        Me.CalculateButton.UseVisualStyleBackColor = True
        '
        'AccumulateAccountMultiColumnComboBox
        '
        Me.AccumulateAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.AccumulateAccountMultiColumnComboBox.AllowNotChoose = False
        Me.AccumulateAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.AccumulateAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.AccumulateAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.AccumulateAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.AccumulateAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.AccumulateAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AccumulateAccountMultiColumnComboBox.CueText = Nothing
        Me.AccumulateAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.AccumulateAccountMultiColumnComboBox.FormattingEnabled = True
        Me.AccumulateAccountMultiColumnComboBox.IntegralHeight = False
        Me.AccumulateAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.AccumulateAccountMultiColumnComboBox.Location = New System.Drawing.Point(146, 301)
        Me.AccumulateAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.AccumulateAccountMultiColumnComboBox.Name = "AccumulateAccountMultiColumnComboBox"
        Me.AccumulateAccountMultiColumnComboBox.ShowErrorProvider = False
        Me.AccumulateAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.AccumulateAccountMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.AccumulateAccountMultiColumnComboBox.TabIndex = 12
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(18, 304)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(114, 13)
        Me.Label26.TabIndex = 166
        Me.Label26.Text = "Akumulasi Penyusutan"
        '
        'CashBankAccountMultiColumnComboBox
        '
        Me.CashBankAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.CashBankAccountMultiColumnComboBox.AllowNotChoose = False
        Me.CashBankAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.CashBankAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CashBankAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CashBankAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.CashBankAccountMultiColumnComboBox.CancelButton = Nothing
        Me.CashBankAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CashBankAccountMultiColumnComboBox.CueText = Nothing
        Me.CashBankAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CashBankAccountMultiColumnComboBox.FormattingEnabled = True
        Me.CashBankAccountMultiColumnComboBox.IntegralHeight = False
        Me.CashBankAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CashBankAccountMultiColumnComboBox.Location = New System.Drawing.Point(146, 166)
        Me.CashBankAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.CashBankAccountMultiColumnComboBox.Name = "CashBankAccountMultiColumnComboBox"
        Me.CashBankAccountMultiColumnComboBox.ShowErrorProvider = False
        Me.CashBankAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.CashBankAccountMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.CashBankAccountMultiColumnComboBox.TabIndex = 6
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(18, 169)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(84, 13)
        Me.Label14.TabIndex = 165
        Me.Label14.Text = "Akun Cash Bank"
        '
        'AssetAccountNoMultiColumnComboBox
        '
        Me.AssetAccountNoMultiColumnComboBox.AcceptButton = Nothing
        Me.AssetAccountNoMultiColumnComboBox.AllowNotChoose = False
        Me.AssetAccountNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.AssetAccountNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.AssetAccountNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.AssetAccountNoMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.AssetAccountNoMultiColumnComboBox.CancelButton = Nothing
        Me.AssetAccountNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AssetAccountNoMultiColumnComboBox.CueText = Nothing
        Me.AssetAccountNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.AssetAccountNoMultiColumnComboBox.FormattingEnabled = True
        Me.AssetAccountNoMultiColumnComboBox.IntegralHeight = False
        Me.AssetAccountNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.AssetAccountNoMultiColumnComboBox.Location = New System.Drawing.Point(146, 139)
        Me.AssetAccountNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.AssetAccountNoMultiColumnComboBox.Name = "AssetAccountNoMultiColumnComboBox"
        Me.AssetAccountNoMultiColumnComboBox.ShowErrorProvider = False
        Me.AssetAccountNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.AssetAccountNoMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.AssetAccountNoMultiColumnComboBox.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(18, 142)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(61, 13)
        Me.Label13.TabIndex = 165
        Me.Label13.Text = "Akun Asset"
        '
        'DepreciationAccountNoMultiColumnComboBox
        '
        Me.DepreciationAccountNoMultiColumnComboBox.AcceptButton = Nothing
        Me.DepreciationAccountNoMultiColumnComboBox.AllowNotChoose = False
        Me.DepreciationAccountNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.DepreciationAccountNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DepreciationAccountNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.DepreciationAccountNoMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.DepreciationAccountNoMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.DepreciationAccountNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DepreciationAccountNoMultiColumnComboBox.CueText = Nothing
        Me.DepreciationAccountNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.DepreciationAccountNoMultiColumnComboBox.FormattingEnabled = True
        Me.DepreciationAccountNoMultiColumnComboBox.IntegralHeight = False
        Me.DepreciationAccountNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.DepreciationAccountNoMultiColumnComboBox.Location = New System.Drawing.Point(146, 273)
        Me.DepreciationAccountNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.DepreciationAccountNoMultiColumnComboBox.Name = "DepreciationAccountNoMultiColumnComboBox"
        Me.DepreciationAccountNoMultiColumnComboBox.ShowErrorProvider = False
        Me.DepreciationAccountNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.DepreciationAccountNoMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.DepreciationAccountNoMultiColumnComboBox.TabIndex = 10
        '
        'InventoryLabel
        '
        Me.InventoryLabel.AutoSize = True
        Me.InventoryLabel.BackColor = System.Drawing.Color.Transparent
        Me.InventoryLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InventoryLabel.Location = New System.Drawing.Point(18, 276)
        Me.InventoryLabel.Name = "InventoryLabel"
        Me.InventoryLabel.Size = New System.Drawing.Size(93, 13)
        Me.InventoryLabel.TabIndex = 165
        Me.InventoryLabel.Text = "Biaya Penyusutan"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(209, 389)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(33, 13)
        Me.Label10.TabIndex = 131
        Me.Label10.Text = "Bulan"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(18, 389)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(107, 13)
        Me.Label9.TabIndex = 130
        Me.Label9.Text = "Taksiaran Pemakaian"
        '
        'LifeMultiTypeTextBox
        '
        Me.LifeMultiTypeTextBox.AcceptButton = Nothing
        Me.LifeMultiTypeTextBox.AllowTextEmpty = False
        Me.LifeMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.LifeMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.LifeMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.LifeMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.LifeMultiTypeTextBox.CueText = ""
        Me.LifeMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.LifeMultiTypeTextBox.DefaultValue = ""
        Me.LifeMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LifeMultiTypeTextBox.FormatOnLostFocus = True
        Me.LifeMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.LifeMultiTypeTextBox.Location = New System.Drawing.Point(146, 386)
        Me.LifeMultiTypeTextBox.MessageBoxTitle = ""
        Me.LifeMultiTypeTextBox.MustFill = False
        Me.LifeMultiTypeTextBox.Name = "LifeMultiTypeTextBox"
        Me.LifeMultiTypeTextBox.Reformat = True
        Me.LifeMultiTypeTextBox.ShowErrorProvider = False
        Me.LifeMultiTypeTextBox.Size = New System.Drawing.Size(59, 21)
        Me.LifeMultiTypeTextBox.TabIndex = 15
        Me.LifeMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LifeMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'MethodMultiColumnComboBox
        '
        Me.MethodMultiColumnComboBox.AcceptButton = Nothing
        Me.MethodMultiColumnComboBox.AllowNotChoose = False
        Me.MethodMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.MethodMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.MethodMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.MethodMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MethodMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.MethodMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.MethodMultiColumnComboBox.CueText = Nothing
        Me.MethodMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.MethodMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MethodMultiColumnComboBox.FormattingEnabled = True
        Me.MethodMultiColumnComboBox.IntegralHeight = False
        Me.MethodMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.MethodMultiColumnComboBox.Location = New System.Drawing.Point(146, 328)
        Me.MethodMultiColumnComboBox.MessageBoxTitle = ""
        Me.MethodMultiColumnComboBox.Name = "MethodMultiColumnComboBox"
        Me.MethodMultiColumnComboBox.ShowErrorProvider = False
        Me.MethodMultiColumnComboBox.ShowVerticalGridline = True
        Me.MethodMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.MethodMultiColumnComboBox.TabIndex = 14
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(18, 331)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(43, 13)
        Me.Label12.TabIndex = 128
        Me.Label12.Text = "Metode"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(18, 223)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 13)
        Me.Label8.TabIndex = 126
        Me.Label8.Text = "Nilai Residu / Sisa"
        '
        'ResidualValueMultiTypeTextBox
        '
        Me.ResidualValueMultiTypeTextBox.AcceptButton = Nothing
        Me.ResidualValueMultiTypeTextBox.AllowTextEmpty = False
        Me.ResidualValueMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ResidualValueMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.ResidualValueMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ResidualValueMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ResidualValueMultiTypeTextBox.CueText = ""
        Me.ResidualValueMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ResidualValueMultiTypeTextBox.DefaultValue = ""
        Me.ResidualValueMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ResidualValueMultiTypeTextBox.FormatOnLostFocus = True
        Me.ResidualValueMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ResidualValueMultiTypeTextBox.Location = New System.Drawing.Point(145, 220)
        Me.ResidualValueMultiTypeTextBox.MessageBoxTitle = ""
        Me.ResidualValueMultiTypeTextBox.MustFill = False
        Me.ResidualValueMultiTypeTextBox.Name = "ResidualValueMultiTypeTextBox"
        Me.ResidualValueMultiTypeTextBox.Reformat = True
        Me.ResidualValueMultiTypeTextBox.ShowErrorProvider = False
        Me.ResidualValueMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.ResidualValueMultiTypeTextBox.TabIndex = 8
        Me.ResidualValueMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ResidualValueMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(18, 118)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(108, 13)
        Me.Label4.TabIndex = 124
        Me.Label4.Text = "Tanggal Penggunaan"
        '
        'UsageDateTimePicker
        '
        Me.UsageDateTimePicker.Checked = False
        Me.UsageDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.UsageDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.UsageDateTimePicker.Location = New System.Drawing.Point(146, 112)
        Me.UsageDateTimePicker.Name = "UsageDateTimePicker"
        Me.UsageDateTimePicker.Size = New System.Drawing.Size(207, 21)
        Me.UsageDateTimePicker.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(18, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 122
        Me.Label3.Text = "Tanggal Akuisisi"
        '
        'AcquisitionDateTimePicker
        '
        Me.AcquisitionDateTimePicker.Checked = False
        Me.AcquisitionDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.AcquisitionDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.AcquisitionDateTimePicker.Location = New System.Drawing.Point(146, 86)
        Me.AcquisitionDateTimePicker.Name = "AcquisitionDateTimePicker"
        Me.AcquisitionDateTimePicker.Size = New System.Drawing.Size(207, 21)
        Me.AcquisitionDateTimePicker.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.TabIndex = 109
        Me.Label1.Text = "No Asset"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 110
        Me.Label2.Text = "Nama Asset"
        '
        'AssetIDMultiTypeTextBox
        '
        Me.AssetIDMultiTypeTextBox.AcceptButton = Nothing
        Me.AssetIDMultiTypeTextBox.AllowTextEmpty = False
        Me.AssetIDMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AssetIDMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.AssetIDMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AssetIDMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.AssetIDMultiTypeTextBox.CueText = ""
        Me.AssetIDMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AssetIDMultiTypeTextBox.DefaultValue = ""
        Me.AssetIDMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AssetIDMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AssetIDMultiTypeTextBox.Location = New System.Drawing.Point(146, 7)
        Me.AssetIDMultiTypeTextBox.MaxLength = 100
        Me.AssetIDMultiTypeTextBox.MessageBoxTitle = ""
        Me.AssetIDMultiTypeTextBox.MustFill = True
        Me.AssetIDMultiTypeTextBox.Name = "AssetIDMultiTypeTextBox"
        Me.AssetIDMultiTypeTextBox.Reformat = True
        Me.AssetIDMultiTypeTextBox.ShowErrorProvider = False
        Me.AssetIDMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.AssetIDMultiTypeTextBox.TabIndex = 0
        Me.AssetIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AllCharacter
        '
        'AssetNameMultiTypeTextBox
        '
        Me.AssetNameMultiTypeTextBox.AcceptButton = Me.SaveButton
        Me.AssetNameMultiTypeTextBox.AllowTextEmpty = False
        Me.AssetNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AssetNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.AssetNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AssetNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.AssetNameMultiTypeTextBox.CueText = ""
        Me.AssetNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AssetNameMultiTypeTextBox.DefaultValue = ""
        Me.AssetNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AssetNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AssetNameMultiTypeTextBox.Location = New System.Drawing.Point(145, 33)
        Me.AssetNameMultiTypeTextBox.MaxLength = 100
        Me.AssetNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.AssetNameMultiTypeTextBox.MustFill = True
        Me.AssetNameMultiTypeTextBox.Name = "AssetNameMultiTypeTextBox"
        Me.AssetNameMultiTypeTextBox.Reformat = True
        Me.AssetNameMultiTypeTextBox.ShowErrorProvider = False
        Me.AssetNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.AssetNameMultiTypeTextBox.TabIndex = 1
        Me.AssetNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AllCharacter
        '
        'AssetTypeNoMultiColumnComboBox
        '
        Me.AssetTypeNoMultiColumnComboBox.AcceptButton = Nothing
        Me.AssetTypeNoMultiColumnComboBox.AllowNotChoose = False
        Me.AssetTypeNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.AssetTypeNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.AssetTypeNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.AssetTypeNoMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AssetTypeNoMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.AssetTypeNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AssetTypeNoMultiColumnComboBox.CueText = Nothing
        Me.AssetTypeNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.AssetTypeNoMultiColumnComboBox.FormattingEnabled = True
        Me.AssetTypeNoMultiColumnComboBox.IntegralHeight = False
        Me.AssetTypeNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.AssetTypeNoMultiColumnComboBox.Location = New System.Drawing.Point(145, 59)
        Me.AssetTypeNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.AssetTypeNoMultiColumnComboBox.Name = "AssetTypeNoMultiColumnComboBox"
        Me.AssetTypeNoMultiColumnComboBox.ShowErrorProvider = False
        Me.AssetTypeNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.AssetTypeNoMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.AssetTypeNoMultiColumnComboBox.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(18, 62)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(57, 13)
        Me.Label7.TabIndex = 115
        Me.Label7.Text = "Tipe Asset"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(18, 197)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 13)
        Me.Label5.TabIndex = 113
        Me.Label5.Text = "Jumlah"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(368, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 13)
        Me.Label6.TabIndex = 114
        Me.Label6.Text = "Tidak Dipakai?"
        '
        'DisposalDateTimePicker
        '
        Me.DisposalDateTimePicker.Checked = False
        Me.DisposalDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.DisposalDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DisposalDateTimePicker.Location = New System.Drawing.Point(371, 30)
        Me.DisposalDateTimePicker.Name = "DisposalDateTimePicker"
        Me.DisposalDateTimePicker.ShowCheckBox = True
        Me.DisposalDateTimePicker.Size = New System.Drawing.Size(207, 21)
        Me.DisposalDateTimePicker.TabIndex = 17
        '
        'TotalMultiTypeTextBox
        '
        Me.TotalMultiTypeTextBox.AcceptButton = Nothing
        Me.TotalMultiTypeTextBox.AllowTextEmpty = False
        Me.TotalMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TotalMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.TotalMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TotalMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TotalMultiTypeTextBox.CueText = ""
        Me.TotalMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TotalMultiTypeTextBox.DefaultValue = ""
        Me.TotalMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TotalMultiTypeTextBox.FormatOnLostFocus = True
        Me.TotalMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TotalMultiTypeTextBox.Location = New System.Drawing.Point(145, 194)
        Me.TotalMultiTypeTextBox.MessageBoxTitle = ""
        Me.TotalMultiTypeTextBox.MustFill = False
        Me.TotalMultiTypeTextBox.Name = "TotalMultiTypeTextBox"
        Me.TotalMultiTypeTextBox.Reformat = True
        Me.TotalMultiTypeTextBox.ShowErrorProvider = False
        Me.TotalMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.TotalMultiTypeTextBox.TabIndex = 7
        Me.TotalMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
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
        Me.BranchMultiColumnComboBox.Location = New System.Drawing.Point(145, 356)
        Me.BranchMultiColumnComboBox.MessageBoxTitle = ""
        Me.BranchMultiColumnComboBox.Name = "BranchMultiColumnComboBox"
        Me.BranchMultiColumnComboBox.ShowVerticalGridline = True
        Me.BranchMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.BranchMultiColumnComboBox.TabIndex = 209
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(18, 359)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(44, 13)
        Me.Label32.TabIndex = 210
        Me.Label32.Text = "Cabang"
        '
        'FixedAssetForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(606, 718)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FixedAssetForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Asset"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LifeMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents MethodMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ResidualValueMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents UsageDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents AcquisitionDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents AssetIDMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents AssetNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents AssetTypeNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DisposalDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents TotalMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents AccumulateAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents DepreciationAccountNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents InventoryLabel As System.Windows.Forms.Label
    Friend WithEvents CalculateButton As System.Windows.Forms.Button
    Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents YearRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents MonthRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents NoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DueDateColumn As IxroRel.Control.VDataGridViewDateTimePickerColumn
    Friend WithEvents AmountColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents IsStop As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IsExecuteColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents RefNoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents CashBankAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents AssetAccountNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents BranchMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
End Class
