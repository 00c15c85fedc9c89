<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecentForm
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DariDateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.SampaiDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SemuanyaCheckBox = New System.Windows.Forms.CheckBox()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.BatalButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Dari Tanggal"
        '
        'DariDateTimePicker1
        '
        Me.DariDateTimePicker1.CustomFormat = "dd-MM-yyyy"
        Me.DariDateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DariDateTimePicker1.Location = New System.Drawing.Point(85, 12)
        Me.DariDateTimePicker1.Name = "DariDateTimePicker1"
        Me.DariDateTimePicker1.Size = New System.Drawing.Size(101, 21)
        Me.DariDateTimePicker1.TabIndex = 0
        '
        'SampaiDateTimePicker
        '
        Me.SampaiDateTimePicker.CustomFormat = "dd-MM-yyyy"
        Me.SampaiDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.SampaiDateTimePicker.Location = New System.Drawing.Point(238, 12)
        Me.SampaiDateTimePicker.Name = "SampaiDateTimePicker"
        Me.SampaiDateTimePicker.Size = New System.Drawing.Size(101, 21)
        Me.SampaiDateTimePicker.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(190, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Sampai"
        '
        'SemuanyaCheckBox
        '
        Me.SemuanyaCheckBox.AutoSize = True
        Me.SemuanyaCheckBox.Location = New System.Drawing.Point(15, 58)
        Me.SemuanyaCheckBox.Name = "SemuanyaCheckBox"
        Me.SemuanyaCheckBox.Size = New System.Drawing.Size(76, 17)
        Me.SemuanyaCheckBox.TabIndex = 2
        Me.SemuanyaCheckBox.Text = "Semuanya"
        Me.SemuanyaCheckBox.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.Location = New System.Drawing.Point(194, 58)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.TabIndex = 3
        Me.OkButton.Text = "OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'BatalButton
        '
        Me.BatalButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BatalButton.Location = New System.Drawing.Point(275, 58)
        Me.BatalButton.Name = "BatalButton"
        Me.BatalButton.Size = New System.Drawing.Size(75, 23)
        Me.BatalButton.TabIndex = 4
        Me.BatalButton.Text = "Batal"
        Me.BatalButton.UseVisualStyleBackColor = True
        '
        'RecentForm
        '
        Me.AcceptButton = Me.OkButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BatalButton
        Me.ClientSize = New System.Drawing.Size(367, 101)
        Me.Controls.Add(Me.BatalButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.SemuanyaCheckBox)
        Me.Controls.Add(Me.SampaiDateTimePicker)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DariDateTimePicker1)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RecentForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Recent Chat"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DariDateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents SampaiDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SemuanyaCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents BatalButton As System.Windows.Forms.Button
End Class
