<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UnboundColumnForm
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
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ColumnNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.UnboundTypeMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.ExpressionButton = New System.Windows.Forms.Button()
        Me.ExpressionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(271, 102)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 5
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(190, 102)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 4
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "Nama Kolom"
        '
        'ColumnNameMultiTypeTextBox
        '
        Me.ColumnNameMultiTypeTextBox.AcceptButton = Nothing
        Me.ColumnNameMultiTypeTextBox.AllowTextEmpty = False
        Me.ColumnNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ColumnNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.ColumnNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ColumnNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ColumnNameMultiTypeTextBox.CueText = ""
        Me.ColumnNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ColumnNameMultiTypeTextBox.DefaultValue = ""
        Me.ColumnNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ColumnNameMultiTypeTextBox.FormatString = "N"
        Me.ColumnNameMultiTypeTextBox.Location = New System.Drawing.Point(91, 17)
        Me.ColumnNameMultiTypeTextBox.MaxLength = 100
        Me.ColumnNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.ColumnNameMultiTypeTextBox.MustFill = True
        Me.ColumnNameMultiTypeTextBox.Name = "ColumnNameMultiTypeTextBox"
        Me.ColumnNameMultiTypeTextBox.Reformat = True
        Me.ColumnNameMultiTypeTextBox.ShowErrorProvider = False
        Me.ColumnNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.ColumnNameMultiTypeTextBox.TabIndex = 0
        Me.ColumnNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Name
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.UnboundTypeMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.ExpressionButton)
        Me.Panel1.Controls.Add(Me.ExpressionMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ColumnNameMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(349, 137)
        Me.Panel1.TabIndex = 91
        '
        'UnboundTypeMultiColumnComboBox
        '
        Me.UnboundTypeMultiColumnComboBox.AcceptButton = Nothing
        Me.UnboundTypeMultiColumnComboBox.AllowNotChoose = False
        Me.UnboundTypeMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.White
        Me.UnboundTypeMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.UnboundTypeMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.UnboundTypeMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UnboundTypeMultiColumnComboBox.CancelButton = Nothing
        Me.UnboundTypeMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.UnboundTypeMultiColumnComboBox.CueText = Nothing
        Me.UnboundTypeMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.UnboundTypeMultiColumnComboBox.FormattingEnabled = True
        Me.UnboundTypeMultiColumnComboBox.IntegralHeight = False
        Me.UnboundTypeMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.UnboundTypeMultiColumnComboBox.Location = New System.Drawing.Point(91, 70)
        Me.UnboundTypeMultiColumnComboBox.MessageBoxTitle = ""
        Me.UnboundTypeMultiColumnComboBox.Name = "UnboundTypeMultiColumnComboBox"
        Me.UnboundTypeMultiColumnComboBox.ShowVerticalGridline = True
        Me.UnboundTypeMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.UnboundTypeMultiColumnComboBox.TabIndex = 3
        '
        'ExpressionButton
        '
        Me.ExpressionButton.Location = New System.Drawing.Point(303, 42)
        Me.ExpressionButton.Name = "ExpressionButton"
        Me.ExpressionButton.Size = New System.Drawing.Size(34, 23)
        Me.ExpressionButton.TabIndex = 2
        Me.ExpressionButton.Text = "..."
        Me.ExpressionButton.UseVisualStyleBackColor = True
        '
        'ExpressionMultiTypeTextBox
        '
        Me.ExpressionMultiTypeTextBox.AcceptButton = Nothing
        Me.ExpressionMultiTypeTextBox.AllowTextEmpty = False
        Me.ExpressionMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ExpressionMultiTypeTextBox.CancelButton = Nothing
        Me.ExpressionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ExpressionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ExpressionMultiTypeTextBox.CueText = ""
        Me.ExpressionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ExpressionMultiTypeTextBox.DefaultValue = ""
        Me.ExpressionMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ExpressionMultiTypeTextBox.FormatString = "N"
        Me.ExpressionMultiTypeTextBox.Location = New System.Drawing.Point(91, 44)
        Me.ExpressionMultiTypeTextBox.MaxLength = 100
        Me.ExpressionMultiTypeTextBox.MessageBoxTitle = ""
        Me.ExpressionMultiTypeTextBox.MustFill = True
        Me.ExpressionMultiTypeTextBox.Name = "ExpressionMultiTypeTextBox"
        Me.ExpressionMultiTypeTextBox.Reformat = True
        Me.ExpressionMultiTypeTextBox.ShowErrorProvider = False
        Me.ExpressionMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.ExpressionMultiTypeTextBox.TabIndex = 1
        Me.ExpressionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Name
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 13)
        Me.Label3.TabIndex = 90
        Me.Label3.Text = "Type"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 90
        Me.Label1.Text = "Expression"
        '
        'UnboundColumnForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(349, 137)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UnboundColumnForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Kolom"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ColumnNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ExpressionButton As System.Windows.Forms.Button
    Friend WithEvents ExpressionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents UnboundTypeMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
End Class
