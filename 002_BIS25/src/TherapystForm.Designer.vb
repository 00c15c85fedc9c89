<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TherapystForm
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
        Me.TherapystStatusMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DiscountFormulaButton = New System.Windows.Forms.Button()
        Me.IsSuspendCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DiscountFormulaMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.CategoryNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TherapystStatusMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.DiscountFormulaButton)
        Me.Panel1.Controls.Add(Me.IsSuspendCheckBox)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.DiscountFormulaMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.CategoryNameMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(395, 174)
        Me.Panel1.TabIndex = 97
        '
        'TherapystStatusMultiColumnComboBox
        '
        Me.TherapystStatusMultiColumnComboBox.AcceptButton = Nothing
        Me.TherapystStatusMultiColumnComboBox.AllowNotChoose = False
        Me.TherapystStatusMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.TherapystStatusMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TherapystStatusMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TherapystStatusMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TherapystStatusMultiColumnComboBox.CancelButton = Nothing
        Me.TherapystStatusMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TherapystStatusMultiColumnComboBox.CueText = Nothing
        Me.TherapystStatusMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.TherapystStatusMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TherapystStatusMultiColumnComboBox.FormattingEnabled = True
        Me.TherapystStatusMultiColumnComboBox.IntegralHeight = False
        Me.TherapystStatusMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.TherapystStatusMultiColumnComboBox.Location = New System.Drawing.Point(109, 68)
        Me.TherapystStatusMultiColumnComboBox.MessageBoxTitle = ""
        Me.TherapystStatusMultiColumnComboBox.Name = "TherapystStatusMultiColumnComboBox"
        Me.TherapystStatusMultiColumnComboBox.ShowVerticalGridline = True
        Me.TherapystStatusMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.TherapystStatusMultiColumnComboBox.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 115
        Me.Label1.Text = "Status Therapist"
        '
        'DiscountFormulaButton
        '
        Me.DiscountFormulaButton.Location = New System.Drawing.Point(290, 41)
        Me.DiscountFormulaButton.Name = "DiscountFormulaButton"
        Me.DiscountFormulaButton.Size = New System.Drawing.Size(42, 23)
        Me.DiscountFormulaButton.TabIndex = 3
        Me.DiscountFormulaButton.Text = "..."
        Me.DiscountFormulaButton.UseVisualStyleBackColor = True
        '
        'IsSuspendCheckBox
        '
        Me.IsSuspendCheckBox.AutoSize = True
        Me.IsSuspendCheckBox.Location = New System.Drawing.Point(324, 20)
        Me.IsSuspendCheckBox.Name = "IsSuspendCheckBox"
        Me.IsSuspendCheckBox.Size = New System.Drawing.Size(51, 17)
        Me.IsSuspendCheckBox.TabIndex = 1
        Me.IsSuspendCheckBox.Text = "Blokir"
        Me.IsSuspendCheckBox.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 13)
        Me.Label5.TabIndex = 116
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
        Me.DiscountFormulaMultiTypeTextBox.Location = New System.Drawing.Point(109, 43)
        Me.DiscountFormulaMultiTypeTextBox.MessageBoxTitle = ""
        Me.DiscountFormulaMultiTypeTextBox.MustFill = False
        Me.DiscountFormulaMultiTypeTextBox.Name = "DiscountFormulaMultiTypeTextBox"
        Me.DiscountFormulaMultiTypeTextBox.ReadOnly = True
        Me.DiscountFormulaMultiTypeTextBox.Reformat = True
        Me.DiscountFormulaMultiTypeTextBox.ShowErrorProvider = False
        Me.DiscountFormulaMultiTypeTextBox.Size = New System.Drawing.Size(175, 21)
        Me.DiscountFormulaMultiTypeTextBox.TabIndex = 2
        Me.DiscountFormulaMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(291, 139)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 7
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(129, 139)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 5
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'CategoryNameMultiTypeTextBox
        '
        Me.CategoryNameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.CategoryNameMultiTypeTextBox.AllowTextEmpty = False
        Me.CategoryNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CategoryNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.CategoryNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CategoryNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.CategoryNameMultiTypeTextBox.CueText = ""
        Me.CategoryNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CategoryNameMultiTypeTextBox.DefaultValue = ""
        Me.CategoryNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CategoryNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CategoryNameMultiTypeTextBox.Location = New System.Drawing.Point(109, 18)
        Me.CategoryNameMultiTypeTextBox.MaxLength = 100
        Me.CategoryNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.CategoryNameMultiTypeTextBox.MustFill = True
        Me.CategoryNameMultiTypeTextBox.Name = "CategoryNameMultiTypeTextBox"
        Me.CategoryNameMultiTypeTextBox.Reformat = True
        Me.CategoryNameMultiTypeTextBox.ShowErrorProvider = False
        Me.CategoryNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.CategoryNameMultiTypeTextBox.TabIndex = 0
        Me.CategoryNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(210, 139)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 6
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "Nama Therapist"
        '
        'TherapystForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(395, 174)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TherapystForm"
        Me.Text = "TherapystForm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents CategoryNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents IsSuspendCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DiscountFormulaButton As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DiscountFormulaMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents TherapystStatusMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
