<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FilterReportKolomLainForm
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
        Me.WarehouseBrowseButton = New System.Windows.Forms.Button()
        Me.DateCheckBox = New System.Windows.Forms.CheckBox()
        Me.ActorLabel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.FromDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitButton1 = New IxroRel.Control.SplitButton()
        Me.WarehouseSelectButton = New System.Windows.Forms.Button()
        Me.WarehouseCheckAllCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ProdukBrowseButton = New System.Windows.Forms.Button()
        Me.ProductSelectButton = New System.Windows.Forms.Button()
        Me.ProductCheckAllCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BrandBrowseButton = New System.Windows.Forms.Button()
        Me.BrandSelectButton = New System.Windows.Forms.Button()
        Me.BrandCheckAllCheckBox = New System.Windows.Forms.CheckBox()
        Me.SalesmanLabel = New System.Windows.Forms.Label()
        Me.SalesmanBrowseButton = New System.Windows.Forms.Button()
        Me.SalesmanSelectButton = New System.Windows.Forms.Button()
        Me.SalesmanCheckAllCheckBox = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SaverReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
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
        'WarehouseBrowseButton
        '
        Me.WarehouseBrowseButton.Location = New System.Drawing.Point(375, 36)
        Me.WarehouseBrowseButton.Name = "WarehouseBrowseButton"
        Me.WarehouseBrowseButton.Size = New System.Drawing.Size(33, 23)
        Me.WarehouseBrowseButton.TabIndex = 5
        Me.WarehouseBrowseButton.Text = "..."
        Me.WarehouseBrowseButton.UseVisualStyleBackColor = True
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
        Me.ActorLabel.Size = New System.Drawing.Size(44, 13)
        Me.ActorLabel.TabIndex = 19
        Me.ActorLabel.Text = "Gudang"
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
        Me.CloseButton.Location = New System.Drawing.Point(319, 397)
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
        Me.SplitButton1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreviewToolStripMenuItem, Me.PrintToolStripMenuItem, Me.SaverReportToolStripMenuItem})
        Me.SplitButton1.Location = New System.Drawing.Point(205, 397)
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
        'WarehouseSelectButton
        '
        Me.WarehouseSelectButton.Location = New System.Drawing.Point(109, 36)
        Me.WarehouseSelectButton.Name = "WarehouseSelectButton"
        Me.WarehouseSelectButton.Size = New System.Drawing.Size(260, 23)
        Me.WarehouseSelectButton.TabIndex = 4
        Me.WarehouseSelectButton.Text = "Pilih"
        Me.WarehouseSelectButton.UseVisualStyleBackColor = True
        '
        'WarehouseCheckAllCheckBox
        '
        Me.WarehouseCheckAllCheckBox.AutoSize = True
        Me.WarehouseCheckAllCheckBox.Location = New System.Drawing.Point(88, 41)
        Me.WarehouseCheckAllCheckBox.Name = "WarehouseCheckAllCheckBox"
        Me.WarehouseCheckAllCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.WarehouseCheckAllCheckBox.TabIndex = 3
        Me.WarehouseCheckAllCheckBox.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Produk"
        '
        'ProdukBrowseButton
        '
        Me.ProdukBrowseButton.Location = New System.Drawing.Point(375, 65)
        Me.ProdukBrowseButton.Name = "ProdukBrowseButton"
        Me.ProdukBrowseButton.Size = New System.Drawing.Size(33, 23)
        Me.ProdukBrowseButton.TabIndex = 5
        Me.ProdukBrowseButton.Text = "..."
        Me.ProdukBrowseButton.UseVisualStyleBackColor = True
        '
        'ProductSelectButton
        '
        Me.ProductSelectButton.Location = New System.Drawing.Point(109, 65)
        Me.ProductSelectButton.Name = "ProductSelectButton"
        Me.ProductSelectButton.Size = New System.Drawing.Size(260, 23)
        Me.ProductSelectButton.TabIndex = 4
        Me.ProductSelectButton.Text = "Pilih"
        Me.ProductSelectButton.UseVisualStyleBackColor = True
        '
        'ProductCheckAllCheckBox
        '
        Me.ProductCheckAllCheckBox.AutoSize = True
        Me.ProductCheckAllCheckBox.Location = New System.Drawing.Point(88, 70)
        Me.ProductCheckAllCheckBox.Name = "ProductCheckAllCheckBox"
        Me.ProductCheckAllCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.ProductCheckAllCheckBox.TabIndex = 3
        Me.ProductCheckAllCheckBox.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 13)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Brand"
        '
        'BrandBrowseButton
        '
        Me.BrandBrowseButton.Location = New System.Drawing.Point(375, 91)
        Me.BrandBrowseButton.Name = "BrandBrowseButton"
        Me.BrandBrowseButton.Size = New System.Drawing.Size(33, 23)
        Me.BrandBrowseButton.TabIndex = 5
        Me.BrandBrowseButton.Text = "..."
        Me.BrandBrowseButton.UseVisualStyleBackColor = True
        '
        'BrandSelectButton
        '
        Me.BrandSelectButton.Location = New System.Drawing.Point(109, 91)
        Me.BrandSelectButton.Name = "BrandSelectButton"
        Me.BrandSelectButton.Size = New System.Drawing.Size(260, 23)
        Me.BrandSelectButton.TabIndex = 4
        Me.BrandSelectButton.Text = "Pilih"
        Me.BrandSelectButton.UseVisualStyleBackColor = True
        '
        'BrandCheckAllCheckBox
        '
        Me.BrandCheckAllCheckBox.AutoSize = True
        Me.BrandCheckAllCheckBox.Location = New System.Drawing.Point(88, 96)
        Me.BrandCheckAllCheckBox.Name = "BrandCheckAllCheckBox"
        Me.BrandCheckAllCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.BrandCheckAllCheckBox.TabIndex = 3
        Me.BrandCheckAllCheckBox.UseVisualStyleBackColor = True
        '
        'SalesmanLabel
        '
        Me.SalesmanLabel.AutoSize = True
        Me.SalesmanLabel.Location = New System.Drawing.Point(15, 125)
        Me.SalesmanLabel.Name = "SalesmanLabel"
        Me.SalesmanLabel.Size = New System.Drawing.Size(52, 13)
        Me.SalesmanLabel.TabIndex = 19
        Me.SalesmanLabel.Text = "Salesman"
        '
        'SalesmanBrowseButton
        '
        Me.SalesmanBrowseButton.Location = New System.Drawing.Point(375, 120)
        Me.SalesmanBrowseButton.Name = "SalesmanBrowseButton"
        Me.SalesmanBrowseButton.Size = New System.Drawing.Size(33, 23)
        Me.SalesmanBrowseButton.TabIndex = 5
        Me.SalesmanBrowseButton.Text = "..."
        Me.SalesmanBrowseButton.UseVisualStyleBackColor = True
        '
        'SalesmanSelectButton
        '
        Me.SalesmanSelectButton.Location = New System.Drawing.Point(109, 120)
        Me.SalesmanSelectButton.Name = "SalesmanSelectButton"
        Me.SalesmanSelectButton.Size = New System.Drawing.Size(260, 23)
        Me.SalesmanSelectButton.TabIndex = 4
        Me.SalesmanSelectButton.Text = "Pilih"
        Me.SalesmanSelectButton.UseVisualStyleBackColor = True
        '
        'SalesmanCheckAllCheckBox
        '
        Me.SalesmanCheckAllCheckBox.AutoSize = True
        Me.SalesmanCheckAllCheckBox.Location = New System.Drawing.Point(88, 125)
        Me.SalesmanCheckAllCheckBox.Name = "SalesmanCheckAllCheckBox"
        Me.SalesmanCheckAllCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.SalesmanCheckAllCheckBox.TabIndex = 3
        Me.SalesmanCheckAllCheckBox.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Location = New System.Drawing.Point(18, 149)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(390, 242)
        Me.Panel1.TabIndex = 22
        '
        'SaverReportToolStripMenuItem
        '
        Me.SaverReportToolStripMenuItem.Name = "SaverReportToolStripMenuItem"
        Me.SaverReportToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.SaverReportToolStripMenuItem.Text = "Save"
        '
        'FilterReportKolomLainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(418, 432)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.SalesmanCheckAllCheckBox)
        Me.Controls.Add(Me.BrandCheckAllCheckBox)
        Me.Controls.Add(Me.ProductCheckAllCheckBox)
        Me.Controls.Add(Me.WarehouseCheckAllCheckBox)
        Me.Controls.Add(Me.SalesmanSelectButton)
        Me.Controls.Add(Me.BrandSelectButton)
        Me.Controls.Add(Me.ProductSelectButton)
        Me.Controls.Add(Me.WarehouseSelectButton)
        Me.Controls.Add(Me.SalesmanBrowseButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SplitButton1)
        Me.Controls.Add(Me.BrandBrowseButton)
        Me.Controls.Add(Me.SalesmanLabel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ProdukBrowseButton)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.WarehouseBrowseButton)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DateCheckBox)
        Me.Controls.Add(Me.ActorLabel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToDateTimePicker)
        Me.Controls.Add(Me.FromDateTimePicker)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FilterReportKolomLainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Filter Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents WarehouseBrowseButton As System.Windows.Forms.Button
    Friend WithEvents DateCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ActorLabel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents FromDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitButton1 As IxroRel.Control.SplitButton
    Friend WithEvents WarehouseSelectButton As System.Windows.Forms.Button
    Friend WithEvents WarehouseCheckAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ProdukBrowseButton As System.Windows.Forms.Button
    Friend WithEvents ProductSelectButton As System.Windows.Forms.Button
    Friend WithEvents ProductCheckAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BrandBrowseButton As System.Windows.Forms.Button
    Friend WithEvents BrandSelectButton As System.Windows.Forms.Button
    Friend WithEvents BrandCheckAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SalesmanLabel As System.Windows.Forms.Label
    Friend WithEvents SalesmanBrowseButton As System.Windows.Forms.Button
    Friend WithEvents SalesmanSelectButton As System.Windows.Forms.Button
    Friend WithEvents SalesmanCheckAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SaverReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
