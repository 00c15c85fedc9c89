<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SalesmanAttendencesForm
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
        Me.BrowsePOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrowseRIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintDOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviewDOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrowseDPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SavePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.ProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.ProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RemarksColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.OfferingMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.TitleMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.ResponseMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AccompanyByMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.RejectRemarksMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.AddCustomerButton = New System.Windows.Forms.Button()
        Me.FollowUpNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.RejectReasonNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.ResponNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.SalesmanMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.BrowseSupplierButton = New System.Windows.Forms.Button()
        Me.CustomerMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.EndVisitDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ExpectedNextVisitdateDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.StartVisitDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BrowsePOToolStripMenuItem
        '
        Me.BrowsePOToolStripMenuItem.Name = "BrowsePOToolStripMenuItem"
        Me.BrowsePOToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.BrowsePOToolStripMenuItem.Text = "Pilih SO"
        '
        'BrowseRIToolStripMenuItem
        '
        Me.BrowseRIToolStripMenuItem.Name = "BrowseRIToolStripMenuItem"
        Me.BrowseRIToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.BrowseRIToolStripMenuItem.Text = "Pilih DO"
        '
        'PrintDOToolStripMenuItem
        '
        Me.PrintDOToolStripMenuItem.Name = "PrintDOToolStripMenuItem"
        Me.PrintDOToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.PrintDOToolStripMenuItem.Text = "Print DO"
        '
        'PreviewDOToolStripMenuItem
        '
        Me.PreviewDOToolStripMenuItem.Name = "PreviewDOToolStripMenuItem"
        Me.PreviewDOToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.PreviewDOToolStripMenuItem.Text = "Preview DO"
        '
        'BrowseDPToolStripMenuItem
        '
        Me.BrowseDPToolStripMenuItem.Name = "BrowseDPToolStripMenuItem"
        Me.BrowseDPToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.BrowseDPToolStripMenuItem.Text = "Pilih DP"
        '
        'SavePrintToolStripMenuItem
        '
        Me.SavePrintToolStripMenuItem.Name = "SavePrintToolStripMenuItem"
        Me.SavePrintToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.SavePrintToolStripMenuItem.Text = "Save And Print"
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(981, 580)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 17
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(1062, 580)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 18
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(900, 580)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 16
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.OfferingMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.TitleMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.ResponseMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.AccompanyByMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.RejectRemarksMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.AddCustomerButton)
        Me.Panel1.Controls.Add(Me.FollowUpNoMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.RejectReasonNoMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.ResponNoMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.SalesmanMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.BrowseSupplierButton)
        Me.Panel1.Controls.Add(Me.CustomerMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.EndVisitDateTimePicker)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ExpectedNextVisitdateDateTimePicker)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.StartVisitDateTimePicker)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1140, 615)
        Me.Panel1.TabIndex = 31
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.VDataGridView1)
        Me.Panel2.Location = New System.Drawing.Point(3, 335)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(604, 182)
        Me.Panel2.TabIndex = 228
        '
        'VDataGridView1
        '
        Me.VDataGridView1.AllowUserToOrderColumns = True
        Me.VDataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ProductNoColumn, Me.ProductIDColumn, Me.ProductNameColumn, Me.RemarksColumn})
        Me.VDataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VDataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(604, 182)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 15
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
        Me.ProductIDColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ProductIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'ProductNameColumn
        '
        Me.ProductNameColumn.HeaderText = "Nama Produk"
        Me.ProductNameColumn.Name = "ProductNameColumn"
        Me.ProductNameColumn.ReadOnly = True
        Me.ProductNameColumn.Width = 150
        '
        'RemarksColumn
        '
        Me.RemarksColumn.HeaderText = "Keterangan"
        Me.RemarksColumn.Name = "RemarksColumn"
        Me.RemarksColumn.Width = 350
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 235)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 225
        Me.Label2.Text = "Yang Ditawarkan"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(11, 138)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(27, 13)
        Me.Label9.TabIndex = 226
        Me.Label9.Text = "Title"
        '
        'OfferingMultiTypeTextBox
        '
        Me.OfferingMultiTypeTextBox.AcceptButton = Nothing
        Me.OfferingMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.OfferingMultiTypeTextBox.CancelButton = Nothing
        Me.OfferingMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.OfferingMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.OfferingMultiTypeTextBox.CueText = ""
        Me.OfferingMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.OfferingMultiTypeTextBox.DefaultValue = ""
        Me.OfferingMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.OfferingMultiTypeTextBox.ForeColor = System.Drawing.Color.Black
        Me.OfferingMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.OfferingMultiTypeTextBox.Location = New System.Drawing.Point(148, 230)
        Me.OfferingMultiTypeTextBox.MessageBoxTitle = ""
        Me.OfferingMultiTypeTextBox.Multiline = True
        Me.OfferingMultiTypeTextBox.MustFill = True
        Me.OfferingMultiTypeTextBox.Name = "OfferingMultiTypeTextBox"
        Me.OfferingMultiTypeTextBox.Reformat = True
        Me.OfferingMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.OfferingMultiTypeTextBox.Size = New System.Drawing.Size(322, 91)
        Me.OfferingMultiTypeTextBox.TabIndex = 7
        Me.OfferingMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'TitleMultiTypeTextBox
        '
        Me.TitleMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.TitleMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TitleMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.TitleMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TitleMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TitleMultiTypeTextBox.CueText = ""
        Me.TitleMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TitleMultiTypeTextBox.DefaultValue = ""
        Me.TitleMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TitleMultiTypeTextBox.ForeColor = System.Drawing.Color.Black
        Me.TitleMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TitleMultiTypeTextBox.Location = New System.Drawing.Point(148, 133)
        Me.TitleMultiTypeTextBox.MessageBoxTitle = ""
        Me.TitleMultiTypeTextBox.Multiline = True
        Me.TitleMultiTypeTextBox.MustFill = True
        Me.TitleMultiTypeTextBox.Name = "TitleMultiTypeTextBox"
        Me.TitleMultiTypeTextBox.Reformat = True
        Me.TitleMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TitleMultiTypeTextBox.Size = New System.Drawing.Size(322, 91)
        Me.TitleMultiTypeTextBox.TabIndex = 6
        Me.TitleMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'ResponseMultiTypeTextBox
        '
        Me.ResponseMultiTypeTextBox.AcceptButton = Nothing
        Me.ResponseMultiTypeTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResponseMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ResponseMultiTypeTextBox.CancelButton = Nothing
        Me.ResponseMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ResponseMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ResponseMultiTypeTextBox.CueText = ""
        Me.ResponseMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ResponseMultiTypeTextBox.DefaultValue = ""
        Me.ResponseMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ResponseMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ResponseMultiTypeTextBox.Location = New System.Drawing.Point(814, 11)
        Me.ResponseMultiTypeTextBox.MessageBoxTitle = ""
        Me.ResponseMultiTypeTextBox.Multiline = True
        Me.ResponseMultiTypeTextBox.MustFill = True
        Me.ResponseMultiTypeTextBox.Name = "ResponseMultiTypeTextBox"
        Me.ResponseMultiTypeTextBox.Reformat = True
        Me.ResponseMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ResponseMultiTypeTextBox.Size = New System.Drawing.Size(302, 58)
        Me.ResponseMultiTypeTextBox.TabIndex = 8
        Me.ResponseMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'AccompanyByMultiTypeTextBox
        '
        Me.AccompanyByMultiTypeTextBox.AcceptButton = Nothing
        Me.AccompanyByMultiTypeTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AccompanyByMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.AccompanyByMultiTypeTextBox.CancelButton = Nothing
        Me.AccompanyByMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AccompanyByMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.AccompanyByMultiTypeTextBox.CueText = ""
        Me.AccompanyByMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AccompanyByMultiTypeTextBox.DefaultValue = ""
        Me.AccompanyByMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AccompanyByMultiTypeTextBox.ForeColor = System.Drawing.Color.Black
        Me.AccompanyByMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AccompanyByMultiTypeTextBox.Location = New System.Drawing.Point(812, 235)
        Me.AccompanyByMultiTypeTextBox.MessageBoxTitle = ""
        Me.AccompanyByMultiTypeTextBox.Multiline = True
        Me.AccompanyByMultiTypeTextBox.MustFill = False
        Me.AccompanyByMultiTypeTextBox.Name = "AccompanyByMultiTypeTextBox"
        Me.AccompanyByMultiTypeTextBox.Reformat = True
        Me.AccompanyByMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.AccompanyByMultiTypeTextBox.Size = New System.Drawing.Size(302, 58)
        Me.AccompanyByMultiTypeTextBox.TabIndex = 13
        Me.AccompanyByMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'RejectRemarksMultiTypeTextBox
        '
        Me.RejectRemarksMultiTypeTextBox.AcceptButton = Nothing
        Me.RejectRemarksMultiTypeTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RejectRemarksMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.RejectRemarksMultiTypeTextBox.CancelButton = Nothing
        Me.RejectRemarksMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RejectRemarksMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.RejectRemarksMultiTypeTextBox.CueText = ""
        Me.RejectRemarksMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RejectRemarksMultiTypeTextBox.DefaultValue = ""
        Me.RejectRemarksMultiTypeTextBox.Enabled = False
        Me.RejectRemarksMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RejectRemarksMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.RejectRemarksMultiTypeTextBox.Location = New System.Drawing.Point(814, 138)
        Me.RejectRemarksMultiTypeTextBox.MessageBoxTitle = ""
        Me.RejectRemarksMultiTypeTextBox.Multiline = True
        Me.RejectRemarksMultiTypeTextBox.MustFill = False
        Me.RejectRemarksMultiTypeTextBox.Name = "RejectRemarksMultiTypeTextBox"
        Me.RejectRemarksMultiTypeTextBox.Reformat = True
        Me.RejectRemarksMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.RejectRemarksMultiTypeTextBox.Size = New System.Drawing.Size(302, 58)
        Me.RejectRemarksMultiTypeTextBox.TabIndex = 11
        Me.RejectRemarksMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label11
        '
        Me.Label11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(706, 238)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(73, 13)
        Me.Label11.TabIndex = 218
        Me.Label11.Text = "Ditemani Oleh"
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(708, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 13)
        Me.Label3.TabIndex = 217
        Me.Label3.Text = "Respon"
        '
        'Label8
        '
        Me.Label8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(708, 141)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(98, 13)
        Me.Label8.TabIndex = 218
        Me.Label8.Text = "Keterangan Ditolak"
        '
        'AddCustomerButton
        '
        Me.AddCustomerButton.Location = New System.Drawing.Point(353, 75)
        Me.AddCustomerButton.Name = "AddCustomerButton"
        Me.AddCustomerButton.Size = New System.Drawing.Size(29, 23)
        Me.AddCustomerButton.TabIndex = 4
        Me.AddCustomerButton.Text = "+"
        Me.AddCustomerButton.UseVisualStyleBackColor = True
        '
        'FollowUpNoMultiColumnComboBox
        '
        Me.FollowUpNoMultiColumnComboBox.AcceptButton = Nothing
        Me.FollowUpNoMultiColumnComboBox.AllowNotChoose = False
        Me.FollowUpNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.FollowUpNoMultiColumnComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FollowUpNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.FollowUpNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.FollowUpNoMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FollowUpNoMultiColumnComboBox.CancelButton = Nothing
        Me.FollowUpNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FollowUpNoMultiColumnComboBox.CueText = Nothing
        Me.FollowUpNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.FollowUpNoMultiColumnComboBox.FormattingEnabled = True
        Me.FollowUpNoMultiColumnComboBox.IntegralHeight = False
        Me.FollowUpNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.FollowUpNoMultiColumnComboBox.Location = New System.Drawing.Point(814, 205)
        Me.FollowUpNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.FollowUpNoMultiColumnComboBox.Name = "FollowUpNoMultiColumnComboBox"
        Me.FollowUpNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.FollowUpNoMultiColumnComboBox.Size = New System.Drawing.Size(167, 22)
        Me.FollowUpNoMultiColumnComboBox.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(708, 115)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 220
        Me.Label5.Text = "Alasan Ditolak"
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(708, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 13)
        Me.Label4.TabIndex = 219
        Me.Label4.Text = "Respon Status"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(11, 109)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(52, 13)
        Me.Label19.TabIndex = 222
        Me.Label19.Text = "Salesman"
        '
        'Label7
        '
        Me.Label7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(708, 209)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 221
        Me.Label7.Text = "Dikabari Melalui"
        '
        'RejectReasonNoMultiColumnComboBox
        '
        Me.RejectReasonNoMultiColumnComboBox.AcceptButton = Nothing
        Me.RejectReasonNoMultiColumnComboBox.AllowNotChoose = False
        Me.RejectReasonNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.RejectReasonNoMultiColumnComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RejectReasonNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RejectReasonNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.RejectReasonNoMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.RejectReasonNoMultiColumnComboBox.CancelButton = Nothing
        Me.RejectReasonNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RejectReasonNoMultiColumnComboBox.CueText = Nothing
        Me.RejectReasonNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.RejectReasonNoMultiColumnComboBox.Enabled = False
        Me.RejectReasonNoMultiColumnComboBox.FormattingEnabled = True
        Me.RejectReasonNoMultiColumnComboBox.IntegralHeight = False
        Me.RejectReasonNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.RejectReasonNoMultiColumnComboBox.Location = New System.Drawing.Point(814, 111)
        Me.RejectReasonNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.RejectReasonNoMultiColumnComboBox.Name = "RejectReasonNoMultiColumnComboBox"
        Me.RejectReasonNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.RejectReasonNoMultiColumnComboBox.Size = New System.Drawing.Size(242, 22)
        Me.RejectReasonNoMultiColumnComboBox.TabIndex = 10
        '
        'ResponNoMultiColumnComboBox
        '
        Me.ResponNoMultiColumnComboBox.AcceptButton = Nothing
        Me.ResponNoMultiColumnComboBox.AllowNotChoose = False
        Me.ResponNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ResponNoMultiColumnComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResponNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ResponNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ResponNoMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ResponNoMultiColumnComboBox.CancelButton = Nothing
        Me.ResponNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ResponNoMultiColumnComboBox.CueText = Nothing
        Me.ResponNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ResponNoMultiColumnComboBox.ForeColor = System.Drawing.Color.Black
        Me.ResponNoMultiColumnComboBox.FormattingEnabled = True
        Me.ResponNoMultiColumnComboBox.IntegralHeight = False
        Me.ResponNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ResponNoMultiColumnComboBox.Location = New System.Drawing.Point(814, 81)
        Me.ResponNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.ResponNoMultiColumnComboBox.Name = "ResponNoMultiColumnComboBox"
        Me.ResponNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.ResponNoMultiColumnComboBox.Size = New System.Drawing.Size(242, 22)
        Me.ResponNoMultiColumnComboBox.TabIndex = 9
        '
        'SalesmanMultiColumnComboBox
        '
        Me.SalesmanMultiColumnComboBox.AcceptButton = Nothing
        Me.SalesmanMultiColumnComboBox.AllowNotChoose = False
        Me.SalesmanMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesmanMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesmanMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesmanMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SalesmanMultiColumnComboBox.CancelButton = Nothing
        Me.SalesmanMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesmanMultiColumnComboBox.CueText = Nothing
        Me.SalesmanMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesmanMultiColumnComboBox.FormattingEnabled = True
        Me.SalesmanMultiColumnComboBox.IntegralHeight = False
        Me.SalesmanMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesmanMultiColumnComboBox.Location = New System.Drawing.Point(148, 105)
        Me.SalesmanMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesmanMultiColumnComboBox.Name = "SalesmanMultiColumnComboBox"
        Me.SalesmanMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesmanMultiColumnComboBox.Size = New System.Drawing.Size(167, 22)
        Me.SalesmanMultiColumnComboBox.TabIndex = 5
        '
        'BrowseSupplierButton
        '
        Me.BrowseSupplierButton.Location = New System.Drawing.Point(321, 75)
        Me.BrowseSupplierButton.Name = "BrowseSupplierButton"
        Me.BrowseSupplierButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseSupplierButton.TabIndex = 3
        Me.BrowseSupplierButton.Text = "..."
        Me.BrowseSupplierButton.UseVisualStyleBackColor = True
        '
        'CustomerMultiColumnComboBox
        '
        Me.CustomerMultiColumnComboBox.AcceptButton = Nothing
        Me.CustomerMultiColumnComboBox.AllowNotChoose = False
        Me.CustomerMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.CustomerMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CustomerMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CustomerMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.CustomerMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CustomerMultiColumnComboBox.CueText = Nothing
        Me.CustomerMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CustomerMultiColumnComboBox.ForeColor = System.Drawing.Color.Black
        Me.CustomerMultiColumnComboBox.FormattingEnabled = True
        Me.CustomerMultiColumnComboBox.IntegralHeight = False
        Me.CustomerMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CustomerMultiColumnComboBox.Location = New System.Drawing.Point(148, 75)
        Me.CustomerMultiColumnComboBox.MessageBoxTitle = ""
        Me.CustomerMultiColumnComboBox.Name = "CustomerMultiColumnComboBox"
        Me.CustomerMultiColumnComboBox.ShowVerticalGridline = True
        Me.CustomerMultiColumnComboBox.Size = New System.Drawing.Size(167, 22)
        Me.CustomerMultiColumnComboBox.TabIndex = 2
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(11, 79)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(57, 13)
        Me.Label20.TabIndex = 215
        Me.Label20.Text = "Pelanggan"
        '
        'EndVisitDateTimePicker
        '
        Me.EndVisitDateTimePicker.CustomFormat = "dd-MMMM-yyyy / HH:mm:ss"
        Me.EndVisitDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.EndVisitDateTimePicker.Location = New System.Drawing.Point(148, 44)
        Me.EndVisitDateTimePicker.Name = "EndVisitDateTimePicker"
        Me.EndVisitDateTimePicker.Size = New System.Drawing.Size(293, 21)
        Me.EndVisitDateTimePicker.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 13)
        Me.Label1.TabIndex = 214
        Me.Label1.Text = "Tanggal Akhir Kunjungan"
        '
        'ExpectedNextVisitdateDateTimePicker
        '
        Me.ExpectedNextVisitdateDateTimePicker.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExpectedNextVisitdateDateTimePicker.CustomFormat = "dd-MMMM-yyyy / HH:mm:ss"
        Me.ExpectedNextVisitdateDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ExpectedNextVisitdateDateTimePicker.Location = New System.Drawing.Point(814, 329)
        Me.ExpectedNextVisitdateDateTimePicker.Name = "ExpectedNextVisitdateDateTimePicker"
        Me.ExpectedNextVisitdateDateTimePicker.ShowCheckBox = True
        Me.ExpectedNextVisitdateDateTimePicker.Size = New System.Drawing.Size(293, 21)
        Me.ExpectedNextVisitdateDateTimePicker.TabIndex = 14
        '
        'Label10
        '
        Me.Label10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(653, 335)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(153, 13)
        Me.Label10.TabIndex = 213
        Me.Label10.Text = "Tanggal Kunjungan Berikutnya"
        '
        'StartVisitDateTimePicker
        '
        Me.StartVisitDateTimePicker.CustomFormat = "dd-MMMM-yyyy / HH:mm:ss"
        Me.StartVisitDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.StartVisitDateTimePicker.Location = New System.Drawing.Point(148, 11)
        Me.StartVisitDateTimePicker.Name = "StartVisitDateTimePicker"
        Me.StartVisitDateTimePicker.Size = New System.Drawing.Size(293, 21)
        Me.StartVisitDateTimePicker.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(99, 13)
        Me.Label6.TabIndex = 212
        Me.Label6.Text = "Tanggal Kunjungan"
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(13, 568)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(316, 39)
        Me.InfoLabel.TabIndex = 30
        Me.InfoLabel.Text = "Info"
        Me.InfoLabel.Visible = False
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'SalesmanAttendencesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1140, 615)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SalesmanAttendencesForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Penjualan"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BrowsePOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BrowseRIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviewDOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BrowseDPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SavePrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents OfferingMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents TitleMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents ResponseMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents RejectRemarksMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents AddCustomerButton As System.Windows.Forms.Button
    Friend WithEvents FollowUpNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents RejectReasonNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents ResponNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents SalesmanMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents BrowseSupplierButton As System.Windows.Forms.Button
    Friend WithEvents CustomerMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents EndVisitDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ExpectedNextVisitdateDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents StartVisitDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents AccompanyByMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ProductNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents ProductNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RemarksColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
