<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GrouppingChatForm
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
        Me.GroupMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.GroupNameMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(306, 102)
        Me.Panel1.TabIndex = 95
        '
        'GroupMultiColumnComboBox
        '
        Me.GroupMultiColumnComboBox.AcceptButton = Nothing
        Me.GroupMultiColumnComboBox.AllowNotChoose = False
        Me.GroupMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.GroupMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.GroupMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.GroupMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.GroupMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.GroupMultiColumnComboBox.CueText = Nothing
        Me.GroupMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.GroupMultiColumnComboBox.FormattingEnabled = True
        Me.GroupMultiColumnComboBox.IntegralHeight = False
        Me.GroupMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.GroupMultiColumnComboBox.Location = New System.Drawing.Point(88, 39)
        Me.GroupMultiColumnComboBox.MessageBoxTitle = ""
        Me.GroupMultiColumnComboBox.Name = "GroupMultiColumnComboBox"
        Me.GroupMultiColumnComboBox.ShowVerticalGridline = True
        Me.GroupMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.GroupMultiColumnComboBox.TabIndex = 1
        Me.GroupMultiColumnComboBox.Visible = False
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(219, 67)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 3
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.TabIndex = 92
        Me.Label2.Text = "Group"
        Me.Label2.Visible = False
        '
        'GroupNameMultiTypeTextBox
        '
        Me.GroupNameMultiTypeTextBox.AcceptButton = Nothing
        Me.GroupNameMultiTypeTextBox.AllowTextEmpty = False
        Me.GroupNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.GroupNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.GroupNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.GroupNameMultiTypeTextBox.CueText = ""
        Me.GroupNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.GroupNameMultiTypeTextBox.DefaultValue = ""
        Me.GroupNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.GroupNameMultiTypeTextBox.Location = New System.Drawing.Point(88, 12)
        Me.GroupNameMultiTypeTextBox.MaxLength = 100
        Me.GroupNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.GroupNameMultiTypeTextBox.MustFill = True
        Me.GroupNameMultiTypeTextBox.Name = "GroupNameMultiTypeTextBox"
        Me.GroupNameMultiTypeTextBox.Reformat = True
        Me.GroupNameMultiTypeTextBox.ShowErrorProvider = False
        Me.GroupNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.GroupNameMultiTypeTextBox.TabIndex = 0
        Me.GroupNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.none
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(138, 67)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 2
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 90
        Me.Label1.Text = "Nama Group"
        '
        'GrouppingChatForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(306, 102)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GrouppingChatForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "GrouppingContactForm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
