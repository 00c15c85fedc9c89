<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PaymentMethodeForm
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.IncomeAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DiscountAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.HasdiscountCheckBox = New System.Windows.Forms.CheckBox()
        Me.ActualFeeMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PercentageMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.FeeAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.MethodeNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.ValueMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.MaximumMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.IsSuspendCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.FeeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AccountBankMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.MinimumMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.PilihKategoriLaporanDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.NamaKategoriLaporanDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.XtraTabPage2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.Panel1.Size = New System.Drawing.Size(571, 540)
        Me.Panel1.TabIndex = 15
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 3)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(565, 483)
        Me.XtraTabControl1.TabIndex = 121
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel3)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(559, 455)
        Me.XtraTabPage1.Text = "Payment Method"
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.IncomeAccountMultiColumnComboBox)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.DiscountAccountMultiColumnComboBox)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.HasdiscountCheckBox)
        Me.Panel3.Controls.Add(Me.ActualFeeMultiTypeTextBox)
        Me.Panel3.Controls.Add(Me.PercentageMultiTypeTextBox)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.FeeAccountMultiColumnComboBox)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.MethodeNameMultiTypeTextBox)
        Me.Panel3.Controls.Add(Me.ValueMultiTypeTextBox)
        Me.Panel3.Controls.Add(Me.MaximumMultiTypeTextBox)
        Me.Panel3.Controls.Add(Me.IsSuspendCheckBox)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.FeeTextBox)
        Me.Panel3.Controls.Add(Me.AccountBankMultiColumnComboBox)
        Me.Panel3.Controls.Add(Me.MinimumMultiTypeTextBox)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(559, 455)
        Me.Panel3.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 95
        Me.Label2.Text = "Methode Name"
        '
        'IncomeAccountMultiColumnComboBox
        '
        Me.IncomeAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.IncomeAccountMultiColumnComboBox.AllowNotChoose = False
        Me.IncomeAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.IncomeAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.IncomeAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.IncomeAccountMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.IncomeAccountMultiColumnComboBox.CancelButton = Nothing
        Me.IncomeAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.IncomeAccountMultiColumnComboBox.CueText = Nothing
        Me.IncomeAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.IncomeAccountMultiColumnComboBox.FormattingEnabled = True
        Me.IncomeAccountMultiColumnComboBox.IntegralHeight = False
        Me.IncomeAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.IncomeAccountMultiColumnComboBox.Location = New System.Drawing.Point(129, 158)
        Me.IncomeAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.IncomeAccountMultiColumnComboBox.Name = "IncomeAccountMultiColumnComboBox"
        Me.IncomeAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.IncomeAccountMultiColumnComboBox.Size = New System.Drawing.Size(200, 22)
        Me.IncomeAccountMultiColumnComboBox.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(32, 270)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 13)
        Me.Label5.TabIndex = 107
        Me.Label5.Text = "Discount Account"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(3, 158)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(84, 13)
        Me.Label12.TabIndex = 120
        Me.Label12.Text = "Income Account"
        '
        'DiscountAccountMultiColumnComboBox
        '
        Me.DiscountAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.DiscountAccountMultiColumnComboBox.AllowNotChoose = False
        Me.DiscountAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.DiscountAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DiscountAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.DiscountAccountMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DiscountAccountMultiColumnComboBox.CancelButton = Nothing
        Me.DiscountAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DiscountAccountMultiColumnComboBox.CueText = Nothing
        Me.DiscountAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.DiscountAccountMultiColumnComboBox.FormattingEnabled = True
        Me.DiscountAccountMultiColumnComboBox.IntegralHeight = False
        Me.DiscountAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.DiscountAccountMultiColumnComboBox.Location = New System.Drawing.Point(140, 268)
        Me.DiscountAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.DiscountAccountMultiColumnComboBox.Name = "DiscountAccountMultiColumnComboBox"
        Me.DiscountAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.DiscountAccountMultiColumnComboBox.Size = New System.Drawing.Size(200, 22)
        Me.DiscountAccountMultiColumnComboBox.TabIndex = 10
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(3, 131)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 13)
        Me.Label11.TabIndex = 118
        Me.Label11.Text = "Actual Fee"
        '
        'HasdiscountCheckBox
        '
        Me.HasdiscountCheckBox.AutoSize = True
        Me.HasdiscountCheckBox.Location = New System.Drawing.Point(6, 188)
        Me.HasdiscountCheckBox.Name = "HasdiscountCheckBox"
        Me.HasdiscountCheckBox.Size = New System.Drawing.Size(88, 17)
        Me.HasdiscountCheckBox.TabIndex = 7
        Me.HasdiscountCheckBox.Text = "Has Discount"
        Me.HasdiscountCheckBox.UseVisualStyleBackColor = True
        '
        'ActualFeeMultiTypeTextBox
        '
        Me.ActualFeeMultiTypeTextBox.AcceptButton = Nothing
        Me.ActualFeeMultiTypeTextBox.AllowTextEmpty = False
        Me.ActualFeeMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ActualFeeMultiTypeTextBox.CancelButton = Nothing
        Me.ActualFeeMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ActualFeeMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ActualFeeMultiTypeTextBox.CueText = ""
        Me.ActualFeeMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ActualFeeMultiTypeTextBox.DefaultValue = ""
        Me.ActualFeeMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ActualFeeMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ActualFeeMultiTypeTextBox.Location = New System.Drawing.Point(129, 127)
        Me.ActualFeeMultiTypeTextBox.MaxLength = 100
        Me.ActualFeeMultiTypeTextBox.MessageBoxTitle = ""
        Me.ActualFeeMultiTypeTextBox.MustFill = False
        Me.ActualFeeMultiTypeTextBox.Name = "ActualFeeMultiTypeTextBox"
        Me.ActualFeeMultiTypeTextBox.Reformat = True
        Me.ActualFeeMultiTypeTextBox.ShowErrorProvider = False
        Me.ActualFeeMultiTypeTextBox.Size = New System.Drawing.Size(200, 21)
        Me.ActualFeeMultiTypeTextBox.TabIndex = 5
        Me.ActualFeeMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'PercentageMultiTypeTextBox
        '
        Me.PercentageMultiTypeTextBox.AcceptButton = Nothing
        Me.PercentageMultiTypeTextBox.AllowTextEmpty = False
        Me.PercentageMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PercentageMultiTypeTextBox.CancelButton = Nothing
        Me.PercentageMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PercentageMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PercentageMultiTypeTextBox.CueText = ""
        Me.PercentageMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PercentageMultiTypeTextBox.DefaultValue = ""
        Me.PercentageMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PercentageMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PercentageMultiTypeTextBox.Location = New System.Drawing.Point(140, 216)
        Me.PercentageMultiTypeTextBox.MaxLength = 100
        Me.PercentageMultiTypeTextBox.MessageBoxTitle = ""
        Me.PercentageMultiTypeTextBox.MustFill = False
        Me.PercentageMultiTypeTextBox.Name = "PercentageMultiTypeTextBox"
        Me.PercentageMultiTypeTextBox.Reformat = True
        Me.PercentageMultiTypeTextBox.ShowErrorProvider = False
        Me.PercentageMultiTypeTextBox.Size = New System.Drawing.Size(200, 21)
        Me.PercentageMultiTypeTextBox.TabIndex = 8
        Me.PercentageMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(3, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(25, 13)
        Me.Label10.TabIndex = 116
        Me.Label10.Text = "Fee"
        '
        'FeeAccountMultiColumnComboBox
        '
        Me.FeeAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.FeeAccountMultiColumnComboBox.AllowNotChoose = False
        Me.FeeAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.FeeAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.FeeAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.FeeAccountMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FeeAccountMultiColumnComboBox.CancelButton = Nothing
        Me.FeeAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FeeAccountMultiColumnComboBox.CueText = Nothing
        Me.FeeAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.FeeAccountMultiColumnComboBox.FormattingEnabled = True
        Me.FeeAccountMultiColumnComboBox.IntegralHeight = False
        Me.FeeAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.FeeAccountMultiColumnComboBox.Location = New System.Drawing.Point(129, 97)
        Me.FeeAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.FeeAccountMultiColumnComboBox.Name = "FeeAccountMultiColumnComboBox"
        Me.FeeAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.FeeAccountMultiColumnComboBox.Size = New System.Drawing.Size(200, 22)
        Me.FeeAccountMultiColumnComboBox.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(32, 219)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 109
        Me.Label6.Text = "Persen"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(32, 324)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(51, 13)
        Me.Label9.TabIndex = 115
        Me.Label9.Text = "Maximum"
        Me.Label9.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 104
        Me.Label4.Text = "Fee Account"
        '
        'MethodeNameMultiTypeTextBox
        '
        Me.MethodeNameMultiTypeTextBox.AcceptButton = Nothing
        Me.MethodeNameMultiTypeTextBox.AllowTextEmpty = False
        Me.MethodeNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MethodeNameMultiTypeTextBox.CancelButton = Nothing
        Me.MethodeNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.MethodeNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.MethodeNameMultiTypeTextBox.CueText = ""
        Me.MethodeNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.MethodeNameMultiTypeTextBox.DefaultValue = ""
        Me.MethodeNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MethodeNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.MethodeNameMultiTypeTextBox.Location = New System.Drawing.Point(129, 9)
        Me.MethodeNameMultiTypeTextBox.MaxLength = 100
        Me.MethodeNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.MethodeNameMultiTypeTextBox.MustFill = True
        Me.MethodeNameMultiTypeTextBox.Name = "MethodeNameMultiTypeTextBox"
        Me.MethodeNameMultiTypeTextBox.Reformat = True
        Me.MethodeNameMultiTypeTextBox.ShowErrorProvider = False
        Me.MethodeNameMultiTypeTextBox.Size = New System.Drawing.Size(200, 21)
        Me.MethodeNameMultiTypeTextBox.TabIndex = 0
        Me.MethodeNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'ValueMultiTypeTextBox
        '
        Me.ValueMultiTypeTextBox.AcceptButton = Nothing
        Me.ValueMultiTypeTextBox.AllowTextEmpty = False
        Me.ValueMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ValueMultiTypeTextBox.CancelButton = Nothing
        Me.ValueMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ValueMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ValueMultiTypeTextBox.CueText = ""
        Me.ValueMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ValueMultiTypeTextBox.DefaultValue = ""
        Me.ValueMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ValueMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ValueMultiTypeTextBox.Location = New System.Drawing.Point(140, 242)
        Me.ValueMultiTypeTextBox.MaxLength = 100
        Me.ValueMultiTypeTextBox.MessageBoxTitle = ""
        Me.ValueMultiTypeTextBox.MustFill = False
        Me.ValueMultiTypeTextBox.Name = "ValueMultiTypeTextBox"
        Me.ValueMultiTypeTextBox.Reformat = True
        Me.ValueMultiTypeTextBox.ShowErrorProvider = False
        Me.ValueMultiTypeTextBox.Size = New System.Drawing.Size(200, 21)
        Me.ValueMultiTypeTextBox.TabIndex = 9
        Me.ValueMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'MaximumMultiTypeTextBox
        '
        Me.MaximumMultiTypeTextBox.AcceptButton = Nothing
        Me.MaximumMultiTypeTextBox.AllowTextEmpty = False
        Me.MaximumMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MaximumMultiTypeTextBox.CancelButton = Nothing
        Me.MaximumMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.MaximumMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.MaximumMultiTypeTextBox.CueText = ""
        Me.MaximumMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.MaximumMultiTypeTextBox.DefaultValue = ""
        Me.MaximumMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MaximumMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.MaximumMultiTypeTextBox.Location = New System.Drawing.Point(140, 321)
        Me.MaximumMultiTypeTextBox.MaxLength = 100
        Me.MaximumMultiTypeTextBox.MessageBoxTitle = ""
        Me.MaximumMultiTypeTextBox.MustFill = True
        Me.MaximumMultiTypeTextBox.Name = "MaximumMultiTypeTextBox"
        Me.MaximumMultiTypeTextBox.Reformat = True
        Me.MaximumMultiTypeTextBox.ShowErrorProvider = False
        Me.MaximumMultiTypeTextBox.Size = New System.Drawing.Size(200, 21)
        Me.MaximumMultiTypeTextBox.TabIndex = 12
        Me.MaximumMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'IsSuspendCheckBox
        '
        Me.IsSuspendCheckBox.AutoSize = True
        Me.IsSuspendCheckBox.Location = New System.Drawing.Point(335, 9)
        Me.IsSuspendCheckBox.Name = "IsSuspendCheckBox"
        Me.IsSuspendCheckBox.Size = New System.Drawing.Size(51, 17)
        Me.IsSuspendCheckBox.TabIndex = 1
        Me.IsSuspendCheckBox.Text = "Blokir"
        Me.IsSuspendCheckBox.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 96
        Me.Label1.Text = "Bank Account"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(32, 245)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.TabIndex = 111
        Me.Label7.Text = "Nilai Diskon"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(32, 298)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 113
        Me.Label8.Text = "Minimum"
        Me.Label8.Visible = False
        '
        'FeeTextBox
        '
        Me.FeeTextBox.AcceptButton = Nothing
        Me.FeeTextBox.AllowTextEmpty = False
        Me.FeeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.FeeTextBox.CancelButton = Nothing
        Me.FeeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FeeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.FeeTextBox.CueText = ""
        Me.FeeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FeeTextBox.DefaultValue = ""
        Me.FeeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FeeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.FeeTextBox.Location = New System.Drawing.Point(129, 68)
        Me.FeeTextBox.MaxLength = 100
        Me.FeeTextBox.MessageBoxTitle = ""
        Me.FeeTextBox.MustFill = False
        Me.FeeTextBox.Name = "FeeTextBox"
        Me.FeeTextBox.Reformat = True
        Me.FeeTextBox.ShowErrorProvider = False
        Me.FeeTextBox.Size = New System.Drawing.Size(200, 21)
        Me.FeeTextBox.TabIndex = 3
        Me.FeeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'AccountBankMultiColumnComboBox
        '
        Me.AccountBankMultiColumnComboBox.AcceptButton = Nothing
        Me.AccountBankMultiColumnComboBox.AllowNotChoose = False
        Me.AccountBankMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.AccountBankMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.AccountBankMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.AccountBankMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AccountBankMultiColumnComboBox.CancelButton = Nothing
        Me.AccountBankMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AccountBankMultiColumnComboBox.CueText = Nothing
        Me.AccountBankMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.AccountBankMultiColumnComboBox.FormattingEnabled = True
        Me.AccountBankMultiColumnComboBox.IntegralHeight = False
        Me.AccountBankMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.AccountBankMultiColumnComboBox.Location = New System.Drawing.Point(129, 38)
        Me.AccountBankMultiColumnComboBox.MessageBoxTitle = ""
        Me.AccountBankMultiColumnComboBox.Name = "AccountBankMultiColumnComboBox"
        Me.AccountBankMultiColumnComboBox.ShowVerticalGridline = True
        Me.AccountBankMultiColumnComboBox.Size = New System.Drawing.Size(200, 22)
        Me.AccountBankMultiColumnComboBox.TabIndex = 2
        '
        'MinimumMultiTypeTextBox
        '
        Me.MinimumMultiTypeTextBox.AcceptButton = Nothing
        Me.MinimumMultiTypeTextBox.AllowTextEmpty = False
        Me.MinimumMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MinimumMultiTypeTextBox.CancelButton = Nothing
        Me.MinimumMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.MinimumMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.MinimumMultiTypeTextBox.CueText = ""
        Me.MinimumMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.MinimumMultiTypeTextBox.DefaultValue = ""
        Me.MinimumMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MinimumMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.MinimumMultiTypeTextBox.Location = New System.Drawing.Point(140, 295)
        Me.MinimumMultiTypeTextBox.MaxLength = 100
        Me.MinimumMultiTypeTextBox.MessageBoxTitle = ""
        Me.MinimumMultiTypeTextBox.MustFill = True
        Me.MinimumMultiTypeTextBox.Name = "MinimumMultiTypeTextBox"
        Me.MinimumMultiTypeTextBox.Reformat = True
        Me.MinimumMultiTypeTextBox.ShowErrorProvider = False
        Me.MinimumMultiTypeTextBox.Size = New System.Drawing.Size(200, 21)
        Me.MinimumMultiTypeTextBox.TabIndex = 11
        Me.MinimumMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.Panel2)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(559, 455)
        Me.XtraTabPage2.Text = "Kategori"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.CheckBox13)
        Me.Panel2.Controls.Add(Me.VDataGridView1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(559, 455)
        Me.Panel2.TabIndex = 0
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Location = New System.Drawing.Point(42, 3)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox13.TabIndex = 6
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'VDataGridView1
        '
        Me.VDataGridView1.AllowUserToAddRows = False
        Me.VDataGridView1.AllowUserToDeleteRows = False
        Me.VDataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VDataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PilihKategoriLaporanDataGridViewCheckBoxColumn, Me.NamaKategoriLaporanDataGridViewTextBoxColumn})
        Me.VDataGridView1.Location = New System.Drawing.Point(3, 23)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(606, 571)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 5
        '
        'PilihKategoriLaporanDataGridViewCheckBoxColumn
        '
        Me.PilihKategoriLaporanDataGridViewCheckBoxColumn.FillWeight = 37.56845!
        Me.PilihKategoriLaporanDataGridViewCheckBoxColumn.HeaderText = "Pilih"
        Me.PilihKategoriLaporanDataGridViewCheckBoxColumn.Name = "PilihKategoriLaporanDataGridViewCheckBoxColumn"
        '
        'NamaKategoriLaporanDataGridViewTextBoxColumn
        '
        Me.NamaKategoriLaporanDataGridViewTextBoxColumn.FillWeight = 110.4512!
        Me.NamaKategoriLaporanDataGridViewTextBoxColumn.HeaderText = "Nama Kategori"
        Me.NamaKategoriLaporanDataGridViewTextBoxColumn.MinimumWidth = 10
        Me.NamaKategoriLaporanDataGridViewTextBoxColumn.Name = "NamaKategoriLaporanDataGridViewTextBoxColumn"
        Me.NamaKategoriLaporanDataGridViewTextBoxColumn.ReadOnly = True
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(314, 505)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 13
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(476, 505)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 15
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(395, 505)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 14
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'PaymentMethodeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(571, 540)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PaymentMethodeForm"
        Me.Text = "PaymentMethodeForm"
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.XtraTabPage2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FeeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents AccountBankMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MethodeNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents IsSuspendCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents FeeAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents DiscountAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents HasdiscountCheckBox As CheckBox
    Friend WithEvents Label7 As Label
    Friend WithEvents ValueMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents PercentageMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents MaximumMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents MinimumMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
    Friend WithEvents PilihKategoriLaporanDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents NamaKategoriLaporanDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents ActualFeeMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents IncomeAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
