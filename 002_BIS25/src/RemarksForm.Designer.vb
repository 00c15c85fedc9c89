<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RemarksForm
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
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.RemarksMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New Point(234, 111)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New Size(75, 23)
        Me.SaveButton.TabIndex = 2
        Me.SaveButton.Text = "OK"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'RemarksMultiTypeTextBox
        '
        Me.RemarksMultiTypeTextBox.AcceptButton = Nothing
        Me.RemarksMultiTypeTextBox.AllowTextEmpty = False
        Me.RemarksMultiTypeTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RemarksMultiTypeTextBox.BackColor = System.Drawing.Color.White
        Me.RemarksMultiTypeTextBox.CancelButton = Nothing
        Me.RemarksMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RemarksMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.RemarksMultiTypeTextBox.CueText = ""
        Me.RemarksMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RemarksMultiTypeTextBox.DefaultValue = ""
        Me.RemarksMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.RemarksMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.RemarksMultiTypeTextBox.Location = New Point(3, 3)
        Me.RemarksMultiTypeTextBox.MessageBoxTitle = ""
        Me.RemarksMultiTypeTextBox.Multiline = True
        Me.RemarksMultiTypeTextBox.MustFill = True
        Me.RemarksMultiTypeTextBox.Name = "RemarksMultiTypeTextBox"
        Me.RemarksMultiTypeTextBox.Reformat = True
        Me.RemarksMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.RemarksMultiTypeTextBox.ShowErrorProvider = False
        Me.RemarksMultiTypeTextBox.Size = New Size(309, 102)
        Me.RemarksMultiTypeTextBox.TabIndex = 1
        Me.RemarksMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Plain
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RemarksMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New Size(312, 146)
        Me.Panel1.TabIndex = 91
        '
        'RemarksForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New Size(312, 146)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RemarksForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Catatan"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents RemarksMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Panel1 As Panel
End Class
