<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrinterForm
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PrinterComboBox = New System.Windows.Forms.ComboBox()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.RemarksMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.TitleMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PrinterComboBox)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.RemarksMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.TitleMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(427, 285)
        Me.Panel1.TabIndex = 95
        '
        'PrinterComboBox
        '
        Me.PrinterComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PrinterComboBox.FormattingEnabled = True
        Me.PrinterComboBox.Location = New System.Drawing.Point(85, 18)
        Me.PrinterComboBox.Name = "PrinterComboBox"
        Me.PrinterComboBox.Size = New System.Drawing.Size(313, 21)
        Me.PrinterComboBox.TabIndex = 0
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(161, 250)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 3
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'RemarksMultiTypeTextBox
        '
        Me.RemarksMultiTypeTextBox.AcceptButton = Nothing
        Me.RemarksMultiTypeTextBox.AllowTextEmpty = False
        Me.RemarksMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.RemarksMultiTypeTextBox.CancelButton = Nothing
        Me.RemarksMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RemarksMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.RemarksMultiTypeTextBox.CueText = ""
        Me.RemarksMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RemarksMultiTypeTextBox.DefaultValue = ""
        Me.RemarksMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.RemarksMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.RemarksMultiTypeTextBox.Location = New System.Drawing.Point(85, 72)
        Me.RemarksMultiTypeTextBox.MaxLength = 100
        Me.RemarksMultiTypeTextBox.MessageBoxTitle = ""
        Me.RemarksMultiTypeTextBox.Multiline = True
        Me.RemarksMultiTypeTextBox.MustFill = False
        Me.RemarksMultiTypeTextBox.Name = "RemarksMultiTypeTextBox"
        Me.RemarksMultiTypeTextBox.Reformat = True
        Me.RemarksMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.RemarksMultiTypeTextBox.ShowErrorProvider = False
        Me.RemarksMultiTypeTextBox.Size = New System.Drawing.Size(313, 133)
        Me.RemarksMultiTypeTextBox.TabIndex = 2
        Me.RemarksMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'TitleMultiTypeTextBox
        '
        Me.TitleMultiTypeTextBox.AcceptButton = Nothing
        Me.TitleMultiTypeTextBox.AllowTextEmpty = False
        Me.TitleMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TitleMultiTypeTextBox.CancelButton = Nothing
        Me.TitleMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TitleMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TitleMultiTypeTextBox.CueText = ""
        Me.TitleMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TitleMultiTypeTextBox.DefaultValue = ""
        Me.TitleMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.TitleMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TitleMultiTypeTextBox.Location = New System.Drawing.Point(85, 45)
        Me.TitleMultiTypeTextBox.MaxLength = 100
        Me.TitleMultiTypeTextBox.MessageBoxTitle = ""
        Me.TitleMultiTypeTextBox.MustFill = False
        Me.TitleMultiTypeTextBox.Name = "TitleMultiTypeTextBox"
        Me.TitleMultiTypeTextBox.Reformat = True
        Me.TitleMultiTypeTextBox.ShowErrorProvider = False
        Me.TitleMultiTypeTextBox.Size = New System.Drawing.Size(313, 21)
        Me.TitleMultiTypeTextBox.TabIndex = 1
        Me.TitleMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 90
        Me.Label3.Text = "Remarks"
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(323, 250)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 5
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 13)
        Me.Label1.TabIndex = 90
        Me.Label1.Text = "Title"
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(242, 250)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 4
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "Nama Printer"
        '
        'PrinterForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(427, 285)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PrinterForm"
        Me.Text = "PrinterForm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TitleMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RemarksMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PrinterComboBox As System.Windows.Forms.ComboBox
End Class
