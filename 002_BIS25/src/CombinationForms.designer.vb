<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CombinationForms
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.CombinationNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CombinationNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QtyLabel = New System.Windows.Forms.Label()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CombinationNoColumn, Me.CombinationNameColumn, Me.QtyColumn})
        Me.DataGridView1.Location = New System.Drawing.Point(1, 2)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Size = New System.Drawing.Size(281, 223)
        Me.DataGridView1.TabIndex = 0
        '
        'CombinationNoColumn
        '
        Me.CombinationNoColumn.HeaderText = "No Kombinasi"
        Me.CombinationNoColumn.Name = "CombinationNoColumn"
        Me.CombinationNoColumn.ReadOnly = True
        Me.CombinationNoColumn.Visible = False
        '
        'CombinationNameColumn
        '
        Me.CombinationNameColumn.HeaderText = "Nama Kombinasi"
        Me.CombinationNameColumn.Name = "CombinationNameColumn"
        Me.CombinationNameColumn.ReadOnly = True
        '
        'QtyColumn
        '
        Me.QtyColumn.HeaderText = "Qty"
        Me.QtyColumn.Name = "QtyColumn"
        '
        'QtyLabel
        '
        Me.QtyLabel.AutoSize = True
        Me.QtyLabel.Location = New System.Drawing.Point(-2, 240)
        Me.QtyLabel.Name = "QtyLabel"
        Me.QtyLabel.Size = New System.Drawing.Size(25, 13)
        Me.QtyLabel.TabIndex = 119
        Me.QtyLabel.Text = "Qty"
        '
        'OkButton
        '
        Me.OkButton.Location = New System.Drawing.Point(109, 235)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.TabIndex = 120
        Me.OkButton.Text = "OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(190, 235)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 121
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'CombinationForms
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 262)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.QtyLabel)
        Me.Controls.Add(Me.DataGridView1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CombinationForms"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Kombinasi"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents CombinationNoColumn As DataGridViewTextBoxColumn
    Friend WithEvents CombinationNameColumn As DataGridViewTextBoxColumn
    Friend WithEvents QtyColumn As DataGridViewTextBoxColumn
    Friend WithEvents QtyLabel As Label
    Friend WithEvents OkButton As Button
    Friend WithEvents CloseButton As Button
End Class
