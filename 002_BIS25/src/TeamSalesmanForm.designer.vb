<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TeamSalesmanForm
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
        Me.OKButton = New System.Windows.Forms.Button()
        Me.VDataGridView2 = New IxroRel.Control.VDataGridView()
        Me.PilihColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.SalesmanNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SalesmanIDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SalesmanColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.AllItemCheckBox = New System.Windows.Forms.CheckBox()
        CType(Me.VDataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OKButton
        '
        Me.OKButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKButton.Location = New System.Drawing.Point(438, 378)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 2
        Me.OKButton.Text = "Simpan"
        Me.OKButton.UseVisualStyleBackColor = True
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
        Me.VDataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PilihColumn, Me.SalesmanNoColumn, Me.SalesmanIDColumn, Me.SalesmanColumn})
        Me.VDataGridView2.Location = New System.Drawing.Point(2, 36)
        Me.VDataGridView2.Name = "VDataGridView2"
        Me.VDataGridView2.RowHeadersVisible = False
        Me.VDataGridView2.RowHeadersWidth = 45
        Me.VDataGridView2.Size = New System.Drawing.Size(595, 336)
        Me.VDataGridView2.StartFromZero = True
        Me.VDataGridView2.TabIndex = 1
        '
        'PilihColumn
        '
        Me.PilihColumn.FillWeight = 37.56845!
        Me.PilihColumn.HeaderText = "Pilih"
        Me.PilihColumn.Name = "PilihColumn"
        '
        'SalesmanNoColumn
        '
        Me.SalesmanNoColumn.HeaderText = "Salesman No"
        Me.SalesmanNoColumn.Name = "SalesmanNoColumn"
        Me.SalesmanNoColumn.Visible = False
        '
        'SalesmanIDColumn
        '
        Me.SalesmanIDColumn.HeaderText = "No Salesman"
        Me.SalesmanIDColumn.Name = "SalesmanIDColumn"
        Me.SalesmanIDColumn.ReadOnly = True
        '
        'SalesmanColumn
        '
        Me.SalesmanColumn.FillWeight = 110.4512!
        Me.SalesmanColumn.HeaderText = "Salesman"
        Me.SalesmanColumn.MinimumWidth = 10
        Me.SalesmanColumn.Name = "SalesmanColumn"
        Me.SalesmanColumn.ReadOnly = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.Location = New System.Drawing.Point(519, 378)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 3
        Me.CloseButton.Text = "Keluar"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'AllItemCheckBox
        '
        Me.AllItemCheckBox.AutoSize = True
        Me.AllItemCheckBox.Location = New System.Drawing.Point(12, 13)
        Me.AllItemCheckBox.Name = "AllItemCheckBox"
        Me.AllItemCheckBox.Size = New System.Drawing.Size(120, 17)
        Me.AllItemCheckBox.TabIndex = 0
        Me.AllItemCheckBox.Text = "Pilih Semua Sebagai"
        Me.AllItemCheckBox.UseVisualStyleBackColor = True
        '
        'TeamSalesmanForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(599, 413)
        Me.Controls.Add(Me.AllItemCheckBox)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.VDataGridView2)
        Me.Controls.Add(Me.OKButton)
        Me.Name = "TeamSalesmanForm"
        Me.Text = "Set Team Salesman"
        CType(Me.VDataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents VDataGridView2 As IxroRel.Control.VDataGridView
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents PilihColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SalesmanNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SalesmanIDColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SalesmanColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AllItemCheckBox As System.Windows.Forms.CheckBox
End Class
