Namespace Control
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TextBoxButtonUserControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
    Friend WithEvents Button As System.Windows.Forms.Button
    Friend WithEvents TextBox As MultiTypeTextBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox = New MultiTypeTextBox()
        Me.Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TextBox
        '
        Me.TextBox.AcceptButton = Nothing
        Me.TextBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox.CancelButton = Nothing
        Me.TextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.TextBox.CueText = ""
        Me.TextBox.DefaultValue = ""
        Me.TextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox.FormatString = "N"
        Me.TextBox.Location = New System.Drawing.Point(0, 0)
        Me.TextBox.MessageBoxTitle = ""
        Me.TextBox.MustFill = False
        Me.TextBox.Name = "TextBox"
        Me.TextBox.Reformat = True
        Me.TextBox.Size = New System.Drawing.Size(117, 20)
        Me.TextBox.TabIndex = 0
        Me.TextBox.TextboxType = MultiTypeTextBox.TextBoxSpecialField.Any
        '
        'Button
        '
        Me.Button.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button.Location = New System.Drawing.Point(119, 0)
        Me.Button.Name = "Button"
        Me.Button.Size = New System.Drawing.Size(31, 23)
        Me.Button.TabIndex = 1
        Me.Button.Text = "..."
        Me.Button.UseVisualStyleBackColor = True
        '
        'TextBoxButtonUserControl
        '
        Me.Controls.Add(Me.TextBox)
        Me.Controls.Add(Me.Button)
        Me.Name = "TextBoxButtonUserControl"
        Me.Size = New System.Drawing.Size(150, 23)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
