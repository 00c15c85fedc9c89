<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewsForm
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
        Me.VDataGridView2 = New IxroRel.Control.VDataGridView()
        Me.PilihColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.UserNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ActorLabel = New System.Windows.Forms.Label()
        Me.IsShowCheckbox = New System.Windows.Forms.CheckBox()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TitleNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SourceGroupBox = New System.Windows.Forms.GroupBox()
        Me.SourceVDataGridView = New IxroRel.Control.VDataGridView()
        Me.SourceDataGridViewCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.SourceNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SourceDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PilihCheckbox = New System.Windows.Forms.CheckBox()
        Me.NewSourceTypeMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.UserGroupBox = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.FromDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.InfoHtmlRichTextbox = New HtmlRichTextbox()
        CType(Me.VDataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SourceGroupBox.SuspendLayout()
        CType(Me.SourceVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UserGroupBox.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'VDataGridView2
        '
        Me.VDataGridView2.AllowUserToAddRows = False
        Me.VDataGridView2.AllowUserToDeleteRows = False
        Me.VDataGridView2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.VDataGridView2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.VDataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PilihColumn, Me.UserNameColumn})
        Me.VDataGridView2.Location = New System.Drawing.Point(41, 20)
        Me.VDataGridView2.Name = "VDataGridView2"
        Me.VDataGridView2.RowHeadersVisible = False
        Me.VDataGridView2.RowHeadersWidth = 45
        Me.VDataGridView2.Size = New System.Drawing.Size(412, 160)
        Me.VDataGridView2.StartFromZero = True
        Me.VDataGridView2.TabIndex = 5
        '
        'PilihColumn
        '
        Me.PilihColumn.FillWeight = 37.56845!
        Me.PilihColumn.HeaderText = "Pilih"
        Me.PilihColumn.Name = "PilihColumn"
        '
        'UserNameColumn
        '
        Me.UserNameColumn.FillWeight = 110.4512!
        Me.UserNameColumn.HeaderText = "User Name"
        Me.UserNameColumn.MinimumWidth = 10
        Me.UserNameColumn.Name = "UserNameColumn"
        Me.UserNameColumn.ReadOnly = True
        '
        'ActorLabel
        '
        Me.ActorLabel.AutoSize = True
        Me.ActorLabel.Location = New System.Drawing.Point(6, 17)
        Me.ActorLabel.Name = "ActorLabel"
        Me.ActorLabel.Size = New System.Drawing.Size(29, 13)
        Me.ActorLabel.TabIndex = 66
        Me.ActorLabel.Text = "User"
        '
        'IsShowCheckbox
        '
        Me.IsShowCheckbox.AutoSize = True
        Me.IsShowCheckbox.Checked = True
        Me.IsShowCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IsShowCheckbox.Location = New System.Drawing.Point(26, 611)
        Me.IsShowCheckbox.Name = "IsShowCheckbox"
        Me.IsShowCheckbox.Size = New System.Drawing.Size(52, 17)
        Me.IsShowCheckbox.TabIndex = 62
        Me.IsShowCheckbox.Text = "Show"
        Me.IsShowCheckbox.UseVisualStyleBackColor = True
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(320, 622)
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
        Me.CloseButton.Location = New System.Drawing.Point(482, 622)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 8
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(401, 622)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 7
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 13)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "Info"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(29, 314)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Date"
        '
        'ToDateTimePicker
        '
        Me.ToDateTimePicker.Checked = False
        Me.ToDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ToDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ToDateTimePicker.Location = New System.Drawing.Point(253, 308)
        Me.ToDateTimePicker.Name = "ToDateTimePicker"
        Me.ToDateTimePicker.Size = New System.Drawing.Size(139, 21)
        Me.ToDateTimePicker.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(237, 312)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 13)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "-"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.TitleNameMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.SourceGroupBox)
        Me.Panel1.Controls.Add(Me.InfoHtmlRichTextbox)
        Me.Panel1.Controls.Add(Me.PilihCheckbox)
        Me.Panel1.Controls.Add(Me.UserGroupBox)
        Me.Panel1.Controls.Add(Me.IsShowCheckbox)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ToDateTimePicker)
        Me.Panel1.Controls.Add(Me.FromDateTimePicker)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(569, 657)
        Me.Panel1.TabIndex = 17
        '
        'TitleNameMultiTypeTextBox
        '
        Me.TitleNameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.TitleNameMultiTypeTextBox.AllowTextEmpty = False
        Me.TitleNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TitleNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.TitleNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TitleNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TitleNameMultiTypeTextBox.CueText = ""
        Me.TitleNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TitleNameMultiTypeTextBox.DefaultValue = ""
        Me.TitleNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TitleNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TitleNameMultiTypeTextBox.Location = New System.Drawing.Point(41, 15)
        Me.TitleNameMultiTypeTextBox.MaxLength = 100
        Me.TitleNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.TitleNameMultiTypeTextBox.MustFill = True
        Me.TitleNameMultiTypeTextBox.Name = "TitleNameMultiTypeTextBox"
        Me.TitleNameMultiTypeTextBox.Reformat = True
        Me.TitleNameMultiTypeTextBox.ShowErrorProvider = False
        Me.TitleNameMultiTypeTextBox.Size = New System.Drawing.Size(506, 21)
        Me.TitleNameMultiTypeTextBox.TabIndex = 71
        Me.TitleNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'SourceGroupBox
        '
        Me.SourceGroupBox.Controls.Add(Me.SourceVDataGridView)
        Me.SourceGroupBox.Location = New System.Drawing.Point(17, 370)
        Me.SourceGroupBox.Name = "SourceGroupBox"
        Me.SourceGroupBox.Size = New System.Drawing.Size(421, 220)
        Me.SourceGroupBox.TabIndex = 69
        Me.SourceGroupBox.TabStop = False
        '
        'SourceVDataGridView
        '
        Me.SourceVDataGridView.AllowUserToAddRows = False
        Me.SourceVDataGridView.AllowUserToDeleteRows = False
        Me.SourceVDataGridView.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.SourceVDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SourceVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SourceDataGridViewCheckBoxColumn, Me.SourceNoColumn, Me.SourceDataGridViewTextBoxColumn})
        Me.SourceVDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SourceVDataGridView.Location = New System.Drawing.Point(3, 17)
        Me.SourceVDataGridView.Name = "SourceVDataGridView"
        Me.SourceVDataGridView.RowHeadersVisible = False
        Me.SourceVDataGridView.RowHeadersWidth = 45
        Me.SourceVDataGridView.Size = New System.Drawing.Size(415, 200)
        Me.SourceVDataGridView.StartFromZero = True
        Me.SourceVDataGridView.TabIndex = 5
        '
        'SourceDataGridViewCheckBoxColumn
        '
        Me.SourceDataGridViewCheckBoxColumn.FillWeight = 37.56845!
        Me.SourceDataGridViewCheckBoxColumn.HeaderText = "Pilih"
        Me.SourceDataGridViewCheckBoxColumn.Name = "SourceDataGridViewCheckBoxColumn"
        '
        'SourceNoColumn
        '
        Me.SourceNoColumn.HeaderText = "SourceNo"
        Me.SourceNoColumn.Name = "SourceNoColumn"
        Me.SourceNoColumn.Visible = False
        '
        'SourceDataGridViewTextBoxColumn
        '
        Me.SourceDataGridViewTextBoxColumn.FillWeight = 110.4512!
        Me.SourceDataGridViewTextBoxColumn.HeaderText = "Source Name"
        Me.SourceDataGridViewTextBoxColumn.MinimumWidth = 10
        Me.SourceDataGridViewTextBoxColumn.Name = "SourceDataGridViewTextBoxColumn"
        Me.SourceDataGridViewTextBoxColumn.ReadOnly = True
        '
        'PilihCheckbox
        '
        Me.PilihCheckbox.AutoSize = True
        Me.PilihCheckbox.Location = New System.Drawing.Point(32, 350)
        Me.PilihCheckbox.Name = "PilihCheckbox"
        Me.PilihCheckbox.Size = New System.Drawing.Size(114, 17)
        Me.PilihCheckbox.TabIndex = 4
        Me.PilihCheckbox.Text = "Untuk Semua User"
        Me.PilihCheckbox.UseVisualStyleBackColor = True
        '
        'NewSourceTypeMultiColumnComboBox
        '
        Me.NewSourceTypeMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.NewSourceTypeMultiColumnComboBox.AllowNotChoose = False
        Me.NewSourceTypeMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.NewSourceTypeMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.NewSourceTypeMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.NewSourceTypeMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NewSourceTypeMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.NewSourceTypeMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NewSourceTypeMultiColumnComboBox.CueText = Nothing
        Me.NewSourceTypeMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.NewSourceTypeMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NewSourceTypeMultiColumnComboBox.FormattingEnabled = True
        Me.NewSourceTypeMultiColumnComboBox.IntegralHeight = False
        Me.NewSourceTypeMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.NewSourceTypeMultiColumnComboBox.Location = New System.Drawing.Point(71, 13)
        Me.NewSourceTypeMultiColumnComboBox.MessageBoxTitle = ""
        Me.NewSourceTypeMultiColumnComboBox.Name = "NewSourceTypeMultiColumnComboBox"
        Me.NewSourceTypeMultiColumnComboBox.ShowErrorProvider = False
        Me.NewSourceTypeMultiColumnComboBox.ShowVerticalGridline = True
        Me.NewSourceTypeMultiColumnComboBox.Size = New System.Drawing.Size(157, 22)
        Me.NewSourceTypeMultiColumnComboBox.TabIndex = 68
        '
        'UserGroupBox
        '
        Me.UserGroupBox.Controls.Add(Me.ActorLabel)
        Me.UserGroupBox.Controls.Add(Me.VDataGridView2)
        Me.UserGroupBox.Location = New System.Drawing.Point(17, 379)
        Me.UserGroupBox.Name = "UserGroupBox"
        Me.UserGroupBox.Size = New System.Drawing.Size(486, 226)
        Me.UserGroupBox.TabIndex = 67
        Me.UserGroupBox.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 13)
        Me.Label5.TabIndex = 58
        Me.Label5.Text = "Title"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Tipe News"
        '
        'FromDateTimePicker
        '
        Me.FromDateTimePicker.Checked = False
        Me.FromDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.FromDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.FromDateTimePicker.Location = New System.Drawing.Point(93, 308)
        Me.FromDateTimePicker.Name = "FromDateTimePicker"
        Me.FromDateTimePicker.Size = New System.Drawing.Size(141, 21)
        Me.FromDateTimePicker.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.NewSourceTypeMultiColumnComboBox)
        Me.GroupBox1.Location = New System.Drawing.Point(181, 335)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(254, 41)
        Me.GroupBox1.TabIndex = 72
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Visible = False
        '
        'InfoHtmlRichTextbox
        '
        Me.InfoHtmlRichTextbox.Location = New System.Drawing.Point(41, 56)
        Me.InfoHtmlRichTextbox.MustFill = True
        Me.InfoHtmlRichTextbox.Name = "InfoHtmlRichTextbox"
        Me.InfoHtmlRichTextbox.ShowRibbon = True
        Me.InfoHtmlRichTextbox.Size = New System.Drawing.Size(506, 246)
        Me.InfoHtmlRichTextbox.TabIndex = 70
        '
        'NewsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(569, 657)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NewsForm"
        Me.Text = "NewsForm"
        CType(Me.VDataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SourceGroupBox.ResumeLayout(False)
        CType(Me.SourceVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UserGroupBox.ResumeLayout(False)
        Me.UserGroupBox.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents VDataGridView2 As IxroRel.Control.VDataGridView
    Friend WithEvents PilihColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents UserNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ActorLabel As System.Windows.Forms.Label
    Friend WithEvents IsShowCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FromDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents PilihCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents UserGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SourceGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents NewSourceTypeMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents InfoHtmlRichTextbox As HtmlRichTextbox
    Friend WithEvents SourceVDataGridView As IxroRel.Control.VDataGridView
    Friend WithEvents SourceDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SourceNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SourceDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TitleNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
