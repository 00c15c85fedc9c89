<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegionForm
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
        Me.NamaRegionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RegionIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.NamaRegionMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.RegionIDMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(322, 152)
        Me.Panel1.TabIndex = 97
        '
        'NamaRegionMultiTypeTextBox
        '
        Me.NamaRegionMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.NamaRegionMultiTypeTextBox.AllowTextEmpty = False
        Me.NamaRegionMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NamaRegionMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.NamaRegionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.NamaRegionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.NamaRegionMultiTypeTextBox.CueText = ""
        Me.NamaRegionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NamaRegionMultiTypeTextBox.DefaultValue = ""
        Me.NamaRegionMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NamaRegionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.NamaRegionMultiTypeTextBox.Location = New System.Drawing.Point(86, 44)
        Me.NamaRegionMultiTypeTextBox.MaxLength = 100
        Me.NamaRegionMultiTypeTextBox.MessageBoxTitle = ""
        Me.NamaRegionMultiTypeTextBox.MustFill = True
        Me.NamaRegionMultiTypeTextBox.Name = "NamaRegionMultiTypeTextBox"
        Me.NamaRegionMultiTypeTextBox.Reformat = True
        Me.NamaRegionMultiTypeTextBox.ShowErrorProvider = False
        Me.NamaRegionMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.NamaRegionMultiTypeTextBox.TabIndex = 1
        Me.NamaRegionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(56, 117)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 2
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(218, 117)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 92
        Me.Label1.Text = "Nama Region"
        '
        'RegionIDMultiTypeTextBox
        '
        Me.RegionIDMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.RegionIDMultiTypeTextBox.AllowTextEmpty = False
        Me.RegionIDMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RegionIDMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.RegionIDMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RegionIDMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.RegionIDMultiTypeTextBox.CueText = ""
        Me.RegionIDMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RegionIDMultiTypeTextBox.DefaultValue = ""
        Me.RegionIDMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RegionIDMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.RegionIDMultiTypeTextBox.Location = New System.Drawing.Point(86, 18)
        Me.RegionIDMultiTypeTextBox.MaxLength = 100
        Me.RegionIDMultiTypeTextBox.MessageBoxTitle = ""
        Me.RegionIDMultiTypeTextBox.MustFill = True
        Me.RegionIDMultiTypeTextBox.Name = "RegionIDMultiTypeTextBox"
        Me.RegionIDMultiTypeTextBox.Reformat = True
        Me.RegionIDMultiTypeTextBox.ShowErrorProvider = False
        Me.RegionIDMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.RegionIDMultiTypeTextBox.TabIndex = 0
        Me.RegionIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(137, 117)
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
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "ID Region"
        '
        'RegionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(322, 152)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RegionForm"
        Me.Text = "RegionForm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NamaRegionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RegionIDMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
