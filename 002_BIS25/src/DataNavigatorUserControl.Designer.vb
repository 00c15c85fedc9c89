<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataNavigatorUserControl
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DataNavigator1 = New DevExpress.XtraEditors.DataNavigator()
        Me.GotoMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GotoButton = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.DataNavigator1)
        Me.Panel1.Controls.Add(Me.GotoMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.GotoButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(425, 32)
        Me.Panel1.TabIndex = 93
        '
        'DataNavigator1
        '
        Me.DataNavigator1.Buttons.Append.Visible = False
        Me.DataNavigator1.Buttons.CancelEdit.Visible = False
        Me.DataNavigator1.Buttons.EnabledAutoRepeat = False
        Me.DataNavigator1.Buttons.EndEdit.Visible = False
        Me.DataNavigator1.Buttons.NextPage.Visible = False
        Me.DataNavigator1.Buttons.PrevPage.Visible = False
        Me.DataNavigator1.Buttons.Remove.Visible = False
        Me.DataNavigator1.Location = New System.Drawing.Point(14, 5)
        Me.DataNavigator1.Name = "DataNavigator1"
        Me.DataNavigator1.Size = New System.Drawing.Size(212, 24)
        Me.DataNavigator1.TabIndex = 92
        Me.DataNavigator1.Text = "DataNavigator2"
        Me.DataNavigator1.TextLocation = DevExpress.XtraEditors.NavigatorButtonsTextLocation.[End]
        Me.DataNavigator1.TextStringFormat = "Data ke {0} dari {1}"
        '
        'GotoMultiTypeTextBox
        '
        Me.GotoMultiTypeTextBox.AcceptButton = Nothing
        Me.GotoMultiTypeTextBox.AllowTextEmpty = False
        Me.GotoMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.GotoMultiTypeTextBox.CancelButton = Nothing
        Me.GotoMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.GotoMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.GotoMultiTypeTextBox.CueText = ""
        Me.GotoMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.GotoMultiTypeTextBox.DefaultValue = ""
        Me.GotoMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GotoMultiTypeTextBox.FormatString = "N"
        Me.GotoMultiTypeTextBox.Location = New System.Drawing.Point(308, 9)
        Me.GotoMultiTypeTextBox.MaxLength = 100
        Me.GotoMultiTypeTextBox.MessageBoxTitle = ""
        Me.GotoMultiTypeTextBox.MustFill = False
        Me.GotoMultiTypeTextBox.Name = "GotoMultiTypeTextBox"
        Me.GotoMultiTypeTextBox.Reformat = True
        Me.GotoMultiTypeTextBox.ShowErrorProvider = False
        Me.GotoMultiTypeTextBox.Size = New System.Drawing.Size(58, 20)
        Me.GotoMultiTypeTextBox.TabIndex = 2
        Me.GotoMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.GotoMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Number
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(232, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 90
        Me.Label1.Text = "Pergi ke data"
        '
        'GotoButton
        '
        Me.GotoButton.Location = New System.Drawing.Point(372, 7)
        Me.GotoButton.Name = "GotoButton"
        Me.GotoButton.Size = New System.Drawing.Size(39, 23)
        Me.GotoButton.TabIndex = 3
        Me.GotoButton.Text = "Go"
        Me.GotoButton.UseVisualStyleBackColor = True
        '
        'DataNavigatorUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Name = "DataNavigatorUserControl"
        Me.Size = New System.Drawing.Size(425, 32)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DataNavigator1 As DevExpress.XtraEditors.DataNavigator
    Friend WithEvents GotoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GotoButton As System.Windows.Forms.Button

End Class
