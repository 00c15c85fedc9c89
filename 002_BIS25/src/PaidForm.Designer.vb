<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PaidForm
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
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CategoryNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CardNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.APAccountMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(225, 113)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(144, 113)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 3
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "Jumlah Bayar"
        '
        'CategoryNameMultiTypeTextBox
        '
        Me.CategoryNameMultiTypeTextBox.AcceptButton = Me.SaveButton
        Me.CategoryNameMultiTypeTextBox.AllowTextEmpty = False
        Me.CategoryNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CategoryNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.CategoryNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CategoryNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.CategoryNameMultiTypeTextBox.CueText = ""
        Me.CategoryNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CategoryNameMultiTypeTextBox.DefaultValue = ""
        Me.CategoryNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CategoryNameMultiTypeTextBox.FormatOnLostFocus = True
        Me.CategoryNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CategoryNameMultiTypeTextBox.Location = New System.Drawing.Point(94, 59)
        Me.CategoryNameMultiTypeTextBox.MaxLength = 100
        Me.CategoryNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.CategoryNameMultiTypeTextBox.MustFill = True
        Me.CategoryNameMultiTypeTextBox.Name = "CategoryNameMultiTypeTextBox"
        Me.CategoryNameMultiTypeTextBox.Reformat = True
        Me.CategoryNameMultiTypeTextBox.ShowErrorProvider = False
        Me.CategoryNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.CategoryNameMultiTypeTextBox.TabIndex = 2
        Me.CategoryNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.TextBoxNumber
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CardNoMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.APAccountMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.CategoryNameMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(316, 151)
        Me.Panel1.TabIndex = 91
        '
        'CardNoMultiTypeTextBox
        '
        Me.CardNoMultiTypeTextBox.AcceptButton = Me.SaveButton
        Me.CardNoMultiTypeTextBox.AllowTextEmpty = False
        Me.CardNoMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CardNoMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.CardNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CardNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.CardNoMultiTypeTextBox.CueText = ""
        Me.CardNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CardNoMultiTypeTextBox.DefaultValue = ""
        Me.CardNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.CardNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CardNoMultiTypeTextBox.Location = New System.Drawing.Point(94, 33)
        Me.CardNoMultiTypeTextBox.MaxLength = 100
        Me.CardNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.CardNoMultiTypeTextBox.MustFill = False
        Me.CardNoMultiTypeTextBox.Name = "CardNoMultiTypeTextBox"
        Me.CardNoMultiTypeTextBox.Reformat = True
        Me.CardNoMultiTypeTextBox.ShowErrorProvider = False
        Me.CardNoMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.CardNoMultiTypeTextBox.TabIndex = 1
        Me.CardNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.TextBoxString
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 136
        Me.Label1.Text = "Card No"
        '
        'APAccountMultiColumnComboBox
        '
        Me.APAccountMultiColumnComboBox.AcceptButton = Nothing
        Me.APAccountMultiColumnComboBox.AllowNotChoose = False
        Me.APAccountMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.APAccountMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.APAccountMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.APAccountMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.APAccountMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.APAccountMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.APAccountMultiColumnComboBox.CueText = Nothing
        Me.APAccountMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.APAccountMultiColumnComboBox.FormattingEnabled = True
        Me.APAccountMultiColumnComboBox.IntegralHeight = False
        Me.APAccountMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.APAccountMultiColumnComboBox.Location = New System.Drawing.Point(94, 6)
        Me.APAccountMultiColumnComboBox.MessageBoxTitle = ""
        Me.APAccountMultiColumnComboBox.Name = "APAccountMultiColumnComboBox"
        Me.APAccountMultiColumnComboBox.ShowVerticalGridline = True
        Me.APAccountMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.APAccountMultiColumnComboBox.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 13)
        Me.Label9.TabIndex = 134
        Me.Label9.Text = "Akun Bank"
        '
        'PaidForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(316, 151)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PaidForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bayar"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CategoryNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CardNoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents APAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
