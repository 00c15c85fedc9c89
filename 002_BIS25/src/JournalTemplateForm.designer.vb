<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JournalTemplateForm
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New IxroRel.Control.VDataGridView()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.TutupButton = New System.Windows.Forms.Button()
        Me.TemplateNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AccountNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AccountIdColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.NamaAkunColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Nama"
        '
        'DataGridView1
        '
        Me.DataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.AccountNoColumn, Me.AccountIdColumn, Me.NamaAkunColumn})
        Me.DataGridView1.Location = New System.Drawing.Point(12, 51)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidth = 45
        Me.DataGridView1.Size = New System.Drawing.Size(652, 197)
        Me.DataGridView1.StartFromZero = True
        Me.DataGridView1.TabIndex = 10
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(434, 266)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 11
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(515, 266)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 12
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'TutupButton
        '
        Me.TutupButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TutupButton.Location = New System.Drawing.Point(596, 266)
        Me.TutupButton.Name = "TutupButton"
        Me.TutupButton.Size = New System.Drawing.Size(75, 23)
        Me.TutupButton.TabIndex = 13
        Me.TutupButton.Text = "Tutup"
        Me.TutupButton.UseVisualStyleBackColor = True
        '
        'TemplateNameMultiTypeTextBox
        '
        Me.TemplateNameMultiTypeTextBox.AcceptButton = Nothing
        Me.TemplateNameMultiTypeTextBox.AllowTextEmpty = False
        Me.TemplateNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TemplateNameMultiTypeTextBox.CancelButton = Nothing
        Me.TemplateNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TemplateNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TemplateNameMultiTypeTextBox.CueText = ""
        Me.TemplateNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TemplateNameMultiTypeTextBox.DefaultValue = ""
        Me.TemplateNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TemplateNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TemplateNameMultiTypeTextBox.Location = New System.Drawing.Point(61, 12)
        Me.TemplateNameMultiTypeTextBox.MaxLength = 100
        Me.TemplateNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.TemplateNameMultiTypeTextBox.MustFill = True
        Me.TemplateNameMultiTypeTextBox.Name = "TemplateNameMultiTypeTextBox"
        Me.TemplateNameMultiTypeTextBox.Reformat = True
        Me.TemplateNameMultiTypeTextBox.ShowErrorProvider = False
        Me.TemplateNameMultiTypeTextBox.Size = New System.Drawing.Size(208, 21)
        Me.TemplateNameMultiTypeTextBox.TabIndex = 14
        Me.TemplateNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'AccountNoColumn
        '
        Me.AccountNoColumn.HeaderText = "Account No"
        Me.AccountNoColumn.Name = "AccountNoColumn"
        Me.AccountNoColumn.Visible = False
        '
        'AccountIdColumn
        '
        Me.AccountIdColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.AccountIdColumn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.AccountIdColumn.ButtonText = "..."
        Me.AccountIdColumn.HeaderText = "No Akun"
        Me.AccountIdColumn.MaxLength = 32767
        Me.AccountIdColumn.Name = "AccountIdColumn"
        Me.AccountIdColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.AccountIdColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'NamaAkunColumn
        '
        Me.NamaAkunColumn.HeaderText = "Nama Akun"
        Me.NamaAkunColumn.Name = "NamaAkunColumn"
        Me.NamaAkunColumn.ReadOnly = True
        '
        'JournalTemplateForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(683, 308)
        Me.Controls.Add(Me.TemplateNameMultiTypeTextBox)
        Me.Controls.Add(Me.TutupButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.NextButton)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Label2)
        Me.Name = "JournalTemplateForm"
        Me.Text = "JournalTemplateForm"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As IxroRel.Control.VDataGridView
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents TutupButton As System.Windows.Forms.Button
    Friend WithEvents TemplateNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents AccountNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AccountIdColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents NamaAkunColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
