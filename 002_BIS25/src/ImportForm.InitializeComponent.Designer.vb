Partial Class ImportForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.SourceDataGridView = New System.Windows.Forms.DataGridView()
        Me.RetrieveButton = New System.Windows.Forms.Button()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.PathTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.MappingDataGridView = New System.Windows.Forms.DataGridView()
        Me.DefinitionColumnNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataTypeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DefaultValueColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SourceColumnNameColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.IsSameCheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.ExcelImportFirstRowCheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.CSVImportFirstRowCheckBox = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.CSVColumnDeliminiterTextBox = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CSVColumnEnterRadioButton = New System.Windows.Forms.RadioButton()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.CSVRowDeliminiterTextBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CSVRowEnterRadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TextImportFirstRowCheckBox = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.TextColumnDeliminiterTextBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextColumnEnterRadioButton = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.TextRowDeliminiterTextBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextRowEnterRadioButton = New System.Windows.Forms.RadioButton()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ImportButton = New System.Windows.Forms.Button()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.GroupBox2.SuspendLayout()
        CType(Me.SourceDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.MappingDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.XtraTabPage2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(3, 51)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(775, 23)
        Me.ProgressBar1.TabIndex = 6
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.SourceDataGridView)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 392)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(774, 219)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Sumber Data"
        '
        'SourceDataGridView
        '
        Me.SourceDataGridView.AllowUserToAddRows = False
        Me.SourceDataGridView.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.SourceDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SourceDataGridView.Location = New System.Drawing.Point(3, 17)
        Me.SourceDataGridView.Name = "SourceDataGridView"
        Me.SourceDataGridView.Size = New System.Drawing.Size(768, 199)
        Me.SourceDataGridView.TabIndex = 3
        '
        'RetrieveButton
        '
        Me.RetrieveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RetrieveButton.Location = New System.Drawing.Point(696, 22)
        Me.RetrieveButton.Name = "RetrieveButton"
        Me.RetrieveButton.Size = New System.Drawing.Size(82, 23)
        Me.RetrieveButton.TabIndex = 2
        Me.RetrieveButton.Text = "Ambil Data"
        Me.RetrieveButton.UseVisualStyleBackColor = True
        '
        'BrowseButton
        '
        Me.BrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseButton.Location = New System.Drawing.Point(659, 22)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(35, 23)
        Me.BrowseButton.TabIndex = 1
        Me.BrowseButton.Text = "..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'PathTextBox
        '
        Me.PathTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PathTextBox.Location = New System.Drawing.Point(3, 22)
        Me.PathTextBox.Name = "PathTextBox"
        Me.PathTextBox.ReadOnly = True
        Me.PathTextBox.Size = New System.Drawing.Size(650, 21)
        Me.PathTextBox.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.MappingDataGridView)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 80)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(768, 303)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Set Kolom"
        '
        'MappingDataGridView
        '
        Me.MappingDataGridView.AllowUserToAddRows = False
        Me.MappingDataGridView.AllowUserToDeleteRows = False
        Me.MappingDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.MappingDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DefinitionColumnNameColumn, Me.DataTypeColumn, Me.DefaultValueColumn, Me.SourceColumnNameColumn})
        Me.MappingDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MappingDataGridView.Location = New System.Drawing.Point(3, 17)
        Me.MappingDataGridView.Name = "MappingDataGridView"
        Me.MappingDataGridView.RowHeadersVisible = False
        Me.MappingDataGridView.Size = New System.Drawing.Size(762, 283)
        Me.MappingDataGridView.TabIndex = 3
        '
        'DefinitionColumnNameColumn
        '
        Me.DefinitionColumnNameColumn.HeaderText = "Definisi Sumber"
        Me.DefinitionColumnNameColumn.Name = "DefinitionColumnNameColumn"
        Me.DefinitionColumnNameColumn.ReadOnly = True
        '
        'DataTypeColumn
        '
        Me.DataTypeColumn.HeaderText = "Tipe Data"
        Me.DataTypeColumn.Name = "DataTypeColumn"
        Me.DataTypeColumn.ReadOnly = True
        Me.DataTypeColumn.Visible = False
        '
        'DefaultValueColumn
        '
        Me.DefaultValueColumn.HeaderText = "Nilai Default"
        Me.DefaultValueColumn.Name = "DefaultValueColumn"
        '
        'SourceColumnNameColumn
        '
        Me.SourceColumnNameColumn.HeaderText = "Kolom Sumber"
        Me.SourceColumnNameColumn.Name = "SourceColumnNameColumn"
        '
        'IsSameCheckBox
        '
        Me.IsSameCheckBox.AutoSize = True
        Me.IsSameCheckBox.Checked = True
        Me.IsSameCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IsSameCheckBox.Location = New System.Drawing.Point(9, 458)
        Me.IsSameCheckBox.Name = "IsSameCheckBox"
        Me.IsSameCheckBox.Size = New System.Drawing.Size(144, 17)
        Me.IsSameCheckBox.TabIndex = 3
        Me.IsSameCheckBox.Text = "Abaikan data yang sama"
        Me.IsSameCheckBox.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.ExcelImportFirstRowCheckBox)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 241)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(265, 49)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Excel FIle"
        '
        'ExcelImportFirstRowCheckBox
        '
        Me.ExcelImportFirstRowCheckBox.AutoSize = True
        Me.ExcelImportFirstRowCheckBox.Location = New System.Drawing.Point(6, 22)
        Me.ExcelImportFirstRowCheckBox.Name = "ExcelImportFirstRowCheckBox"
        Me.ExcelImportFirstRowCheckBox.Size = New System.Drawing.Size(225, 17)
        Me.ExcelImportFirstRowCheckBox.TabIndex = 6
        Me.ExcelImportFirstRowCheckBox.Text = "Import data pertama sebagai nama kolom"
        Me.ExcelImportFirstRowCheckBox.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CSVImportFirstRowCheckBox)
        Me.GroupBox4.Controls.Add(Me.Panel3)
        Me.GroupBox4.Controls.Add(Me.Panel4)
        Me.GroupBox4.Location = New System.Drawing.Point(289, 5)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(265, 216)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "CSV File"
        '
        'CSVImportFirstRowCheckBox
        '
        Me.CSVImportFirstRowCheckBox.AutoSize = True
        Me.CSVImportFirstRowCheckBox.Location = New System.Drawing.Point(6, 184)
        Me.CSVImportFirstRowCheckBox.Name = "CSVImportFirstRowCheckBox"
        Me.CSVImportFirstRowCheckBox.Size = New System.Drawing.Size(225, 17)
        Me.CSVImportFirstRowCheckBox.TabIndex = 6
        Me.CSVImportFirstRowCheckBox.Text = "Import data pertama sebagai nama kolom"
        Me.CSVImportFirstRowCheckBox.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.RadioButton5)
        Me.Panel3.Controls.Add(Me.CSVColumnDeliminiterTextBox)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.CSVColumnEnterRadioButton)
        Me.Panel3.Location = New System.Drawing.Point(6, 103)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(236, 75)
        Me.Panel3.TabIndex = 5
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(101, 40)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(62, 17)
        Me.RadioButton5.TabIndex = 2
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "Lainnya"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'CSVColumnDeliminiterTextBox
        '
        Me.CSVColumnDeliminiterTextBox.Location = New System.Drawing.Point(173, 39)
        Me.CSVColumnDeliminiterTextBox.MaxLength = 1
        Me.CSVColumnDeliminiterTextBox.Name = "CSVColumnDeliminiterTextBox"
        Me.CSVColumnDeliminiterTextBox.Size = New System.Drawing.Size(40, 21)
        Me.CSVColumnDeliminiterTextBox.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Pemisah Kolom"
        '
        'CSVColumnEnterRadioButton
        '
        Me.CSVColumnEnterRadioButton.AutoSize = True
        Me.CSVColumnEnterRadioButton.Location = New System.Drawing.Point(101, 15)
        Me.CSVColumnEnterRadioButton.Name = "CSVColumnEnterRadioButton"
        Me.CSVColumnEnterRadioButton.Size = New System.Drawing.Size(51, 17)
        Me.CSVColumnEnterRadioButton.TabIndex = 1
        Me.CSVColumnEnterRadioButton.TabStop = True
        Me.CSVColumnEnterRadioButton.Text = "Enter"
        Me.CSVColumnEnterRadioButton.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.RadioButton7)
        Me.Panel4.Controls.Add(Me.CSVRowDeliminiterTextBox)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.CSVRowEnterRadioButton)
        Me.Panel4.Location = New System.Drawing.Point(6, 22)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(236, 75)
        Me.Panel4.TabIndex = 4
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Location = New System.Drawing.Point(101, 38)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(62, 17)
        Me.RadioButton7.TabIndex = 2
        Me.RadioButton7.TabStop = True
        Me.RadioButton7.Text = "Lainnya"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'CSVRowDeliminiterTextBox
        '
        Me.CSVRowDeliminiterTextBox.Location = New System.Drawing.Point(173, 37)
        Me.CSVRowDeliminiterTextBox.MaxLength = 1
        Me.CSVRowDeliminiterTextBox.Name = "CSVRowDeliminiterTextBox"
        Me.CSVRowDeliminiterTextBox.Size = New System.Drawing.Size(40, 21)
        Me.CSVRowDeliminiterTextBox.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Pemisah Data"
        '
        'CSVRowEnterRadioButton
        '
        Me.CSVRowEnterRadioButton.AutoSize = True
        Me.CSVRowEnterRadioButton.Location = New System.Drawing.Point(101, 13)
        Me.CSVRowEnterRadioButton.Name = "CSVRowEnterRadioButton"
        Me.CSVRowEnterRadioButton.Size = New System.Drawing.Size(51, 17)
        Me.CSVRowEnterRadioButton.TabIndex = 1
        Me.CSVRowEnterRadioButton.TabStop = True
        Me.CSVRowEnterRadioButton.Text = "Enter"
        Me.CSVRowEnterRadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextImportFirstRowCheckBox)
        Me.GroupBox3.Controls.Add(Me.Panel2)
        Me.GroupBox3.Controls.Add(Me.Panel1)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(265, 216)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Text File"
        '
        'TextImportFirstRowCheckBox
        '
        Me.TextImportFirstRowCheckBox.AutoSize = True
        Me.TextImportFirstRowCheckBox.Location = New System.Drawing.Point(6, 184)
        Me.TextImportFirstRowCheckBox.Name = "TextImportFirstRowCheckBox"
        Me.TextImportFirstRowCheckBox.Size = New System.Drawing.Size(225, 17)
        Me.TextImportFirstRowCheckBox.TabIndex = 6
        Me.TextImportFirstRowCheckBox.Text = "Import data pertama sebagai nama kolom"
        Me.TextImportFirstRowCheckBox.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.RadioButton3)
        Me.Panel2.Controls.Add(Me.TextColumnDeliminiterTextBox)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.TextColumnEnterRadioButton)
        Me.Panel2.Location = New System.Drawing.Point(6, 103)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(235, 75)
        Me.Panel2.TabIndex = 5
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(101, 40)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(62, 17)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Lainnya"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'TextColumnDeliminiterTextBox
        '
        Me.TextColumnDeliminiterTextBox.Location = New System.Drawing.Point(173, 39)
        Me.TextColumnDeliminiterTextBox.MaxLength = 1
        Me.TextColumnDeliminiterTextBox.Name = "TextColumnDeliminiterTextBox"
        Me.TextColumnDeliminiterTextBox.Size = New System.Drawing.Size(40, 21)
        Me.TextColumnDeliminiterTextBox.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Pemisah Kolom"
        '
        'TextColumnEnterRadioButton
        '
        Me.TextColumnEnterRadioButton.AutoSize = True
        Me.TextColumnEnterRadioButton.Location = New System.Drawing.Point(101, 15)
        Me.TextColumnEnterRadioButton.Name = "TextColumnEnterRadioButton"
        Me.TextColumnEnterRadioButton.Size = New System.Drawing.Size(51, 17)
        Me.TextColumnEnterRadioButton.TabIndex = 1
        Me.TextColumnEnterRadioButton.TabStop = True
        Me.TextColumnEnterRadioButton.Text = "Enter"
        Me.TextColumnEnterRadioButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RadioButton2)
        Me.Panel1.Controls.Add(Me.TextRowDeliminiterTextBox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.TextRowEnterRadioButton)
        Me.Panel1.Location = New System.Drawing.Point(6, 22)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(235, 75)
        Me.Panel1.TabIndex = 4
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(101, 41)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(62, 17)
        Me.RadioButton2.TabIndex = 2
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Lainnya"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'TextRowDeliminiterTextBox
        '
        Me.TextRowDeliminiterTextBox.Location = New System.Drawing.Point(173, 40)
        Me.TextRowDeliminiterTextBox.MaxLength = 1
        Me.TextRowDeliminiterTextBox.Name = "TextRowDeliminiterTextBox"
        Me.TextRowDeliminiterTextBox.Size = New System.Drawing.Size(40, 21)
        Me.TextRowDeliminiterTextBox.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Pemisah Data"
        '
        'TextRowEnterRadioButton
        '
        Me.TextRowEnterRadioButton.AutoSize = True
        Me.TextRowEnterRadioButton.Location = New System.Drawing.Point(101, 16)
        Me.TextRowEnterRadioButton.Name = "TextRowEnterRadioButton"
        Me.TextRowEnterRadioButton.Size = New System.Drawing.Size(51, 17)
        Me.TextRowEnterRadioButton.TabIndex = 1
        Me.TextRowEnterRadioButton.TabStop = True
        Me.TextRowEnterRadioButton.Text = "Enter"
        Me.TextRowEnterRadioButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.Location = New System.Drawing.Point(689, 650)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 7
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'ImportButton
        '
        Me.ImportButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ImportButton.Location = New System.Drawing.Point(608, 650)
        Me.ImportButton.Name = "ImportButton"
        Me.ImportButton.Size = New System.Drawing.Size(75, 23)
        Me.ImportButton.TabIndex = 6
        Me.ImportButton.Text = "Import"
        Me.ImportButton.UseVisualStyleBackColor = True
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Definisi Sumber"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Tipe Data"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Visible = False
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Nilai Default"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        '
        'DataGridViewComboBoxColumn1
        '
        Me.DataGridViewComboBoxColumn1.HeaderText = "Kolom Sumber"
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 650)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 13)
        Me.Label5.TabIndex = 82
        Me.Label5.Text = "Status"
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(2, 2)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(786, 642)
        Me.XtraTabControl1.TabIndex = 4
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel5)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(780, 614)
        Me.XtraTabPage1.Text = "Import"
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.IsSameCheckBox)
        Me.XtraTabPage2.Controls.Add(Me.GroupBox3)
        Me.XtraTabPage2.Controls.Add(Me.GroupBox5)
        Me.XtraTabPage2.Controls.Add(Me.GroupBox4)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(780, 453)
        Me.XtraTabPage2.Text = "Setting"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.PathTextBox)
        Me.Panel5.Controls.Add(Me.GroupBox2)
        Me.Panel5.Controls.Add(Me.ProgressBar1)
        Me.Panel5.Controls.Add(Me.GroupBox1)
        Me.Panel5.Controls.Add(Me.BrowseButton)
        Me.Panel5.Controls.Add(Me.RetrieveButton)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(780, 614)
        Me.Panel5.TabIndex = 0
        '
        'ImportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(785, 685)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ImportButton)
        Me.Name = "ImportForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import Data"
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.SourceDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.MappingDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.XtraTabPage2.ResumeLayout(False)
        Me.XtraTabPage2.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
