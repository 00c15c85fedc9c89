<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecurringForm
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
        Me.IsStopCheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.NoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DueDateColumn = New IxroRel.Control.VDataGridViewDateTimePickerColumn()
        Me.AmountColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.IsStopColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IsExecuteColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.CalculateButton = New System.Windows.Forms.Button()
        Me.AccumulateAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.DepreciationAccountNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.InventoryLabel = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LifeMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.AssetIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AssetNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(583, 357)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 13
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(502, 357)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 12
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.BrowseButton)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.IsStopCheckBox)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Controls.Add(Me.VDataGridView1)
        Me.Panel1.Controls.Add(Me.CalculateButton)
        Me.Panel1.Controls.Add(Me.AccumulateAccountMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.DepreciationAccountNoMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.InventoryLabel)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.LifeMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.AssetIDMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.AssetNameMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(684, 409)
        Me.Panel1.TabIndex = 91
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(358, 93)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(29, 23)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(358, 64)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseButton.TabIndex = 4
        Me.BrowseButton.Text = "..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(421, 357)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 11
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'IsStopCheckBox
        '
        Me.IsStopCheckBox.AutoSize = True
        Me.IsStopCheckBox.Location = New System.Drawing.Point(452, 10)
        Me.IsStopCheckBox.Name = "IsStopCheckBox"
        Me.IsStopCheckBox.Size = New System.Drawing.Size(48, 17)
        Me.IsStopCheckBox.TabIndex = 1
        Me.IsStopCheckBox.Text = "Stop"
        Me.IsStopCheckBox.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.GroupBox2.Location = New System.Drawing.Point(449, 32)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(223, 109)
        Me.GroupBox2.TabIndex = 7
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
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(217, 89)
        Me.DescriptionMultiTypeTextBox.TabIndex = 9
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AllCharAndNumber
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(19, 362)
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
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NoColumn, Me.DueDateColumn, Me.AmountColumn, Me.IsStopColumn, Me.IsExecuteColumn})
        Me.VDataGridView1.Location = New System.Drawing.Point(22, 148)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.ShowRowNumber = False
        Me.VDataGridView1.Size = New System.Drawing.Size(651, 192)
        Me.VDataGridView1.TabIndex = 10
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
        Me.AmountColumn.HeaderText = "Jumlah"
        Me.AmountColumn.Name = "AmountColumn"
        Me.AmountColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Decimal
        '
        'IsStopColumn
        '
        Me.IsStopColumn.HeaderText = "Stop"
        Me.IsStopColumn.Name = "IsStopColumn"
        '
        'IsExecuteColumn
        '
        Me.IsExecuteColumn.HeaderText = "Sudah Diproses"
        Me.IsExecuteColumn.Name = "IsExecuteColumn"
        Me.IsExecuteColumn.ReadOnly = True
        '
        'CalculateButton
        '
        Me.CalculateButton.Location = New System.Drawing.Point(211, 119)
        Me.CalculateButton.Name = "CalculateButton"
        Me.CalculateButton.Size = New System.Drawing.Size(75, 23)
        Me.CalculateButton.TabIndex = 8
        Me.CalculateButton.Text = "Buat"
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
        Me.AccumulateAccountMultiColumnComboBox.Location = New System.Drawing.Point(146, 92)
        Me.AccumulateAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.AccumulateAccountMultiColumnComboBox.Name = "AccumulateAccountMultiColumnComboBox"
        Me.AccumulateAccountMultiColumnComboBox.ShowErrorProvider = False
        Me.AccumulateAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.AccumulateAccountMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.AccumulateAccountMultiColumnComboBox.TabIndex = 5
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(19, 95)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(62, 13)
        Me.Label26.TabIndex = 166
        Me.Label26.Text = "Akun Kredit"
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
        Me.DepreciationAccountNoMultiColumnComboBox.Location = New System.Drawing.Point(146, 64)
        Me.DepreciationAccountNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.DepreciationAccountNoMultiColumnComboBox.Name = "DepreciationAccountNoMultiColumnComboBox"
        Me.DepreciationAccountNoMultiColumnComboBox.ShowErrorProvider = False
        Me.DepreciationAccountNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.DepreciationAccountNoMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.DepreciationAccountNoMultiColumnComboBox.TabIndex = 3
        '
        'InventoryLabel
        '
        Me.InventoryLabel.AutoSize = True
        Me.InventoryLabel.BackColor = System.Drawing.Color.Transparent
        Me.InventoryLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InventoryLabel.Location = New System.Drawing.Point(19, 67)
        Me.InventoryLabel.Name = "InventoryLabel"
        Me.InventoryLabel.Size = New System.Drawing.Size(59, 13)
        Me.InventoryLabel.TabIndex = 165
        Me.InventoryLabel.Text = "Akun Debit"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(19, 124)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 13)
        Me.Label9.TabIndex = 130
        Me.Label9.Text = "Banyaknya"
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
        Me.LifeMultiTypeTextBox.Location = New System.Drawing.Point(146, 121)
        Me.LifeMultiTypeTextBox.MessageBoxTitle = ""
        Me.LifeMultiTypeTextBox.MustFill = False
        Me.LifeMultiTypeTextBox.Name = "LifeMultiTypeTextBox"
        Me.LifeMultiTypeTextBox.Reformat = True
        Me.LifeMultiTypeTextBox.ShowErrorProvider = False
        Me.LifeMultiTypeTextBox.Size = New System.Drawing.Size(59, 21)
        Me.LifeMultiTypeTextBox.TabIndex = 7
        Me.LifeMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LifeMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Decimal
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 109
        Me.Label1.Text = "No Recurring"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 110
        Me.Label2.Text = "Jenis Recurring"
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
        Me.AssetIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AllCharAndNumber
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
        Me.AssetNameMultiTypeTextBox.Location = New System.Drawing.Point(146, 33)
        Me.AssetNameMultiTypeTextBox.MaxLength = 100
        Me.AssetNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.AssetNameMultiTypeTextBox.MustFill = True
        Me.AssetNameMultiTypeTextBox.Name = "AssetNameMultiTypeTextBox"
        Me.AssetNameMultiTypeTextBox.Reformat = True
        Me.AssetNameMultiTypeTextBox.ShowErrorProvider = False
        Me.AssetNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.AssetNameMultiTypeTextBox.TabIndex = 2
        Me.AssetNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AllCharAndNumber
        '
        'RecurringForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 409)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RecurringForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Recurring"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LifeMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents AssetIDMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents AssetNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents AccumulateAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents DepreciationAccountNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents InventoryLabel As System.Windows.Forms.Label
    Friend WithEvents CalculateButton As System.Windows.Forms.Button
    Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents IsStopCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents NoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DueDateColumn As IxroRel.Control.VDataGridViewDateTimePickerColumn
    Friend WithEvents AmountColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents IsStopColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IsExecuteColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
End Class
