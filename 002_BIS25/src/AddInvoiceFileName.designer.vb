<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddInvoiceFileName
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
        Me.OKButton = New System.Windows.Forms.Button()
        Me.BatalButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ReportNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.FileNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'OKButton
        '
        Me.OKButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKButton.Location = New System.Drawing.Point(192, 94)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 6
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'BatalButton
        '
        Me.BatalButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BatalButton.Location = New System.Drawing.Point(273, 94)
        Me.BatalButton.Name = "BatalButton"
        Me.BatalButton.Size = New System.Drawing.Size(75, 23)
        Me.BatalButton.TabIndex = 7
        Me.BatalButton.Text = "Cancel"
        Me.BatalButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Nama Invoice"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "File Name"
        '
        'ReportNameMultiTypeTextBox
        '
        Me.ReportNameMultiTypeTextBox.AcceptButton = Nothing
        Me.ReportNameMultiTypeTextBox.AllowTextEmpty = False
        Me.ReportNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ReportNameMultiTypeTextBox.CancelButton = Nothing
        Me.ReportNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ReportNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ReportNameMultiTypeTextBox.CueText = ""
        Me.ReportNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ReportNameMultiTypeTextBox.DefaultValue = ""
        Me.ReportNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ReportNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ReportNameMultiTypeTextBox.Location = New System.Drawing.Point(88, 6)
        Me.ReportNameMultiTypeTextBox.MaxLength = 100
        Me.ReportNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.ReportNameMultiTypeTextBox.MustFill = True
        Me.ReportNameMultiTypeTextBox.Name = "ReportNameMultiTypeTextBox"
        Me.ReportNameMultiTypeTextBox.Reformat = True
        Me.ReportNameMultiTypeTextBox.ShowErrorProvider = False
        Me.ReportNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.ReportNameMultiTypeTextBox.TabIndex = 3
        Me.ReportNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'FileNameMultiTypeTextBox
        '
        Me.FileNameMultiTypeTextBox.AcceptButton = Nothing
        Me.FileNameMultiTypeTextBox.AllowTextEmpty = False
        Me.FileNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FileNameMultiTypeTextBox.CancelButton = Nothing
        Me.FileNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FileNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.FileNameMultiTypeTextBox.CueText = ""
        Me.FileNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FileNameMultiTypeTextBox.DefaultValue = ""
        Me.FileNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FileNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.FileNameMultiTypeTextBox.Location = New System.Drawing.Point(88, 37)
        Me.FileNameMultiTypeTextBox.MaxLength = 100
        Me.FileNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.FileNameMultiTypeTextBox.MustFill = True
        Me.FileNameMultiTypeTextBox.Name = "FileNameMultiTypeTextBox"
        Me.FileNameMultiTypeTextBox.Reformat = True
        Me.FileNameMultiTypeTextBox.ShowErrorProvider = False
        Me.FileNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.FileNameMultiTypeTextBox.TabIndex = 4
        Me.FileNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'BrowseButton
        '
        Me.BrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseButton.Location = New System.Drawing.Point(300, 37)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(48, 23)
        Me.BrowseButton.TabIndex = 5
        Me.BrowseButton.Text = "..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'AddInvoiceFileName
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(351, 129)
        Me.Controls.Add(Me.FileNameMultiTypeTextBox)
        Me.Controls.Add(Me.ReportNameMultiTypeTextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BatalButton)
        Me.Controls.Add(Me.BrowseButton)
        Me.Controls.Add(Me.OKButton)
        Me.Name = "AddInvoiceFileName"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tambah File"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents BatalButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ReportNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents FileNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
End Class
