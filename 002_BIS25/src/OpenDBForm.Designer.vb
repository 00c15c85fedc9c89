<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OpenDBForm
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
        Me.ServerNameVTextbox = New IxroRel.Control.VTextbox()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.LocalRadioButton = New System.Windows.Forms.RadioButton()
        Me.NetworkRadioButton = New System.Windows.Forms.RadioButton()
        Me.DatabaseComboBox = New System.Windows.Forms.ComboBox()
        Me.PortVTextbox = New IxroRel.Control.VTextbox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PleaseWaitLabel = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LocationVTextbox = New IxroRel.Control.VTextbox()
        Me.OpenRadioButton = New System.Windows.Forms.RadioButton()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.CreateNewRadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(154, 11)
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
        Me.ServerNameVTextbox.Location = New System.Drawing.Point(229, 8)
        Me.ServerNameVTextbox.MessageBoxTitle = ""
        Me.ServerNameVTextbox.MustFill = False
        Me.ServerNameVTextbox.Name = "ServerNameVTextbox"
        Me.ServerNameVTextbox.Size = New System.Drawing.Size(216, 22)
        Me.ServerNameVTextbox.TabIndex = 2
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(289, 153)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 10
        Me.OKButton.Text = "&OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(370, 153)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 11
        Me.CloseButton.Text = "&Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'LocalRadioButton
        '
        Me.LocalRadioButton.AutoSize = True
        Me.LocalRadioButton.Checked = True
        Me.LocalRadioButton.Location = New System.Drawing.Point(12, 8)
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
        Me.NetworkRadioButton.Location = New System.Drawing.Point(12, 39)
        Me.NetworkRadioButton.Name = "NetworkRadioButton"
        Me.NetworkRadioButton.Size = New System.Drawing.Size(115, 17)
        Me.NetworkRadioButton.TabIndex = 1
        Me.NetworkRadioButton.Text = "Network / Internet"
        Me.NetworkRadioButton.UseVisualStyleBackColor = True
        '
        'DatabaseComboBox
        '
        Me.DatabaseComboBox.FormattingEnabled = True
        Me.DatabaseComboBox.ItemHeight = 13
        Me.DatabaseComboBox.Location = New System.Drawing.Point(100, 50)
        Me.DatabaseComboBox.Name = "DatabaseComboBox"
        Me.DatabaseComboBox.Size = New System.Drawing.Size(170, 21)
        Me.DatabaseComboBox.TabIndex = 9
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
        Me.PortVTextbox.Location = New System.Drawing.Point(229, 36)
        Me.PortVTextbox.MessageBoxTitle = ""
        Me.PortVTextbox.MustFill = False
        Me.PortVTextbox.Name = "PortVTextbox"
        Me.PortVTextbox.Size = New System.Drawing.Size(216, 22)
        Me.PortVTextbox.TabIndex = 9
        Me.PortVTextbox.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(154, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Port"
        Me.Label3.Visible = False
        '
        'PleaseWaitLabel
        '
        Me.PleaseWaitLabel.AutoSize = True
        Me.PleaseWaitLabel.Location = New System.Drawing.Point(12, 163)
        Me.PleaseWaitLabel.Name = "PleaseWaitLabel"
        Me.PleaseWaitLabel.Size = New System.Drawing.Size(75, 13)
        Me.PleaseWaitLabel.TabIndex = 11
        Me.PleaseWaitLabel.Text = "Please Wait..."
        Me.PleaseWaitLabel.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LocationVTextbox)
        Me.GroupBox1.Controls.Add(Me.OpenRadioButton)
        Me.GroupBox1.Controls.Add(Me.BrowseButton)
        Me.GroupBox1.Controls.Add(Me.CreateNewRadioButton)
        Me.GroupBox1.Controls.Add(Me.DatabaseComboBox)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(330, 82)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Buka Database"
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
        Me.LocationVTextbox.TabIndex = 6
        '
        'OpenRadioButton
        '
        Me.OpenRadioButton.AutoSize = True
        Me.OpenRadioButton.Checked = True
        Me.OpenRadioButton.Location = New System.Drawing.Point(10, 51)
        Me.OpenRadioButton.Name = "OpenRadioButton"
        Me.OpenRadioButton.Size = New System.Drawing.Size(71, 17)
        Me.OpenRadioButton.TabIndex = 8
        Me.OpenRadioButton.TabStop = True
        Me.OpenRadioButton.Text = "Database"
        Me.OpenRadioButton.UseVisualStyleBackColor = True
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(276, 19)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(31, 23)
        Me.BrowseButton.TabIndex = 7
        Me.BrowseButton.Text = "..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'CreateNewRadioButton
        '
        Me.CreateNewRadioButton.AutoSize = True
        Me.CreateNewRadioButton.Location = New System.Drawing.Point(10, 24)
        Me.CreateNewRadioButton.Name = "CreateNewRadioButton"
        Me.CreateNewRadioButton.Size = New System.Drawing.Size(54, 17)
        Me.CreateNewRadioButton.TabIndex = 5
        Me.CreateNewRadioButton.Text = "Lokasi"
        Me.CreateNewRadioButton.UseVisualStyleBackColor = True
        '
        'OpenDBForm
        '
        Me.AcceptButton = Me.OKButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(457, 192)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PleaseWaitLabel)
        Me.Controls.Add(Me.PortVTextbox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.NetworkRadioButton)
        Me.Controls.Add(Me.LocalRadioButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.ServerNameVTextbox)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OpenDBForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pilih Database"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ServerNameVTextbox As IxroRel.Control.VTextbox
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents LocalRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents NetworkRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents DatabaseComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents PortVTextbox As IxroRel.Control.VTextbox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PleaseWaitLabel As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LocationVTextbox As IxroRel.Control.VTextbox
    Friend WithEvents OpenRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents CreateNewRadioButton As System.Windows.Forms.RadioButton
End Class
