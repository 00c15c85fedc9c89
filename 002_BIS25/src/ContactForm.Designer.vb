<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContactForm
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BrowseContactButton = New System.Windows.Forms.Button()
        Me.RefMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SourceMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.VDataGridView1 = New System.Windows.Forms.DataGridView()
        Me.PilihColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.GroupNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.BrowseImageButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TeleponMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ContactNameNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BrowseContactButton)
        Me.Panel1.Controls.Add(Me.RefMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.SourceMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.VDataGridView1)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.BrowseImageButton)
        Me.Panel1.Controls.Add(Me.DeleteButton)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.TeleponMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.ContactNameNameMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(644, 426)
        Me.Panel1.TabIndex = 95
        '
        'BrowseContactButton
        '
        Me.BrowseContactButton.Location = New System.Drawing.Point(300, 64)
        Me.BrowseContactButton.Name = "BrowseContactButton"
        Me.BrowseContactButton.Size = New System.Drawing.Size(30, 23)
        Me.BrowseContactButton.TabIndex = 3
        Me.BrowseContactButton.Text = "..."
        Me.BrowseContactButton.UseVisualStyleBackColor = True
        '
        'RefMultiTypeTextBox
        '
        Me.RefMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.RefMultiTypeTextBox.AllowTextEmpty = False
        Me.RefMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RefMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.RefMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RefMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.RefMultiTypeTextBox.CueText = ""
        Me.RefMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RefMultiTypeTextBox.DefaultValue = ""
        Me.RefMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RefMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.RefMultiTypeTextBox.Location = New System.Drawing.Point(86, 93)
        Me.RefMultiTypeTextBox.MaxLength = 100
        Me.RefMultiTypeTextBox.MessageBoxTitle = ""
        Me.RefMultiTypeTextBox.MustFill = True
        Me.RefMultiTypeTextBox.Name = "RefMultiTypeTextBox"
        Me.RefMultiTypeTextBox.ReadOnly = True
        Me.RefMultiTypeTextBox.Reformat = True
        Me.RefMultiTypeTextBox.ShowErrorProvider = False
        Me.RefMultiTypeTextBox.Size = New System.Drawing.Size(208, 21)
        Me.RefMultiTypeTextBox.TabIndex = 4
        Me.RefMultiTypeTextBox.TextboxType = CType(10, IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField)
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(379, 380)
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
        Me.CloseButton.Location = New System.Drawing.Point(541, 380)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 10
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 13)
        Me.Label4.TabIndex = 118
        Me.Label4.Text = "Ref No"
        '
        'SourceMultiColumnComboBox
        '
        Me.SourceMultiColumnComboBox.AcceptButton = Nothing
        Me.SourceMultiColumnComboBox.AllowNotChoose = False
        Me.SourceMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SourceMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SourceMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SourceMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SourceMultiColumnComboBox.CancelButton = Nothing
        Me.SourceMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SourceMultiColumnComboBox.CueText = Nothing
        Me.SourceMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SourceMultiColumnComboBox.FormattingEnabled = True
        Me.SourceMultiColumnComboBox.IntegralHeight = False
        Me.SourceMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SourceMultiColumnComboBox.Location = New System.Drawing.Point(86, 66)
        Me.SourceMultiColumnComboBox.MessageBoxTitle = ""
        Me.SourceMultiColumnComboBox.Name = "SourceMultiColumnComboBox"
        Me.SourceMultiColumnComboBox.ShowVerticalGridline = True
        Me.SourceMultiColumnComboBox.Size = New System.Drawing.Size(208, 22)
        Me.SourceMultiColumnComboBox.TabIndex = 2
        '
        'VDataGridView1
        '
        Me.VDataGridView1.AllowUserToAddRows = False
        Me.VDataGridView1.AllowUserToDeleteRows = False
        Me.VDataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PilihColumn, Me.GroupNoColumn, Me.GroupNameColumn})
        Me.VDataGridView1.Location = New System.Drawing.Point(86, 119)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.Size = New System.Drawing.Size(289, 186)
        Me.VDataGridView1.TabIndex = 5
        '
        'PilihColumn
        '
        Me.PilihColumn.HeaderText = "Pilih"
        Me.PilihColumn.Name = "PilihColumn"
        Me.PilihColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PilihColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'GroupNoColumn
        '
        Me.GroupNoColumn.HeaderText = "GroupNo"
        Me.GroupNoColumn.Name = "GroupNoColumn"
        Me.GroupNoColumn.ReadOnly = True
        Me.GroupNoColumn.Visible = False
        '
        'GroupNameColumn
        '
        Me.GroupNameColumn.HeaderText = "Group Name"
        Me.GroupNameColumn.Name = "GroupNameColumn"
        Me.GroupNameColumn.ReadOnly = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(10, 69)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(40, 13)
        Me.Label21.TabIndex = 114
        Me.Label21.Text = "Source"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Location = New System.Drawing.Point(439, 14)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(110, 110)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 111
        Me.PictureBox1.TabStop = False
        '
        'BrowseImageButton
        '
        Me.BrowseImageButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseImageButton.Location = New System.Drawing.Point(473, 130)
        Me.BrowseImageButton.Name = "BrowseImageButton"
        Me.BrowseImageButton.Size = New System.Drawing.Size(30, 23)
        Me.BrowseImageButton.TabIndex = 6
        Me.BrowseImageButton.Text = "..."
        Me.BrowseImageButton.UseVisualStyleBackColor = True
        '
        'DeleteButton
        '
        Me.DeleteButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DeleteButton.Location = New System.Drawing.Point(509, 130)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(26, 23)
        Me.DeleteButton.TabIndex = 7
        Me.DeleteButton.Text = "X"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 135)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 13)
        Me.Label3.TabIndex = 97
        Me.Label3.Text = "Group"
        '
        'TeleponMultiTypeTextBox
        '
        Me.TeleponMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.TeleponMultiTypeTextBox.AllowTextEmpty = False
        Me.TeleponMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TeleponMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.TeleponMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TeleponMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TeleponMultiTypeTextBox.CueText = ""
        Me.TeleponMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TeleponMultiTypeTextBox.DefaultValue = ""
        Me.TeleponMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TeleponMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TeleponMultiTypeTextBox.Location = New System.Drawing.Point(86, 40)
        Me.TeleponMultiTypeTextBox.MaxLength = 100
        Me.TeleponMultiTypeTextBox.MessageBoxTitle = ""
        Me.TeleponMultiTypeTextBox.MustFill = True
        Me.TeleponMultiTypeTextBox.Name = "TeleponMultiTypeTextBox"
        Me.TeleponMultiTypeTextBox.Reformat = True
        Me.TeleponMultiTypeTextBox.ShowErrorProvider = False
        Me.TeleponMultiTypeTextBox.Size = New System.Drawing.Size(208, 21)
        Me.TeleponMultiTypeTextBox.TabIndex = 1
        Me.TeleponMultiTypeTextBox.TextboxType = CType(10, IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 92
        Me.Label1.Text = "Telepon"
        '
        'ContactNameNameMultiTypeTextBox
        '
        Me.ContactNameNameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.ContactNameNameMultiTypeTextBox.AllowTextEmpty = False
        Me.ContactNameNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ContactNameNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.ContactNameNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ContactNameNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ContactNameNameMultiTypeTextBox.CueText = ""
        Me.ContactNameNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ContactNameNameMultiTypeTextBox.DefaultValue = ""
        Me.ContactNameNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ContactNameNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ContactNameNameMultiTypeTextBox.Location = New System.Drawing.Point(86, 14)
        Me.ContactNameNameMultiTypeTextBox.MaxLength = 100
        Me.ContactNameNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.ContactNameNameMultiTypeTextBox.MustFill = True
        Me.ContactNameNameMultiTypeTextBox.Name = "ContactNameNameMultiTypeTextBox"
        Me.ContactNameNameMultiTypeTextBox.Reformat = True
        Me.ContactNameNameMultiTypeTextBox.ShowErrorProvider = False
        Me.ContactNameNameMultiTypeTextBox.Size = New System.Drawing.Size(208, 21)
        Me.ContactNameNameMultiTypeTextBox.TabIndex = 0
        Me.ContactNameNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(460, 380)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 9
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "Nama Kontak"
        '
        'ContactForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(644, 426)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ContactForm"
        Me.Text = "ContactForm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents ContactNameNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TeleponMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents BrowseImageButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents VDataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents PilihColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents GroupNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SourceMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents BrowseContactButton As System.Windows.Forms.Button
    Friend WithEvents RefMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
