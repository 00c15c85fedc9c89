<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RestoreDBForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RestoreDBForm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ServerNameVTextbox = New IxroRel.Control.VTextbox()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.LocalRadioButton = New System.Windows.Forms.RadioButton()
        Me.NetworkRadioButton = New System.Windows.Forms.RadioButton()
        Me.PortVTextbox = New IxroRel.Control.VTextbox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LocationVTextbox = New IxroRel.Control.VTextbox()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.OpenRadioButton = New System.Windows.Forms.RadioButton()
        Me.DatabaseComboBox = New System.Windows.Forms.ComboBox()
        Me.CreateNewRadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BackupPathVTextbox = New IxroRel.Control.VTextbox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BrowseBackupButton = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(226, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Server Name"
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
        Me.ServerNameVTextbox.Location = New System.Drawing.Point(301, 7)
        Me.ServerNameVTextbox.MessageBoxTitle = ""
        Me.ServerNameVTextbox.MustFill = False
        Me.ServerNameVTextbox.Name = "ServerNameVTextbox"
        Me.ServerNameVTextbox.Size = New System.Drawing.Size(181, 22)
        Me.ServerNameVTextbox.TabIndex = 2
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(348, 191)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 13
        Me.OKButton.Text = "&OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(429, 191)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 14
        Me.CloseButton.Text = "&Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'LocalRadioButton
        '
        Me.LocalRadioButton.AutoSize = True
        Me.LocalRadioButton.Checked = True
        Me.LocalRadioButton.Location = New System.Drawing.Point(12, 7)
        Me.LocalRadioButton.Name = "LocalRadioButton"
        Me.LocalRadioButton.Size = New System.Drawing.Size(49, 17)
        Me.LocalRadioButton.TabIndex = 0
        Me.LocalRadioButton.TabStop = True
        Me.LocalRadioButton.Text = "Local"
        Me.LocalRadioButton.UseVisualStyleBackColor = True
        '
        'NetworkRadioButton
        '
        Me.NetworkRadioButton.AutoSize = True
        Me.NetworkRadioButton.Location = New System.Drawing.Point(12, 38)
        Me.NetworkRadioButton.Name = "NetworkRadioButton"
        Me.NetworkRadioButton.Size = New System.Drawing.Size(115, 17)
        Me.NetworkRadioButton.TabIndex = 1
        Me.NetworkRadioButton.Text = "Network / Internet"
        Me.NetworkRadioButton.UseVisualStyleBackColor = True
        '
        'PortVTextbox
        '
        Me.PortVTextbox.AcceptButton = Nothing
        Me.PortVTextbox.BackColor = System.Drawing.SystemColors.Window
        Me.PortVTextbox.CancelButton = Nothing
        Me.PortVTextbox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PortVTextbox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.PortVTextbox.CueText = "Port"
        Me.PortVTextbox.DefaultValue = ""
        Me.PortVTextbox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PortVTextbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PortVTextbox.Location = New System.Drawing.Point(301, 35)
        Me.PortVTextbox.MessageBoxTitle = ""
        Me.PortVTextbox.MustFill = False
        Me.PortVTextbox.Name = "PortVTextbox"
        Me.PortVTextbox.Size = New System.Drawing.Size(181, 22)
        Me.PortVTextbox.TabIndex = 3
        Me.PortVTextbox.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(226, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Port"
        Me.Label3.Visible = False
        '
        'LocationVTextbox
        '
        Me.LocationVTextbox.AcceptButton = Nothing
        Me.LocationVTextbox.BackColor = System.Drawing.SystemColors.Window
        Me.LocationVTextbox.CancelButton = Nothing
        Me.LocationVTextbox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.LocationVTextbox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.LocationVTextbox.CueText = "Location"
        Me.LocationVTextbox.DefaultValue = ""
        Me.LocationVTextbox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LocationVTextbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LocationVTextbox.Location = New System.Drawing.Point(100, 19)
        Me.LocationVTextbox.MessageBoxTitle = ""
        Me.LocationVTextbox.MustFill = False
        Me.LocationVTextbox.Name = "LocationVTextbox"
        Me.LocationVTextbox.ReadOnly = True
        Me.LocationVTextbox.Size = New System.Drawing.Size(170, 22)
        Me.LocationVTextbox.TabIndex = 10
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(276, 19)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(31, 23)
        Me.BrowseButton.TabIndex = 11
        Me.BrowseButton.Text = "..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'OpenRadioButton
        '
        Me.OpenRadioButton.AutoSize = True
        Me.OpenRadioButton.Checked = True
        Me.OpenRadioButton.Location = New System.Drawing.Point(10, 51)
        Me.OpenRadioButton.Name = "OpenRadioButton"
        Me.OpenRadioButton.Size = New System.Drawing.Size(71, 17)
        Me.OpenRadioButton.TabIndex = 9
        Me.OpenRadioButton.TabStop = True
        Me.OpenRadioButton.Text = "Database"
        Me.OpenRadioButton.UseVisualStyleBackColor = True
        '
        'DatabaseComboBox
        '
        Me.DatabaseComboBox.FormattingEnabled = True
        Me.DatabaseComboBox.Location = New System.Drawing.Point(100, 48)
        Me.DatabaseComboBox.Name = "DatabaseComboBox"
        Me.DatabaseComboBox.Size = New System.Drawing.Size(170, 21)
        Me.DatabaseComboBox.TabIndex = 12
        '
        'CreateNewRadioButton
        '
        Me.CreateNewRadioButton.AutoSize = True
        Me.CreateNewRadioButton.Location = New System.Drawing.Point(10, 24)
        Me.CreateNewRadioButton.Name = "CreateNewRadioButton"
        Me.CreateNewRadioButton.Size = New System.Drawing.Size(54, 17)
        Me.CreateNewRadioButton.TabIndex = 8
        Me.CreateNewRadioButton.Text = "Lokasi"
        Me.CreateNewRadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LocationVTextbox)
        Me.GroupBox1.Controls.Add(Me.OpenRadioButton)
        Me.GroupBox1.Controls.Add(Me.DatabaseComboBox)
        Me.GroupBox1.Controls.Add(Me.BrowseButton)
        Me.GroupBox1.Controls.Add(Me.CreateNewRadioButton)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 132)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(330, 82)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Restore Ke"
        '
        'BackupPathVTextbox
        '
        Me.BackupPathVTextbox.AcceptButton = Nothing
        Me.BackupPathVTextbox.BackColor = System.Drawing.SystemColors.Window
        Me.BackupPathVTextbox.CancelButton = Nothing
        Me.BackupPathVTextbox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BackupPathVTextbox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.BackupPathVTextbox.CueText = "Backup Location"
        Me.BackupPathVTextbox.DefaultValue = ""
        Me.BackupPathVTextbox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BackupPathVTextbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BackupPathVTextbox.Location = New System.Drawing.Point(65, 19)
        Me.BackupPathVTextbox.MessageBoxTitle = ""
        Me.BackupPathVTextbox.MustFill = False
        Me.BackupPathVTextbox.Name = "BackupPathVTextbox"
        Me.BackupPathVTextbox.ReadOnly = True
        Me.BackupPathVTextbox.Size = New System.Drawing.Size(170, 22)
        Me.BackupPathVTextbox.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 13)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "Lokasi"
        '
        'BrowseBackupButton
        '
        Me.BrowseBackupButton.Location = New System.Drawing.Point(239, 18)
        Me.BrowseBackupButton.Name = "BrowseBackupButton"
        Me.BrowseBackupButton.Size = New System.Drawing.Size(31, 23)
        Me.BrowseBackupButton.TabIndex = 6
        Me.BrowseBackupButton.Text = "..."
        Me.BrowseBackupButton.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.BackupPathVTextbox)
        Me.GroupBox2.Controls.Add(Me.BrowseBackupButton)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 61)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(330, 65)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Lokasi Backup"
        '
        'RestoreDBForm
        '
        Me.AcceptButton = Me.OKButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(504, 226)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PortVTextbox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.NetworkRadioButton)
        Me.Controls.Add(Me.LocalRadioButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.ServerNameVTextbox)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RestoreDBForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Restore Database"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ServerNameVTextbox As IxroRel.Control.VTextbox
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents LocalRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents NetworkRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents PortVTextbox As IxroRel.Control.VTextbox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LocationVTextbox As IxroRel.Control.VTextbox
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents CreateNewRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents OpenRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents DatabaseComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BackupPathVTextbox As IxroRel.Control.VTextbox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents BrowseBackupButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
