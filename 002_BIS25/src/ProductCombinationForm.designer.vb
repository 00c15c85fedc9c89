<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductCombinationForm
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
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CombinationColumnNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CheckBoxColumnColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.CombinationNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BarCodeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SMSIDCOlumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CombinationAttributeDetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CombinationAttributeNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.DataGridView1)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(434, 355)
        Me.Panel1.TabIndex = 95
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CombinationColumnNo, Me.CheckBoxColumnColumn, Me.CombinationNameColumn, Me.BarCodeColumn, Me.SMSIDCOlumn, Me.CombinationAttributeDetailNoColumn, Me.CombinationAttributeNoColumn})
        Me.DataGridView1.Location = New System.Drawing.Point(0, 12)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(431, 292)
        Me.DataGridView1.TabIndex = 170
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(347, 320)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 3
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(266, 320)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 2
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CombinationColumnNo
        '
        Me.CombinationColumnNo.HeaderText = "Kombinasi"
        Me.CombinationColumnNo.Name = "CombinationColumnNo"
        Me.CombinationColumnNo.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CombinationColumnNo.Visible = False
        '
        'CheckBoxColumnColumn
        '
        Me.CheckBoxColumnColumn.HeaderText = ""
        Me.CheckBoxColumnColumn.Name = "CheckBoxColumnColumn"
        Me.CheckBoxColumnColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CheckBoxColumnColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'CombinationNameColumn
        '
        Me.CombinationNameColumn.HeaderText = "Nama Kombinasi"
        Me.CombinationNameColumn.Name = "CombinationNameColumn"
        Me.CombinationNameColumn.ReadOnly = True
        Me.CombinationNameColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'BarCodeColumn
        '
        Me.BarCodeColumn.HeaderText = "BarCode"
        Me.BarCodeColumn.Name = "BarCodeColumn"
        '
        'SMSIDCOlumn
        '
        Me.SMSIDCOlumn.HeaderText = "SMSID"
        Me.SMSIDCOlumn.Name = "SMSIDCOlumn"
        '
        'CombinationAttributeDetailNoColumn
        '
        Me.CombinationAttributeDetailNoColumn.HeaderText = "CombinationAttributeDetailNoColumn"
        Me.CombinationAttributeDetailNoColumn.Name = "CombinationAttributeDetailNoColumn"
        Me.CombinationAttributeDetailNoColumn.Visible = False
        '
        'CombinationAttributeNoColumn
        '
        Me.CombinationAttributeNoColumn.HeaderText = "CombinationAttributeNoColumn"
        Me.CombinationAttributeNoColumn.Name = "CombinationAttributeNoColumn"
        Me.CombinationAttributeNoColumn.Visible = False
        '
        'ProductCombinationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 355)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProductCombinationForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Kombinasi Produk"
        Me.Panel1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents CombinationColumnNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckBoxColumnColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CombinationNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BarCodeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SMSIDCOlumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CombinationAttributeDetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CombinationAttributeNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
