<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FeedbackForm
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
        Me.RoomStatusMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CategoryNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'RoomStatusMultiColumnComboBox
        '
        Me.RoomStatusMultiColumnComboBox.AcceptButton = Nothing
        Me.RoomStatusMultiColumnComboBox.AllowNotChoose = False
        Me.RoomStatusMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.RoomStatusMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RoomStatusMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.RoomStatusMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RoomStatusMultiColumnComboBox.CancelButton = Nothing
        Me.RoomStatusMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RoomStatusMultiColumnComboBox.CueText = Nothing
        Me.RoomStatusMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.RoomStatusMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RoomStatusMultiColumnComboBox.FormattingEnabled = True
        Me.RoomStatusMultiColumnComboBox.IntegralHeight = False
        Me.RoomStatusMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.RoomStatusMultiColumnComboBox.Location = New System.Drawing.Point(117, 38)
        Me.RoomStatusMultiColumnComboBox.MessageBoxTitle = ""
        Me.RoomStatusMultiColumnComboBox.Name = "RoomStatusMultiColumnComboBox"
        Me.RoomStatusMultiColumnComboBox.ShowVerticalGridline = True
        Me.RoomStatusMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.RoomStatusMultiColumnComboBox.TabIndex = 119
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(2, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Tipe Feedback"
        '
        'CategoryNameMultiTypeTextBox
        '
        Me.CategoryNameMultiTypeTextBox.AcceptButton = Nothing
        Me.CategoryNameMultiTypeTextBox.AllowTextEmpty = False
        Me.CategoryNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CategoryNameMultiTypeTextBox.CancelButton = Nothing
        Me.CategoryNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CategoryNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.CategoryNameMultiTypeTextBox.CueText = ""
        Me.CategoryNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CategoryNameMultiTypeTextBox.DefaultValue = ""
        Me.CategoryNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CategoryNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CategoryNameMultiTypeTextBox.Location = New System.Drawing.Point(117, 12)
        Me.CategoryNameMultiTypeTextBox.MaxLength = 100
        Me.CategoryNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.CategoryNameMultiTypeTextBox.MustFill = True
        Me.CategoryNameMultiTypeTextBox.Name = "CategoryNameMultiTypeTextBox"
        Me.CategoryNameMultiTypeTextBox.Reformat = True
        Me.CategoryNameMultiTypeTextBox.ShowErrorProvider = False
        Me.CategoryNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.CategoryNameMultiTypeTextBox.TabIndex = 114
        Me.CategoryNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NormalField
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(2, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 13)
        Me.Label2.TabIndex = 118
        Me.Label2.Text = "Nama Feedback"
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(157, 79)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 122
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(319, 79)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 124
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(238, 79)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 123
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'FeedbackForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(406, 118)
        Me.Controls.Add(Me.NextButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.RoomStatusMultiColumnComboBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CategoryNameMultiTypeTextBox)
        Me.Controls.Add(Me.Label2)
        Me.Name = "FeedbackForm"
        Me.Text = "FeedbackForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents RoomStatusMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents CategoryNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents NextButton As Button
    Friend WithEvents CloseButton As Button
    Friend WithEvents SaveButton As Button
End Class
