<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ClosePeriodForm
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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.FromDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.ActorLabel = New System.Windows.Forms.Label()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.CurrencyNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CurrencyNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RateColumn = New IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn()
        Me.OnlyJournalCheckBox = New System.Windows.Forms.CheckBox()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Tanggal"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(248, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "-"
        '
        'ToDateTimePicker
        '
        Me.ToDateTimePicker.Checked = False
        Me.ToDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ToDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ToDateTimePicker.Location = New System.Drawing.Point(264, 12)
        Me.ToDateTimePicker.Name = "ToDateTimePicker"
        Me.ToDateTimePicker.Size = New System.Drawing.Size(139, 21)
        Me.ToDateTimePicker.TabIndex = 1
        '
        'FromDateTimePicker
        '
        Me.FromDateTimePicker.Checked = False
        Me.FromDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.FromDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.FromDateTimePicker.Location = New System.Drawing.Point(104, 12)
        Me.FromDateTimePicker.Name = "FromDateTimePicker"
        Me.FromDateTimePicker.Size = New System.Drawing.Size(141, 21)
        Me.FromDateTimePicker.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(511, 186)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(87, 23)
        Me.CloseButton.TabIndex = 5
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'OKButton
        '
        Me.OKButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OKButton.Location = New System.Drawing.Point(418, 186)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(87, 23)
        Me.OKButton.TabIndex = 4
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'ActorLabel
        '
        Me.ActorLabel.AutoSize = True
        Me.ActorLabel.Location = New System.Drawing.Point(13, 33)
        Me.ActorLabel.Name = "ActorLabel"
        Me.ActorLabel.Size = New System.Drawing.Size(28, 13)
        Me.ActorLabel.TabIndex = 27
        Me.ActorLabel.Text = "Kurs"
        '
        'VDataGridView1
        '
        Me.VDataGridView1.AllowUserToAddRows = False
        Me.VDataGridView1.AllowUserToDeleteRows = False
        Me.VDataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CurrencyNoColumn, Me.CurrencyNameColumn, Me.RateColumn})
        Me.VDataGridView1.Location = New System.Drawing.Point(13, 49)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(585, 131)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 2
        '
        'CurrencyNoColumn
        '
        Me.CurrencyNoColumn.HeaderText = "Currency No"
        Me.CurrencyNoColumn.Name = "CurrencyNoColumn"
        Me.CurrencyNoColumn.ReadOnly = True
        Me.CurrencyNoColumn.Visible = False
        '
        'CurrencyNameColumn
        '
        Me.CurrencyNameColumn.HeaderText = "Nama Mata Uang"
        Me.CurrencyNameColumn.Name = "CurrencyNameColumn"
        Me.CurrencyNameColumn.ReadOnly = True
        '
        'RateColumn
        '
        DataGridViewCellStyle5.NullValue = "1"
        Me.RateColumn.DefaultCellStyle = DataGridViewCellStyle5
        Me.RateColumn.HeaderText = "Rate"
        Me.RateColumn.Name = "RateColumn"
        Me.RateColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.UANG
        '
        'OnlyJournalCheckBox
        '
        Me.OnlyJournalCheckBox.AutoSize = True
        Me.OnlyJournalCheckBox.Location = New System.Drawing.Point(13, 190)
        Me.OnlyJournalCheckBox.Name = "OnlyJournalCheckBox"
        Me.OnlyJournalCheckBox.Size = New System.Drawing.Size(124, 17)
        Me.OnlyJournalCheckBox.TabIndex = 3
        Me.OnlyJournalCheckBox.Text = "Proses Hanya Jurnal"
        Me.OnlyJournalCheckBox.UseVisualStyleBackColor = True
        '
        'ClosePeriodForm
        '
        Me.AcceptButton = Me.OKButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(609, 221)
        Me.Controls.Add(Me.OnlyJournalCheckBox)
        Me.Controls.Add(Me.VDataGridView1)
        Me.Controls.Add(Me.ActorLabel)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToDateTimePicker)
        Me.Controls.Add(Me.FromDateTimePicker)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ClosePeriodForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pilih Tanggal"
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents FromDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents ActorLabel As System.Windows.Forms.Label
    Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
    Friend WithEvents CurrencyNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CurrencyNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RateColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents OnlyJournalCheckBox As System.Windows.Forms.CheckBox
End Class
