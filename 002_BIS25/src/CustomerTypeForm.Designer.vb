<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomerTypeForm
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
        Me.CustomerTypeNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TaxCalcTypeNo2RadioButton = New System.Windows.Forms.RadioButton()
        Me.TaxCalcTypeNo1RadioButton = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ServiceTaxMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.TaxMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.FormulaEditorButton = New System.Windows.Forms.Button()
        Me.UseFomulaCheckBox = New System.Windows.Forms.CheckBox()
        Me.DiskonMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SalesPriceLevelMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(481, 195)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 11
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(400, 195)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 10
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "Tipe Pelanggan"
        '
        'CustomerTypeNameMultiTypeTextBox
        '
        Me.CustomerTypeNameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.CustomerTypeNameMultiTypeTextBox.AllowTextEmpty = False
        Me.CustomerTypeNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerTypeNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.CustomerTypeNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CustomerTypeNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.CustomerTypeNameMultiTypeTextBox.CueText = ""
        Me.CustomerTypeNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CustomerTypeNameMultiTypeTextBox.DefaultValue = ""
        Me.CustomerTypeNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerTypeNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CustomerTypeNameMultiTypeTextBox.Location = New System.Drawing.Point(98, 9)
        Me.CustomerTypeNameMultiTypeTextBox.MaxLength = 100
        Me.CustomerTypeNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.CustomerTypeNameMultiTypeTextBox.MustFill = True
        Me.CustomerTypeNameMultiTypeTextBox.Name = "CustomerTypeNameMultiTypeTextBox"
        Me.CustomerTypeNameMultiTypeTextBox.Reformat = True
        Me.CustomerTypeNameMultiTypeTextBox.ShowErrorProvider = False
        Me.CustomerTypeNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.CustomerTypeNameMultiTypeTextBox.TabIndex = 0
        Me.CustomerTypeNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.[Default]
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(319, 195)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 9
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TaxCalcTypeNo2RadioButton)
        Me.Panel1.Controls.Add(Me.TaxCalcTypeNo1RadioButton)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.ServiceTaxMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.TaxMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.FormulaEditorButton)
        Me.Panel1.Controls.Add(Me.UseFomulaCheckBox)
        Me.Panel1.Controls.Add(Me.DiskonMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.SalesPriceLevelMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.CustomerTypeNameMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(559, 232)
        Me.Panel1.TabIndex = 91
        '
        'TaxCalcTypeNo2RadioButton
        '
        Me.TaxCalcTypeNo2RadioButton.AutoSize = True
        Me.TaxCalcTypeNo2RadioButton.Location = New System.Drawing.Point(431, 112)
        Me.TaxCalcTypeNo2RadioButton.Name = "TaxCalcTypeNo2RadioButton"
        Me.TaxCalcTypeNo2RadioButton.Size = New System.Drawing.Size(116, 17)
        Me.TaxCalcTypeNo2RadioButton.TabIndex = 7
        Me.TaxCalcTypeNo2RadioButton.Text = "Dengan Pajak Item"
        Me.TaxCalcTypeNo2RadioButton.UseVisualStyleBackColor = True
        '
        'TaxCalcTypeNo1RadioButton
        '
        Me.TaxCalcTypeNo1RadioButton.AutoSize = True
        Me.TaxCalcTypeNo1RadioButton.Checked = True
        Me.TaxCalcTypeNo1RadioButton.Location = New System.Drawing.Point(312, 111)
        Me.TaxCalcTypeNo1RadioButton.Name = "TaxCalcTypeNo1RadioButton"
        Me.TaxCalcTypeNo1RadioButton.Size = New System.Drawing.Size(106, 17)
        Me.TaxCalcTypeNo1RadioButton.TabIndex = 6
        Me.TaxCalcTypeNo1RadioButton.TabStop = True
        Me.TaxCalcTypeNo1RadioButton.Text = "Dengan Pajak Ini"
        Me.TaxCalcTypeNo1RadioButton.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(11, 142)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 100
        Me.Label3.Text = "Service Tax"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Location = New System.Drawing.Point(12, 114)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(33, 13)
        Me.Label18.TabIndex = 100
        Me.Label18.Text = "Pajak"
        '
        'ServiceTaxMultiColumnComboBox
        '
        Me.ServiceTaxMultiColumnComboBox.AcceptButton = Nothing
        Me.ServiceTaxMultiColumnComboBox.AllowNotChoose = False
        Me.ServiceTaxMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ServiceTaxMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ServiceTaxMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ServiceTaxMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ServiceTaxMultiColumnComboBox.CancelButton = Nothing
        Me.ServiceTaxMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ServiceTaxMultiColumnComboBox.CueText = Nothing
        Me.ServiceTaxMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ServiceTaxMultiColumnComboBox.FormattingEnabled = True
        Me.ServiceTaxMultiColumnComboBox.IntegralHeight = False
        Me.ServiceTaxMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ServiceTaxMultiColumnComboBox.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ServiceTaxMultiColumnComboBox.Location = New System.Drawing.Point(97, 139)
        Me.ServiceTaxMultiColumnComboBox.MessageBoxTitle = ""
        Me.ServiceTaxMultiColumnComboBox.Name = "ServiceTaxMultiColumnComboBox"
        Me.ServiceTaxMultiColumnComboBox.ShowVerticalGridline = True
        Me.ServiceTaxMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.ServiceTaxMultiColumnComboBox.TabIndex = 8
        '
        'TaxMultiColumnComboBox
        '
        Me.TaxMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.TaxMultiColumnComboBox.AllowNotChoose = False
        Me.TaxMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.TaxMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TaxMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TaxMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.TaxMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.TaxMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TaxMultiColumnComboBox.CueText = Nothing
        Me.TaxMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.TaxMultiColumnComboBox.FormattingEnabled = True
        Me.TaxMultiColumnComboBox.IntegralHeight = False
        Me.TaxMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.TaxMultiColumnComboBox.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.TaxMultiColumnComboBox.Location = New System.Drawing.Point(98, 111)
        Me.TaxMultiColumnComboBox.MessageBoxTitle = ""
        Me.TaxMultiColumnComboBox.Name = "TaxMultiColumnComboBox"
        Me.TaxMultiColumnComboBox.ShowVerticalGridline = True
        Me.TaxMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.TaxMultiColumnComboBox.TabIndex = 5
        '
        'FormulaEditorButton
        '
        Me.FormulaEditorButton.Location = New System.Drawing.Point(310, 60)
        Me.FormulaEditorButton.Name = "FormulaEditorButton"
        Me.FormulaEditorButton.Size = New System.Drawing.Size(75, 23)
        Me.FormulaEditorButton.TabIndex = 3
        Me.FormulaEditorButton.Text = "Buka Editor"
        Me.FormulaEditorButton.UseVisualStyleBackColor = True
        Me.FormulaEditorButton.Visible = False
        '
        'UseFomulaCheckBox
        '
        Me.UseFomulaCheckBox.AutoSize = True
        Me.UseFomulaCheckBox.Location = New System.Drawing.Point(98, 88)
        Me.UseFomulaCheckBox.Name = "UseFomulaCheckBox"
        Me.UseFomulaCheckBox.Size = New System.Drawing.Size(109, 17)
        Me.UseFomulaCheckBox.TabIndex = 4
        Me.UseFomulaCheckBox.Text = "Gunakan Formula"
        Me.UseFomulaCheckBox.UseVisualStyleBackColor = True
        Me.UseFomulaCheckBox.Visible = False
        '
        'DiskonMultiTypeTextBox
        '
        Me.DiskonMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.DiskonMultiTypeTextBox.AllowTextEmpty = False
        Me.DiskonMultiTypeTextBox.BackColor = System.Drawing.Color.White
        Me.DiskonMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.DiskonMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DiskonMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DiskonMultiTypeTextBox.CueText = ""
        Me.DiskonMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DiskonMultiTypeTextBox.DefaultValue = ""
        Me.DiskonMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.DiskonMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DiskonMultiTypeTextBox.Location = New System.Drawing.Point(98, 62)
        Me.DiskonMultiTypeTextBox.MaxLength = 100
        Me.DiskonMultiTypeTextBox.MessageBoxTitle = ""
        Me.DiskonMultiTypeTextBox.MustFill = True
        Me.DiskonMultiTypeTextBox.Name = "DiskonMultiTypeTextBox"
        Me.DiskonMultiTypeTextBox.Reformat = True
        Me.DiskonMultiTypeTextBox.ShowErrorProvider = False
        Me.DiskonMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.DiskonMultiTypeTextBox.TabIndex = 2
        Me.DiskonMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.[Default]
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 96
        Me.Label1.Text = "Diskon"
        '
        'SalesPriceLevelMultiColumnComboBox
        '
        Me.SalesPriceLevelMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.SalesPriceLevelMultiColumnComboBox.AllowNotChoose = False
        Me.SalesPriceLevelMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesPriceLevelMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesPriceLevelMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesPriceLevelMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SalesPriceLevelMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.SalesPriceLevelMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesPriceLevelMultiColumnComboBox.CueText = Nothing
        Me.SalesPriceLevelMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesPriceLevelMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SalesPriceLevelMultiColumnComboBox.FormattingEnabled = True
        Me.SalesPriceLevelMultiColumnComboBox.IntegralHeight = False
        Me.SalesPriceLevelMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesPriceLevelMultiColumnComboBox.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.SalesPriceLevelMultiColumnComboBox.Location = New System.Drawing.Point(98, 35)
        Me.SalesPriceLevelMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesPriceLevelMultiColumnComboBox.Name = "SalesPriceLevelMultiColumnComboBox"
        Me.SalesPriceLevelMultiColumnComboBox.ShowErrorProvider = False
        Me.SalesPriceLevelMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesPriceLevelMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.SalesPriceLevelMultiColumnComboBox.TabIndex = 1
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(11, 38)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 13)
        Me.Label17.TabIndex = 92
        Me.Label17.Text = "Level Harga"
        '
        'CustomerTypeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(559, 232)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CustomerTypeForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tipe Pelanggan"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CustomerTypeNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents SalesPriceLevelMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents DiskonMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UseFomulaCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents FormulaEditorButton As System.Windows.Forms.Button
    Friend WithEvents TaxCalcTypeNo2RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents TaxCalcTypeNo1RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TaxMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ServiceTaxMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
End Class
