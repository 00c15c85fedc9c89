<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TableForm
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
        Me.TableStatusMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TotalPersonTexbox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.AreaComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableNameTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableTypeComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TableStatusMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.TotalPersonTexbox)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.AreaComboBox)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.TableNameTextBox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.TableTypeComboBox)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(363, 275)
        Me.Panel1.TabIndex = 7
        '
        'TableStatusMultiColumnComboBox
        '
        Me.TableStatusMultiColumnComboBox.AcceptButton = Nothing
        Me.TableStatusMultiColumnComboBox.AllowNotChoose = False
        Me.TableStatusMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.TableStatusMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TableStatusMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TableStatusMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TableStatusMultiColumnComboBox.CancelButton = Nothing
        Me.TableStatusMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TableStatusMultiColumnComboBox.CueText = Nothing
        Me.TableStatusMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.TableStatusMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TableStatusMultiColumnComboBox.FormattingEnabled = True
        Me.TableStatusMultiColumnComboBox.IntegralHeight = False
        Me.TableStatusMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.TableStatusMultiColumnComboBox.Location = New System.Drawing.Point(132, 90)
        Me.TableStatusMultiColumnComboBox.MessageBoxTitle = ""
        Me.TableStatusMultiColumnComboBox.Name = "TableStatusMultiColumnComboBox"
        Me.TableStatusMultiColumnComboBox.ShowVerticalGridline = True
        Me.TableStatusMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.TableStatusMultiColumnComboBox.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 13)
        Me.Label5.TabIndex = 117
        Me.Label5.Text = "Status Meja"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 146)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 103
        Me.Label2.Text = "Description"
        '
        'DescriptionMultiTypeTextBox
        '
        Me.DescriptionMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.DescriptionMultiTypeTextBox.AllowTextEmpty = False
        Me.DescriptionMultiTypeTextBox.BackColor = System.Drawing.Color.White
        Me.DescriptionMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.DescriptionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DescriptionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DescriptionMultiTypeTextBox.CueText = ""
        Me.DescriptionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DescriptionMultiTypeTextBox.DefaultValue = ""
        Me.DescriptionMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.DescriptionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(133, 143)
        Me.DescriptionMultiTypeTextBox.MaxLength = 100
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = True
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.ShowErrorProvider = False
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(206, 63)
        Me.DescriptionMultiTypeTextBox.TabIndex = 5
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AlphaNumeric
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(108, 240)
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
        Me.CloseButton.Location = New System.Drawing.Point(270, 240)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 8
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(189, 240)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 7
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 101
        Me.Label6.Text = "Total Person"
        '
        'TotalPersonTexbox
        '
        Me.TotalPersonTexbox.AcceptButton = Me.NextButton
        Me.TotalPersonTexbox.AllowTextEmpty = False
        Me.TotalPersonTexbox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TotalPersonTexbox.CancelButton = Me.CloseButton
        Me.TotalPersonTexbox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TotalPersonTexbox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TotalPersonTexbox.CueText = ""
        Me.TotalPersonTexbox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TotalPersonTexbox.DefaultValue = ""
        Me.TotalPersonTexbox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TotalPersonTexbox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TotalPersonTexbox.Location = New System.Drawing.Point(133, 117)
        Me.TotalPersonTexbox.MaxLength = 100
        Me.TotalPersonTexbox.MessageBoxTitle = ""
        Me.TotalPersonTexbox.MustFill = True
        Me.TotalPersonTexbox.Name = "TotalPersonTexbox"
        Me.TotalPersonTexbox.Reformat = True
        Me.TotalPersonTexbox.ShowErrorProvider = False
        Me.TotalPersonTexbox.Size = New System.Drawing.Size(206, 21)
        Me.TotalPersonTexbox.TabIndex = 4
        Me.TotalPersonTexbox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Int
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 13)
        Me.Label4.TabIndex = 99
        Me.Label4.Text = "Area"
        '
        'AreaComboBox
        '
        Me.AreaComboBox.AcceptButton = Me.NextButton
        Me.AreaComboBox.AllowNotChoose = False
        Me.AreaComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.AreaComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.AreaComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.AreaComboBox.BackColor = System.Drawing.Color.LemonChiffon
        Me.AreaComboBox.CancelButton = Me.CloseButton
        Me.AreaComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AreaComboBox.CueText = Nothing
        Me.AreaComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.AreaComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AreaComboBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AreaComboBox.FormattingEnabled = True
        Me.AreaComboBox.IntegralHeight = False
        Me.AreaComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.AreaComboBox.Location = New System.Drawing.Point(132, 63)
        Me.AreaComboBox.MessageBoxTitle = ""
        Me.AreaComboBox.Name = "AreaComboBox"
        Me.AreaComboBox.ShowErrorProvider = False
        Me.AreaComboBox.ShowVerticalGridline = True
        Me.AreaComboBox.Size = New System.Drawing.Size(207, 22)
        Me.AreaComboBox.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 97
        Me.Label3.Text = "Table Name"
        '
        'TableNameTextBox
        '
        Me.TableNameTextBox.AcceptButton = Me.NextButton
        Me.TableNameTextBox.AllowTextEmpty = False
        Me.TableNameTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TableNameTextBox.CancelButton = Me.CloseButton
        Me.TableNameTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TableNameTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TableNameTextBox.CueText = ""
        Me.TableNameTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TableNameTextBox.DefaultValue = ""
        Me.TableNameTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TableNameTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TableNameTextBox.Location = New System.Drawing.Point(132, 38)
        Me.TableNameTextBox.MaxLength = 100
        Me.TableNameTextBox.MessageBoxTitle = ""
        Me.TableNameTextBox.MustFill = True
        Me.TableNameTextBox.Name = "TableNameTextBox"
        Me.TableNameTextBox.Reformat = True
        Me.TableNameTextBox.ShowErrorProvider = False
        Me.TableNameTextBox.Size = New System.Drawing.Size(206, 21)
        Me.TableNameTextBox.TabIndex = 1
        Me.TableNameTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AlphaNumeric
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 95
        Me.Label1.Text = "Table Type"
        '
        'TableTypeComboBox
        '
        Me.TableTypeComboBox.AcceptButton = Me.NextButton
        Me.TableTypeComboBox.AllowNotChoose = False
        Me.TableTypeComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.TableTypeComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TableTypeComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TableTypeComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TableTypeComboBox.CancelButton = Me.CloseButton
        Me.TableTypeComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TableTypeComboBox.CueText = Nothing
        Me.TableTypeComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.TableTypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TableTypeComboBox.FormattingEnabled = True
        Me.TableTypeComboBox.IntegralHeight = False
        Me.TableTypeComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.TableTypeComboBox.Location = New System.Drawing.Point(132, 12)
        Me.TableTypeComboBox.MessageBoxTitle = ""
        Me.TableTypeComboBox.Name = "TableTypeComboBox"
        Me.TableTypeComboBox.ShowErrorProvider = False
        Me.TableTypeComboBox.ShowVerticalGridline = True
        Me.TableTypeComboBox.Size = New System.Drawing.Size(207, 22)
        Me.TableTypeComboBox.TabIndex = 0
        '
        'TableForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(363, 275)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TableForm"
        Me.Text = "Meja"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents TotalPersonTexbox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents AreaComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TableNameTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableTypeComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents TableStatusMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
