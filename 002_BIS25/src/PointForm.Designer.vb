<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PointForm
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
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.HistoryPointDateDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PointTypeMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RemarkTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PointTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BrowseSupplierButton = New System.Windows.Forms.Button()
        Me.CustomerMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Controls.Add(Me.HistoryPointDateDateTimePicker)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.PointTypeMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.RemarkTextBox)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.PointTextBox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.BrowseSupplierButton)
        Me.Panel1.Controls.Add(Me.CustomerMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(643, 348)
        Me.Panel1.TabIndex = 3
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(10, 300)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(316, 39)
        Me.InfoLabel.TabIndex = 168
        Me.InfoLabel.Text = "Info"
        Me.InfoLabel.Visible = False
        '
        'HistoryPointDateDateTimePicker
        '
        Me.HistoryPointDateDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.HistoryPointDateDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.HistoryPointDateDateTimePicker.Location = New System.Drawing.Point(107, 53)
        Me.HistoryPointDateDateTimePicker.Name = "HistoryPointDateDateTimePicker"
        Me.HistoryPointDateDateTimePicker.Size = New System.Drawing.Size(199, 21)
        Me.HistoryPointDateDateTimePicker.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(13, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 13)
        Me.Label4.TabIndex = 167
        Me.Label4.Text = "Tanggal"
        '
        'PointTypeMultiColumnComboBox
        '
        Me.PointTypeMultiColumnComboBox.AcceptButton = Nothing
        Me.PointTypeMultiColumnComboBox.AllowNotChoose = False
        Me.PointTypeMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.PointTypeMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PointTypeMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.PointTypeMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PointTypeMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.PointTypeMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PointTypeMultiColumnComboBox.CueText = Nothing
        Me.PointTypeMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.PointTypeMultiColumnComboBox.FormattingEnabled = True
        Me.PointTypeMultiColumnComboBox.IntegralHeight = False
        Me.PointTypeMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.PointTypeMultiColumnComboBox.Location = New System.Drawing.Point(107, 23)
        Me.PointTypeMultiColumnComboBox.MessageBoxTitle = ""
        Me.PointTypeMultiColumnComboBox.Name = "PointTypeMultiColumnComboBox"
        Me.PointTypeMultiColumnComboBox.ShowErrorProvider = False
        Me.PointTypeMultiColumnComboBox.ShowVerticalGridline = True
        Me.PointTypeMultiColumnComboBox.Size = New System.Drawing.Size(200, 22)
        Me.PointTypeMultiColumnComboBox.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(556, 313)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 8
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(394, 313)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 6
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(475, 313)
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
        Me.Label3.Location = New System.Drawing.Point(13, 135)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 13)
        Me.Label3.TabIndex = 165
        Me.Label3.Text = "Remark"
        '
        'RemarkTextBox
        '
        Me.RemarkTextBox.AcceptButton = Nothing
        Me.RemarkTextBox.AllowTextEmpty = False
        Me.RemarkTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.RemarkTextBox.CancelButton = Nothing
        Me.RemarkTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RemarkTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.RemarkTextBox.CueText = ""
        Me.RemarkTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RemarkTextBox.DefaultValue = ""
        Me.RemarkTextBox.FillBackColor = System.Drawing.Color.White
        Me.RemarkTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.RemarkTextBox.Location = New System.Drawing.Point(107, 132)
        Me.RemarkTextBox.MaxLength = 2000
        Me.RemarkTextBox.MessageBoxTitle = ""
        Me.RemarkTextBox.Multiline = True
        Me.RemarkTextBox.MustFill = False
        Me.RemarkTextBox.Name = "RemarkTextBox"
        Me.RemarkTextBox.Reformat = True
        Me.RemarkTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.RemarkTextBox.Size = New System.Drawing.Size(524, 118)
        Me.RemarkTextBox.TabIndex = 5
        Me.RemarkTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 109)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 163
        Me.Label2.Text = "Point"
        '
        'PointTextBox
        '
        Me.PointTextBox.AcceptButton = Nothing
        Me.PointTextBox.AllowTextEmpty = False
        Me.PointTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PointTextBox.CancelButton = Nothing
        Me.PointTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PointTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PointTextBox.CueText = ""
        Me.PointTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PointTextBox.DefaultValue = ""
        Me.PointTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PointTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PointTextBox.Location = New System.Drawing.Point(107, 106)
        Me.PointTextBox.MaxLength = 100
        Me.PointTextBox.MessageBoxTitle = ""
        Me.PointTextBox.MustFill = True
        Me.PointTextBox.Name = "PointTextBox"
        Me.PointTextBox.Reformat = True
        Me.PointTextBox.ShowErrorProvider = False
        Me.PointTextBox.Size = New System.Drawing.Size(199, 21)
        Me.PointTextBox.TabIndex = 4
        Me.PointTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Alphanumeric
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 161
        Me.Label1.Text = "Jenis Transaksi"
        '
        'BrowseSupplierButton
        '
        Me.BrowseSupplierButton.Location = New System.Drawing.Point(313, 77)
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
        Me.CustomerMultiColumnComboBox.CancelButton = Nothing
        Me.CustomerMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CustomerMultiColumnComboBox.CueText = Nothing
        Me.CustomerMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CustomerMultiColumnComboBox.FormattingEnabled = True
        Me.CustomerMultiColumnComboBox.IntegralHeight = False
        Me.CustomerMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CustomerMultiColumnComboBox.Location = New System.Drawing.Point(107, 79)
        Me.CustomerMultiColumnComboBox.MessageBoxTitle = ""
        Me.CustomerMultiColumnComboBox.Name = "CustomerMultiColumnComboBox"
        Me.CustomerMultiColumnComboBox.ShowErrorProvider = False
        Me.CustomerMultiColumnComboBox.ShowVerticalGridline = True
        Me.CustomerMultiColumnComboBox.Size = New System.Drawing.Size(200, 22)
        Me.CustomerMultiColumnComboBox.TabIndex = 2
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(12, 82)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(53, 13)
        Me.Label20.TabIndex = 158
        Me.Label20.Text = "Customer"
        '
        'PointForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(643, 348)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PointForm"
        Me.Text = "HistoryPointForm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BrowseSupplierButton As System.Windows.Forms.Button
    Friend WithEvents CustomerMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RemarkTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PointTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents PointTypeMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents HistoryPointDateDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
End Class
