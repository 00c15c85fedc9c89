<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueueDepartmentForm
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
        Me.CurrentNoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.StartingNumberMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.initialMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.DepartmentNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CurrentNoMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.StartingNumberMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.initialMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.DepartmentNameMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(415, 180)
        Me.Panel1.TabIndex = 0
        Me.Panel1.Text = "Department Antrian"
        '
        'CurrentNoMultiTypeTextBox
        '
        Me.CurrentNoMultiTypeTextBox.AcceptButton = Nothing
        Me.CurrentNoMultiTypeTextBox.AllowTextEmpty = False
        Me.CurrentNoMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CurrentNoMultiTypeTextBox.CancelButton = Nothing
        Me.CurrentNoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CurrentNoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.CurrentNoMultiTypeTextBox.CueText = ""
        Me.CurrentNoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CurrentNoMultiTypeTextBox.DefaultValue = ""
        Me.CurrentNoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CurrentNoMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CurrentNoMultiTypeTextBox.Location = New System.Drawing.Point(162, 80)
        Me.CurrentNoMultiTypeTextBox.MaxLength = 100
        Me.CurrentNoMultiTypeTextBox.MessageBoxTitle = ""
        Me.CurrentNoMultiTypeTextBox.MustFill = False
        Me.CurrentNoMultiTypeTextBox.Name = "CurrentNoMultiTypeTextBox"
        Me.CurrentNoMultiTypeTextBox.Reformat = True
        Me.CurrentNoMultiTypeTextBox.ShowErrorProvider = False
        Me.CurrentNoMultiTypeTextBox.Size = New System.Drawing.Size(237, 21)
        Me.CurrentNoMultiTypeTextBox.TabIndex = 2
        Me.CurrentNoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Merge
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 13)
        Me.Label3.TabIndex = 94
        Me.Label3.Text = "Nomor Sekarang"
        '
        'StartingNumberMultiTypeTextBox
        '
        Me.StartingNumberMultiTypeTextBox.AcceptButton = Nothing
        Me.StartingNumberMultiTypeTextBox.AllowTextEmpty = False
        Me.StartingNumberMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.StartingNumberMultiTypeTextBox.CancelButton = Nothing
        Me.StartingNumberMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.StartingNumberMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.StartingNumberMultiTypeTextBox.CueText = ""
        Me.StartingNumberMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.StartingNumberMultiTypeTextBox.DefaultValue = ""
        Me.StartingNumberMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.StartingNumberMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.StartingNumberMultiTypeTextBox.Location = New System.Drawing.Point(162, 53)
        Me.StartingNumberMultiTypeTextBox.MaxLength = 100
        Me.StartingNumberMultiTypeTextBox.MessageBoxTitle = ""
        Me.StartingNumberMultiTypeTextBox.MustFill = True
        Me.StartingNumberMultiTypeTextBox.Name = "StartingNumberMultiTypeTextBox"
        Me.StartingNumberMultiTypeTextBox.Reformat = True
        Me.StartingNumberMultiTypeTextBox.ShowErrorProvider = False
        Me.StartingNumberMultiTypeTextBox.Size = New System.Drawing.Size(237, 21)
        Me.StartingNumberMultiTypeTextBox.TabIndex = 1
        Me.StartingNumberMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Merge
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 94
        Me.Label1.Text = "Nomor Mulai"
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(164, 145)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 4
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'initialMultiTypeTextBox
        '
        Me.initialMultiTypeTextBox.AcceptButton = Nothing
        Me.initialMultiTypeTextBox.AllowTextEmpty = False
        Me.initialMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.initialMultiTypeTextBox.CancelButton = Nothing
        Me.initialMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.initialMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.initialMultiTypeTextBox.CueText = ""
        Me.initialMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.initialMultiTypeTextBox.DefaultValue = ""
        Me.initialMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.initialMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.initialMultiTypeTextBox.Location = New System.Drawing.Point(162, 107)
        Me.initialMultiTypeTextBox.MaxLength = 100
        Me.initialMultiTypeTextBox.MessageBoxTitle = ""
        Me.initialMultiTypeTextBox.MustFill = False
        Me.initialMultiTypeTextBox.Name = "initialMultiTypeTextBox"
        Me.initialMultiTypeTextBox.Reformat = True
        Me.initialMultiTypeTextBox.ShowErrorProvider = False
        Me.initialMultiTypeTextBox.Size = New System.Drawing.Size(237, 21)
        Me.initialMultiTypeTextBox.TabIndex = 3
        Me.initialMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'DepartmentNameMultiTypeTextBox
        '
        Me.DepartmentNameMultiTypeTextBox.AcceptButton = Nothing
        Me.DepartmentNameMultiTypeTextBox.AllowTextEmpty = False
        Me.DepartmentNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DepartmentNameMultiTypeTextBox.CancelButton = Nothing
        Me.DepartmentNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DepartmentNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DepartmentNameMultiTypeTextBox.CueText = ""
        Me.DepartmentNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DepartmentNameMultiTypeTextBox.DefaultValue = ""
        Me.DepartmentNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DepartmentNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DepartmentNameMultiTypeTextBox.Location = New System.Drawing.Point(162, 16)
        Me.DepartmentNameMultiTypeTextBox.MaxLength = 100
        Me.DepartmentNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.DepartmentNameMultiTypeTextBox.MustFill = True
        Me.DepartmentNameMultiTypeTextBox.Name = "DepartmentNameMultiTypeTextBox"
        Me.DepartmentNameMultiTypeTextBox.Reformat = True
        Me.DepartmentNameMultiTypeTextBox.ShowErrorProvider = False
        Me.DepartmentNameMultiTypeTextBox.Size = New System.Drawing.Size(237, 21)
        Me.DepartmentNameMultiTypeTextBox.TabIndex = 0
        Me.DepartmentNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(245, 145)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 5
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 92
        Me.Label4.Text = "Initial Code"
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(326, 145)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 6
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(132, 13)
        Me.Label2.TabIndex = 92
        Me.Label2.Text = "Nama Department Antrian"
        '
        'QueueDepartmentForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(415, 180)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "QueueDepartmentForm"
        Me.Text = "AntrianForm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents DepartmentNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents NextButton As Button
    Friend WithEvents SaveButton As Button
    Friend WithEvents CloseButton As Button
    Friend WithEvents StartingNumberMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents CurrentNoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents initialMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label4 As Label
End Class
