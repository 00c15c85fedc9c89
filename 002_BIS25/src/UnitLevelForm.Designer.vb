<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UnitLevelForm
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Unit2MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.UnitValue2MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Unit3MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.UnitValue3MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.UnitValue4MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Unit4MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.UnitValue5MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Unit5MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Unit1Label = New System.Windows.Forms.Label()
        Me.Unit2Label = New System.Windows.Forms.Label()
        Me.Unit3Label = New System.Windows.Forms.Label()
        Me.Unit4Label = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Unit 2 :"
        '
        'SaveButton
        '
        Me.SaveButton.Location = New System.Drawing.Point(148, 128)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 8
        Me.SaveButton.Text = "OK"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(108, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 13)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "="
        '
        'Unit2MultiTypeTextBox
        '
        Me.Unit2MultiTypeTextBox.AcceptButton = Me.SaveButton
        Me.Unit2MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.Unit2MultiTypeTextBox.CancelButton = Nothing
        Me.Unit2MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.Unit2MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.Unit2MultiTypeTextBox.CueText = ""
        Me.Unit2MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Unit2MultiTypeTextBox.DefaultValue = ""
        Me.Unit2MultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Unit2MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.Unit2MultiTypeTextBox.Location = New System.Drawing.Point(67, 12)
        Me.Unit2MultiTypeTextBox.MaxLength = 3
        Me.Unit2MultiTypeTextBox.MessageBoxTitle = ""
        Me.Unit2MultiTypeTextBox.MustFill = False
        Me.Unit2MultiTypeTextBox.Name = "Unit2MultiTypeTextBox"
        Me.Unit2MultiTypeTextBox.Reformat = True
        Me.Unit2MultiTypeTextBox.Size = New System.Drawing.Size(35, 21)
        Me.Unit2MultiTypeTextBox.TabIndex = 0
        Me.Unit2MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AlphabetNumericBlank
        '
        'UnitValue2MultiTypeTextBox
        '
        Me.UnitValue2MultiTypeTextBox.AcceptButton = Me.SaveButton
        Me.UnitValue2MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.UnitValue2MultiTypeTextBox.CancelButton = Nothing
        Me.UnitValue2MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.UnitValue2MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.UnitValue2MultiTypeTextBox.CueText = ""
        Me.UnitValue2MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UnitValue2MultiTypeTextBox.DefaultValue = ""
        Me.UnitValue2MultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.UnitValue2MultiTypeTextBox.FormatOnLostFocus = True
        Me.UnitValue2MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.UnitValue2MultiTypeTextBox.Location = New System.Drawing.Point(127, 12)
        Me.UnitValue2MultiTypeTextBox.MessageBoxTitle = ""
        Me.UnitValue2MultiTypeTextBox.MustFill = False
        Me.UnitValue2MultiTypeTextBox.Name = "UnitValue2MultiTypeTextBox"
        Me.UnitValue2MultiTypeTextBox.Reformat = True
        Me.UnitValue2MultiTypeTextBox.Size = New System.Drawing.Size(96, 21)
        Me.UnitValue2MultiTypeTextBox.TabIndex = 1
        Me.UnitValue2MultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.UnitValue2MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumberCurrencyBlankOnNull
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 41)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "Unit 3 :"
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(224, 128)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 9
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Unit3MultiTypeTextBox
        '
        Me.Unit3MultiTypeTextBox.AcceptButton = Me.SaveButton
        Me.Unit3MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.Unit3MultiTypeTextBox.CancelButton = Nothing
        Me.Unit3MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.Unit3MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.Unit3MultiTypeTextBox.CueText = ""
        Me.Unit3MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Unit3MultiTypeTextBox.DefaultValue = ""
        Me.Unit3MultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Unit3MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.Unit3MultiTypeTextBox.Location = New System.Drawing.Point(67, 38)
        Me.Unit3MultiTypeTextBox.MaxLength = 3
        Me.Unit3MultiTypeTextBox.MessageBoxTitle = ""
        Me.Unit3MultiTypeTextBox.MustFill = False
        Me.Unit3MultiTypeTextBox.Name = "Unit3MultiTypeTextBox"
        Me.Unit3MultiTypeTextBox.Reformat = True
        Me.Unit3MultiTypeTextBox.Size = New System.Drawing.Size(35, 21)
        Me.Unit3MultiTypeTextBox.TabIndex = 2
        Me.Unit3MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AlphabetNumericBlank
        '
        'UnitValue3MultiTypeTextBox
        '
        Me.UnitValue3MultiTypeTextBox.AcceptButton = Me.SaveButton
        Me.UnitValue3MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.UnitValue3MultiTypeTextBox.CancelButton = Nothing
        Me.UnitValue3MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.UnitValue3MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.UnitValue3MultiTypeTextBox.CueText = ""
        Me.UnitValue3MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UnitValue3MultiTypeTextBox.DefaultValue = ""
        Me.UnitValue3MultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.UnitValue3MultiTypeTextBox.FormatOnLostFocus = True
        Me.UnitValue3MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.UnitValue3MultiTypeTextBox.Location = New System.Drawing.Point(127, 38)
        Me.UnitValue3MultiTypeTextBox.MessageBoxTitle = ""
        Me.UnitValue3MultiTypeTextBox.MustFill = False
        Me.UnitValue3MultiTypeTextBox.Name = "UnitValue3MultiTypeTextBox"
        Me.UnitValue3MultiTypeTextBox.Reformat = True
        Me.UnitValue3MultiTypeTextBox.Size = New System.Drawing.Size(96, 21)
        Me.UnitValue3MultiTypeTextBox.TabIndex = 3
        Me.UnitValue3MultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.UnitValue3MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumberCurrencyBlankOnNull
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(108, 41)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(14, 13)
        Me.Label21.TabIndex = 63
        Me.Label21.Text = "="
        '
        'UnitValue4MultiTypeTextBox
        '
        Me.UnitValue4MultiTypeTextBox.AcceptButton = Me.SaveButton
        Me.UnitValue4MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.UnitValue4MultiTypeTextBox.CancelButton = Nothing
        Me.UnitValue4MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.UnitValue4MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.UnitValue4MultiTypeTextBox.CueText = ""
        Me.UnitValue4MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UnitValue4MultiTypeTextBox.DefaultValue = ""
        Me.UnitValue4MultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.UnitValue4MultiTypeTextBox.FormatOnLostFocus = True
        Me.UnitValue4MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.UnitValue4MultiTypeTextBox.Location = New System.Drawing.Point(127, 64)
        Me.UnitValue4MultiTypeTextBox.MessageBoxTitle = ""
        Me.UnitValue4MultiTypeTextBox.MustFill = False
        Me.UnitValue4MultiTypeTextBox.Name = "UnitValue4MultiTypeTextBox"
        Me.UnitValue4MultiTypeTextBox.Reformat = True
        Me.UnitValue4MultiTypeTextBox.Size = New System.Drawing.Size(96, 21)
        Me.UnitValue4MultiTypeTextBox.TabIndex = 5
        Me.UnitValue4MultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.UnitValue4MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumberCurrencyBlankOnNull
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(108, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 13)
        Me.Label3.TabIndex = 67
        Me.Label3.Text = "="
        '
        'Unit4MultiTypeTextBox
        '
        Me.Unit4MultiTypeTextBox.AcceptButton = Me.SaveButton
        Me.Unit4MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.Unit4MultiTypeTextBox.CancelButton = Nothing
        Me.Unit4MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.Unit4MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.Unit4MultiTypeTextBox.CueText = ""
        Me.Unit4MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Unit4MultiTypeTextBox.DefaultValue = ""
        Me.Unit4MultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Unit4MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.Unit4MultiTypeTextBox.Location = New System.Drawing.Point(67, 64)
        Me.Unit4MultiTypeTextBox.MaxLength = 3
        Me.Unit4MultiTypeTextBox.MessageBoxTitle = ""
        Me.Unit4MultiTypeTextBox.MustFill = False
        Me.Unit4MultiTypeTextBox.Name = "Unit4MultiTypeTextBox"
        Me.Unit4MultiTypeTextBox.Reformat = True
        Me.Unit4MultiTypeTextBox.Size = New System.Drawing.Size(35, 21)
        Me.Unit4MultiTypeTextBox.TabIndex = 4
        Me.Unit4MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AlphabetNumericBlank
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 67)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 64
        Me.Label5.Text = "Unit 4 :"
        '
        'UnitValue5MultiTypeTextBox
        '
        Me.UnitValue5MultiTypeTextBox.AcceptButton = Me.SaveButton
        Me.UnitValue5MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.UnitValue5MultiTypeTextBox.CancelButton = Nothing
        Me.UnitValue5MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.UnitValue5MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.UnitValue5MultiTypeTextBox.CueText = ""
        Me.UnitValue5MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UnitValue5MultiTypeTextBox.DefaultValue = ""
        Me.UnitValue5MultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.UnitValue5MultiTypeTextBox.FormatOnLostFocus = True
        Me.UnitValue5MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.UnitValue5MultiTypeTextBox.Location = New System.Drawing.Point(127, 90)
        Me.UnitValue5MultiTypeTextBox.MessageBoxTitle = ""
        Me.UnitValue5MultiTypeTextBox.MustFill = False
        Me.UnitValue5MultiTypeTextBox.Name = "UnitValue5MultiTypeTextBox"
        Me.UnitValue5MultiTypeTextBox.Reformat = True
        Me.UnitValue5MultiTypeTextBox.Size = New System.Drawing.Size(96, 21)
        Me.UnitValue5MultiTypeTextBox.TabIndex = 7
        Me.UnitValue5MultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.UnitValue5MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NumberCurrencyBlankOnNull
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(108, 93)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(14, 13)
        Me.Label6.TabIndex = 71
        Me.Label6.Text = "="
        '
        'Unit5MultiTypeTextBox
        '
        Me.Unit5MultiTypeTextBox.AcceptButton = Me.SaveButton
        Me.Unit5MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.Unit5MultiTypeTextBox.CancelButton = Nothing
        Me.Unit5MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.Unit5MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.Unit5MultiTypeTextBox.CueText = ""
        Me.Unit5MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Unit5MultiTypeTextBox.DefaultValue = ""
        Me.Unit5MultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Unit5MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.Unit5MultiTypeTextBox.Location = New System.Drawing.Point(67, 90)
        Me.Unit5MultiTypeTextBox.MaxLength = 3
        Me.Unit5MultiTypeTextBox.MessageBoxTitle = ""
        Me.Unit5MultiTypeTextBox.MustFill = False
        Me.Unit5MultiTypeTextBox.Name = "Unit5MultiTypeTextBox"
        Me.Unit5MultiTypeTextBox.Reformat = True
        Me.Unit5MultiTypeTextBox.Size = New System.Drawing.Size(35, 21)
        Me.Unit5MultiTypeTextBox.TabIndex = 6
        Me.Unit5MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AlphabetNumericBlank
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 93)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 13)
        Me.Label7.TabIndex = 68
        Me.Label7.Text = "Unit 5 :"
        '
        'Unit1Label
        '
        Me.Unit1Label.AutoSize = True
        Me.Unit1Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Unit1Label.Location = New System.Drawing.Point(229, 15)
        Me.Unit1Label.Name = "Unit1Label"
        Me.Unit1Label.Size = New System.Drawing.Size(0, 13)
        Me.Unit1Label.TabIndex = 72
        '
        'Unit2Label
        '
        Me.Unit2Label.AutoSize = True
        Me.Unit2Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Unit2Label.Location = New System.Drawing.Point(229, 41)
        Me.Unit2Label.Name = "Unit2Label"
        Me.Unit2Label.Size = New System.Drawing.Size(0, 13)
        Me.Unit2Label.TabIndex = 73
        '
        'Unit3Label
        '
        Me.Unit3Label.AutoSize = True
        Me.Unit3Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Unit3Label.Location = New System.Drawing.Point(229, 67)
        Me.Unit3Label.Name = "Unit3Label"
        Me.Unit3Label.Size = New System.Drawing.Size(0, 13)
        Me.Unit3Label.TabIndex = 74
        '
        'Unit4Label
        '
        Me.Unit4Label.AutoSize = True
        Me.Unit4Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Unit4Label.Location = New System.Drawing.Point(229, 93)
        Me.Unit4Label.Name = "Unit4Label"
        Me.Unit4Label.Size = New System.Drawing.Size(0, 13)
        Me.Unit4Label.TabIndex = 75
        '
        'UnitLevelForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(301, 160)
        Me.Controls.Add(Me.Unit4Label)
        Me.Controls.Add(Me.Unit3Label)
        Me.Controls.Add(Me.Unit2Label)
        Me.Controls.Add(Me.Unit1Label)
        Me.Controls.Add(Me.UnitValue5MultiTypeTextBox)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Unit5MultiTypeTextBox)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.UnitValue4MultiTypeTextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Unit4MultiTypeTextBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.UnitValue3MultiTypeTextBox)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Unit3MultiTypeTextBox)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.UnitValue2MultiTypeTextBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Unit2MultiTypeTextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UnitLevelForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Unit Level"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Unit2MultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents UnitValue2MultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents Unit3MultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents UnitValue3MultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents UnitValue4MultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Unit4MultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents UnitValue5MultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Unit5MultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Unit1Label As System.Windows.Forms.Label
    Friend WithEvents Unit2Label As System.Windows.Forms.Label
    Friend WithEvents Unit3Label As System.Windows.Forms.Label
    Friend WithEvents Unit4Label As System.Windows.Forms.Label
End Class
