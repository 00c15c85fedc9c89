<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PurchaseRequisitionForm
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
        Me.components = New System.ComponentModel.Container()
        Me.GetClipboardButton = New System.Windows.Forms.Button()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.IsClosedCheckBox = New System.Windows.Forms.CheckBox()
        Me.ValidateCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.RequisitionDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.BarcodeMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.ProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.ProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.UnitColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.QtyOrderColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyReceivedColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MemoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RequisitionNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.SplitButton2 = New IxroRel.Control.SplitButton()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GetClipboardButton
        '
        Me.GetClipboardButton.Location = New System.Drawing.Point(321, 86)
        Me.GetClipboardButton.Name = "GetClipboardButton"
        Me.GetClipboardButton.Size = New System.Drawing.Size(128, 23)
        Me.GetClipboardButton.TabIndex = 6
        Me.GetClipboardButton.Text = "Get From Clipboard"
        Me.GetClipboardButton.UseVisualStyleBackColor = True
        '
        'DescriptionMultiTypeTextBox
        '
        Me.DescriptionMultiTypeTextBox.AcceptButton = Nothing
        Me.DescriptionMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DescriptionMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DescriptionMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.DescriptionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DescriptionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DescriptionMultiTypeTextBox.CueText = ""
        Me.DescriptionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DescriptionMultiTypeTextBox.DefaultValue = ""
        Me.DescriptionMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescriptionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(499, 17)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(328, 92)
        Me.DescriptionMultiTypeTextBox.TabIndex = 6
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(765, 382)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 11
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'IsClosedCheckBox
        '
        Me.IsClosedCheckBox.AutoSize = True
        Me.IsClosedCheckBox.Location = New System.Drawing.Point(241, 86)
        Me.IsClosedCheckBox.Name = "IsClosedCheckBox"
        Me.IsClosedCheckBox.Size = New System.Drawing.Size(54, 17)
        Me.IsClosedCheckBox.TabIndex = 5
        Me.IsClosedCheckBox.Text = "Tutup"
        Me.IsClosedCheckBox.UseVisualStyleBackColor = True
        '
        'ValidateCheckBox
        '
        Me.ValidateCheckBox.AutoSize = True
        Me.ValidateCheckBox.Location = New System.Drawing.Point(287, 35)
        Me.ValidateCheckBox.Name = "ValidateCheckBox"
        Me.ValidateCheckBox.Size = New System.Drawing.Size(81, 17)
        Me.ValidateCheckBox.TabIndex = 2
        Me.ValidateCheckBox.Text = "Sudah Valid"
        Me.ValidateCheckBox.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(7, 70)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(46, 13)
        Me.Label25.TabIndex = 183
        Me.Label25.Text = "Barcode"
        '
        'RequisitionDateTimePicker
        '
        Me.RequisitionDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.RequisitionDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.RequisitionDateTimePicker.Location = New System.Drawing.Point(101, 46)
        Me.RequisitionDateTimePicker.Name = "RequisitionDateTimePicker"
        Me.RequisitionDateTimePicker.Size = New System.Drawing.Size(166, 21)
        Me.RequisitionDateTimePicker.TabIndex = 1
        '
        'AddButton
        '
        Me.AddButton.Location = New System.Drawing.Point(206, 86)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(29, 23)
        Me.AddButton.TabIndex = 4
        Me.AddButton.Text = "+"
        Me.AddButton.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(7, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 13)
        Me.Label6.TabIndex = 82
        Me.Label6.Text = "Tanggal"
        '
        'BarcodeMultiTypeTextBox
        '
        Me.BarcodeMultiTypeTextBox.AcceptButton = Me.AddButton
        Me.BarcodeMultiTypeTextBox.AllowTextEmpty = False
        Me.BarcodeMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.BarcodeMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.BarcodeMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BarcodeMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.BarcodeMultiTypeTextBox.CueText = ""
        Me.BarcodeMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BarcodeMultiTypeTextBox.DefaultValue = ""
        Me.BarcodeMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BarcodeMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.BarcodeMultiTypeTextBox.Location = New System.Drawing.Point(10, 86)
        Me.BarcodeMultiTypeTextBox.MaxLength = 100
        Me.BarcodeMultiTypeTextBox.MessageBoxTitle = ""
        Me.BarcodeMultiTypeTextBox.MustFill = False
        Me.BarcodeMultiTypeTextBox.Name = "BarcodeMultiTypeTextBox"
        Me.BarcodeMultiTypeTextBox.Reformat = True
        Me.BarcodeMultiTypeTextBox.ShowErrorProvider = False
        Me.BarcodeMultiTypeTextBox.Size = New System.Drawing.Size(190, 21)
        Me.BarcodeMultiTypeTextBox.TabIndex = 3
        Me.BarcodeMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'VDataGridView1
        '
        Me.VDataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ProductNoColumn, Me.ProductIDColumn, Me.ProductNameColumn, Me.QtyColumn, Me.UnitColumn, Me.QtyOrderColumn, Me.QtyReceivedColumn, Me.MemoColumn})
        Me.VDataGridView1.Location = New System.Drawing.Point(3, 115)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(821, 189)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 7
        '
        'ProductNoColumn
        '
        Me.ProductNoColumn.HeaderText = "NoProduct"
        Me.ProductNoColumn.Name = "ProductNoColumn"
        Me.ProductNoColumn.ReadOnly = True
        Me.ProductNoColumn.Visible = False
        '
        'ProductIDColumn
        '
        Me.ProductIDColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProductIDColumn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.ProductIDColumn.ButtonText = "..."
        Me.ProductIDColumn.HeaderText = "No Produk"
        Me.ProductIDColumn.MaxLength = 32767
        Me.ProductIDColumn.Name = "ProductIDColumn"
        Me.ProductIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'ProductNameColumn
        '
        Me.ProductNameColumn.HeaderText = "Nama Produk"
        Me.ProductNameColumn.Name = "ProductNameColumn"
        '
        'QtyColumn
        '
        Me.QtyColumn.HeaderText = "Qty"
        Me.QtyColumn.Name = "QtyColumn"
        Me.QtyColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'UnitColumn
        '
        Me.UnitColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.UnitColumn.HeaderText = "Satuan"
        Me.UnitColumn.Name = "UnitColumn"
        Me.UnitColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'QtyOrderColumn
        '
        Me.QtyOrderColumn.HeaderText = "Qty Order"
        Me.QtyOrderColumn.Name = "QtyOrderColumn"
        Me.QtyOrderColumn.ReadOnly = True
        Me.QtyOrderColumn.Visible = False
        '
        'QtyReceivedColumn
        '
        Me.QtyReceivedColumn.HeaderText = "Qty Received"
        Me.QtyReceivedColumn.Name = "QtyReceivedColumn"
        Me.QtyReceivedColumn.ReadOnly = True
        Me.QtyReceivedColumn.Visible = False
        '
        'MemoColumn
        '
        Me.MemoColumn.HeaderText = "Memo"
        Me.MemoColumn.Name = "MemoColumn"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(416, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 58
        Me.Label1.Text = "Keterangan"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 13)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = "No Permintaan"
        '
        'RequisitionNoMultiTypeTextBox
        '
        Me.RequisitionNoMultiTypeTextBox.AcceptButton = Nothing
        Me.RequisitionNoMultiTypeTextBox.AllowTextEmpty = False
        Me.RequisitionNoMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RequisitionNoMultiTypeTextBox.CancelButton = Nothing
        Me.RequisitionNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RequisitionNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.RequisitionNoMultiTypeTextBox.CueText = ""
        Me.RequisitionNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RequisitionNoMultiTypeTextBox.DefaultValue = ""
        Me.RequisitionNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RequisitionNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.RequisitionNoMultiTypeTextBox.Location = New System.Drawing.Point(101, 17)
        Me.RequisitionNoMultiTypeTextBox.MaxLength = 100
        Me.RequisitionNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.RequisitionNoMultiTypeTextBox.MustFill = True
        Me.RequisitionNoMultiTypeTextBox.Name = "RequisitionNoMultiTypeTextBox"
        Me.RequisitionNoMultiTypeTextBox.Reformat = True
        Me.RequisitionNoMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.RequisitionNoMultiTypeTextBox.TabIndex = 0
        Me.RequisitionNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(12, 359)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(316, 46)
        Me.InfoLabel.TabIndex = 31
        Me.InfoLabel.Text = "Info"
        Me.InfoLabel.Visible = False
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(603, 382)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 9
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(684, 382)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 10
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.XtraTabControl1)
        Me.Panel1.Controls.Add(Me.SplitButton2)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Location = New System.Drawing.Point(0, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(843, 418)
        Me.Panel1.TabIndex = 35
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(4, 11)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(836, 332)
        Me.XtraTabControl1.TabIndex = 186
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(830, 304)
        Me.XtraTabPage1.Text = "Permintaan Pembelian"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.VDataGridView1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.GetClipboardButton)
        Me.Panel2.Controls.Add(Me.RequisitionNoMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.IsClosedCheckBox)
        Me.Panel2.Controls.Add(Me.BarcodeMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.ValidateCheckBox)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.AddButton)
        Me.Panel2.Controls.Add(Me.RequisitionDateTimePicker)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(830, 304)
        Me.Panel2.TabIndex = 0
        '
        'SplitButton2
        '
        Me.SplitButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitButton2.ClickedImage = "Clicked"
        Me.SplitButton2.DisabledImage = "Disabled"
        Me.SplitButton2.FocusedImage = "Focused"
        Me.SplitButton2.HoverImage = "Hover"
        Me.SplitButton2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SplitButton2.ImageKey = "Normal"
        Me.SplitButton2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreviewToolStripMenuItem, Me.PrintToolStripMenuItem, Me.SavePrintToolStripMenuItem})
        Me.SplitButton2.Location = New System.Drawing.Point(482, 382)
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.NormalImage = "Normal"
        Me.SplitButton2.PerformItemClickWhenButtonClick = True
        Me.SplitButton2.SelectedIndex = 0
        Me.SplitButton2.SelectedItems = Me.PreviewToolStripMenuItem
        Me.SplitButton2.Size = New System.Drawing.Size(115, 23)
        Me.SplitButton2.TabIndex = 8
        Me.SplitButton2.Text = "Preview"
        Me.SplitButton2.UseVisualStyleBackColor = True
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'SavePrintToolStripMenuItem
        '
        Me.SavePrintToolStripMenuItem.Name = "SavePrintToolStripMenuItem"
        Me.SavePrintToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.SavePrintToolStripMenuItem.Text = "Save and Print"
        '
        'PurchaseRequisitionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(844, 419)
        Me.Controls.Add(Me.Panel1)
        Me.KeyPreview = True
        Me.Name = "PurchaseRequisitionForm"
        Me.Text = "Purchase Requisition"
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents InfoLabel As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents RequisitionNoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
    Friend WithEvents NextButton As Button
    Friend WithEvents CloseButton As Button
    Friend WithEvents SaveButton As Button
    Friend WithEvents RequisitionDateTimePicker As DateTimePicker
    Friend WithEvents Label6 As Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ProductNoColumn As DataGridViewTextBoxColumn
    Friend WithEvents ProductIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents ProductNameColumn As DataGridViewTextBoxColumn
    Friend WithEvents QtyColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents UnitColumn As DataGridViewComboBoxColumn
    Friend WithEvents QtyOrderColumn As DataGridViewTextBoxColumn
    Friend WithEvents QtyReceivedColumn As DataGridViewTextBoxColumn
    Friend WithEvents MemoColumn As DataGridViewTextBoxColumn
    Friend WithEvents Label25 As Label
    Friend WithEvents AddButton As Button
    Friend WithEvents BarcodeMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents ValidateCheckBox As CheckBox
    Friend WithEvents IsClosedCheckBox As CheckBox
    Friend WithEvents SplitButton2 As IxroRel.Control.SplitButton
    Friend WithEvents PreviewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SavePrintToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents GetClipboardButton As Button
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
