<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChangeSNForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RemarksMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.ProductSerialNumberNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OldProductSerialNumberIDColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.NewProductSerialNumberIDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RemarksColumn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.OrderNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChangeSNDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.ChangeSNIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.SavePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.NextButton = New System.Windows.Forms.Button()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(294, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 127
        Me.Label2.Text = "Keterangan"
        '
        'RemarksMultiTypeTextBox
        '
        Me.RemarksMultiTypeTextBox.AcceptButton = Nothing
        Me.RemarksMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.RemarksMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.RemarksMultiTypeTextBox.CancelButton = Nothing
        Me.RemarksMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Italic)
        Me.RemarksMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.RemarksMultiTypeTextBox.CueText = ""
        Me.RemarksMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RemarksMultiTypeTextBox.DefaultValue = ""
        Me.RemarksMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.RemarksMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.RemarksMultiTypeTextBox.Location = New System.Drawing.Point(363, 16)
        Me.RemarksMultiTypeTextBox.MessageBoxTitle = ""
        Me.RemarksMultiTypeTextBox.Multiline = true
        Me.RemarksMultiTypeTextBox.MustFill = false
        Me.RemarksMultiTypeTextBox.Name = "RemarksMultiTypeTextBox"
        Me.RemarksMultiTypeTextBox.Reformat = true
        Me.RemarksMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.RemarksMultiTypeTextBox.Size = New System.Drawing.Size(346, 58)
        Me.RemarksMultiTypeTextBox.TabIndex = 2
        Me.RemarksMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(646, 378)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 6
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = true
        '
        'VDataGridView1
        '
        Me.VDataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ProductSerialNumberNoColumn, Me.OldProductSerialNumberIDColumn, Me.NewProductSerialNumberIDColumn, Me.RemarksColumn, Me.OrderNoColumn})
        Me.VDataGridView1.Location = New System.Drawing.Point(3, 86)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = false
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(706, 208)
        Me.VDataGridView1.StartFromZero = true
        Me.VDataGridView1.TabIndex = 3
        '
        'ProductSerialNumberNoColumn
        '
        Me.ProductSerialNumberNoColumn.HeaderText = "No ProductSerialNumber"
        Me.ProductSerialNumberNoColumn.Name = "ProductSerialNumberNoColumn"
        Me.ProductSerialNumberNoColumn.ReadOnly = true
        Me.ProductSerialNumberNoColumn.Visible = false
        '
        'OldProductSerialNumberIDColumn
        '
        Me.OldProductSerialNumberIDColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.OldProductSerialNumberIDColumn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.OldProductSerialNumberIDColumn.ButtonText = "..."
        Me.OldProductSerialNumberIDColumn.HeaderText = "No Product Serial Number"
        Me.OldProductSerialNumberIDColumn.MaxLength = 32767
        Me.OldProductSerialNumberIDColumn.Name = "OldProductSerialNumberIDColumn"
        Me.OldProductSerialNumberIDColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        Me.OldProductSerialNumberIDColumn.Width = 150
        '
        'NewProductSerialNumberIDColumn
        '
        Me.NewProductSerialNumberIDColumn.HeaderText = "No Product Serial Number Baru"
        Me.NewProductSerialNumberIDColumn.Name = "NewProductSerialNumberIDColumn"
        Me.NewProductSerialNumberIDColumn.Width = 200
        '
        'RemarksColumn
        '
        Me.RemarksColumn.HeaderText = "Remarks"
        Me.RemarksColumn.Name = "RemarksColumn"
        Me.RemarksColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RemarksColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'OrderNoColumn
        '
        Me.OrderNoColumn.HeaderText = "OrderNo"
        Me.OrderNoColumn.Name = "OrderNoColumn"
        Me.OrderNoColumn.ReadOnly = true
        Me.OrderNoColumn.Visible = false
        '
        'ChangeSNDateTimePicker
        '
        Me.ChangeSNDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ChangeSNDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ChangeSNDateTimePicker.Location = New System.Drawing.Point(103, 42)
        Me.ChangeSNDateTimePicker.Name = "ChangeSNDateTimePicker"
        Me.ChangeSNDateTimePicker.Size = New System.Drawing.Size(166, 21)
        Me.ChangeSNDateTimePicker.TabIndex = 1
        '
        'ChangeSNIDMultiTypeTextBox
        '
        Me.ChangeSNIDMultiTypeTextBox.AcceptButton = Nothing
        Me.ChangeSNIDMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.ChangeSNIDMultiTypeTextBox.CancelButton = Nothing
        Me.ChangeSNIDMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Italic)
        Me.ChangeSNIDMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.ChangeSNIDMultiTypeTextBox.CueText = ""
        Me.ChangeSNIDMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ChangeSNIDMultiTypeTextBox.DefaultValue = ""
        Me.ChangeSNIDMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.ChangeSNIDMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ChangeSNIDMultiTypeTextBox.Location = New System.Drawing.Point(103, 15)
        Me.ChangeSNIDMultiTypeTextBox.MessageBoxTitle = ""
        Me.ChangeSNIDMultiTypeTextBox.MustFill = true
        Me.ChangeSNIDMultiTypeTextBox.Name = "ChangeSNIDMultiTypeTextBox"
        Me.ChangeSNIDMultiTypeTextBox.Reformat = true
        Me.ChangeSNIDMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.ChangeSNIDMultiTypeTextBox.TabIndex = 0
        Me.ChangeSNIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(6, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Tanggal"
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(3, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Peruabahan SN ID"
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(565, 378)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 14
        Me.SaveButton.Text = "Save"
        Me.SaveButton.UseVisualStyleBackColor = true
        '
        'SavePrintToolStripMenuItem
        '
        Me.SavePrintToolStripMenuItem.Name = "SavePrintToolStripMenuItem"
        Me.SavePrintToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.SavePrintToolStripMenuItem.Text = "Save And Print"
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
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Controls.Add(Me.XtraTabControl1)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(724, 413)
        Me.Panel1.TabIndex = 5
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(12, 341)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(316, 60)
        Me.InfoLabel.TabIndex = 189
        Me.InfoLabel.Text = "Info"
        Me.InfoLabel.Visible = false
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(5, 4)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(719, 325)
        Me.XtraTabControl1.TabIndex = 188
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(713, 297)
        Me.XtraTabPage1.Text = "Penerimaan"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.RemarksMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.VDataGridView1)
        Me.Panel2.Controls.Add(Me.ChangeSNDateTimePicker)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.ChangeSNIDMultiTypeTextBox)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(713, 297)
        Me.Panel2.TabIndex = 0
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(484, 378)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 4
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = true
        '
        'ChangeSNForm
        '
        Me.AcceptButton = Me.SaveButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(724, 413)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = false
        Me.Name = "ChangeSNForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Perubahan SN"
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(false)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(false)
        Me.XtraTabPage1.ResumeLayout(false)
        Me.Panel2.ResumeLayout(false)
        Me.Panel2.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChangeSNDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ChangeSNIDMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents SavePrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RemarksMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents ProductSerialNumberNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OldProductSerialNumberIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents NewProductSerialNumberIDColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RemarksColumn As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents OrderNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
