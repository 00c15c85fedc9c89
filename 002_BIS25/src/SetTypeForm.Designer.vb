<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetTypeForm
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
        Me.AllItemCheckBox = New System.Windows.Forms.CheckBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.VDataGridView2 = New IxroRel.Control.VDataGridView()
        Me.PilihColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.CustomerNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CustomerIDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CustomerNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OKButton = New System.Windows.Forms.Button()
        CType(Me.VDataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AllItemCheckBox
        '
        Me.AllItemCheckBox.AutoSize = True
        Me.AllItemCheckBox.Location = New System.Drawing.Point(12, 11)
        Me.AllItemCheckBox.Name = "AllItemCheckBox"
        Me.AllItemCheckBox.Size = New System.Drawing.Size(120, 17)
        Me.AllItemCheckBox.TabIndex = 0
        Me.AllItemCheckBox.Text = "Pilih Semua Sebagai"
        Me.AllItemCheckBox.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.Location = New System.Drawing.Point(544, 449)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 3
        Me.CloseButton.Text = "Keluar"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'VDataGridView2
        '
        Me.VDataGridView2.AllowUserToAddRows = False
        Me.VDataGridView2.AllowUserToDeleteRows = False
        Me.VDataGridView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VDataGridView2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.VDataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PilihColumn, Me.CustomerNoColumn, Me.CustomerIDColumn, Me.CustomerNameColumn})
        Me.VDataGridView2.Location = New System.Drawing.Point(1, 34)
        Me.VDataGridView2.Name = "VDataGridView2"
        Me.VDataGridView2.RowHeadersVisible = False
        Me.VDataGridView2.RowHeadersWidth = 45
        Me.VDataGridView2.Size = New System.Drawing.Size(618, 406)
        Me.VDataGridView2.StartFromZero = True
        Me.VDataGridView2.TabIndex = 1
        '
        'PilihColumn
        '
        Me.PilihColumn.FillWeight = 37.56845!
        Me.PilihColumn.HeaderText = "Pilih"
        Me.PilihColumn.Name = "PilihColumn"
        '
        'CustomerNoColumn
        '
        Me.CustomerNoColumn.HeaderText = "Supplier No"
        Me.CustomerNoColumn.Name = "CustomerNoColumn"
        Me.CustomerNoColumn.Visible = False
        '
        'CustomerIDColumn
        '
        Me.CustomerIDColumn.HeaderText = "No Supplier"
        Me.CustomerIDColumn.Name = "CustomerIDColumn"
        Me.CustomerIDColumn.ReadOnly = True
        '
        'CustomerNameColumn
        '
        Me.CustomerNameColumn.FillWeight = 110.4512!
        Me.CustomerNameColumn.HeaderText = "Nama Supplier"
        Me.CustomerNameColumn.MinimumWidth = 10
        Me.CustomerNameColumn.Name = "CustomerNameColumn"
        Me.CustomerNameColumn.ReadOnly = True
        '
        'OKButton
        '
        Me.OKButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKButton.Location = New System.Drawing.Point(463, 449)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 2
        Me.OKButton.Text = "Simpan"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'SetTypeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(621, 481)
        Me.Controls.Add(Me.AllItemCheckBox)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.VDataGridView2)
        Me.Controls.Add(Me.OKButton)
        Me.Name = "SetTypeForm"
        Me.Text = "Set Tipe Supplier"
        CType(Me.VDataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AllItemCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents VDataGridView2 As IxroRel.Control.VDataGridView
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents PilihColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CustomerNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CustomerIDColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CustomerNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
