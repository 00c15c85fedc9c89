<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SentMessageConfirmationForm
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
        Me.SentEmailButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.SentBothButton = New System.Windows.Forms.Button()
        Me.SendSmsButton = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SentEmailButton
        '
        Me.SentEmailButton.Location = New System.Drawing.Point(12, 6)
        Me.SentEmailButton.Name = "SentEmailButton"
        Me.SentEmailButton.Size = New System.Drawing.Size(75, 35)
        Me.SentEmailButton.TabIndex = 2
        Me.SentEmailButton.Text = "Sent Email"
        Me.SentEmailButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonCancel)
        Me.Panel1.Controls.Add(Me.SentBothButton)
        Me.Panel1.Controls.Add(Me.SendSmsButton)
        Me.Panel1.Controls.Add(Me.SentEmailButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(373, 50)
        Me.Panel1.TabIndex = 91
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(281, 6)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 35)
        Me.ButtonCancel.TabIndex = 2
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'SentBothButton
        '
        Me.SentBothButton.Location = New System.Drawing.Point(200, 6)
        Me.SentBothButton.Name = "SentBothButton"
        Me.SentBothButton.Size = New System.Drawing.Size(75, 35)
        Me.SentBothButton.TabIndex = 2
        Me.SentBothButton.Text = "Sent Keduanya"
        Me.SentBothButton.UseVisualStyleBackColor = True
        '
        'SendSmsButton
        '
        Me.SendSmsButton.Location = New System.Drawing.Point(105, 6)
        Me.SendSmsButton.Name = "SendSmsButton"
        Me.SendSmsButton.Size = New System.Drawing.Size(75, 35)
        Me.SendSmsButton.TabIndex = 2
        Me.SendSmsButton.Text = "Sent SMS"
        Me.SendSmsButton.UseVisualStyleBackColor = True
        '
        'SentMessageConfirmationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(373, 50)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SentMessageConfirmationForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sent Message Confirmation"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SentEmailButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SentBothButton As System.Windows.Forms.Button
    Friend WithEvents SendSmsButton As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
