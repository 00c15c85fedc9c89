<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RoomForm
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
        Me.CategoryNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BrowseSalesPriceButton = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.AdditionalPriceMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.BrowseProductButton = New System.Windows.Forms.Button()
        Me.RoomStatusMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProductMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(130, 165)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 6
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(292, 165)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 8
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'CategoryNameMultiTypeTextBox
        '
        Me.CategoryNameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.CategoryNameMultiTypeTextBox.AllowTextEmpty = False
        Me.CategoryNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CategoryNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.CategoryNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CategoryNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.CategoryNameMultiTypeTextBox.CueText = ""
        Me.CategoryNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CategoryNameMultiTypeTextBox.DefaultValue = ""
        Me.CategoryNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CategoryNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CategoryNameMultiTypeTextBox.Location = New System.Drawing.Point(118, 15)
        Me.CategoryNameMultiTypeTextBox.MaxLength = 100
        Me.CategoryNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.CategoryNameMultiTypeTextBox.MustFill = True
        Me.CategoryNameMultiTypeTextBox.Name = "CategoryNameMultiTypeTextBox"
        Me.CategoryNameMultiTypeTextBox.Reformat = True
        Me.CategoryNameMultiTypeTextBox.ShowErrorProvider = False
        Me.CategoryNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.CategoryNameMultiTypeTextBox.TabIndex = 0
        Me.CategoryNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.String
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BrowseSalesPriceButton)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.AdditionalPriceMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.BrowseProductButton)
        Me.Panel1.Controls.Add(Me.RoomStatusMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ProductMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.CategoryNameMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(396, 200)
        Me.Panel1.TabIndex = 93
        '
        'BrowseSalesPriceButton
        '
        Me.BrowseSalesPriceButton.Location = New System.Drawing.Point(335, 93)
        Me.BrowseSalesPriceButton.Name = "BrowseSalesPriceButton"
        Me.BrowseSalesPriceButton.Size = New System.Drawing.Size(30, 23)
        Me.BrowseSalesPriceButton.TabIndex = 5
        Me.BrowseSalesPriceButton.Text = "..."
        Me.BrowseSalesPriceButton.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(3, 98)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 13)
        Me.Label3.TabIndex = 116
        Me.Label3.Text = "Tambahan Harga"
        '
        'AdditionalPriceMultiTypeTextBox
        '
        Me.AdditionalPriceMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.AdditionalPriceMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AdditionalPriceMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.AdditionalPriceMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AdditionalPriceMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.AdditionalPriceMultiTypeTextBox.CueText = ""
        Me.AdditionalPriceMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AdditionalPriceMultiTypeTextBox.DefaultValue = ""
        Me.AdditionalPriceMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AdditionalPriceMultiTypeTextBox.FormatOnLostFocus = True
        Me.AdditionalPriceMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AdditionalPriceMultiTypeTextBox.Location = New System.Drawing.Point(118, 95)
        Me.AdditionalPriceMultiTypeTextBox.MessageBoxTitle = ""
        Me.AdditionalPriceMultiTypeTextBox.MustFill = True
        Me.AdditionalPriceMultiTypeTextBox.Name = "AdditionalPriceMultiTypeTextBox"
        Me.AdditionalPriceMultiTypeTextBox.Reformat = True
        Me.AdditionalPriceMultiTypeTextBox.ShowErrorProvider = False
        Me.AdditionalPriceMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.AdditionalPriceMultiTypeTextBox.TabIndex = 4
        Me.AdditionalPriceMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.[Decimal]
        '
        'BrowseProductButton
        '
        Me.BrowseProductButton.Location = New System.Drawing.Point(335, 41)
        Me.BrowseProductButton.Name = "BrowseProductButton"
        Me.BrowseProductButton.Size = New System.Drawing.Size(30, 23)
        Me.BrowseProductButton.TabIndex = 2
        Me.BrowseProductButton.Text = "..."
        Me.BrowseProductButton.UseVisualStyleBackColor = True
        '
        'RoomStatusMultiColumnComboBox
        '
        Me.RoomStatusMultiColumnComboBox.AcceptButton = Nothing
        Me.RoomStatusMultiColumnComboBox.AllowNotChoose = False
        Me.RoomStatusMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.RoomStatusMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RoomStatusMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.RoomStatusMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RoomStatusMultiColumnComboBox.CancelButton = Nothing
        Me.RoomStatusMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RoomStatusMultiColumnComboBox.CueText = Nothing
        Me.RoomStatusMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.RoomStatusMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RoomStatusMultiColumnComboBox.FormattingEnabled = True
        Me.RoomStatusMultiColumnComboBox.IntegralHeight = False
        Me.RoomStatusMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.RoomStatusMultiColumnComboBox.Location = New System.Drawing.Point(118, 68)
        Me.RoomStatusMultiColumnComboBox.MessageBoxTitle = ""
        Me.RoomStatusMultiColumnComboBox.Name = "RoomStatusMultiColumnComboBox"
        Me.RoomStatusMultiColumnComboBox.ShowVerticalGridline = True
        Me.RoomStatusMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.RoomStatusMultiColumnComboBox.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 74)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 113
        Me.Label1.Text = "Status Ruangan"
        '
        'ProductMultiColumnComboBox
        '
        Me.ProductMultiColumnComboBox.AcceptButton = Nothing
        Me.ProductMultiColumnComboBox.AllowNotChoose = False
        Me.ProductMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.White
        Me.ProductMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProductMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ProductMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ProductMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.ProductMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ProductMultiColumnComboBox.CueText = Nothing
        Me.ProductMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ProductMultiColumnComboBox.FormattingEnabled = True
        Me.ProductMultiColumnComboBox.IntegralHeight = False
        Me.ProductMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ProductMultiColumnComboBox.Location = New System.Drawing.Point(118, 41)
        Me.ProductMultiColumnComboBox.MessageBoxTitle = ""
        Me.ProductMultiColumnComboBox.Name = "ProductMultiColumnComboBox"
        Me.ProductMultiColumnComboBox.ShowVerticalGridline = True
        Me.ProductMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.ProductMultiColumnComboBox.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(3, 47)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(44, 13)
        Me.Label20.TabIndex = 113
        Me.Label20.Text = "Product"
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(211, 165)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 7
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "Nama Room"
        '
        'RoomForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(396, 200)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RoomForm"
        Me.Text = "Ruangan"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents CategoryNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ProductMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents RoomStatusMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BrowseProductButton As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents AdditionalPriceMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents BrowseSalesPriceButton As System.Windows.Forms.Button

End Class
