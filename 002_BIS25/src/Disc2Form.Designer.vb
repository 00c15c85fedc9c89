<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Disc2Form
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
        Me.DPVDataGridView = New IxroRel.Control.VDataGridView()
        Me.CheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.AccountNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AccountNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AmountColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.AccountNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.HPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CheckAllCheckBox = New System.Windows.Forms.CheckBox()
        Me.DeleteButton = New System.Windows.Forms.Button()
        CType(Me.DPVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DPVDataGridView
        '
        Me.DPVDataGridView.AllowUserToAddRows = False
        Me.DPVDataGridView.AllowUserToDeleteRows = False
        Me.DPVDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DPVDataGridView.BackgroundColor = System.Drawing.Color.White
        Me.DPVDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DPVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CheckBoxColumn, Me.AccountNoColumn, Me.AccountNameColumn, Me.AmountColumn})
        Me.DPVDataGridView.Location = New System.Drawing.Point(0, 120)
        Me.DPVDataGridView.Name = "DPVDataGridView"
        Me.DPVDataGridView.RowHeadersVisible = False
        Me.DPVDataGridView.RowHeadersWidth = 45
        Me.DPVDataGridView.Size = New System.Drawing.Size(605, 151)
        Me.DPVDataGridView.StartFromZero = True
        Me.DPVDataGridView.TabIndex = 6
        '
        'CheckBoxColumn
        '
        Me.CheckBoxColumn.HeaderText = ""
        Me.CheckBoxColumn.Name = "CheckBoxColumn"
        '
        'AccountNoColumn
        '
        Me.AccountNoColumn.HeaderText = "Account No"
        Me.AccountNoColumn.Name = "AccountNoColumn"
        Me.AccountNoColumn.ReadOnly = True
        Me.AccountNoColumn.Visible = False
        '
        'AccountNameColumn
        '
        Me.AccountNameColumn.HeaderText = "Akun"
        Me.AccountNameColumn.Name = "AccountNameColumn"
        Me.AccountNameColumn.ReadOnly = True
        '
        'AmountColumn
        '
        Me.AmountColumn.HeaderText = "Jumlah"
        Me.AmountColumn.Name = "AmountColumn"
        Me.AmountColumn.ReadOnly = True
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(436, 305)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 7
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(517, 305)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 8
        Me.CloseButton.Text = "Batal"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(11, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 13)
        Me.Label8.TabIndex = 131
        Me.Label8.Text = "Akun Disc"
        '
        'AccountNoMultiColumnComboBox
        '
        Me.AccountNoMultiColumnComboBox.AcceptButton = Nothing
        Me.AccountNoMultiColumnComboBox.AllowNotChoose = False
        Me.AccountNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.AccountNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.AccountNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.AccountNoMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AccountNoMultiColumnComboBox.CancelButton = Nothing
        Me.AccountNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AccountNoMultiColumnComboBox.CueText = Nothing
        Me.AccountNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.AccountNoMultiColumnComboBox.FormattingEnabled = True
        Me.AccountNoMultiColumnComboBox.IntegralHeight = False
        Me.AccountNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.AccountNoMultiColumnComboBox.Location = New System.Drawing.Point(92, 13)
        Me.AccountNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.AccountNoMultiColumnComboBox.Name = "AccountNoMultiColumnComboBox"
        Me.AccountNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.AccountNoMultiColumnComboBox.Size = New System.Drawing.Size(185, 22)
        Me.AccountNoMultiColumnComboBox.TabIndex = 0
        '
        'HPMultiTypeTextBox
        '
        Me.HPMultiTypeTextBox.AcceptButton = Me.AddButton
        Me.HPMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HPMultiTypeTextBox.CancelButton = Nothing
        Me.HPMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.HPMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.HPMultiTypeTextBox.CueText = ""
        Me.HPMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HPMultiTypeTextBox.DefaultValue = ""
        Me.HPMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HPMultiTypeTextBox.FormatOnLostFocus = True
        Me.HPMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.HPMultiTypeTextBox.Location = New System.Drawing.Point(92, 41)
        Me.HPMultiTypeTextBox.MessageBoxTitle = ""
        Me.HPMultiTypeTextBox.MustFill = True
        Me.HPMultiTypeTextBox.Name = "HPMultiTypeTextBox"
        Me.HPMultiTypeTextBox.Reformat = True
        Me.HPMultiTypeTextBox.Size = New System.Drawing.Size(185, 21)
        Me.HPMultiTypeTextBox.TabIndex = 1
        Me.HPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Currency
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(202, 68)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(75, 23)
        Me.AddButton.TabIndex = 3
        Me.AddButton.Text = "Tambah"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(12, 44)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 13)
        Me.Label10.TabIndex = 134
        Me.Label10.Text = "Jumlah"
        '
        'CheckAllCheckBox
        '
        Me.CheckAllCheckBox.AutoSize = True
        Me.CheckAllCheckBox.Location = New System.Drawing.Point(15, 97)
        Me.CheckAllCheckBox.Name = "CheckAllCheckBox"
        Me.CheckAllCheckBox.Size = New System.Drawing.Size(79, 17)
        Me.CheckAllCheckBox.TabIndex = 4
        Me.CheckAllCheckBox.Text = "Pilih Semua"
        Me.CheckAllCheckBox.UseVisualStyleBackColor = True
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(100, 93)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(75, 23)
        Me.DeleteButton.TabIndex = 5
        Me.DeleteButton.Text = "Hapus"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'Disc2Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(604, 340)
        Me.Controls.Add(Me.AddButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.CheckAllCheckBox)
        Me.Controls.Add(Me.HPMultiTypeTextBox)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.AccountNoMultiColumnComboBox)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.DPVDataGridView)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Disc2Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Discount Lainnya"
        CType(Me.DPVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DPVDataGridView As IxroRel.Control.VDataGridView
    Friend WithEvents CheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents AccountNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AccountNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AmountColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents AccountNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents HPMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CheckAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents AddButton As System.Windows.Forms.Button
End Class
