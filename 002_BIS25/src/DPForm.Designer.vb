<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DPForm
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.DPVDataGridView = New System.Windows.Forms.DataGridView()
        Me.CheckedColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DPNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPIDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DateColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPLeftColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DPUsedColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        CType(Me.DPVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DPVDataGridView
        '
        Me.DPVDataGridView.AllowUserToAddRows = False
        Me.DPVDataGridView.AllowUserToDeleteRows = False
        Me.DPVDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DPVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CheckedColumn, Me.DPNoColumn, Me.DPIDColumn, Me.DateColumn, Me.DPLeftColumn, Me.DPUsedColumn})
        Me.DPVDataGridView.Location = New System.Drawing.Point(12, 12)
        Me.DPVDataGridView.Name = "DPVDataGridView"
        Me.DPVDataGridView.Size = New System.Drawing.Size(470, 250)
        Me.DPVDataGridView.TabIndex = 0
        '
        'CheckedColumn
        '
        Me.CheckedColumn.HeaderText = ""
        Me.CheckedColumn.Name = "CheckedColumn"
        Me.CheckedColumn.Width = 40
        '
        'DPNoColumn
        '
        Me.DPNoColumn.HeaderText = "No"
        Me.DPNoColumn.Name = "DPNoColumn"
        Me.DPNoColumn.Width = 60
        Me.DPNoColumn.ReadOnly = True
        Me.DPNoColumn.Visible = False
        '
        'DPIDColumn
        '
        Me.DPIDColumn.HeaderText = "No DP"
        Me.DPIDColumn.Name = "DPIDColumn"
        Me.DPIDColumn.Width = 110
        Me.DPIDColumn.ReadOnly = True
        '
        'DateColumn
        '
        Me.DateColumn.HeaderText = "Tanggal"
        Me.DateColumn.Name = "DateColumn"
        Me.DateColumn.Width = 90
        Me.DateColumn.ReadOnly = True
        '
        'DPLeftColumn
        '
        Me.DPLeftColumn.HeaderText = "Sisa DP"
        Me.DPLeftColumn.Name = "DPLeftColumn"
        Me.DPLeftColumn.Width = 100
        Me.DPLeftColumn.ReadOnly = True
        '
        'DPUsedColumn
        '
        Me.DPUsedColumn.HeaderText = "Dipakai"
        Me.DPUsedColumn.Name = "DPUsedColumn"
        Me.DPUsedColumn.Width = 100
        '
        'OKButton
        '
        Me.OKButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.OKButton.Location = New System.Drawing.Point(326, 272)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 1
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(407, 272)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 2
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'DPForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(494, 307)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.DPVDataGridView)
        Me.Name = "DPForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pilih Uang Muka"
        CType(Me.DPVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DPVDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents CheckedColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DPNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DPIDColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DateColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DPLeftColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DPUsedColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
