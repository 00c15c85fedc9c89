<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CategoryForm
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
		Me.NextButton = New System.Windows.Forms.Button()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
		Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.POSPrintTypeMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
		Me.CaptureButton = New System.Windows.Forms.Button()
		Me.DeleteButton = New System.Windows.Forms.Button()
		Me.BrowseImageButton = New System.Windows.Forms.Button()
		Me.PictureBox1 = New System.Windows.Forms.PictureBox()
		Me.Label21 = New System.Windows.Forms.Label()
		Me.POSPrinterMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
		Me.CategoryIDMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
		Me.USePOSPrinterCheckBox = New System.Windows.Forms.CheckBox()
		Me.ShowOnWebCheckBox = New System.Windows.Forms.CheckBox()
		Me.ShowOnPOSCafeCheckBox = New System.Windows.Forms.CheckBox()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
		Me.LanguageVDataGridView = New IxroRel.Control.VDataGridView()
		Me.LanguageNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.LanguageNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.ProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
		Me.ShowOnTicketCheckBox = New System.Windows.Forms.CheckBox()
		Me.Panel1.SuspendLayout()
		CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.XtraTabControl1.SuspendLayout()
		Me.XtraTabPage1.SuspendLayout()
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.XtraTabPage2.SuspendLayout()
		CType(Me.LanguageVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'CloseButton
		'
		Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CloseButton.Location = New System.Drawing.Point(531, 354)
		Me.CloseButton.Name = "CloseButton"
		Me.CloseButton.Size = New System.Drawing.Size(75, 23)
		Me.CloseButton.TabIndex = 12
		Me.CloseButton.Text = "Tutup"
		Me.CloseButton.UseVisualStyleBackColor = True
		'
		'SaveButton
		'
		Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.SaveButton.Location = New System.Drawing.Point(450, 354)
		Me.SaveButton.Name = "SaveButton"
		Me.SaveButton.Size = New System.Drawing.Size(75, 23)
		Me.SaveButton.TabIndex = 11
		Me.SaveButton.Text = "Simpan"
		Me.SaveButton.UseVisualStyleBackColor = True
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(3, 13)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(77, 13)
		Me.Label2.TabIndex = 90
		Me.Label2.Text = "Nama Kategori"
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
		Me.CategoryNameMultiTypeTextBox.Location = New System.Drawing.Point(100, 9)
		Me.CategoryNameMultiTypeTextBox.MaxLength = 100
		Me.CategoryNameMultiTypeTextBox.MessageBoxTitle = ""
		Me.CategoryNameMultiTypeTextBox.MustFill = True
		Me.CategoryNameMultiTypeTextBox.Name = "CategoryNameMultiTypeTextBox"
		Me.CategoryNameMultiTypeTextBox.Reformat = True
		Me.CategoryNameMultiTypeTextBox.ShowErrorProvider = False
		Me.CategoryNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
		Me.CategoryNameMultiTypeTextBox.TabIndex = 0
		Me.CategoryNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
		'
		'NextButton
		'
		Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.NextButton.Location = New System.Drawing.Point(369, 354)
		Me.NextButton.Name = "NextButton"
		Me.NextButton.Size = New System.Drawing.Size(75, 23)
		Me.NextButton.TabIndex = 10
		Me.NextButton.Text = "Lanjut"
		Me.NextButton.UseVisualStyleBackColor = True
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Me.XtraTabControl1)
		Me.Panel1.Controls.Add(Me.NextButton)
		Me.Panel1.Controls.Add(Me.SaveButton)
		Me.Panel1.Controls.Add(Me.CloseButton)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel1.Location = New System.Drawing.Point(0, 0)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(609, 389)
		Me.Panel1.TabIndex = 91
		'
		'XtraTabControl1
		'
		Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.XtraTabControl1.Location = New System.Drawing.Point(3, 3)
		Me.XtraTabControl1.Name = "XtraTabControl1"
		Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
		Me.XtraTabControl1.Size = New System.Drawing.Size(603, 345)
		Me.XtraTabControl1.TabIndex = 93
		Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2})
		'
		'XtraTabPage1
		'
		Me.XtraTabPage1.Controls.Add(Me.Label1)
		Me.XtraTabPage1.Controls.Add(Me.POSPrintTypeMultiColumnComboBox)
		Me.XtraTabPage1.Controls.Add(Me.CaptureButton)
		Me.XtraTabPage1.Controls.Add(Me.DeleteButton)
		Me.XtraTabPage1.Controls.Add(Me.BrowseImageButton)
		Me.XtraTabPage1.Controls.Add(Me.PictureBox1)
		Me.XtraTabPage1.Controls.Add(Me.Label21)
		Me.XtraTabPage1.Controls.Add(Me.Label2)
		Me.XtraTabPage1.Controls.Add(Me.POSPrinterMultiColumnComboBox)
		Me.XtraTabPage1.Controls.Add(Me.CategoryIDMultiColumnComboBox)
		Me.XtraTabPage1.Controls.Add(Me.USePOSPrinterCheckBox)
		Me.XtraTabPage1.Controls.Add(Me.ShowOnWebCheckBox)
		Me.XtraTabPage1.Controls.Add(Me.ShowOnTicketCheckBox)
		Me.XtraTabPage1.Controls.Add(Me.ShowOnPOSCafeCheckBox)
		Me.XtraTabPage1.Controls.Add(Me.Label7)
		Me.XtraTabPage1.Controls.Add(Me.CategoryNameMultiTypeTextBox)
		Me.XtraTabPage1.Name = "XtraTabPage1"
		Me.XtraTabPage1.Size = New System.Drawing.Size(597, 317)
		Me.XtraTabPage1.Text = "Kategori"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(3, 158)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(79, 13)
		Me.Label1.TabIndex = 117
		Me.Label1.Text = "POS Print Type"
		'
		'POSPrintTypeMultiColumnComboBox
		'
		Me.POSPrintTypeMultiColumnComboBox.AcceptButton = Nothing
		Me.POSPrintTypeMultiColumnComboBox.AllowNotChoose = False
		Me.POSPrintTypeMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
		Me.POSPrintTypeMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
		Me.POSPrintTypeMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
		Me.POSPrintTypeMultiColumnComboBox.BackColor = System.Drawing.Color.White
		Me.POSPrintTypeMultiColumnComboBox.CancelButton = Nothing
		Me.POSPrintTypeMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
		Me.POSPrintTypeMultiColumnComboBox.CueText = Nothing
		Me.POSPrintTypeMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
		Me.POSPrintTypeMultiColumnComboBox.FormattingEnabled = True
		Me.POSPrintTypeMultiColumnComboBox.IntegralHeight = False
		Me.POSPrintTypeMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
		Me.POSPrintTypeMultiColumnComboBox.Location = New System.Drawing.Point(114, 155)
		Me.POSPrintTypeMultiColumnComboBox.MessageBoxTitle = ""
		Me.POSPrintTypeMultiColumnComboBox.Name = "POSPrintTypeMultiColumnComboBox"
		Me.POSPrintTypeMultiColumnComboBox.ShowVerticalGridline = True
		Me.POSPrintTypeMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
		Me.POSPrintTypeMultiColumnComboBox.TabIndex = 6
		'
		'CaptureButton
		'
		Me.CaptureButton.Location = New System.Drawing.Point(450, 205)
		Me.CaptureButton.Name = "CaptureButton"
		Me.CaptureButton.Size = New System.Drawing.Size(58, 23)
		Me.CaptureButton.TabIndex = 7
		Me.CaptureButton.Text = "Capture"
		Me.CaptureButton.UseVisualStyleBackColor = True
		'
		'DeleteButton
		'
		Me.DeleteButton.Location = New System.Drawing.Point(550, 205)
		Me.DeleteButton.Name = "DeleteButton"
		Me.DeleteButton.Size = New System.Drawing.Size(26, 23)
		Me.DeleteButton.TabIndex = 9
		Me.DeleteButton.Text = "X"
		Me.DeleteButton.UseVisualStyleBackColor = True
		'
		'BrowseImageButton
		'
		Me.BrowseImageButton.Location = New System.Drawing.Point(514, 205)
		Me.BrowseImageButton.Name = "BrowseImageButton"
		Me.BrowseImageButton.Size = New System.Drawing.Size(30, 23)
		Me.BrowseImageButton.TabIndex = 8
		Me.BrowseImageButton.Text = "..."
		Me.BrowseImageButton.UseVisualStyleBackColor = True
		'
		'PictureBox1
		'
		Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
		Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PictureBox1.Location = New System.Drawing.Point(377, 25)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(199, 174)
		Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.PictureBox1.TabIndex = 111
		Me.PictureBox1.TabStop = False
		'
		'Label21
		'
		Me.Label21.AutoSize = True
		Me.Label21.BackColor = System.Drawing.Color.Transparent
		Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label21.Location = New System.Drawing.Point(381, 6)
		Me.Label21.Name = "Label21"
		Me.Label21.Size = New System.Drawing.Size(35, 13)
		Me.Label21.TabIndex = 115
		Me.Label21.Text = "Photo"
		'
		'POSPrinterMultiColumnComboBox
		'
		Me.POSPrinterMultiColumnComboBox.AcceptButton = Nothing
		Me.POSPrinterMultiColumnComboBox.AllowNotChoose = False
		Me.POSPrinterMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
		Me.POSPrinterMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
		Me.POSPrinterMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
		Me.POSPrinterMultiColumnComboBox.BackColor = System.Drawing.Color.White
		Me.POSPrinterMultiColumnComboBox.CancelButton = Nothing
		Me.POSPrinterMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
		Me.POSPrinterMultiColumnComboBox.CueText = Nothing
		Me.POSPrinterMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
		Me.POSPrinterMultiColumnComboBox.Enabled = False
		Me.POSPrinterMultiColumnComboBox.FormattingEnabled = True
		Me.POSPrinterMultiColumnComboBox.IntegralHeight = False
		Me.POSPrinterMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
		Me.POSPrinterMultiColumnComboBox.Location = New System.Drawing.Point(114, 127)
		Me.POSPrinterMultiColumnComboBox.MessageBoxTitle = ""
		Me.POSPrinterMultiColumnComboBox.Name = "POSPrinterMultiColumnComboBox"
		Me.POSPrinterMultiColumnComboBox.ShowVerticalGridline = True
		Me.POSPrinterMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
		Me.POSPrinterMultiColumnComboBox.TabIndex = 5
		'
		'CategoryIDMultiColumnComboBox
		'
		Me.CategoryIDMultiColumnComboBox.AcceptButton = Me.NextButton
		Me.CategoryIDMultiColumnComboBox.AllowNotChoose = False
		Me.CategoryIDMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
		Me.CategoryIDMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
		Me.CategoryIDMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
		Me.CategoryIDMultiColumnComboBox.BackColor = System.Drawing.Color.White
		Me.CategoryIDMultiColumnComboBox.CancelButton = Me.CloseButton
		Me.CategoryIDMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
		Me.CategoryIDMultiColumnComboBox.CueText = Nothing
		Me.CategoryIDMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
		Me.CategoryIDMultiColumnComboBox.FormattingEnabled = True
		Me.CategoryIDMultiColumnComboBox.IntegralHeight = False
		Me.CategoryIDMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
		Me.CategoryIDMultiColumnComboBox.Location = New System.Drawing.Point(100, 40)
		Me.CategoryIDMultiColumnComboBox.MessageBoxTitle = ""
		Me.CategoryIDMultiColumnComboBox.Name = "CategoryIDMultiColumnComboBox"
		Me.CategoryIDMultiColumnComboBox.ShowVerticalGridline = True
		Me.CategoryIDMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
		Me.CategoryIDMultiColumnComboBox.TabIndex = 1
		'
		'USePOSPrinterCheckBox
		'
		Me.USePOSPrinterCheckBox.AutoSize = True
		Me.USePOSPrinterCheckBox.Location = New System.Drawing.Point(6, 129)
		Me.USePOSPrinterCheckBox.Name = "USePOSPrinterCheckBox"
		Me.USePOSPrinterCheckBox.Size = New System.Drawing.Size(102, 17)
		Me.USePOSPrinterCheckBox.TabIndex = 4
		Me.USePOSPrinterCheckBox.Text = "Use POS Printer"
		Me.USePOSPrinterCheckBox.UseVisualStyleBackColor = True
		'
		'ShowOnWebCheckBox
		'
		Me.ShowOnWebCheckBox.AutoSize = True
		Me.ShowOnWebCheckBox.Location = New System.Drawing.Point(6, 106)
		Me.ShowOnWebCheckBox.Name = "ShowOnWebCheckBox"
		Me.ShowOnWebCheckBox.Size = New System.Drawing.Size(94, 17)
		Me.ShowOnWebCheckBox.TabIndex = 3
		Me.ShowOnWebCheckBox.Text = "Show On Web"
		Me.ShowOnWebCheckBox.UseVisualStyleBackColor = True
		'
		'ShowOnPOSCafeCheckBox
		'
		Me.ShowOnPOSCafeCheckBox.AutoSize = True
		Me.ShowOnPOSCafeCheckBox.Location = New System.Drawing.Point(6, 83)
		Me.ShowOnPOSCafeCheckBox.Name = "ShowOnPOSCafeCheckBox"
		Me.ShowOnPOSCafeCheckBox.Size = New System.Drawing.Size(118, 17)
		Me.ShowOnPOSCafeCheckBox.TabIndex = 2
		Me.ShowOnPOSCafeCheckBox.Text = "Show On POS Cafe"
		Me.ShowOnPOSCafeCheckBox.UseVisualStyleBackColor = True
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.BackColor = System.Drawing.Color.Transparent
		Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.Location = New System.Drawing.Point(3, 44)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(90, 13)
		Me.Label7.TabIndex = 92
		Me.Label7.Text = "Sub Dari Kategori"
		'
		'XtraTabPage2
		'
		Me.XtraTabPage2.Controls.Add(Me.LanguageVDataGridView)
		Me.XtraTabPage2.Name = "XtraTabPage2"
		Me.XtraTabPage2.Size = New System.Drawing.Size(597, 317)
		Me.XtraTabPage2.Text = "Bahasa"
		'
		'LanguageVDataGridView
		'
		Me.LanguageVDataGridView.AllowUserToAddRows = False
		Me.LanguageVDataGridView.AllowUserToDeleteRows = False
		Me.LanguageVDataGridView.BackgroundColor = System.Drawing.Color.White
		Me.LanguageVDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.LanguageVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LanguageNoColumn, Me.LanguageNameColumn, Me.ProductNameColumn})
		Me.LanguageVDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
		Me.LanguageVDataGridView.Location = New System.Drawing.Point(0, 0)
		Me.LanguageVDataGridView.Name = "LanguageVDataGridView"
		Me.LanguageVDataGridView.RowHeadersVisible = False
		Me.LanguageVDataGridView.RowHeadersWidth = 45
		Me.LanguageVDataGridView.Size = New System.Drawing.Size(597, 317)
		Me.LanguageVDataGridView.StartFromZero = True
		Me.LanguageVDataGridView.TabIndex = 11
		'
		'LanguageNoColumn
		'
		Me.LanguageNoColumn.HeaderText = "No Language"
		Me.LanguageNoColumn.Name = "LanguageNoColumn"
		Me.LanguageNoColumn.ReadOnly = True
		Me.LanguageNoColumn.Visible = False
		'
		'LanguageNameColumn
		'
		Me.LanguageNameColumn.HeaderText = "Bahasa"
		Me.LanguageNameColumn.Name = "LanguageNameColumn"
		Me.LanguageNameColumn.ReadOnly = True
		'
		'ProductNameColumn
		'
		Me.ProductNameColumn.HeaderText = "Nama Produk"
		Me.ProductNameColumn.Name = "ProductNameColumn"
		Me.ProductNameColumn.Width = 300
		'
		'ShowOnTicketCheckBox
		'
		Me.ShowOnTicketCheckBox.AutoSize = True
		Me.ShowOnTicketCheckBox.Location = New System.Drawing.Point(156, 83)
		Me.ShowOnTicketCheckBox.Name = "ShowOnTicketCheckBox"
		Me.ShowOnTicketCheckBox.Size = New System.Drawing.Size(100, 17)
		Me.ShowOnTicketCheckBox.TabIndex = 2
		Me.ShowOnTicketCheckBox.Text = "Show On Ticket"
		Me.ShowOnTicketCheckBox.UseVisualStyleBackColor = True
		'
		'CategoryForm
		'
		Me.AcceptButton = Me.NextButton
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(609, 389)
		Me.Controls.Add(Me.Panel1)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "CategoryForm"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Kategori"
		Me.Panel1.ResumeLayout(False)
		CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.XtraTabControl1.ResumeLayout(False)
		Me.XtraTabPage1.ResumeLayout(False)
		Me.XtraTabPage1.PerformLayout()
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.XtraTabPage2.ResumeLayout(False)
		CType(Me.LanguageVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents CloseButton As System.Windows.Forms.Button
	Friend WithEvents SaveButton As System.Windows.Forms.Button
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents CategoryNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents NextButton As System.Windows.Forms.Button
	Friend WithEvents ShowOnPOSCafeCheckBox As System.Windows.Forms.CheckBox
	Friend WithEvents LanguageVDataGridView As IxroRel.Control.VDataGridView
	Friend WithEvents LanguageNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents LanguageNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents ProductNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents CategoryIDMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
	Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
	Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
	Friend WithEvents CaptureButton As System.Windows.Forms.Button
	Friend WithEvents DeleteButton As System.Windows.Forms.Button
	Friend WithEvents BrowseImageButton As System.Windows.Forms.Button
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	Friend WithEvents Label21 As System.Windows.Forms.Label
	Friend WithEvents ShowOnWebCheckBox As System.Windows.Forms.CheckBox
	Friend WithEvents POSPrinterMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
	Friend WithEvents USePOSPrinterCheckBox As System.Windows.Forms.CheckBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents POSPrintTypeMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
	Friend WithEvents ShowOnTicketCheckBox As System.Windows.Forms.CheckBox
End Class
