<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SalesTeamForm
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
        Me.NextButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FormulaEditorButton = New System.Windows.Forms.Button()
        Me.FormulaMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TeamNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(199, 102)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 4
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(361, 102)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 6
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(280, 102)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 5
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.FormulaEditorButton)
        Me.Panel1.Controls.Add(Me.FormulaMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.TeamNameMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(443, 137)
        Me.Panel1.TabIndex = 8
        '
        'FormulaEditorButton
        '
        Me.FormulaEditorButton.Location = New System.Drawing.Point(351, 40)
        Me.FormulaEditorButton.Name = "FormulaEditorButton"
        Me.FormulaEditorButton.Size = New System.Drawing.Size(75, 23)
        Me.FormulaEditorButton.TabIndex = 3
        Me.FormulaEditorButton.Text = "Buka Editor"
        Me.FormulaEditorButton.UseVisualStyleBackColor = True
        Me.FormulaEditorButton.Visible = False
        '
        'FormulaMultiTypeTextBox
        '
        Me.FormulaMultiTypeTextBox.AcceptButton = Nothing
        Me.FormulaMultiTypeTextBox.AllowTextEmpty = False
        Me.FormulaMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.FormulaMultiTypeTextBox.CancelButton = Nothing
        Me.FormulaMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FormulaMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.FormulaMultiTypeTextBox.CueText = ""
        Me.FormulaMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FormulaMultiTypeTextBox.DefaultValue = ""
        Me.FormulaMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FormulaMultiTypeTextBox.FormatOnLostFocus = True
        Me.FormulaMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.FormulaMultiTypeTextBox.Location = New System.Drawing.Point(138, 42)
        Me.FormulaMultiTypeTextBox.MessageBoxTitle = ""
        Me.FormulaMultiTypeTextBox.MustFill = False
        Me.FormulaMultiTypeTextBox.Name = "FormulaMultiTypeTextBox"
        Me.FormulaMultiTypeTextBox.ReadOnly = True
        Me.FormulaMultiTypeTextBox.Reformat = True
        Me.FormulaMultiTypeTextBox.ShowErrorProvider = False
        Me.FormulaMultiTypeTextBox.Size = New System.Drawing.Size(207, 21)
        Me.FormulaMultiTypeTextBox.TabIndex = 2
        Me.FormulaMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        Me.FormulaMultiTypeTextBox.Visible = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(11, 44)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(45, 13)
        Me.Label26.TabIndex = 164
        Me.Label26.Text = "Formula"
        Me.Label26.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "Nama Team"
        '
        'TeamNameMultiTypeTextBox
        '
        Me.TeamNameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.TeamNameMultiTypeTextBox.AllowTextEmpty = False
        Me.TeamNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TeamNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.TeamNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TeamNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TeamNameMultiTypeTextBox.CueText = ""
        Me.TeamNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TeamNameMultiTypeTextBox.DefaultValue = ""
        Me.TeamNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TeamNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TeamNameMultiTypeTextBox.Location = New System.Drawing.Point(138, 16)
        Me.TeamNameMultiTypeTextBox.MaxLength = 100
        Me.TeamNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.TeamNameMultiTypeTextBox.MustFill = True
        Me.TeamNameMultiTypeTextBox.Name = "TeamNameMultiTypeTextBox"
        Me.TeamNameMultiTypeTextBox.Reformat = True
        Me.TeamNameMultiTypeTextBox.ShowErrorProvider = False
        Me.TeamNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.TeamNameMultiTypeTextBox.TabIndex = 1
        Me.TeamNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'SalesTeamForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(443, 137)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "SalesTeamForm"
        Me.Text = "SalesTeamForm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TeamNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents FormulaEditorButton As System.Windows.Forms.Button
    Friend WithEvents FormulaMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
End Class
