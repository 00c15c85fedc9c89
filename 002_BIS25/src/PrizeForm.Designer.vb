<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrizeForm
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
        Me.NextButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.QtyMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PercentageMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CaptureButton = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.BrowseImageButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PrizeNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.IsSuspendCheckBox = New System.Windows.Forms.CheckBox()
        Me.ProductNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(425, 361)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 8
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(587, 361)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 10
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(506, 361)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 9
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(25, 13)
        Me.Label6.TabIndex = 148
        Me.Label6.Text = "Qty"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 75)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 13)
        Me.Label5.TabIndex = 147
        Me.Label5.Text = "Persentase"
        '
        'QtyMultiTypeTextBox
        '
        Me.QtyMultiTypeTextBox.AcceptButton = Nothing
        Me.QtyMultiTypeTextBox.AllowTextEmpty = False
        Me.QtyMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.QtyMultiTypeTextBox.CancelButton = Nothing
        Me.QtyMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.QtyMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.QtyMultiTypeTextBox.CueText = ""
        Me.QtyMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.QtyMultiTypeTextBox.DefaultValue = ""
        Me.QtyMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.QtyMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.QtyMultiTypeTextBox.Location = New System.Drawing.Point(129, 100)
        Me.QtyMultiTypeTextBox.MaxLength = 100
        Me.QtyMultiTypeTextBox.MessageBoxTitle = ""
        Me.QtyMultiTypeTextBox.MustFill = True
        Me.QtyMultiTypeTextBox.Name = "QtyMultiTypeTextBox"
        Me.QtyMultiTypeTextBox.Reformat = True
        Me.QtyMultiTypeTextBox.ShowErrorProvider = False
        Me.QtyMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.QtyMultiTypeTextBox.TabIndex = 4
        Me.QtyMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'PercentageMultiTypeTextBox
        '
        Me.PercentageMultiTypeTextBox.AcceptButton = Nothing
        Me.PercentageMultiTypeTextBox.AllowTextEmpty = False
        Me.PercentageMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PercentageMultiTypeTextBox.CancelButton = Nothing
        Me.PercentageMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PercentageMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PercentageMultiTypeTextBox.CueText = ""
        Me.PercentageMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PercentageMultiTypeTextBox.DefaultValue = ""
        Me.PercentageMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PercentageMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PercentageMultiTypeTextBox.Location = New System.Drawing.Point(129, 71)
        Me.PercentageMultiTypeTextBox.MaxLength = 100
        Me.PercentageMultiTypeTextBox.MessageBoxTitle = ""
        Me.PercentageMultiTypeTextBox.MustFill = True
        Me.PercentageMultiTypeTextBox.Name = "PercentageMultiTypeTextBox"
        Me.PercentageMultiTypeTextBox.Reformat = True
        Me.PercentageMultiTypeTextBox.ShowErrorProvider = False
        Me.PercentageMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.PercentageMultiTypeTextBox.TabIndex = 3
        Me.PercentageMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.percentage
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 13)
        Me.Label3.TabIndex = 144
        Me.Label3.Text = "Produk"
        '
        'CaptureButton
        '
        Me.CaptureButton.Location = New System.Drawing.Point(496, 215)
        Me.CaptureButton.Name = "CaptureButton"
        Me.CaptureButton.Size = New System.Drawing.Size(58, 23)
        Me.CaptureButton.TabIndex = 5
        Me.CaptureButton.Text = "Capture"
        Me.CaptureButton.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(427, 16)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(35, 13)
        Me.Label21.TabIndex = 143
        Me.Label21.Text = "Photo"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(423, 35)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(199, 174)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 135
        Me.PictureBox1.TabStop = False
        '
        'BrowseImageButton
        '
        Me.BrowseImageButton.Location = New System.Drawing.Point(560, 215)
        Me.BrowseImageButton.Name = "BrowseImageButton"
        Me.BrowseImageButton.Size = New System.Drawing.Size(30, 23)
        Me.BrowseImageButton.TabIndex = 6
        Me.BrowseImageButton.Text = "..."
        Me.BrowseImageButton.UseVisualStyleBackColor = True
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(596, 215)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(26, 23)
        Me.DeleteButton.TabIndex = 7
        Me.DeleteButton.Text = "X"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 13)
        Me.Label4.TabIndex = 142
        Me.Label4.Text = "Nama Hadiah"
        '
        'PrizeNameMultiTypeTextBox
        '
        Me.PrizeNameMultiTypeTextBox.AcceptButton = Nothing
        Me.PrizeNameMultiTypeTextBox.AllowTextEmpty = False
        Me.PrizeNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PrizeNameMultiTypeTextBox.CancelButton = Nothing
        Me.PrizeNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PrizeNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PrizeNameMultiTypeTextBox.CueText = ""
        Me.PrizeNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PrizeNameMultiTypeTextBox.DefaultValue = ""
        Me.PrizeNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PrizeNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PrizeNameMultiTypeTextBox.Location = New System.Drawing.Point(129, 17)
        Me.PrizeNameMultiTypeTextBox.MaxLength = 100
        Me.PrizeNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.PrizeNameMultiTypeTextBox.MustFill = True
        Me.PrizeNameMultiTypeTextBox.Name = "PrizeNameMultiTypeTextBox"
        Me.PrizeNameMultiTypeTextBox.Reformat = True
        Me.PrizeNameMultiTypeTextBox.ShowErrorProvider = False
        Me.PrizeNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.PrizeNameMultiTypeTextBox.TabIndex = 0
        Me.PrizeNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.none
        '
        'IsSuspendCheckBox
        '
        Me.IsSuspendCheckBox.AutoSize = True
        Me.IsSuspendCheckBox.Location = New System.Drawing.Point(341, 18)
        Me.IsSuspendCheckBox.Name = "IsSuspendCheckBox"
        Me.IsSuspendCheckBox.Size = New System.Drawing.Size(51, 17)
        Me.IsSuspendCheckBox.TabIndex = 1
        Me.IsSuspendCheckBox.Text = "Blokir"
        Me.IsSuspendCheckBox.UseVisualStyleBackColor = True
        '
        'ProductNoMultiColumnComboBox
        '
        Me.ProductNoMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.ProductNoMultiColumnComboBox.AllowNotChoose = False
        Me.ProductNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ProductNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProductNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ProductNoMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ProductNoMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.ProductNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ProductNoMultiColumnComboBox.CueText = Nothing
        Me.ProductNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ProductNoMultiColumnComboBox.FormattingEnabled = True
        Me.ProductNoMultiColumnComboBox.IntegralHeight = False
        Me.ProductNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ProductNoMultiColumnComboBox.Location = New System.Drawing.Point(129, 43)
        Me.ProductNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.ProductNoMultiColumnComboBox.Name = "ProductNoMultiColumnComboBox"
        Me.ProductNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.ProductNoMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.ProductNoMultiColumnComboBox.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ProductNoMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.IsSuspendCheckBox)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.PrizeNameMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.QtyMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.PercentageMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.DeleteButton)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.BrowseImageButton)
        Me.Panel1.Controls.Add(Me.CaptureButton)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(669, 396)
        Me.Panel1.TabIndex = 150
        '
        'PrizeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(669, 396)
        Me.Controls.Add(Me.NextButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "PrizeForm"
        Me.Text = "Prize"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents QtyMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents PercentageMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CaptureButton As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents BrowseImageButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PrizeNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents IsSuspendCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ProductNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
