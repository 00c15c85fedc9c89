<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SyncMasterDefaultForm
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
        Me.OKButton = New System.Windows.Forms.Button()
        Me.SelectDatabaseButton = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ServerNameVTextbox = New IxroRel.Control.VTextbox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PleaseWaitLabel = New System.Windows.Forms.Label()
        Me.PasswordMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.UserNameVTextbox = New IxroRel.Control.VTextbox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OnlineRadioButton = New System.Windows.Forms.RadioButton()
        Me.LocalRadioButton = New System.Windows.Forms.RadioButton()
        Me.LocalDBRadioButton = New System.Windows.Forms.RadioButton()
        Me.BrowseMdfButton = New System.Windows.Forms.Button()
        Me.MdfFileVTextbox = New IxroRel.Control.VTextbox()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(365, 156)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 9
        Me.CloseButton.Text = "&Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'OKButton
        '
        Me.OKButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKButton.Location = New System.Drawing.Point(284, 156)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 8
        Me.OKButton.Text = "&OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'SelectDatabaseButton
        '
        Me.SelectDatabaseButton.Location = New System.Drawing.Point(98, 111)
        Me.SelectDatabaseButton.Name = "SelectDatabaseButton"
        Me.SelectDatabaseButton.Size = New System.Drawing.Size(299, 23)
        Me.SelectDatabaseButton.TabIndex = 61
        Me.SelectDatabaseButton.Text = "Select Database"
        Me.SelectDatabaseButton.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(13, 116)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 60
        Me.Label4.Text = "Database"
        '
        'ServerNameVTextbox
        '
        Me.ServerNameVTextbox.AcceptButton = Nothing
        Me.ServerNameVTextbox.BackColor = System.Drawing.SystemColors.Window
        Me.ServerNameVTextbox.CancelButton = Nothing
        Me.ServerNameVTextbox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ServerNameVTextbox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.ServerNameVTextbox.CueText = "Server Name"
        Me.ServerNameVTextbox.DefaultValue = ""
        Me.ServerNameVTextbox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ServerNameVTextbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ServerNameVTextbox.Location = New System.Drawing.Point(98, 30)
        Me.ServerNameVTextbox.MessageBoxTitle = ""
        Me.ServerNameVTextbox.MustFill = False
        Me.ServerNameVTextbox.Name = "ServerNameVTextbox"
        Me.ServerNameVTextbox.Size = New System.Drawing.Size(299, 22)
        Me.ServerNameVTextbox.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = "Server / Host"
        '
        'PleaseWaitLabel
        '
        Me.PleaseWaitLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PleaseWaitLabel.AutoSize = True
        Me.PleaseWaitLabel.Location = New System.Drawing.Point(12, 161)
        Me.PleaseWaitLabel.Name = "PleaseWaitLabel"
        Me.PleaseWaitLabel.Size = New System.Drawing.Size(75, 13)
        Me.PleaseWaitLabel.TabIndex = 62
        Me.PleaseWaitLabel.Text = "Please Wait..."
        Me.PleaseWaitLabel.Visible = False
        '
        'PasswordMultiTypeTextBox
        '
        Me.PasswordMultiTypeTextBox.AcceptButton = Nothing
        Me.PasswordMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PasswordMultiTypeTextBox.CancelButton = Nothing
        Me.PasswordMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PasswordMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.PasswordMultiTypeTextBox.CueText = "Password"
        Me.PasswordMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PasswordMultiTypeTextBox.DefaultValue = ""
        Me.PasswordMultiTypeTextBox.Enabled = False
        Me.PasswordMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PasswordMultiTypeTextBox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasswordMultiTypeTextBox.FormatOnLostFocus = True
        Me.PasswordMultiTypeTextBox.FormatString = "#,###.###"
        Me.PasswordMultiTypeTextBox.Location = New System.Drawing.Point(98, 82)
        Me.PasswordMultiTypeTextBox.MessageBoxTitle = ""
        Me.PasswordMultiTypeTextBox.MustFill = False
        Me.PasswordMultiTypeTextBox.Name = "PasswordMultiTypeTextBox"
        Me.PasswordMultiTypeTextBox.Reformat = True
        Me.PasswordMultiTypeTextBox.Size = New System.Drawing.Size(299, 22)
        Me.PasswordMultiTypeTextBox.TabIndex = 5
        Me.PasswordMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.vTextBoxPassword
        Me.PasswordMultiTypeTextBox.UseSystemPasswordChar = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 87)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 64
        Me.Label2.Text = "Password"
        '
        'UserNameVTextbox
        '
        Me.UserNameVTextbox.AcceptButton = Nothing
        Me.UserNameVTextbox.BackColor = System.Drawing.SystemColors.Window
        Me.UserNameVTextbox.CancelButton = Nothing
        Me.UserNameVTextbox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.UserNameVTextbox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.UserNameVTextbox.CueText = "UserName"
        Me.UserNameVTextbox.DefaultValue = ""
        Me.UserNameVTextbox.Enabled = False
        Me.UserNameVTextbox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UserNameVTextbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserNameVTextbox.Location = New System.Drawing.Point(98, 56)
        Me.UserNameVTextbox.MessageBoxTitle = ""
        Me.UserNameVTextbox.MustFill = False
        Me.UserNameVTextbox.Name = "UserNameVTextbox"
        Me.UserNameVTextbox.Size = New System.Drawing.Size(299, 22)
        Me.UserNameVTextbox.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Enabled = False
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 65
        Me.Label1.Text = "Username"
        '
        'OnlineRadioButton
        '
        Me.OnlineRadioButton.AutoSize = True
        Me.OnlineRadioButton.Location = New System.Drawing.Point(202, 5)
        Me.OnlineRadioButton.Name = "OnlineRadioButton"
        Me.OnlineRadioButton.Size = New System.Drawing.Size(55, 17)
        Me.OnlineRadioButton.TabIndex = 1
        Me.OnlineRadioButton.Text = "Online"
        Me.OnlineRadioButton.UseVisualStyleBackColor = True
        '
        'LocalRadioButton
        '
        Me.LocalRadioButton.AutoSize = True
        Me.LocalRadioButton.Checked = True
        Me.LocalRadioButton.Location = New System.Drawing.Point(98, 5)
        Me.LocalRadioButton.Name = "LocalRadioButton"
        Me.LocalRadioButton.Size = New System.Drawing.Size(49, 17)
        Me.LocalRadioButton.TabIndex = 0
        Me.LocalRadioButton.TabStop = True
        Me.LocalRadioButton.Text = "Local"
        Me.LocalRadioButton.UseVisualStyleBackColor = True
        '
        'LocalDBRadioButton
        '
        Me.LocalDBRadioButton.AutoSize = True
        Me.LocalDBRadioButton.Location = New System.Drawing.Point(286, 5)
        Me.LocalDBRadioButton.Name = "LocalDBRadioButton"
        Me.LocalDBRadioButton.Size = New System.Drawing.Size(84, 17)
        Me.LocalDBRadioButton.TabIndex = 2
        Me.LocalDBRadioButton.Text = "SQL LocalDB"
        Me.LocalDBRadioButton.UseVisualStyleBackColor = True
        '
        'BrowseMdfButton
        '
        Me.BrowseMdfButton.Location = New System.Drawing.Point(403, 112)
        Me.BrowseMdfButton.Name = "BrowseMdfButton"
        Me.BrowseMdfButton.Size = New System.Drawing.Size(41, 23)
        Me.BrowseMdfButton.TabIndex = 7
        Me.BrowseMdfButton.Text = "..."
        Me.BrowseMdfButton.UseVisualStyleBackColor = True
        Me.BrowseMdfButton.Visible = False
        '
        'MdfFileVTextbox
        '
        Me.MdfFileVTextbox.AcceptButton = Nothing
        Me.MdfFileVTextbox.BackColor = System.Drawing.SystemColors.Window
        Me.MdfFileVTextbox.CancelButton = Nothing
        Me.MdfFileVTextbox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.MdfFileVTextbox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.MdfFileVTextbox.CueText = ""
        Me.MdfFileVTextbox.DefaultValue = ""
        Me.MdfFileVTextbox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MdfFileVTextbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MdfFileVTextbox.Location = New System.Drawing.Point(98, 112)
        Me.MdfFileVTextbox.MessageBoxTitle = ""
        Me.MdfFileVTextbox.MustFill = False
        Me.MdfFileVTextbox.Name = "MdfFileVTextbox"
        Me.MdfFileVTextbox.Size = New System.Drawing.Size(299, 22)
        Me.MdfFileVTextbox.TabIndex = 6
        Me.MdfFileVTextbox.Visible = False
        '
        'SyncMasterDefaultForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(452, 191)
        Me.Controls.Add(Me.BrowseMdfButton)
        Me.Controls.Add(Me.MdfFileVTextbox)
        Me.Controls.Add(Me.LocalDBRadioButton)
        Me.Controls.Add(Me.OnlineRadioButton)
        Me.Controls.Add(Me.LocalRadioButton)
        Me.Controls.Add(Me.PasswordMultiTypeTextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.UserNameVTextbox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PleaseWaitLabel)
        Me.Controls.Add(Me.SelectDatabaseButton)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ServerNameVTextbox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.OKButton)
        Me.Name = "SyncMasterDefaultForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sync"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents SelectDatabaseButton As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ServerNameVTextbox As IxroRel.Control.VTextbox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PleaseWaitLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UserNameVTextbox As IxroRel.Control.VTextbox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OnlineRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents LocalRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents LocalDBRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents BrowseMdfButton As System.Windows.Forms.Button
    Friend WithEvents MdfFileVTextbox As IxroRel.Control.VTextbox
End Class
