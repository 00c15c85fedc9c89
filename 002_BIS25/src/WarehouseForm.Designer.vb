<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WarehouseForm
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
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.IsSuspendCheckBox = New System.Windows.Forms.CheckBox()
        Me.WarehouseNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LocationMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LongitudeMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.LatitudeMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(303, 212)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 4
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(384, 212)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 5
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'IsSuspendCheckBox
        '
        Me.IsSuspendCheckBox.AutoSize = True
        Me.IsSuspendCheckBox.Location = New System.Drawing.Point(342, 10)
        Me.IsSuspendCheckBox.Name = "IsSuspendCheckBox"
        Me.IsSuspendCheckBox.Size = New System.Drawing.Size(51, 17)
        Me.IsSuspendCheckBox.TabIndex = 1
        Me.IsSuspendCheckBox.Text = "Blokir"
        Me.IsSuspendCheckBox.UseVisualStyleBackColor = True
        '
        'WarehouseNameMultiTypeTextBox
        '
        Me.WarehouseNameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.WarehouseNameMultiTypeTextBox.AllowTextEmpty = False
        Me.WarehouseNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.WarehouseNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.WarehouseNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.WarehouseNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.WarehouseNameMultiTypeTextBox.CueText = ""
        Me.WarehouseNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.WarehouseNameMultiTypeTextBox.DefaultValue = ""
        Me.WarehouseNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.WarehouseNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.WarehouseNameMultiTypeTextBox.Location = New System.Drawing.Point(130, 8)
        Me.WarehouseNameMultiTypeTextBox.MaxLength = 100
        Me.WarehouseNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.WarehouseNameMultiTypeTextBox.MustFill = True
        Me.WarehouseNameMultiTypeTextBox.Name = "WarehouseNameMultiTypeTextBox"
        Me.WarehouseNameMultiTypeTextBox.Reformat = True
        Me.WarehouseNameMultiTypeTextBox.ShowErrorProvider = False
        Me.WarehouseNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.WarehouseNameMultiTypeTextBox.TabIndex = 0
        Me.WarehouseNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(222, 212)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 3
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "Nama Gudang"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 38)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 13)
        Me.Label6.TabIndex = 80
        Me.Label6.Text = "Lokasi"
        '
        'LocationMultiTypeTextBox
        '
        Me.LocationMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.LocationMultiTypeTextBox.AllowTextEmpty = False
        Me.LocationMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.LocationMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.LocationMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.LocationMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.LocationMultiTypeTextBox.CueText = ""
        Me.LocationMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.LocationMultiTypeTextBox.DefaultValue = ""
        Me.LocationMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LocationMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.LocationMultiTypeTextBox.Location = New System.Drawing.Point(130, 35)
        Me.LocationMultiTypeTextBox.MaxLength = 50
        Me.LocationMultiTypeTextBox.MessageBoxTitle = ""
        Me.LocationMultiTypeTextBox.MustFill = False
        Me.LocationMultiTypeTextBox.Name = "LocationMultiTypeTextBox"
        Me.LocationMultiTypeTextBox.Reformat = True
        Me.LocationMultiTypeTextBox.ShowErrorProvider = False
        Me.LocationMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.LocationMultiTypeTextBox.TabIndex = 2
        Me.LocationMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'DescriptionMultiTypeTextBox
        '
        Me.DescriptionMultiTypeTextBox.AcceptButton = Nothing
        Me.DescriptionMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DescriptionMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.DescriptionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DescriptionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DescriptionMultiTypeTextBox.CueText = ""
        Me.DescriptionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DescriptionMultiTypeTextBox.DefaultValue = ""
        Me.DescriptionMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescriptionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(130, 62)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(241, 49)
        Me.DescriptionMultiTypeTextBox.TabIndex = 8
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.XtraTabControl1)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(459, 247)
        Me.Panel1.TabIndex = 6
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 0)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(456, 206)
        Me.XtraTabControl1.TabIndex = 6
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(450, 178)
        Me.XtraTabPage1.Text = "Gudang"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.LongitudeMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.LatitudeMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.LocationMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.IsSuspendCheckBox)
        Me.Panel2.Controls.Add(Me.WarehouseNameMultiTypeTextBox)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(450, 178)
        Me.Panel2.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 147)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 13)
        Me.Label4.TabIndex = 80
        Me.Label4.Text = "Longitude"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 80
        Me.Label3.Text = "Latitude"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "Keterangan"
        '
        'LongitudeMultiTypeTextBox
        '
        Me.LongitudeMultiTypeTextBox.AcceptButton = Nothing
        Me.LongitudeMultiTypeTextBox.AllowTextEmpty = False
        Me.LongitudeMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.LongitudeMultiTypeTextBox.CancelButton = Nothing
        Me.LongitudeMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.LongitudeMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.LongitudeMultiTypeTextBox.CueText = ""
        Me.LongitudeMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.LongitudeMultiTypeTextBox.DefaultValue = ""
        Me.LongitudeMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LongitudeMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.LongitudeMultiTypeTextBox.Location = New System.Drawing.Point(130, 144)
        Me.LongitudeMultiTypeTextBox.MaxLength = 50
        Me.LongitudeMultiTypeTextBox.MessageBoxTitle = ""
        Me.LongitudeMultiTypeTextBox.MustFill = False
        Me.LongitudeMultiTypeTextBox.Name = "LongitudeMultiTypeTextBox"
        Me.LongitudeMultiTypeTextBox.Reformat = True
        Me.LongitudeMultiTypeTextBox.ShowErrorProvider = False
        Me.LongitudeMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.LongitudeMultiTypeTextBox.TabIndex = 10
        Me.LongitudeMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Float
        '
        'LatitudeMultiTypeTextBox
        '
        Me.LatitudeMultiTypeTextBox.AcceptButton = Nothing
        Me.LatitudeMultiTypeTextBox.AllowTextEmpty = False
        Me.LatitudeMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.LatitudeMultiTypeTextBox.CancelButton = Nothing
        Me.LatitudeMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.LatitudeMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.LatitudeMultiTypeTextBox.CueText = ""
        Me.LatitudeMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.LatitudeMultiTypeTextBox.DefaultValue = ""
        Me.LatitudeMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LatitudeMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.LatitudeMultiTypeTextBox.Location = New System.Drawing.Point(130, 117)
        Me.LatitudeMultiTypeTextBox.MaxLength = 50
        Me.LatitudeMultiTypeTextBox.MessageBoxTitle = ""
        Me.LatitudeMultiTypeTextBox.MustFill = False
        Me.LatitudeMultiTypeTextBox.Name = "LatitudeMultiTypeTextBox"
        Me.LatitudeMultiTypeTextBox.Reformat = True
        Me.LatitudeMultiTypeTextBox.ShowErrorProvider = False
        Me.LatitudeMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.LatitudeMultiTypeTextBox.TabIndex = 9
        Me.LatitudeMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Float
        '
        'WarehouseForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(459, 247)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WarehouseForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gudang"
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents IsSuspendCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents WarehouseNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LocationMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LongitudeMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents LatitudeMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
End Class
