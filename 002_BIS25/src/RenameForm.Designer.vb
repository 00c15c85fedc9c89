<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RenameForm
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
        Me.RenameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RenameLabel = New System.Windows.Forms.Label()
        Me.CancelsButton = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New Point(140, 45)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New Size(75, 23)
        Me.SaveButton.TabIndex = 1
        Me.SaveButton.Text = "OK"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'RenameMultiTypeTextBox
        '
        Me.RenameMultiTypeTextBox.AcceptButton = Nothing
        Me.RenameMultiTypeTextBox.AllowTextEmpty = False
        Me.RenameMultiTypeTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RenameMultiTypeTextBox.BackColor = System.Drawing.Color.White
        Me.RenameMultiTypeTextBox.CancelButton = Nothing
        Me.RenameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RenameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.RenameMultiTypeTextBox.CueText = ""
        Me.RenameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RenameMultiTypeTextBox.DefaultValue = ""
        Me.RenameMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.RenameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.RenameMultiTypeTextBox.Location = New Point(83, 12)
        Me.RenameMultiTypeTextBox.MaxLength = 100
        Me.RenameMultiTypeTextBox.MessageBoxTitle = ""
        Me.RenameMultiTypeTextBox.MustFill = True
        Me.RenameMultiTypeTextBox.Name = "RenameMultiTypeTextBox"
        Me.RenameMultiTypeTextBox.Reformat = True
        Me.RenameMultiTypeTextBox.ShowErrorProvider = False
        Me.RenameMultiTypeTextBox.Size = New Size(226, 21)
        Me.RenameMultiTypeTextBox.TabIndex = 0
        Me.RenameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Plain
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RenameLabel)
        Me.Panel1.Controls.Add(Me.RenameMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.CancelsButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New Size(312, 80)
        Me.Panel1.TabIndex = 91
        '
        'RenameLabel
        '
        Me.RenameLabel.AutoSize = True
        Me.RenameLabel.Location = New Point(12, 15)
        Me.RenameLabel.Name = "RenameLabel"
        Me.RenameLabel.Size = New Size(65, 13)
        Me.RenameLabel.TabIndex = 3
        Me.RenameLabel.Text = "Nama Kolom"
        '
        'CancelsButton
        '
        Me.CancelsButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelsButton.Location = New Point(225, 45)
        Me.CancelsButton.Name = "CancelsButton"
        Me.CancelsButton.Size = New Size(75, 23)
        Me.CancelsButton.TabIndex = 2
        Me.CancelsButton.Text = "Cancel"
        Me.CancelsButton.UseVisualStyleBackColor = True
        '
        'RenameForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New Size(312, 80)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RenameForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rename"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents RenameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents RenameLabel As Label
    Friend WithEvents CancelsButton As Button
End Class
