<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MultiFilterReportForm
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
        Me.SaveReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectButton = New System.Windows.Forms.Button()
        Me.CheckAllCheckBox = New System.Windows.Forms.CheckBox()
        Me.Actor2 = New System.Windows.Forms.Label()
        Me.BrowseButton2 = New System.Windows.Forms.Button()
        Me.SelectButton2 = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Actor3 = New System.Windows.Forms.Label()
        Me.BrowseButton3 = New System.Windows.Forms.Button()
        Me.SelectButton3 = New System.Windows.Forms.Button()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.ProductIDTextBox = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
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
        Me.BrowseButton.Visible = False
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
        Me.ActorLabel.Size = New System.Drawing.Size(57, 13)
        Me.ActorLabel.TabIndex = 19
        Me.ActorLabel.Text = "Pelanggan"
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
        Me.CloseButton.Location = New System.Drawing.Point(319, 187)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(87, 23)
        Me.CloseButton.TabIndex = 14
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
        Me.SplitButton1.Location = New System.Drawing.Point(205, 187)
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton1.NormalImage = "Normal"
        Me.SplitButton1.PerformItemClickWhenButtonClick = True
        Me.SplitButton1.SelectedIndex = 0
        Me.SplitButton1.SelectedItems = Me.PreviewToolStripMenuItem
        Me.SplitButton1.Size = New System.Drawing.Size(101, 23)
        Me.SplitButton1.TabIndex = 13
        Me.SplitButton1.Text = "Preview"
        Me.SplitButton1.UseVisualStyleBackColor = True
        '
        'SaveReportToolStripMenuItem
        '
        Me.SaveReportToolStripMenuItem.Name = "SaveReportToolStripMenuItem"
        Me.SaveReportToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.SaveReportToolStripMenuItem.Text = "Save"
        '
        'SelectButton
        '
        Me.SelectButton.Location = New System.Drawing.Point(109, 36)
        Me.SelectButton.Name = "SelectButton"
        Me.SelectButton.Size = New System.Drawing.Size(260, 23)
        Me.SelectButton.TabIndex = 4
        Me.SelectButton.Text = "Pilih"
        Me.SelectButton.UseVisualStyleBackColor = True
        '
        'CheckAllCheckBox
        '
        Me.CheckAllCheckBox.AutoSize = True
        Me.CheckAllCheckBox.Location = New System.Drawing.Point(88, 41)
        Me.CheckAllCheckBox.Name = "CheckAllCheckBox"
        Me.CheckAllCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.CheckAllCheckBox.TabIndex = 3
        Me.CheckAllCheckBox.UseVisualStyleBackColor = True
        '
        'Actor2
        '
        Me.Actor2.AutoSize = True
        Me.Actor2.Location = New System.Drawing.Point(15, 70)
        Me.Actor2.Name = "Actor2"
        Me.Actor2.Size = New System.Drawing.Size(40, 13)
        Me.Actor2.TabIndex = 19
        Me.Actor2.Text = "Produk"
        '
        'BrowseButton2
        '
        Me.BrowseButton2.Location = New System.Drawing.Point(375, 65)
        Me.BrowseButton2.Name = "BrowseButton2"
        Me.BrowseButton2.Size = New System.Drawing.Size(33, 23)
        Me.BrowseButton2.TabIndex = 8
        Me.BrowseButton2.Text = "..."
        Me.BrowseButton2.UseVisualStyleBackColor = True
        Me.BrowseButton2.Visible = False
        '
        'SelectButton2
        '
        Me.SelectButton2.Location = New System.Drawing.Point(109, 65)
        Me.SelectButton2.Name = "SelectButton2"
        Me.SelectButton2.Size = New System.Drawing.Size(260, 23)
        Me.SelectButton2.TabIndex = 7
        Me.SelectButton2.Text = "Pilih"
        Me.SelectButton2.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(88, 70)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 6
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Actor3
        '
        Me.Actor3.AutoSize = True
        Me.Actor3.Location = New System.Drawing.Point(15, 99)
        Me.Actor3.Name = "Actor3"
        Me.Actor3.Size = New System.Drawing.Size(59, 13)
        Me.Actor3.TabIndex = 19
        Me.Actor3.Text = "Pengiriman"
        '
        'BrowseButton3
        '
        Me.BrowseButton3.Location = New System.Drawing.Point(375, 94)
        Me.BrowseButton3.Name = "BrowseButton3"
        Me.BrowseButton3.Size = New System.Drawing.Size(33, 23)
        Me.BrowseButton3.TabIndex = 11
        Me.BrowseButton3.Text = "..."
        Me.BrowseButton3.UseVisualStyleBackColor = True
        Me.BrowseButton3.Visible = False
        '
        'SelectButton3
        '
        Me.SelectButton3.Location = New System.Drawing.Point(109, 94)
        Me.SelectButton3.Name = "SelectButton3"
        Me.SelectButton3.Size = New System.Drawing.Size(260, 23)
        Me.SelectButton3.TabIndex = 10
        Me.SelectButton3.Text = "Pilih"
        Me.SelectButton3.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(88, 99)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2.TabIndex = 9
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'ProductIDTextBox
        '
        Me.ProductIDTextBox.Location = New System.Drawing.Point(109, 123)
        Me.ProductIDTextBox.Name = "ProductIDTextBox"
        Me.ProductIDTextBox.Size = New System.Drawing.Size(260, 21)
        Me.ProductIDTextBox.TabIndex = 12
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 127)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Product ID"
        '
        'MultiFilterReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(418, 234)
        Me.Controls.Add(Me.ProductIDTextBox)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.CheckAllCheckBox)
        Me.Controls.Add(Me.SelectButton3)
        Me.Controls.Add(Me.SelectButton2)
        Me.Controls.Add(Me.SelectButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SplitButton1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BrowseButton3)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.BrowseButton2)
        Me.Controls.Add(Me.Actor3)
        Me.Controls.Add(Me.BrowseButton)
        Me.Controls.Add(Me.Actor2)
        Me.Controls.Add(Me.DateCheckBox)
        Me.Controls.Add(Me.ActorLabel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToDateTimePicker)
        Me.Controls.Add(Me.FromDateTimePicker)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MultiFilterReportForm"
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
    Friend WithEvents SelectButton As System.Windows.Forms.Button
    Friend WithEvents CheckAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Actor2 As System.Windows.Forms.Label
    Friend WithEvents BrowseButton2 As System.Windows.Forms.Button
    Friend WithEvents SelectButton2 As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Actor3 As System.Windows.Forms.Label
    Friend WithEvents BrowseButton3 As System.Windows.Forms.Button
    Friend WithEvents SelectButton3 As System.Windows.Forms.Button
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents ProductIDTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents SaveReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
