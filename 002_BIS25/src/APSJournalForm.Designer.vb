<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class APSJournalForm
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
        Me.ServerNameVTextbox = New IxroRel.Control.VTextbox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DatabaseComboBox = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.FromDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CreditAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DebitAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.NonDefaultRadioButton = New System.Windows.Forms.RadioButton()
        Me.DefaultRadioButton = New System.Windows.Forms.RadioButton()
        Me.UserNameVTextbox = New IxroRel.Control.VTextbox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PasswordMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SuspendLayout()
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
        Me.ServerNameVTextbox.Location = New System.Drawing.Point(97, 44)
        Me.ServerNameVTextbox.MessageBoxTitle = ""
        Me.ServerNameVTextbox.MustFill = False
        Me.ServerNameVTextbox.Name = "ServerNameVTextbox"
        Me.ServerNameVTextbox.Size = New System.Drawing.Size(299, 22)
        Me.ServerNameVTextbox.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 61
        Me.Label3.Text = "Server / Host"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 130)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 62
        Me.Label4.Text = "Database"
        '
        'DatabaseComboBox
        '
        Me.DatabaseComboBox.FormattingEnabled = True
        Me.DatabaseComboBox.Location = New System.Drawing.Point(97, 127)
        Me.DatabaseComboBox.Name = "DatabaseComboBox"
        Me.DatabaseComboBox.Size = New System.Drawing.Size(206, 21)
        Me.DatabaseComboBox.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 165)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 13)
        Me.Label6.TabIndex = 81
        Me.Label6.Text = "Tanggal"
        '
        'FromDateTimePicker
        '
        Me.FromDateTimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FromDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.FromDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.FromDateTimePicker.Location = New System.Drawing.Point(97, 162)
        Me.FromDateTimePicker.Name = "FromDateTimePicker"
        Me.FromDateTimePicker.Size = New System.Drawing.Size(142, 21)
        Me.FromDateTimePicker.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(241, 165)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 13)
        Me.Label1.TabIndex = 83
        Me.Label1.Text = "-"
        '
        'ToDateTimePicker
        '
        Me.ToDateTimePicker.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ToDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ToDateTimePicker.Location = New System.Drawing.Point(254, 162)
        Me.ToDateTimePicker.Name = "ToDateTimePicker"
        Me.ToDateTimePicker.Size = New System.Drawing.Size(142, 21)
        Me.ToDateTimePicker.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 197)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 85
        Me.Label2.Text = "Akun Kredit"
        '
        'CreditAccountMultiColumnComboBox
        '
        Me.CreditAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.CreditAccountMultiColumnComboBox.AllowNotChoose = False
        Me.CreditAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.CreditAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CreditAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CreditAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.CreditAccountMultiColumnComboBox.CancelButton = Nothing
        Me.CreditAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CreditAccountMultiColumnComboBox.CueText = Nothing
        Me.CreditAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CreditAccountMultiColumnComboBox.FormattingEnabled = True
        Me.CreditAccountMultiColumnComboBox.IntegralHeight = False
        Me.CreditAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CreditAccountMultiColumnComboBox.Location = New System.Drawing.Point(97, 194)
        Me.CreditAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.CreditAccountMultiColumnComboBox.Name = "CreditAccountMultiColumnComboBox"
        Me.CreditAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.CreditAccountMultiColumnComboBox.Size = New System.Drawing.Size(155, 22)
        Me.CreditAccountMultiColumnComboBox.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 228)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 13)
        Me.Label5.TabIndex = 87
        Me.Label5.Text = "Akun Debit"
        '
        'DebitAccountMultiColumnComboBox
        '
        Me.DebitAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.DebitAccountMultiColumnComboBox.AllowNotChoose = False
        Me.DebitAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.DebitAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DebitAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.DebitAccountMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.DebitAccountMultiColumnComboBox.CancelButton = Nothing
        Me.DebitAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DebitAccountMultiColumnComboBox.CueText = Nothing
        Me.DebitAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.DebitAccountMultiColumnComboBox.FormattingEnabled = True
        Me.DebitAccountMultiColumnComboBox.IntegralHeight = False
        Me.DebitAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.DebitAccountMultiColumnComboBox.Location = New System.Drawing.Point(97, 225)
        Me.DebitAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.DebitAccountMultiColumnComboBox.Name = "DebitAccountMultiColumnComboBox"
        Me.DebitAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.DebitAccountMultiColumnComboBox.Size = New System.Drawing.Size(155, 22)
        Me.DebitAccountMultiColumnComboBox.TabIndex = 9
        '
        'OKButton
        '
        Me.OKButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKButton.Location = New System.Drawing.Point(240, 268)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 10
        Me.OKButton.Text = "&OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(321, 268)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 11
        Me.CloseButton.Text = "&Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'NonDefaultRadioButton
        '
        Me.NonDefaultRadioButton.AutoSize = True
        Me.NonDefaultRadioButton.Location = New System.Drawing.Point(138, 12)
        Me.NonDefaultRadioButton.Name = "NonDefaultRadioButton"
        Me.NonDefaultRadioButton.Size = New System.Drawing.Size(82, 17)
        Me.NonDefaultRadioButton.TabIndex = 1
        Me.NonDefaultRadioButton.Text = "Non Default"
        Me.NonDefaultRadioButton.UseVisualStyleBackColor = True
        '
        'DefaultRadioButton
        '
        Me.DefaultRadioButton.AutoSize = True
        Me.DefaultRadioButton.Checked = True
        Me.DefaultRadioButton.Location = New System.Drawing.Point(15, 12)
        Me.DefaultRadioButton.Name = "DefaultRadioButton"
        Me.DefaultRadioButton.Size = New System.Drawing.Size(60, 17)
        Me.DefaultRadioButton.TabIndex = 0
        Me.DefaultRadioButton.TabStop = True
        Me.DefaultRadioButton.Text = "Default"
        Me.DefaultRadioButton.UseVisualStyleBackColor = True
        '
        'UserNameVTextbox
        '
        Me.UserNameVTextbox.AcceptButton = Nothing
        Me.UserNameVTextbox.BackColor = System.Drawing.SystemColors.Window
        Me.UserNameVTextbox.CancelButton = Nothing
        Me.UserNameVTextbox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.UserNameVTextbox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.UserNameVTextbox.CueText = "User Name"
        Me.UserNameVTextbox.DefaultValue = ""
        Me.UserNameVTextbox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UserNameVTextbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserNameVTextbox.Location = New System.Drawing.Point(97, 72)
        Me.UserNameVTextbox.MessageBoxTitle = ""
        Me.UserNameVTextbox.MustFill = False
        Me.UserNameVTextbox.Name = "UserNameVTextbox"
        Me.UserNameVTextbox.Size = New System.Drawing.Size(206, 22)
        Me.UserNameVTextbox.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 75)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.TabIndex = 95
        Me.Label7.Text = "Nama User"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 103)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 13)
        Me.Label8.TabIndex = 96
        Me.Label8.Text = "Password"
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
        Me.PasswordMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PasswordMultiTypeTextBox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasswordMultiTypeTextBox.FormatOnLostFocus = True
        Me.PasswordMultiTypeTextBox.FormatString = "#,###.###"
        Me.PasswordMultiTypeTextBox.Location = New System.Drawing.Point(97, 100)
        Me.PasswordMultiTypeTextBox.MessageBoxTitle = ""
        Me.PasswordMultiTypeTextBox.MustFill = False
        Me.PasswordMultiTypeTextBox.Name = "PasswordMultiTypeTextBox"
        Me.PasswordMultiTypeTextBox.Reformat = True
        Me.PasswordMultiTypeTextBox.Size = New System.Drawing.Size(206, 22)
        Me.PasswordMultiTypeTextBox.TabIndex = 4
        Me.PasswordMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.PasswordString
        Me.PasswordMultiTypeTextBox.UseSystemPasswordChar = True
        '
        'APSJournalForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(409, 303)
        Me.Controls.Add(Me.UserNameVTextbox)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.PasswordMultiTypeTextBox)
        Me.Controls.Add(Me.NonDefaultRadioButton)
        Me.Controls.Add(Me.DefaultRadioButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.DebitAccountMultiColumnComboBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.CreditAccountMultiColumnComboBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ToDateTimePicker)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.FromDateTimePicker)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.DatabaseComboBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ServerNameVTextbox)
        Me.Controls.Add(Me.Label3)
        Me.Name = "APSJournalForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Posting Gaji"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ServerNameVTextbox As IxroRel.Control.VTextbox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DatabaseComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents FromDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CreditAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DebitAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents NonDefaultRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents DefaultRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents UserNameVTextbox As IxroRel.Control.VTextbox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PasswordMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
End Class
