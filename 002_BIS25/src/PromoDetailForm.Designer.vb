<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PromoDetailForm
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.FormulaTypeMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.DiscountFormulaButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DiscountFormulaMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(279, 171)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 5
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(198, 171)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 4
        Me.SaveButton.Text = "OK"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.FormulaTypeMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.DiscountFormulaButton)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.DiscountFormulaMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(362, 200)
        Me.Panel1.TabIndex = 91
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 115
        Me.Label2.Text = "Keterangan"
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
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(146, 60)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(204, 81)
        Me.DescriptionMultiTypeTextBox.TabIndex = 3
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'FormulaTypeMultiColumnComboBox
        '
        Me.FormulaTypeMultiColumnComboBox.AcceptButton = Nothing
        Me.FormulaTypeMultiColumnComboBox.AllowNotChoose = False
        Me.FormulaTypeMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.FormulaTypeMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.FormulaTypeMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.FormulaTypeMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FormulaTypeMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.FormulaTypeMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FormulaTypeMultiColumnComboBox.CueText = Nothing
        Me.FormulaTypeMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.FormulaTypeMultiColumnComboBox.FormattingEnabled = True
        Me.FormulaTypeMultiColumnComboBox.IntegralHeight = False
        Me.FormulaTypeMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.FormulaTypeMultiColumnComboBox.Location = New System.Drawing.Point(146, 7)
        Me.FormulaTypeMultiColumnComboBox.MessageBoxTitle = ""
        Me.FormulaTypeMultiColumnComboBox.Name = "FormulaTypeMultiColumnComboBox"
        Me.FormulaTypeMultiColumnComboBox.ShowVerticalGridline = True
        Me.FormulaTypeMultiColumnComboBox.Size = New System.Drawing.Size(204, 22)
        Me.FormulaTypeMultiColumnComboBox.TabIndex = 0
        '
        'DiscountFormulaButton
        '
        Me.DiscountFormulaButton.Location = New System.Drawing.Point(312, 31)
        Me.DiscountFormulaButton.Name = "DiscountFormulaButton"
        Me.DiscountFormulaButton.Size = New System.Drawing.Size(42, 23)
        Me.DiscountFormulaButton.TabIndex = 2
        Me.DiscountFormulaButton.Text = "..."
        Me.DiscountFormulaButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 109
        Me.Label1.Text = "Jenis Formula"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(19, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 13)
        Me.Label5.TabIndex = 113
        Me.Label5.Text = "Formula"
        '
        'DiscountFormulaMultiTypeTextBox
        '
        Me.DiscountFormulaMultiTypeTextBox.AcceptButton = Nothing
        Me.DiscountFormulaMultiTypeTextBox.AllowTextEmpty = False
        Me.DiscountFormulaMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DiscountFormulaMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.DiscountFormulaMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DiscountFormulaMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DiscountFormulaMultiTypeTextBox.CueText = ""
        Me.DiscountFormulaMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DiscountFormulaMultiTypeTextBox.DefaultValue = ""
        Me.DiscountFormulaMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DiscountFormulaMultiTypeTextBox.FormatOnLostFocus = True
        Me.DiscountFormulaMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DiscountFormulaMultiTypeTextBox.Location = New System.Drawing.Point(146, 33)
        Me.DiscountFormulaMultiTypeTextBox.MessageBoxTitle = ""
        Me.DiscountFormulaMultiTypeTextBox.MustFill = False
        Me.DiscountFormulaMultiTypeTextBox.Name = "DiscountFormulaMultiTypeTextBox"
        Me.DiscountFormulaMultiTypeTextBox.ReadOnly = True
        Me.DiscountFormulaMultiTypeTextBox.Reformat = True
        Me.DiscountFormulaMultiTypeTextBox.ShowErrorProvider = False
        Me.DiscountFormulaMultiTypeTextBox.Size = New System.Drawing.Size(156, 21)
        Me.DiscountFormulaMultiTypeTextBox.TabIndex = 1
        Me.DiscountFormulaMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'PromoDetailForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(362, 200)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PromoDetailForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Formula"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DiscountFormulaMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents DiscountFormulaButton As System.Windows.Forms.Button
    Friend WithEvents FormulaTypeMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
End Class
