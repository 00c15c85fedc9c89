<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CheckOutForm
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
        Me.CommentsMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(229, 216)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 3
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(148, 216)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 2
        Me.SaveButton.Text = "Check Out"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CommentsMultiTypeTextBox
        '
        Me.CommentsMultiTypeTextBox.AcceptButton = Nothing
        Me.CommentsMultiTypeTextBox.AllowTextEmpty = False
        Me.CommentsMultiTypeTextBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CommentsMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CommentsMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.CommentsMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CommentsMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.CommentsMultiTypeTextBox.CueText = ""
        Me.CommentsMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CommentsMultiTypeTextBox.DefaultValue = ""
        Me.CommentsMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CommentsMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CommentsMultiTypeTextBox.Location = New System.Drawing.Point(0, 3)
        Me.CommentsMultiTypeTextBox.MaxLength = 100
        Me.CommentsMultiTypeTextBox.MessageBoxTitle = ""
        Me.CommentsMultiTypeTextBox.Multiline = True
        Me.CommentsMultiTypeTextBox.MustFill = False
        Me.CommentsMultiTypeTextBox.Name = "CommentsMultiTypeTextBox"
        Me.CommentsMultiTypeTextBox.Reformat = True
        Me.CommentsMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.CommentsMultiTypeTextBox.ShowErrorProvider = False
        Me.CommentsMultiTypeTextBox.Size = New System.Drawing.Size(320, 207)
        Me.CommentsMultiTypeTextBox.TabIndex = 1
        Me.CommentsMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(320, 251)
        Me.Panel1.TabIndex = 8
        '
        'CheckOutForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(320, 251)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.CommentsMultiTypeTextBox)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CheckOutForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Check Out"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CommentsMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
