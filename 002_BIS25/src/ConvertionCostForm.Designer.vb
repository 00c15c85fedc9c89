<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ConvertionCostForm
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
    Me.CloseButton = New System.Windows.Forms.Button()
    Me.SaveButton = New System.Windows.Forms.Button()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.ConvertionCostIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
    Me.NextButton = New System.Windows.Forms.Button()
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.CostValueMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
    Me.ExpenseAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
    Me.IsSuspendedCheckBox = New System.Windows.Forms.CheckBox()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.ConvertionCostNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Panel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'CloseButton
    '
    Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.CloseButton.Location = New System.Drawing.Point(399, 164)
    Me.CloseButton.Name = "CloseButton"
    Me.CloseButton.Size = New System.Drawing.Size(75, 23)
    Me.CloseButton.TabIndex = 8
    Me.CloseButton.Text = "Tutup"
    Me.CloseButton.UseVisualStyleBackColor = True
    '
    'SaveButton
    '
    Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.SaveButton.Location = New System.Drawing.Point(318, 164)
    Me.SaveButton.Name = "SaveButton"
    Me.SaveButton.Size = New System.Drawing.Size(75, 23)
    Me.SaveButton.TabIndex = 7
    Me.SaveButton.Text = "Simpan"
    Me.SaveButton.UseVisualStyleBackColor = True
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.BackColor = System.Drawing.Color.Transparent
    Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.Location = New System.Drawing.Point(5, 20)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(99, 13)
    Me.Label2.TabIndex = 90
    Me.Label2.Text = "Convertion Cost ID"
    '
    'ConvertionCostIDMultiTypeTextBox
    '
    Me.ConvertionCostIDMultiTypeTextBox.AcceptButton = Me.NextButton
    Me.ConvertionCostIDMultiTypeTextBox.AllowTextEmpty = False
    Me.ConvertionCostIDMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.ConvertionCostIDMultiTypeTextBox.CancelButton = Me.CloseButton
    Me.ConvertionCostIDMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
    Me.ConvertionCostIDMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
    Me.ConvertionCostIDMultiTypeTextBox.CueText = ""
    Me.ConvertionCostIDMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.ConvertionCostIDMultiTypeTextBox.DefaultValue = ""
    Me.ConvertionCostIDMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.ConvertionCostIDMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
    Me.ConvertionCostIDMultiTypeTextBox.Location = New System.Drawing.Point(133, 17)
    Me.ConvertionCostIDMultiTypeTextBox.MaxLength = 100
    Me.ConvertionCostIDMultiTypeTextBox.MessageBoxTitle = ""
    Me.ConvertionCostIDMultiTypeTextBox.MustFill = True
    Me.ConvertionCostIDMultiTypeTextBox.Name = "ConvertionCostIDMultiTypeTextBox"
    Me.ConvertionCostIDMultiTypeTextBox.Reformat = True
    Me.ConvertionCostIDMultiTypeTextBox.ShowErrorProvider = False
    Me.ConvertionCostIDMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
    Me.ConvertionCostIDMultiTypeTextBox.TabIndex = 1
    Me.ConvertionCostIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.TextBox
    '
    'NextButton
    '
    Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.NextButton.Location = New System.Drawing.Point(237, 164)
    Me.NextButton.Name = "NextButton"
    Me.NextButton.Size = New System.Drawing.Size(75, 23)
    Me.NextButton.TabIndex = 6
    Me.NextButton.Text = "Lanjut"
    Me.NextButton.UseVisualStyleBackColor = True
    '
    'Panel1
    '
    Me.Panel1.Controls.Add(Me.CostValueMultiTypeTextBox)
    Me.Panel1.Controls.Add(Me.ExpenseAccountMultiColumnComboBox)
    Me.Panel1.Controls.Add(Me.NextButton)
    Me.Panel1.Controls.Add(Me.IsSuspendedCheckBox)
    Me.Panel1.Controls.Add(Me.Label4)
    Me.Panel1.Controls.Add(Me.Label3)
    Me.Panel1.Controls.Add(Me.ConvertionCostNameMultiTypeTextBox)
    Me.Panel1.Controls.Add(Me.Label1)
    Me.Panel1.Controls.Add(Me.ConvertionCostIDMultiTypeTextBox)
    Me.Panel1.Controls.Add(Me.Label2)
    Me.Panel1.Controls.Add(Me.SaveButton)
    Me.Panel1.Controls.Add(Me.CloseButton)
    Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Panel1.Location = New System.Drawing.Point(0, 0)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(477, 199)
    Me.Panel1.TabIndex = 91
    '
    'CostValueMultiTypeTextBox
    '
    Me.CostValueMultiTypeTextBox.AcceptButton = Nothing
    Me.CostValueMultiTypeTextBox.AllowTextEmpty = False
    Me.CostValueMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.CostValueMultiTypeTextBox.CancelButton = Nothing
    Me.CostValueMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
    Me.CostValueMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
    Me.CostValueMultiTypeTextBox.CueText = ""
    Me.CostValueMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.CostValueMultiTypeTextBox.DefaultValue = ""
    Me.CostValueMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.CostValueMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
    Me.CostValueMultiTypeTextBox.Location = New System.Drawing.Point(133, 69)
    Me.CostValueMultiTypeTextBox.MaxLength = 100
    Me.CostValueMultiTypeTextBox.MessageBoxTitle = ""
    Me.CostValueMultiTypeTextBox.MustFill = True
    Me.CostValueMultiTypeTextBox.Name = "CostValueMultiTypeTextBox"
    Me.CostValueMultiTypeTextBox.Reformat = True
    Me.CostValueMultiTypeTextBox.ShowErrorProvider = False
    Me.CostValueMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
    Me.CostValueMultiTypeTextBox.TabIndex = 4
    Me.CostValueMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NullNumber
    '
    'ExpenseAccountMultiColumnComboBox
    '
    Me.ExpenseAccountMultiColumnComboBox.AcceptButton = Nothing
    Me.ExpenseAccountMultiColumnComboBox.AllowNotChoose = False
    Me.ExpenseAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
    Me.ExpenseAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
    Me.ExpenseAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
    Me.ExpenseAccountMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.ExpenseAccountMultiColumnComboBox.CancelButton = Me.CloseButton
    Me.ExpenseAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
    Me.ExpenseAccountMultiColumnComboBox.CueText = Nothing
    Me.ExpenseAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
    Me.ExpenseAccountMultiColumnComboBox.FormattingEnabled = True
    Me.ExpenseAccountMultiColumnComboBox.IntegralHeight = False
    Me.ExpenseAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
    Me.ExpenseAccountMultiColumnComboBox.Location = New System.Drawing.Point(134, 95)
    Me.ExpenseAccountMultiColumnComboBox.MessageBoxTitle = ""
    Me.ExpenseAccountMultiColumnComboBox.Name = "ExpenseAccountMultiColumnComboBox"
    Me.ExpenseAccountMultiColumnComboBox.ShowErrorProvider = False
    Me.ExpenseAccountMultiColumnComboBox.ShowVerticalGridline = True
    Me.ExpenseAccountMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
    Me.ExpenseAccountMultiColumnComboBox.TabIndex = 5
    '
    'IsSuspendedCheckBox
    '
    Me.IsSuspendedCheckBox.AutoSize = True
    Me.IsSuspendedCheckBox.Location = New System.Drawing.Point(345, 19)
    Me.IsSuspendedCheckBox.Name = "IsSuspendedCheckBox"
    Me.IsSuspendedCheckBox.Size = New System.Drawing.Size(51, 17)
    Me.IsSuspendedCheckBox.TabIndex = 2
    Me.IsSuspendedCheckBox.Text = "Blokir"
    Me.IsSuspendedCheckBox.UseVisualStyleBackColor = True
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.BackColor = System.Drawing.Color.Transparent
    Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label4.Location = New System.Drawing.Point(5, 98)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(90, 13)
    Me.Label4.TabIndex = 90
    Me.Label4.Text = "Expense Account"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.BackColor = System.Drawing.Color.Transparent
    Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label3.Location = New System.Drawing.Point(5, 72)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(94, 13)
    Me.Label3.TabIndex = 90
    Me.Label3.Text = "Default Cost/Hour"
    '
    'ConvertionCostNameMultiTypeTextBox
    '
    Me.ConvertionCostNameMultiTypeTextBox.AcceptButton = Nothing
    Me.ConvertionCostNameMultiTypeTextBox.AllowTextEmpty = False
    Me.ConvertionCostNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.ConvertionCostNameMultiTypeTextBox.CancelButton = Nothing
    Me.ConvertionCostNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
    Me.ConvertionCostNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
    Me.ConvertionCostNameMultiTypeTextBox.CueText = ""
    Me.ConvertionCostNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.ConvertionCostNameMultiTypeTextBox.DefaultValue = ""
    Me.ConvertionCostNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.ConvertionCostNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
    Me.ConvertionCostNameMultiTypeTextBox.Location = New System.Drawing.Point(133, 43)
    Me.ConvertionCostNameMultiTypeTextBox.MaxLength = 100
    Me.ConvertionCostNameMultiTypeTextBox.MessageBoxTitle = ""
    Me.ConvertionCostNameMultiTypeTextBox.MustFill = True
    Me.ConvertionCostNameMultiTypeTextBox.Name = "ConvertionCostNameMultiTypeTextBox"
    Me.ConvertionCostNameMultiTypeTextBox.Reformat = True
    Me.ConvertionCostNameMultiTypeTextBox.ShowErrorProvider = False
    Me.ConvertionCostNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
    Me.ConvertionCostNameMultiTypeTextBox.TabIndex = 3
    Me.ConvertionCostNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.TextBox
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.BackColor = System.Drawing.Color.Transparent
    Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.Location = New System.Drawing.Point(5, 46)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(115, 13)
    Me.Label1.TabIndex = 90
    Me.Label1.Text = "Convertion Cost Name"
    '
    'ConvertionCostForm
    '
    Me.AcceptButton = Me.NextButton
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(477, 199)
    Me.Controls.Add(Me.Panel1)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "ConvertionCostForm"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Convertion Cost"
    Me.Panel1.ResumeLayout(False)
    Me.Panel1.PerformLayout()
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents CloseButton As System.Windows.Forms.Button
  Friend WithEvents SaveButton As System.Windows.Forms.Button
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents ConvertionCostIDMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents NextButton As System.Windows.Forms.Button
  Friend WithEvents IsSuspendedCheckBox As System.Windows.Forms.CheckBox
  Friend WithEvents ConvertionCostNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents CostValueMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
  Friend WithEvents ExpenseAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
End Class
