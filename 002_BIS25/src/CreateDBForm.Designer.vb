<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreateDBForm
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PortVTextbox = New IxroRel.Control.VTextbox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LocationVTextbox = New IxroRel.Control.VTextbox()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(154, 15)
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
        Me.ServerNameVTextbox.Location = New System.Drawing.Point(229, 12)
        Me.ServerNameVTextbox.MessageBoxTitle = ""
        Me.ServerNameVTextbox.MustFill = False
        Me.ServerNameVTextbox.Name = "ServerNameVTextbox"
        Me.ServerNameVTextbox.Size = New System.Drawing.Size(216, 22)
        Me.ServerNameVTextbox.TabIndex = 1
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(289, 102)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 5
        Me.OKButton.Text = "&OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(370, 102)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 6
        Me.CloseButton.Text = "&Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'LocalRadioButton
        '
        Me.LocalRadioButton.AutoSize = True
        Me.LocalRadioButton.Checked = True
        Me.LocalRadioButton.Location = New System.Drawing.Point(12, 12)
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
        Me.NetworkRadioButton.Location = New System.Drawing.Point(12, 43)
        Me.NetworkRadioButton.Name = "NetworkRadioButton"
        Me.NetworkRadioButton.Size = New System.Drawing.Size(115, 17)
        Me.NetworkRadioButton.TabIndex = 2
        Me.NetworkRadioButton.Text = "Network / Internet"
        Me.NetworkRadioButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Lokasi"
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
        Me.PortVTextbox.Location = New System.Drawing.Point(229, 40)
        Me.PortVTextbox.MessageBoxTitle = ""
        Me.PortVTextbox.MustFill = False
        Me.PortVTextbox.Name = "PortVTextbox"
        Me.PortVTextbox.Size = New System.Drawing.Size(216, 22)
        Me.PortVTextbox.TabIndex = 2
        Me.PortVTextbox.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(154, 43)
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
        Me.LocationVTextbox.Location = New System.Drawing.Point(59, 66)
        Me.LocationVTextbox.MessageBoxTitle = ""
        Me.LocationVTextbox.MustFill = False
        Me.LocationVTextbox.Name = "LocationVTextbox"
        Me.LocationVTextbox.Size = New System.Drawing.Size(175, 22)
        Me.LocationVTextbox.TabIndex = 3
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(240, 66)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(31, 23)
        Me.BrowseButton.TabIndex = 4
        Me.BrowseButton.Text = "..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'CreateDBForm
        '
        Me.AcceptButton = Me.OKButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(457, 131)
        Me.Controls.Add(Me.BrowseButton)
        Me.Controls.Add(Me.LocationVTextbox)
        Me.Controls.Add(Me.PortVTextbox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NetworkRadioButton)
        Me.Controls.Add(Me.LocalRadioButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.ServerNameVTextbox)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CreateDBForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Buat Database"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ServerNameVTextbox As IxroRel.Control.VTextbox
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents LocalRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents NetworkRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PortVTextbox As IxroRel.Control.VTextbox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LocationVTextbox As IxroRel.Control.VTextbox
    Friend WithEvents BrowseButton As System.Windows.Forms.Button

End Class
