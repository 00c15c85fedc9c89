<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ComboValueForm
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ListComboValueListView = New System.Windows.Forms.ListView
        Me.OKButton = New System.Windows.Forms.Button
        Me.ComboValueNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SaveButton = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ListComboValueListView)
        Me.Panel1.Controls.Add(Me.OKButton)
        Me.Panel1.Controls.Add(Me.ComboValueNameMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(434, 355)
        Me.Panel1.TabIndex = 95
        '
        'ListComboValueListView
        '
        Me.ListComboValueListView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ListComboValueListView.Location = New System.Drawing.Point(6, 42)
        Me.ListComboValueListView.Name = "ListComboValueListView"
        Me.ListComboValueListView.Size = New System.Drawing.Size(416, 273)
        Me.ListComboValueListView.TabIndex = 2
        Me.ListComboValueListView.UseCompatibleStateImageBehavior = False
        Me.ListComboValueListView.View = System.Windows.Forms.View.List
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(233, 13)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(37, 23)
        Me.OKButton.TabIndex = 1
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'ComboValueNameMultiTypeTextBox
        '
        Me.ComboValueNameMultiTypeTextBox.AcceptButton = Nothing
        Me.ComboValueNameMultiTypeTextBox.AllowTextEmpty = False
        Me.ComboValueNameMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ComboValueNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.ComboValueNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ComboValueNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ComboValueNameMultiTypeTextBox.CueText = ""
        Me.ComboValueNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ComboValueNameMultiTypeTextBox.DefaultValue = ""
        Me.ComboValueNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ComboValueNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ComboValueNameMultiTypeTextBox.Location = New System.Drawing.Point(78, 15)
        Me.ComboValueNameMultiTypeTextBox.MaxLength = 100
        Me.ComboValueNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.ComboValueNameMultiTypeTextBox.MustFill = False
        Me.ComboValueNameMultiTypeTextBox.Name = "ComboValueNameMultiTypeTextBox"
        Me.ComboValueNameMultiTypeTextBox.Reformat = True
        Me.ComboValueNameMultiTypeTextBox.ShowErrorProvider = False
        Me.ComboValueNameMultiTypeTextBox.Size = New System.Drawing.Size(146, 21)
        Me.ComboValueNameMultiTypeTextBox.TabIndex = 0
        Me.ComboValueNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(347, 320)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(266, 320)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 3
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "Combo Value"
        '
        'ComboValueForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 355)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ComboValueForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Combo Value"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ComboValueNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ListComboValueListView As System.Windows.Forms.ListView
    Friend WithEvents OKButton As System.Windows.Forms.Button
End Class
