<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SNInformationForm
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
        Me.SNInfoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SNMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SNInfoMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.SNMultiTypeTextBox)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(599, 386)
        Me.Panel1.TabIndex = 55
        '
        'SNInfoMultiTypeTextBox
        '
        Me.SNInfoMultiTypeTextBox.AcceptButton = Nothing
        Me.SNInfoMultiTypeTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SNInfoMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SNInfoMultiTypeTextBox.CancelButton = Nothing
        Me.SNInfoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SNInfoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SNInfoMultiTypeTextBox.CueText = ""
        Me.SNInfoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SNInfoMultiTypeTextBox.DefaultValue = ""
        Me.SNInfoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SNInfoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SNInfoMultiTypeTextBox.Location = New System.Drawing.Point(3, 39)
        Me.SNInfoMultiTypeTextBox.MessageBoxTitle = ""
        Me.SNInfoMultiTypeTextBox.Multiline = True
        Me.SNInfoMultiTypeTextBox.MustFill = False
        Me.SNInfoMultiTypeTextBox.Name = "SNInfoMultiTypeTextBox"
        Me.SNInfoMultiTypeTextBox.ReadOnly = True
        Me.SNInfoMultiTypeTextBox.Reformat = True
        Me.SNInfoMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SNInfoMultiTypeTextBox.Size = New System.Drawing.Size(593, 344)
        Me.SNInfoMultiTypeTextBox.TabIndex = 1
        Me.SNInfoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'SNMultiTypeTextBox
        '
        Me.SNMultiTypeTextBox.AcceptButton = Nothing
        Me.SNMultiTypeTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SNMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SNMultiTypeTextBox.CancelButton = Nothing
        Me.SNMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SNMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SNMultiTypeTextBox.CueText = ""
        Me.SNMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SNMultiTypeTextBox.DefaultValue = ""
        Me.SNMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SNMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SNMultiTypeTextBox.Location = New System.Drawing.Point(3, 12)
        Me.SNMultiTypeTextBox.MessageBoxTitle = ""
        Me.SNMultiTypeTextBox.MustFill = False
        Me.SNMultiTypeTextBox.Name = "SNMultiTypeTextBox"
        Me.SNMultiTypeTextBox.Reformat = True
        Me.SNMultiTypeTextBox.Size = New System.Drawing.Size(593, 21)
        Me.SNMultiTypeTextBox.TabIndex = 0
        Me.SNMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'SNInformationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(599, 386)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SNInformationForm"
        Me.Text = "SN Information"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SNInfoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents SNMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
End Class
