<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CallingForm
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
        Me.TitleMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.MessageMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox
        Me.SaveButton = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TitleMultiTypeTextBox
        '
        Me.TitleMultiTypeTextBox.AcceptButton = Nothing
        Me.TitleMultiTypeTextBox.AllowTextEmpty = False
        Me.TitleMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TitleMultiTypeTextBox.CancelButton = Nothing
        Me.TitleMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TitleMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TitleMultiTypeTextBox.CueText = ""
        Me.TitleMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TitleMultiTypeTextBox.DefaultValue = ""
        Me.TitleMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TitleMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TitleMultiTypeTextBox.Location = New System.Drawing.Point(118, 15)
        Me.TitleMultiTypeTextBox.MaxLength = 100
        Me.TitleMultiTypeTextBox.MessageBoxTitle = ""
        Me.TitleMultiTypeTextBox.MustFill = True
        Me.TitleMultiTypeTextBox.Name = "TitleMultiTypeTextBox"
        Me.TitleMultiTypeTextBox.Reformat = True
        Me.TitleMultiTypeTextBox.ShowErrorProvider = False
        Me.TitleMultiTypeTextBox.Size = New System.Drawing.Size(249, 21)
        Me.TitleMultiTypeTextBox.TabIndex = 0
        Me.TitleMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.MessageMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.TitleMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(396, 252)
        Me.Panel1.TabIndex = 93
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 113
        Me.Label1.Text = "Message"
        '
        'MessageMultiTypeTextBox
        '
        Me.MessageMultiTypeTextBox.AcceptButton = Nothing
        Me.MessageMultiTypeTextBox.AllowTextEmpty = False
        Me.MessageMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MessageMultiTypeTextBox.CancelButton = Nothing
        Me.MessageMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.MessageMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.MessageMultiTypeTextBox.CueText = ""
        Me.MessageMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.MessageMultiTypeTextBox.DefaultValue = ""
        Me.MessageMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MessageMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.MessageMultiTypeTextBox.Location = New System.Drawing.Point(118, 44)
        Me.MessageMultiTypeTextBox.MaxLength = 100
        Me.MessageMultiTypeTextBox.MessageBoxTitle = ""
        Me.MessageMultiTypeTextBox.Multiline = True
        Me.MessageMultiTypeTextBox.MustFill = True
        Me.MessageMultiTypeTextBox.Name = "MessageMultiTypeTextBox"
        Me.MessageMultiTypeTextBox.Reformat = True
        Me.MessageMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MessageMultiTypeTextBox.ShowErrorProvider = False
        Me.MessageMultiTypeTextBox.Size = New System.Drawing.Size(249, 134)
        Me.MessageMultiTypeTextBox.TabIndex = 1
        Me.MessageMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(292, 217)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 2
        Me.SaveButton.Text = "OK"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "Title"
        '
        'CallingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(396, 252)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CallingForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Calling"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TitleMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MessageMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
End Class
