<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FilterReportForm2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FilterReportForm2))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.DateCheckBox = New System.Windows.Forms.CheckBox()
        Me.ActorLabel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.FromDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitButton1 = New IxroRel.Control.SplitButton()
        Me.FilterMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.BrowseButton2 = New System.Windows.Forms.Button()
        Me.SaveReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Date"
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(375, 36)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(33, 23)
        Me.BrowseButton.TabIndex = 5
        Me.BrowseButton.Text = "..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'DateCheckBox
        '
        Me.DateCheckBox.AutoSize = True
        Me.DateCheckBox.Checked = True
        Me.DateCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DateCheckBox.Location = New System.Drawing.Point(88, 16)
        Me.DateCheckBox.Name = "DateCheckBox"
        Me.DateCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.DateCheckBox.TabIndex = 0
        Me.DateCheckBox.UseVisualStyleBackColor = True
        '
        'ActorLabel
        '
        Me.ActorLabel.AutoSize = True
        Me.ActorLabel.Location = New System.Drawing.Point(15, 41)
        Me.ActorLabel.Name = "ActorLabel"
        Me.ActorLabel.Size = New System.Drawing.Size(34, 13)
        Me.ActorLabel.TabIndex = 19
        Me.ActorLabel.Text = "Name"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(253, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "-"
        '
        'ToDateTimePicker
        '
        Me.ToDateTimePicker.Checked = False
        Me.ToDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ToDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ToDateTimePicker.Location = New System.Drawing.Point(269, 12)
        Me.ToDateTimePicker.Name = "ToDateTimePicker"
        Me.ToDateTimePicker.Size = New System.Drawing.Size(139, 21)
        Me.ToDateTimePicker.TabIndex = 2
        '
        'FromDateTimePicker
        '
        Me.FromDateTimePicker.Checked = False
        Me.FromDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.FromDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.FromDateTimePicker.Location = New System.Drawing.Point(109, 12)
        Me.FromDateTimePicker.Name = "FromDateTimePicker"
        Me.FromDateTimePicker.Size = New System.Drawing.Size(141, 21)
        Me.FromDateTimePicker.TabIndex = 1
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(321, 120)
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
        Me.SplitButton1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreviewToolStripMenuItem, Me.PrintToolStripMenuItem, Me.SaveReportToolStripMenuItem})
        Me.SplitButton1.Location = New System.Drawing.Point(207, 120)
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton1.NormalImage = "Normal"
        Me.SplitButton1.PerformItemClickWhenButtonClick = True
        Me.SplitButton1.SelectedIndex = 0
        Me.SplitButton1.SelectedItems = Me.PreviewToolStripMenuItem
        Me.SplitButton1.Size = New System.Drawing.Size(101, 23)
        Me.SplitButton1.TabIndex = 6
        Me.SplitButton1.Text = "Preview"
        Me.SplitButton1.UseVisualStyleBackColor = True
        '
        'FilterMultiTypeTextBox
        '
        Me.FilterMultiTypeTextBox.AcceptButton = Nothing
        Me.FilterMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FilterMultiTypeTextBox.CancelButton = Nothing
        Me.FilterMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FilterMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.FilterMultiTypeTextBox.CueText = ""
        Me.FilterMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FilterMultiTypeTextBox.DefaultValue = ""
        Me.FilterMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FilterMultiTypeTextBox.FormatOnLostFocus = True
        Me.FilterMultiTypeTextBox.FormatString = "#,###.###"
        Me.FilterMultiTypeTextBox.Location = New System.Drawing.Point(88, 39)
        Me.FilterMultiTypeTextBox.MessageBoxTitle = ""
        Me.FilterMultiTypeTextBox.MustFill = True
        Me.FilterMultiTypeTextBox.Name = "FilterMultiTypeTextBox"
        Me.FilterMultiTypeTextBox.Reformat = True
        Me.FilterMultiTypeTextBox.Size = New System.Drawing.Size(268, 21)
        Me.FilterMultiTypeTextBox.TabIndex = 25
        Me.FilterMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'BrowseButton2
        '
        Me.BrowseButton2.Location = New System.Drawing.Point(88, 66)
        Me.BrowseButton2.Name = "BrowseButton2"
        Me.BrowseButton2.Size = New System.Drawing.Size(33, 23)
        Me.BrowseButton2.TabIndex = 5
        Me.BrowseButton2.Text = "..."
        Me.BrowseButton2.UseVisualStyleBackColor = True
        Me.BrowseButton2.Visible = False
        '
        'SaveReportToolStripMenuItem
        '
        Me.SaveReportToolStripMenuItem.Name = "SaveReportToolStripMenuItem"
        Me.SaveReportToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.SaveReportToolStripMenuItem.Text = "Save"
        '
        'FilterReportForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 159)
        Me.Controls.Add(Me.FilterMultiTypeTextBox)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SplitButton1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BrowseButton2)
        Me.Controls.Add(Me.BrowseButton)
        Me.Controls.Add(Me.DateCheckBox)
        Me.Controls.Add(Me.ActorLabel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToDateTimePicker)
        Me.Controls.Add(Me.FromDateTimePicker)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FilterReportForm2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Filter Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents DateCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ActorLabel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents FromDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitButton1 As IxroRel.Control.SplitButton
    Friend WithEvents FilterMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents BrowseButton2 As System.Windows.Forms.Button
    Friend WithEvents SaveReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem


End Class
