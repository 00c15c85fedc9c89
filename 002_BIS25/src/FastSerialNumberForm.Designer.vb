<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FastSerialNumberForm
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
        Me.OKButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ContinueRadioButton = New System.Windows.Forms.RadioButton()
        Me.StartNumberMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AscendingRadioButton = New System.Windows.Forms.RadioButton()
        Me.RandomRadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BothRadioButton = New System.Windows.Forms.RadioButton()
        Me.LowerCaseRadioButton = New System.Windows.Forms.RadioButton()
        Me.UpperCaseRadioButton = New System.Windows.Forms.RadioButton()
        Me.AlphabetRadioButton = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DigitMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.AlpabetTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.NumberAndAlphabethRadioButton = New System.Windows.Forms.RadioButton()
        Me.NumberRadioButton = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.VDataGridView2 = New IxroRel.Control.VDataGridView()
        Me.VoucherIdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.JumlahVoucherTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.VDataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(308, 56)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(32, 20)
        Me.OKButton.TabIndex = 4
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(711, 406)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 17
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CheckBox1)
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
        Me.Panel1.Controls.Add(Me.OKButton)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(798, 441)
        Me.Panel1.TabIndex = 94
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(522, 45)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(123, 17)
        Me.CheckBox1.TabIndex = 7
        Me.CheckBox1.Text = "Ambil dari no produk"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ContinueRadioButton)
        Me.GroupBox2.Controls.Add(Me.StartNumberMultiTypeTextBox)
        Me.GroupBox2.Controls.Add(Me.AscendingRadioButton)
        Me.GroupBox2.Controls.Add(Me.RandomRadioButton)
        Me.GroupBox2.Location = New System.Drawing.Point(586, 69)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(200, 87)
        Me.GroupBox2.TabIndex = 108
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Penomoran"
        '
        'ContinueRadioButton
        '
        Me.ContinueRadioButton.AutoSize = True
        Me.ContinueRadioButton.Location = New System.Drawing.Point(6, 65)
        Me.ContinueRadioButton.Name = "ContinueRadioButton"
        Me.ContinueRadioButton.Size = New System.Drawing.Size(139, 17)
        Me.ContinueRadioButton.TabIndex = 14
        Me.ContinueRadioButton.Text = "Lanjut Penomoran Akhir"
        Me.ContinueRadioButton.UseVisualStyleBackColor = True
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
        Me.StartNumberMultiTypeTextBox.TabIndex = 13
        Me.StartNumberMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Integer
        Me.StartNumberMultiTypeTextBox.Visible = False
        '
        'AscendingRadioButton
        '
        Me.AscendingRadioButton.AutoSize = True
        Me.AscendingRadioButton.Location = New System.Drawing.Point(6, 42)
        Me.AscendingRadioButton.Name = "AscendingRadioButton"
        Me.AscendingRadioButton.Size = New System.Drawing.Size(73, 17)
        Me.AscendingRadioButton.TabIndex = 12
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
        Me.RandomRadioButton.TabIndex = 11
        Me.RandomRadioButton.TabStop = True
        Me.RandomRadioButton.Text = "Acak"
        Me.RandomRadioButton.UseVisualStyleBackColor = True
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
        Me.BothRadioButton.TabIndex = 10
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
        Me.LowerCaseRadioButton.TabIndex = 9
        Me.LowerCaseRadioButton.Text = "Huruf Kecil"
        Me.LowerCaseRadioButton.UseVisualStyleBackColor = True
        '
        'UpperCaseRadioButton
        '
        Me.UpperCaseRadioButton.AutoSize = True
        Me.UpperCaseRadioButton.Location = New System.Drawing.Point(6, 19)
        Me.UpperCaseRadioButton.Name = "UpperCaseRadioButton"
        Me.UpperCaseRadioButton.Size = New System.Drawing.Size(82, 17)
        Me.UpperCaseRadioButton.TabIndex = 8
        Me.UpperCaseRadioButton.Text = "Huruf Besar"
        Me.UpperCaseRadioButton.UseVisualStyleBackColor = True
        '
        'AlphabetRadioButton
        '
        Me.AlphabetRadioButton.AutoSize = True
        Me.AlphabetRadioButton.Location = New System.Drawing.Point(253, 10)
        Me.AlphabetRadioButton.Name = "AlphabetRadioButton"
        Me.AlphabetRadioButton.Size = New System.Drawing.Size(68, 17)
        Me.AlphabetRadioButton.TabIndex = 1
        Me.AlphabetRadioButton.Text = "Alphabet"
        Me.AlphabetRadioButton.UseVisualStyleBackColor = True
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
        Me.DigitMultiTypeTextBox.TabIndex = 5
        Me.DigitMultiTypeTextBox.TextboxType = CType(11, IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField)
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
        Me.AlpabetTextBox.TabIndex = 6
        Me.AlpabetTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Any
        '
        'NumberAndAlphabethRadioButton
        '
        Me.NumberAndAlphabethRadioButton.AutoSize = True
        Me.NumberAndAlphabethRadioButton.Location = New System.Drawing.Point(96, 33)
        Me.NumberAndAlphabethRadioButton.Name = "NumberAndAlphabethRadioButton"
        Me.NumberAndAlphabethRadioButton.Size = New System.Drawing.Size(130, 17)
        Me.NumberAndAlphabethRadioButton.TabIndex = 2
        Me.NumberAndAlphabethRadioButton.Text = "Number And Alphabet"
        Me.NumberAndAlphabethRadioButton.UseVisualStyleBackColor = True
        '
        'NumberRadioButton
        '
        Me.NumberRadioButton.AutoSize = True
        Me.NumberRadioButton.Checked = True
        Me.NumberRadioButton.Location = New System.Drawing.Point(96, 8)
        Me.NumberRadioButton.Name = "NumberRadioButton"
        Me.NumberRadioButton.Size = New System.Drawing.Size(62, 17)
        Me.NumberRadioButton.TabIndex = 0
        Me.NumberRadioButton.TabStop = True
        Me.NumberRadioButton.Text = "Number"
        Me.NumberRadioButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 98
        Me.Label2.Text = "Jenis ID"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(25, 13)
        Me.Label4.TabIndex = 97
        Me.Label4.Text = "Qty"
        '
        'VDataGridView2
        '
        Me.VDataGridView2.AllowUserToAddRows = False
        Me.VDataGridView2.AllowUserToDeleteRows = False
        Me.VDataGridView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VDataGridView2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.VDataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.VoucherIdColumn})
        Me.VDataGridView2.Location = New System.Drawing.Point(6, 158)
        Me.VDataGridView2.Name = "VDataGridView2"
        Me.VDataGridView2.ReadOnly = True
        Me.VDataGridView2.RowHeadersVisible = False
        Me.VDataGridView2.RowHeadersWidth = 45
        Me.VDataGridView2.Size = New System.Drawing.Size(792, 242)
        Me.VDataGridView2.StartFromZero = True
        Me.VDataGridView2.TabIndex = 15
        '
        'VoucherIdColumn
        '
        Me.VoucherIdColumn.HeaderText = "No SN"
        Me.VoucherIdColumn.Name = "VoucherIdColumn"
        Me.VoucherIdColumn.ReadOnly = True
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
        Me.JumlahVoucherTextBox.Location = New System.Drawing.Point(96, 56)
        Me.JumlahVoucherTextBox.MaxLength = 100
        Me.JumlahVoucherTextBox.MessageBoxTitle = ""
        Me.JumlahVoucherTextBox.MustFill = True
        Me.JumlahVoucherTextBox.Name = "JumlahVoucherTextBox"
        Me.JumlahVoucherTextBox.Reformat = True
        Me.JumlahVoucherTextBox.ShowErrorProvider = False
        Me.JumlahVoucherTextBox.Size = New System.Drawing.Size(208, 21)
        Me.JumlahVoucherTextBox.TabIndex = 3
        Me.JumlahVoucherTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Integer
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(630, 406)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 16
        Me.SaveButton.Text = "OK"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'FastSerialNumberForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(798, 441)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FastSerialNumberForm"
        Me.Text = "Buat SN"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.VDataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents JumlahVoucherTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents VDataGridView2 As IxroRel.Control.VDataGridView
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumberRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents NumberAndAlphabethRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents AlpabetTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents DigitMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents AlphabetRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents AscendingRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents RandomRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BothRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents LowerCaseRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents UpperCaseRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents StartNumberMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents VoucherIdColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents ContinueRadioButton As System.Windows.Forms.RadioButton
End Class
