<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AccountForm
  Inherits DevExpress.XtraEditors.XtraForm

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()>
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
  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
    Me.SaveButton = New System.Windows.Forms.Button()
    Me.CloseButton = New System.Windows.Forms.Button()
    Me.IsSuspendCheckBox = New System.Windows.Forms.CheckBox()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.BalanceMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.SubAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.AccountNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
    Me.AccountNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
    Me.AccountTypeIDMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
    Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.IsProductionCheckBox = New System.Windows.Forms.CheckBox()
    Me.NextButton = New System.Windows.Forms.Button()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.Panel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'SaveButton
    '
    Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.SaveButton.Location = New System.Drawing.Point(497, 269)
    Me.SaveButton.Name = "SaveButton"
    Me.SaveButton.Size = New System.Drawing.Size(75, 23)
    Me.SaveButton.TabIndex = 9
    Me.SaveButton.Text = "Simpan"
    Me.SaveButton.UseVisualStyleBackColor = True
    '
    'CloseButton
    '
    Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.CloseButton.Location = New System.Drawing.Point(578, 269)
    Me.CloseButton.Name = "CloseButton"
    Me.CloseButton.Size = New System.Drawing.Size(75, 23)
    Me.CloseButton.TabIndex = 10
    Me.CloseButton.Text = "Tutup"
    Me.CloseButton.UseVisualStyleBackColor = True
    '
    'IsSuspendCheckBox
    '
    Me.IsSuspendCheckBox.AutoSize = True
    Me.IsSuspendCheckBox.Location = New System.Drawing.Point(354, 7)
    Me.IsSuspendCheckBox.Name = "IsSuspendCheckBox"
    Me.IsSuspendCheckBox.Size = New System.Drawing.Size(51, 17)
    Me.IsSuspendCheckBox.TabIndex = 1
    Me.IsSuspendCheckBox.Text = "Blokir"
    Me.IsSuspendCheckBox.UseVisualStyleBackColor = True
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.BackColor = System.Drawing.Color.Transparent
    Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.Location = New System.Drawing.Point(12, 62)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(61, 13)
    Me.Label2.TabIndex = 56
    Me.Label2.Text = "Nama Akun"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.BackColor = System.Drawing.Color.Transparent
    Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.Location = New System.Drawing.Point(12, 33)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(47, 13)
    Me.Label1.TabIndex = 55
    Me.Label1.Text = "No Akun"
    '
    'Label7
    '
    Me.Label7.AutoSize = True
    Me.Label7.BackColor = System.Drawing.Color.Transparent
    Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label7.Location = New System.Drawing.Point(12, 9)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(54, 13)
    Me.Label7.TabIndex = 70
    Me.Label7.Text = "Tipe Akun"
    '
    'BalanceMultiTypeTextBox
    '
    Me.BalanceMultiTypeTextBox.AcceptButton = Me.SaveButton
    Me.BalanceMultiTypeTextBox.AllowTextEmpty = False
    Me.BalanceMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
    Me.BalanceMultiTypeTextBox.CancelButton = Me.CloseButton
    Me.BalanceMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
    Me.BalanceMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
    Me.BalanceMultiTypeTextBox.CueText = ""
    Me.BalanceMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.BalanceMultiTypeTextBox.DefaultValue = ""
    Me.BalanceMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.BalanceMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
    Me.BalanceMultiTypeTextBox.Location = New System.Drawing.Point(144, 118)
    Me.BalanceMultiTypeTextBox.MessageBoxTitle = ""
    Me.BalanceMultiTypeTextBox.MustFill = False
    Me.BalanceMultiTypeTextBox.Name = "BalanceMultiTypeTextBox"
    Me.BalanceMultiTypeTextBox.ReadOnly = True
    Me.BalanceMultiTypeTextBox.Reformat = True
    Me.BalanceMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
    Me.BalanceMultiTypeTextBox.TabIndex = 6
    Me.BalanceMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.BalanceMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numberonly
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.BackColor = System.Drawing.Color.Transparent
    Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label5.Location = New System.Drawing.Point(13, 122)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(33, 13)
    Me.Label5.TabIndex = 101
    Me.Label5.Text = "Saldo"
    '
    'SubAccountMultiColumnComboBox
    '
    Me.SubAccountMultiColumnComboBox.AcceptButton = Nothing
    Me.SubAccountMultiColumnComboBox.AllowNotChoose = False
    Me.SubAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
    Me.SubAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
    Me.SubAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
    Me.SubAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
    Me.SubAccountMultiColumnComboBox.CancelButton = Me.CloseButton
    Me.SubAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
    Me.SubAccountMultiColumnComboBox.CueText = Nothing
    Me.SubAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
    Me.SubAccountMultiColumnComboBox.FormattingEnabled = True
    Me.SubAccountMultiColumnComboBox.IntegralHeight = False
    Me.SubAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
    Me.SubAccountMultiColumnComboBox.Location = New System.Drawing.Point(144, 88)
    Me.SubAccountMultiColumnComboBox.MessageBoxTitle = ""
    Me.SubAccountMultiColumnComboBox.Name = "SubAccountMultiColumnComboBox"
    Me.SubAccountMultiColumnComboBox.ShowErrorProvider = False
    Me.SubAccountMultiColumnComboBox.ShowVerticalGridline = True
    Me.SubAccountMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
    Me.SubAccountMultiColumnComboBox.TabIndex = 5
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.BackColor = System.Drawing.Color.Transparent
    Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label4.Location = New System.Drawing.Point(13, 92)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(74, 13)
    Me.Label4.TabIndex = 99
    Me.Label4.Text = "Sub Akun Dari"
    '
    'AccountNoMultiTypeTextBox
    '
    Me.AccountNoMultiTypeTextBox.AcceptButton = Me.SaveButton
    Me.AccountNoMultiTypeTextBox.AllowTextEmpty = False
    Me.AccountNoMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.AccountNoMultiTypeTextBox.CancelButton = Me.CloseButton
    Me.AccountNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
    Me.AccountNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
    Me.AccountNoMultiTypeTextBox.CueText = ""
    Me.AccountNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.AccountNoMultiTypeTextBox.DefaultValue = ""
    Me.AccountNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.AccountNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
    Me.AccountNoMultiTypeTextBox.Location = New System.Drawing.Point(143, 29)
    Me.AccountNoMultiTypeTextBox.MaxLength = 100
    Me.AccountNoMultiTypeTextBox.MessageBoxTitle = ""
    Me.AccountNoMultiTypeTextBox.MustFill = True
    Me.AccountNoMultiTypeTextBox.Name = "AccountNoMultiTypeTextBox"
    Me.AccountNoMultiTypeTextBox.Reformat = True
    Me.AccountNoMultiTypeTextBox.ShowErrorProvider = False
    Me.AccountNoMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
    Me.AccountNoMultiTypeTextBox.TabIndex = 2
    Me.AccountNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
    '
    'AccountNameMultiTypeTextBox
    '
    Me.AccountNameMultiTypeTextBox.AcceptButton = Nothing
    Me.AccountNameMultiTypeTextBox.AllowTextEmpty = False
    Me.AccountNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.AccountNameMultiTypeTextBox.CancelButton = Me.CloseButton
    Me.AccountNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
    Me.AccountNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
    Me.AccountNameMultiTypeTextBox.CueText = ""
    Me.AccountNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.AccountNameMultiTypeTextBox.DefaultValue = ""
    Me.AccountNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.AccountNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
    Me.AccountNameMultiTypeTextBox.Location = New System.Drawing.Point(143, 58)
    Me.AccountNameMultiTypeTextBox.MaxLength = 100
    Me.AccountNameMultiTypeTextBox.MessageBoxTitle = ""
    Me.AccountNameMultiTypeTextBox.MustFill = True
    Me.AccountNameMultiTypeTextBox.Name = "AccountNameMultiTypeTextBox"
    Me.AccountNameMultiTypeTextBox.Reformat = True
    Me.AccountNameMultiTypeTextBox.ShowErrorProvider = False
    Me.AccountNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
    Me.AccountNameMultiTypeTextBox.TabIndex = 4
    Me.AccountNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
    '
    'AccountTypeIDMultiColumnComboBox
    '
    Me.AccountTypeIDMultiColumnComboBox.AcceptButton = Nothing
    Me.AccountTypeIDMultiColumnComboBox.AllowNotChoose = False
    Me.AccountTypeIDMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
    Me.AccountTypeIDMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
    Me.AccountTypeIDMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
    Me.AccountTypeIDMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.AccountTypeIDMultiColumnComboBox.CancelButton = Me.CloseButton
    Me.AccountTypeIDMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
    Me.AccountTypeIDMultiColumnComboBox.CueText = Nothing
    Me.AccountTypeIDMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
    Me.AccountTypeIDMultiColumnComboBox.FormattingEnabled = True
    Me.AccountTypeIDMultiColumnComboBox.IntegralHeight = False
    Me.AccountTypeIDMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
    Me.AccountTypeIDMultiColumnComboBox.Location = New System.Drawing.Point(143, 2)
    Me.AccountTypeIDMultiColumnComboBox.MessageBoxTitle = ""
    Me.AccountTypeIDMultiColumnComboBox.Name = "AccountTypeIDMultiColumnComboBox"
    Me.AccountTypeIDMultiColumnComboBox.ShowErrorProvider = False
    Me.AccountTypeIDMultiColumnComboBox.ShowVerticalGridline = True
    Me.AccountTypeIDMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
    Me.AccountTypeIDMultiColumnComboBox.TabIndex = 0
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
    Me.DescriptionMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.DescriptionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
    Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(144, 145)
    Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
    Me.DescriptionMultiTypeTextBox.Multiline = True
    Me.DescriptionMultiTypeTextBox.MustFill = False
    Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
    Me.DescriptionMultiTypeTextBox.Reformat = True
    Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(304, 105)
    Me.DescriptionMultiTypeTextBox.TabIndex = 7
    Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
    '
    'Panel1
    '
    Me.Panel1.Controls.Add(Me.IsProductionCheckBox)
    Me.Panel1.Controls.Add(Me.DescriptionMultiTypeTextBox)
    Me.Panel1.Controls.Add(Me.BalanceMultiTypeTextBox)
    Me.Panel1.Controls.Add(Me.NextButton)
    Me.Panel1.Controls.Add(Me.Label3)
    Me.Panel1.Controls.Add(Me.Label5)
    Me.Panel1.Controls.Add(Me.SubAccountMultiColumnComboBox)
    Me.Panel1.Controls.Add(Me.CloseButton)
    Me.Panel1.Controls.Add(Me.Label4)
    Me.Panel1.Controls.Add(Me.SaveButton)
    Me.Panel1.Controls.Add(Me.Label1)
    Me.Panel1.Controls.Add(Me.Label7)
    Me.Panel1.Controls.Add(Me.Label2)
    Me.Panel1.Controls.Add(Me.IsSuspendCheckBox)
    Me.Panel1.Controls.Add(Me.AccountNoMultiTypeTextBox)
    Me.Panel1.Controls.Add(Me.AccountTypeIDMultiColumnComboBox)
    Me.Panel1.Controls.Add(Me.AccountNameMultiTypeTextBox)
    Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Panel1.Location = New System.Drawing.Point(0, 0)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(657, 307)
    Me.Panel1.TabIndex = 24
    '
    'IsProductionCheckBox
    '
    Me.IsProductionCheckBox.AutoSize = True
    Me.IsProductionCheckBox.Location = New System.Drawing.Point(355, 31)
    Me.IsProductionCheckBox.Name = "IsProductionCheckBox"
    Me.IsProductionCheckBox.Size = New System.Drawing.Size(93, 17)
    Me.IsProductionCheckBox.TabIndex = 3
    Me.IsProductionCheckBox.Text = "Akun Produksi"
    Me.IsProductionCheckBox.UseVisualStyleBackColor = True
    '
    'NextButton
    '
    Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.NextButton.Location = New System.Drawing.Point(416, 269)
    Me.NextButton.Name = "NextButton"
    Me.NextButton.Size = New System.Drawing.Size(75, 23)
    Me.NextButton.TabIndex = 8
    Me.NextButton.Text = "Lanjut"
    Me.NextButton.UseVisualStyleBackColor = True
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.BackColor = System.Drawing.Color.Transparent
    Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label3.Location = New System.Drawing.Point(12, 148)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(63, 13)
    Me.Label3.TabIndex = 101
    Me.Label3.Text = "Keterangan"
    '
    'AccountForm
    '
    Me.AcceptButton = Me.NextButton
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.CloseButton
    Me.ClientSize = New System.Drawing.Size(657, 307)
    Me.Controls.Add(Me.Panel1)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "AccountForm"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Akun"
    Me.Panel1.ResumeLayout(False)
    Me.Panel1.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents IsSuspendCheckBox As System.Windows.Forms.CheckBox
  Friend WithEvents AccountNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
  Friend WithEvents AccountNoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents AccountTypeIDMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
  Friend WithEvents CloseButton As System.Windows.Forms.Button
  Friend WithEvents SaveButton As System.Windows.Forms.Button
  Friend WithEvents SubAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents BalanceMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents NextButton As System.Windows.Forms.Button
  Friend WithEvents IsProductionCheckBox As System.Windows.Forms.CheckBox
  Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
