<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CheckInForm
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BrowseRoomButton = New System.Windows.Forms.Button()
        Me.RoomMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.VDataGridView1 = New IxroRel.Control.VDataGridView()
        Me.ProductNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProductIdColumn = New IxroRel.Control.VDataGridViewTextboxButtonColumn()
        Me.ProductNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DurationColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TherapystColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.SalesDetailNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CheckButton = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(373, 278)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BrowseRoomButton)
        Me.Panel1.Controls.Add(Me.RoomMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.VDataGridView1)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.CheckButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(460, 313)
        Me.Panel1.TabIndex = 35
        '
        'BrowseRoomButton
        '
        Me.BrowseRoomButton.Location = New System.Drawing.Point(355, 11)
        Me.BrowseRoomButton.Name = "BrowseRoomButton"
        Me.BrowseRoomButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseRoomButton.TabIndex = 1
        Me.BrowseRoomButton.Text = "..."
        Me.BrowseRoomButton.UseVisualStyleBackColor = True
        '
        'RoomMultiColumnComboBox
        '
        Me.RoomMultiColumnComboBox.AcceptButton = Nothing
        Me.RoomMultiColumnComboBox.AllowNotChoose = False
        Me.RoomMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.RoomMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RoomMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.RoomMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RoomMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.RoomMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RoomMultiColumnComboBox.CueText = Nothing
        Me.RoomMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.RoomMultiColumnComboBox.FormattingEnabled = True
        Me.RoomMultiColumnComboBox.IntegralHeight = False
        Me.RoomMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.RoomMultiColumnComboBox.Location = New System.Drawing.Point(102, 10)
        Me.RoomMultiColumnComboBox.MessageBoxTitle = ""
        Me.RoomMultiColumnComboBox.Name = "RoomMultiColumnComboBox"
        Me.RoomMultiColumnComboBox.ShowVerticalGridline = True
        Me.RoomMultiColumnComboBox.Size = New System.Drawing.Size(246, 22)
        Me.RoomMultiColumnComboBox.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 186
        Me.Label1.Text = "Room"
        '
        'VDataGridView1
        '
        Me.VDataGridView1.AllowUserToAddRows = False
        Me.VDataGridView1.AllowUserToDeleteRows = False
        Me.VDataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.VDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ProductNoColumn, Me.ProductIdColumn, Me.ProductNameColumn, Me.DurationColumn, Me.TherapystColumn, Me.SalesDetailNoColumn})
        Me.VDataGridView1.Location = New System.Drawing.Point(5, 40)
        Me.VDataGridView1.Name = "VDataGridView1"
        Me.VDataGridView1.RowHeadersVisible = False
        Me.VDataGridView1.RowHeadersWidth = 45
        Me.VDataGridView1.Size = New System.Drawing.Size(452, 232)
        Me.VDataGridView1.StartFromZero = True
        Me.VDataGridView1.TabIndex = 2
        '
        'ProductNoColumn
        '
        Me.ProductNoColumn.HeaderText = "No Produk"
        Me.ProductNoColumn.Name = "ProductNoColumn"
        Me.ProductNoColumn.ReadOnly = True
        Me.ProductNoColumn.Visible = False
        '
        'ProductIdColumn
        '
        Me.ProductIdColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProductIdColumn.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.ProductIdColumn.ButtonText = "..."
        Me.ProductIdColumn.HeaderText = "No Produk"
        Me.ProductIdColumn.MaxLength = 32767
        Me.ProductIdColumn.Name = "ProductIdColumn"
        Me.ProductIdColumn.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        Me.ProductIdColumn.Visible = False
        '
        'ProductNameColumn
        '
        Me.ProductNameColumn.HeaderText = "Nama Produk"
        Me.ProductNameColumn.Name = "ProductNameColumn"
        Me.ProductNameColumn.ReadOnly = True
        Me.ProductNameColumn.Width = 200
        '
        'DurationColumn
        '
        Me.DurationColumn.HeaderText = "Durasi(Menit)"
        Me.DurationColumn.Name = "DurationColumn"
        Me.DurationColumn.ReadOnly = True
        Me.DurationColumn.Visible = False
        '
        'TherapystColumn
        '
        Me.TherapystColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.TherapystColumn.HeaderText = "Therapyst"
        Me.TherapystColumn.Name = "TherapystColumn"
        '
        'SalesDetailNoColumn
        '
        Me.SalesDetailNoColumn.HeaderText = "SalesDetailNo"
        Me.SalesDetailNoColumn.Name = "SalesDetailNoColumn"
        Me.SalesDetailNoColumn.Visible = False
        '
        'CheckButton
        '
        Me.CheckButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckButton.Location = New System.Drawing.Point(292, 278)
        Me.CheckButton.Name = "CheckButton"
        Me.CheckButton.Size = New System.Drawing.Size(75, 23)
        Me.CheckButton.TabIndex = 3
        Me.CheckButton.Text = "Check In"
        Me.CheckButton.UseVisualStyleBackColor = True
        '
        'CheckInForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 313)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "CheckInForm"
        Me.Text = "CheckInForm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.VDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CheckButton As System.Windows.Forms.Button
    Friend WithEvents BrowseRoomButton As System.Windows.Forms.Button
    Friend WithEvents RoomMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
    Friend WithEvents ProductNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductIdColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents ProductNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DurationColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TherapystColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents SalesDetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
