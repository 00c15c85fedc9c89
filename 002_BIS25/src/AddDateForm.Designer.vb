<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddDateForm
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
        Me.AddDayMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SampaiDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.DariDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.TglCheckBox = New System.Windows.Forms.CheckBox()
        Me.HariCheckBox = New System.Windows.Forms.CheckBox()
        Me.YangAkanExpired = New System.Windows.Forms.RadioButton()
        Me.YangSudahexpiredRadioButton = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'AddDayMultiTypeTextBox
        '
        Me.AddDayMultiTypeTextBox.AcceptButton = Nothing
        Me.AddDayMultiTypeTextBox.AllowTextEmpty = False
        Me.AddDayMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AddDayMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.AddDayMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AddDayMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.AddDayMultiTypeTextBox.CueText = ""
        Me.AddDayMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AddDayMultiTypeTextBox.DefaultValue = ""
        Me.AddDayMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AddDayMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AddDayMultiTypeTextBox.Location = New System.Drawing.Point(91, 20)
        Me.AddDayMultiTypeTextBox.MaxLength = 100
        Me.AddDayMultiTypeTextBox.MessageBoxTitle = ""
        Me.AddDayMultiTypeTextBox.MustFill = True
        Me.AddDayMultiTypeTextBox.Name = "AddDayMultiTypeTextBox"
        Me.AddDayMultiTypeTextBox.Reformat = True
        Me.AddDayMultiTypeTextBox.ShowErrorProvider = False
        Me.AddDayMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.AddDayMultiTypeTextBox.TabIndex = 2
        Me.AddDayMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(316, 120)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(87, 23)
        Me.CloseButton.TabIndex = 9
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'OKButton
        '
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OKButton.Location = New System.Drawing.Point(223, 120)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(87, 23)
        Me.OKButton.TabIndex = 8
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SampaiDateTimePicker)
        Me.Panel1.Controls.Add(Me.DariDateTimePicker)
        Me.Panel1.Controls.Add(Me.TglCheckBox)
        Me.Panel1.Controls.Add(Me.HariCheckBox)
        Me.Panel1.Controls.Add(Me.YangAkanExpired)
        Me.Panel1.Controls.Add(Me.YangSudahexpiredRadioButton)
        Me.Panel1.Controls.Add(Me.AddDayMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.OKButton)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(415, 155)
        Me.Panel1.TabIndex = 93
        '
        'SampaiDateTimePicker
        '
        Me.SampaiDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.SampaiDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.SampaiDateTimePicker.Location = New System.Drawing.Point(251, 53)
        Me.SampaiDateTimePicker.Name = "SampaiDateTimePicker"
        Me.SampaiDateTimePicker.Size = New System.Drawing.Size(137, 21)
        Me.SampaiDateTimePicker.TabIndex = 5
        '
        'DariDateTimePicker
        '
        Me.DariDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.DariDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DariDateTimePicker.Location = New System.Drawing.Point(91, 53)
        Me.DariDateTimePicker.Name = "DariDateTimePicker"
        Me.DariDateTimePicker.Size = New System.Drawing.Size(137, 21)
        Me.DariDateTimePicker.TabIndex = 4
        '
        'TglCheckBox
        '
        Me.TglCheckBox.AutoSize = True
        Me.TglCheckBox.Location = New System.Drawing.Point(70, 59)
        Me.TglCheckBox.Name = "TglCheckBox"
        Me.TglCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.TglCheckBox.TabIndex = 3
        Me.TglCheckBox.UseVisualStyleBackColor = True
        '
        'HariCheckBox
        '
        Me.HariCheckBox.AutoSize = True
        Me.HariCheckBox.Location = New System.Drawing.Point(70, 23)
        Me.HariCheckBox.Name = "HariCheckBox"
        Me.HariCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.HariCheckBox.TabIndex = 1
        Me.HariCheckBox.UseVisualStyleBackColor = True
        '
        'YangAkanExpired
        '
        Me.YangAkanExpired.AutoSize = True
        Me.YangAkanExpired.Location = New System.Drawing.Point(218, 87)
        Me.YangAkanExpired.Name = "YangAkanExpired"
        Me.YangAkanExpired.Size = New System.Drawing.Size(115, 17)
        Me.YangAkanExpired.TabIndex = 7
        Me.YangAkanExpired.TabStop = True
        Me.YangAkanExpired.Text = "Yang Akan Expired"
        Me.YangAkanExpired.UseVisualStyleBackColor = True
        '
        'YangSudahexpiredRadioButton
        '
        Me.YangSudahexpiredRadioButton.AutoSize = True
        Me.YangSudahexpiredRadioButton.Checked = True
        Me.YangSudahexpiredRadioButton.Location = New System.Drawing.Point(70, 87)
        Me.YangSudahexpiredRadioButton.Name = "YangSudahexpiredRadioButton"
        Me.YangSudahexpiredRadioButton.Size = New System.Drawing.Size(121, 17)
        Me.YangSudahexpiredRadioButton.TabIndex = 6
        Me.YangSudahexpiredRadioButton.TabStop = True
        Me.YangSudahexpiredRadioButton.Text = "Yang Sudah Expired"
        Me.YangSudahexpiredRadioButton.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(234, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(11, 13)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "-"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Tanggal"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Jumlah Hari"
        '
        'AddDateForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(415, 155)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddDateForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Jumlah Hari"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AddDayMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents YangAkanExpired As System.Windows.Forms.RadioButton
    Friend WithEvents YangSudahexpiredRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents DariDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents TglCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents HariCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SampaiDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
