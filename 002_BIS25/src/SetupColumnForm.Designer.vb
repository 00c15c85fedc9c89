<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetupColumnForm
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
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ColumnNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DatatypeColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.OrderNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InputTypeColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ComboValueColumn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(339, 281)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 3
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(258, 281)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 2
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.DataGridView1)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(417, 316)
        Me.Panel1.TabIndex = 91
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowDrop = True
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnNameColumn, Me.DatatypeColumn, Me.OrderNoColumn, Me.InputTypeColumn, Me.ComboValueColumn})
        Me.DataGridView1.Location = New System.Drawing.Point(0, 12)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(414, 263)
        Me.DataGridView1.TabIndex = 4
        '
        'ColumnNameColumn
        '
        Me.ColumnNameColumn.HeaderText = "Nama Kolom"
        Me.ColumnNameColumn.Name = "ColumnNameColumn"
        Me.ColumnNameColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DatatypeColumn
        '
        Me.DatatypeColumn.HeaderText = "Data Type"
        Me.DatatypeColumn.Name = "DatatypeColumn"
        '
        'OrderNoColumn
        '
        Me.OrderNoColumn.HeaderText = "OrderNo"
        Me.OrderNoColumn.Name = "OrderNoColumn"
        Me.OrderNoColumn.Visible = False
        '
        'InputTypeColumn
        '
        Me.InputTypeColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.InputTypeColumn.HeaderText = "Input Type"
        Me.InputTypeColumn.Name = "InputTypeColumn"
        Me.InputTypeColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.InputTypeColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'ComboValueColumn
        '
        Me.ComboValueColumn.HeaderText = "Combo Value"
        Me.ComboValueColumn.Name = "ComboValueColumn"
        '
        'SetupColumnForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(417, 316)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SetupColumnForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Setup Kolom"
        Me.Panel1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ColumnNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DatatypeColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents OrderNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InputTypeColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ComboValueColumn As System.Windows.Forms.DataGridViewButtonColumn
End Class
