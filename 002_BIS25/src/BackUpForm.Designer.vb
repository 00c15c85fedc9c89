<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BackUpForm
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PathVTextbox = New IxroRel.Control.VTextbox()
        Me.BrowsePathButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(322, 113)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 5
        Me.CloseButton.Text = "&Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'OKButton
        '
        Me.OKButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKButton.Location = New System.Drawing.Point(241, 113)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 4
        Me.OKButton.Text = "&OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'SelectDatabaseButton
        '
        Me.SelectDatabaseButton.Location = New System.Drawing.Point(97, 38)
        Me.SelectDatabaseButton.Name = "SelectDatabaseButton"
        Me.SelectDatabaseButton.Size = New System.Drawing.Size(299, 23)
        Me.SelectDatabaseButton.TabIndex = 1
        Me.SelectDatabaseButton.Text = "Select Database"
        Me.SelectDatabaseButton.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 43)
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
        Me.ServerNameVTextbox.Location = New System.Drawing.Point(97, 12)
        Me.ServerNameVTextbox.MessageBoxTitle = ""
        Me.ServerNameVTextbox.MustFill = False
        Me.ServerNameVTextbox.Name = "ServerNameVTextbox"
        Me.ServerNameVTextbox.Size = New System.Drawing.Size(299, 22)
        Me.ServerNameVTextbox.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = "Server / Host"
        '
        'PleaseWaitLabel
        '
        Me.PleaseWaitLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PleaseWaitLabel.AutoSize = True
        Me.PleaseWaitLabel.Location = New System.Drawing.Point(12, 118)
        Me.PleaseWaitLabel.Name = "PleaseWaitLabel"
        Me.PleaseWaitLabel.Size = New System.Drawing.Size(75, 13)
        Me.PleaseWaitLabel.TabIndex = 62
        Me.PleaseWaitLabel.Text = "Please Wait..."
        Me.PleaseWaitLabel.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 59
        Me.Label1.Text = "Save Path"
        '
        'PathVTextbox
        '
        Me.PathVTextbox.AcceptButton = Nothing
        Me.PathVTextbox.BackColor = System.Drawing.SystemColors.Window
        Me.PathVTextbox.CancelButton = Nothing
        Me.PathVTextbox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PathVTextbox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.PathVTextbox.CueText = "Path"
        Me.PathVTextbox.DefaultValue = ""
        Me.PathVTextbox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PathVTextbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PathVTextbox.Location = New System.Drawing.Point(97, 67)
        Me.PathVTextbox.MessageBoxTitle = ""
        Me.PathVTextbox.MustFill = False
        Me.PathVTextbox.Name = "PathVTextbox"
        Me.PathVTextbox.Size = New System.Drawing.Size(259, 22)
        Me.PathVTextbox.TabIndex = 2
        '
        'BrowsePathButton
        '
        Me.BrowsePathButton.Location = New System.Drawing.Point(363, 70)
        Me.BrowsePathButton.Name = "BrowsePathButton"
        Me.BrowsePathButton.Size = New System.Drawing.Size(34, 23)
        Me.BrowsePathButton.TabIndex = 3
        Me.BrowsePathButton.Text = "..."
        Me.BrowsePathButton.UseVisualStyleBackColor = True
        '
        'BackUpForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(409, 148)
        Me.Controls.Add(Me.BrowsePathButton)
        Me.Controls.Add(Me.PleaseWaitLabel)
        Me.Controls.Add(Me.SelectDatabaseButton)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PathVTextbox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ServerNameVTextbox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.OKButton)
        Me.Name = "BackUpForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Back Up"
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PathVTextbox As IxroRel.Control.VTextbox
    Friend WithEvents BrowsePathButton As System.Windows.Forms.Button
End Class
