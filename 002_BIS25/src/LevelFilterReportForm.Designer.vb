<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LevelFilterReportForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LevelFilterReportForm))
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.ActorLabel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitButton1 = New IxroRel.Control.SplitButton()
        Me.SelectButton = New System.Windows.Forms.Button()
        Me.CheckAllCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LevelNoComboBox = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(370, 12)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(33, 23)
        Me.BrowseButton.TabIndex = 5
        Me.BrowseButton.Text = "..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        Me.BrowseButton.Visible = False
        '
        'ActorLabel
        '
        Me.ActorLabel.AutoSize = True
        Me.ActorLabel.Location = New System.Drawing.Point(10, 17)
        Me.ActorLabel.Name = "ActorLabel"
        Me.ActorLabel.Size = New System.Drawing.Size(34, 13)
        Me.ActorLabel.TabIndex = 19
        Me.ActorLabel.Text = "Name"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(248, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "-"
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(316, 67)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(87, 23)
        Me.CloseButton.TabIndex = 7
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'SplitButton1
        '
        Me.SplitButton1.ClickedImage = "Clicked"
        Me.SplitButton1.DisabledImage = "Disabled"
        Me.SplitButton1.FocusedImage = "Focused"
        Me.SplitButton1.HoverImage = "Hover"
        Me.SplitButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SplitButton1.ImageKey = "Normal"
        Me.SplitButton1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreviewToolStripMenuItem, Me.PrintToolStripMenuItem})
        Me.SplitButton1.Location = New System.Drawing.Point(195, 67)
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton1.NormalImage = "Normal"
        Me.SplitButton1.PerformItemClickWhenButtonClick = True
        Me.SplitButton1.SelectedIndex = 0
        Me.SplitButton1.SelectedItems = CType(Me.PreviewToolStripMenuItem, System.Windows.Forms.ToolStripItem)
        Me.SplitButton1.Size = New System.Drawing.Size(101, 23)
        Me.SplitButton1.TabIndex = 6
        Me.SplitButton1.Text = "Preview"
        Me.SplitButton1.UseVisualStyleBackColor = True
        '
        'SelectButton
        '
        Me.SelectButton.Location = New System.Drawing.Point(104, 12)
        Me.SelectButton.Name = "SelectButton"
        Me.SelectButton.Size = New System.Drawing.Size(260, 23)
        Me.SelectButton.TabIndex = 4
        Me.SelectButton.Text = "Pilih"
        Me.SelectButton.UseVisualStyleBackColor = True
        '
        'CheckAllCheckBox
        '
        Me.CheckAllCheckBox.AutoSize = True
        Me.CheckAllCheckBox.Location = New System.Drawing.Point(83, 17)
        Me.CheckAllCheckBox.Name = "CheckAllCheckBox"
        Me.CheckAllCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.CheckAllCheckBox.TabIndex = 3
        Me.CheckAllCheckBox.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Level"
        '
        'LevelNoComboBox
        '
        Me.LevelNoComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LevelNoComboBox.FormattingEnabled = True
        Me.LevelNoComboBox.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.LevelNoComboBox.Location = New System.Drawing.Point(83, 40)
        Me.LevelNoComboBox.Name = "LevelNoComboBox"
        Me.LevelNoComboBox.Size = New System.Drawing.Size(121, 21)
        Me.LevelNoComboBox.TabIndex = 24
        '
        'LevelFilterReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 103)
        Me.Controls.Add(Me.LevelNoComboBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CheckAllCheckBox)
        Me.Controls.Add(Me.SelectButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SplitButton1)
        Me.Controls.Add(Me.BrowseButton)
        Me.Controls.Add(Me.ActorLabel)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LevelFilterReportForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Filter Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents ActorLabel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitButton1 As IxroRel.Control.SplitButton
    Friend WithEvents SelectButton As System.Windows.Forms.Button
    Friend WithEvents CheckAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LevelNoComboBox As System.Windows.Forms.ComboBox
End Class
