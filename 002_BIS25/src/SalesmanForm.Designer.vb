<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SalesmanForm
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
        Me.BirthDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.IsSuspendCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ORFormulaCheckBox = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.ORFormulaEditorButton = New System.Windows.Forms.Button()
        Me.FormulaEditorButton = New System.Windows.Forms.Button()
        Me.ORFormulaMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.FormulaMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.BrowseTeamButton = New System.Windows.Forms.Button()
        Me.ParentMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.TeamMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.AddressMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SalesmanIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.SalesmanNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.FaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.HPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PhoneMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ConfirmationMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PasswordMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.UsernameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.UserXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.UserXtraTabPage.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'BirthDateTimePicker
        '
        Me.BirthDateTimePicker.Checked = False
        Me.BirthDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.BirthDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.BirthDateTimePicker.Location = New System.Drawing.Point(140, 194)
        Me.BirthDateTimePicker.Name = "BirthDateTimePicker"
        Me.BirthDateTimePicker.ShowCheckBox = True
        Me.BirthDateTimePicker.Size = New System.Drawing.Size(207, 21)
        Me.BirthDateTimePicker.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 198)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 66
        Me.Label6.Text = "Tanggal Lahir"
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(300, 526)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 19
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(381, 526)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 20
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'IsSuspendCheckBox
        '
        Me.IsSuspendCheckBox.AutoSize = True
        Me.IsSuspendCheckBox.Location = New System.Drawing.Point(353, 15)
        Me.IsSuspendCheckBox.Name = "IsSuspendCheckBox"
        Me.IsSuspendCheckBox.Size = New System.Drawing.Size(51, 17)
        Me.IsSuspendCheckBox.TabIndex = 1
        Me.IsSuspendCheckBox.Text = "Blokir"
        Me.IsSuspendCheckBox.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(13, 123)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.TabIndex = 58
        Me.Label8.Text = "Alamat"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "Nama Salesman"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 55
        Me.Label1.Text = "No Salesman"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(13, 224)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 13)
        Me.Label9.TabIndex = 71
        Me.Label9.Text = "Telepon"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(13, 250)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 13)
        Me.Label10.TabIndex = 73
        Me.Label10.Text = "HP"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(13, 276)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 13)
        Me.Label11.TabIndex = 75
        Me.Label11.Text = "Fax"
        '
        'ORFormulaCheckBox
        '
        Me.ORFormulaCheckBox.AutoSize = True
        Me.ORFormulaCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.ORFormulaCheckBox.Location = New System.Drawing.Point(140, 358)
        Me.ORFormulaCheckBox.Name = "ORFormulaCheckBox"
        Me.ORFormulaCheckBox.Size = New System.Drawing.Size(165, 17)
        Me.ORFormulaCheckBox.TabIndex = 14
        Me.ORFormulaCheckBox.Text = "Gunakan Default OR Formula"
        Me.ORFormulaCheckBox.UseVisualStyleBackColor = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.Location = New System.Drawing.Point(140, 303)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(147, 17)
        Me.CheckBox1.TabIndex = 11
        Me.CheckBox1.Text = "Gunakan Default Formula"
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'ORFormulaEditorButton
        '
        Me.ORFormulaEditorButton.Location = New System.Drawing.Point(353, 382)
        Me.ORFormulaEditorButton.Name = "ORFormulaEditorButton"
        Me.ORFormulaEditorButton.Size = New System.Drawing.Size(75, 23)
        Me.ORFormulaEditorButton.TabIndex = 16
        Me.ORFormulaEditorButton.Text = "Buka Editor"
        Me.ORFormulaEditorButton.UseVisualStyleBackColor = True
        '
        'FormulaEditorButton
        '
        Me.FormulaEditorButton.Location = New System.Drawing.Point(353, 327)
        Me.FormulaEditorButton.Name = "FormulaEditorButton"
        Me.FormulaEditorButton.Size = New System.Drawing.Size(75, 23)
        Me.FormulaEditorButton.TabIndex = 13
        Me.FormulaEditorButton.Text = "Buka Editor"
        Me.FormulaEditorButton.UseVisualStyleBackColor = True
        '
        'ORFormulaMultiTypeTextBox
        '
        Me.ORFormulaMultiTypeTextBox.AcceptButton = Nothing
        Me.ORFormulaMultiTypeTextBox.AllowTextEmpty = False
        Me.ORFormulaMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ORFormulaMultiTypeTextBox.CancelButton = Nothing
        Me.ORFormulaMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ORFormulaMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ORFormulaMultiTypeTextBox.CueText = ""
        Me.ORFormulaMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ORFormulaMultiTypeTextBox.DefaultValue = ""
        Me.ORFormulaMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ORFormulaMultiTypeTextBox.FormatOnLostFocus = True
        Me.ORFormulaMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ORFormulaMultiTypeTextBox.Location = New System.Drawing.Point(140, 384)
        Me.ORFormulaMultiTypeTextBox.MessageBoxTitle = ""
        Me.ORFormulaMultiTypeTextBox.MustFill = False
        Me.ORFormulaMultiTypeTextBox.Name = "ORFormulaMultiTypeTextBox"
        Me.ORFormulaMultiTypeTextBox.ReadOnly = True
        Me.ORFormulaMultiTypeTextBox.Reformat = True
        Me.ORFormulaMultiTypeTextBox.ShowErrorProvider = False
        Me.ORFormulaMultiTypeTextBox.Size = New System.Drawing.Size(207, 21)
        Me.ORFormulaMultiTypeTextBox.TabIndex = 15
        Me.ORFormulaMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'FormulaMultiTypeTextBox
        '
        Me.FormulaMultiTypeTextBox.AcceptButton = Nothing
        Me.FormulaMultiTypeTextBox.AllowTextEmpty = False
        Me.FormulaMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.FormulaMultiTypeTextBox.CancelButton = Nothing
        Me.FormulaMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FormulaMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.FormulaMultiTypeTextBox.CueText = ""
        Me.FormulaMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FormulaMultiTypeTextBox.DefaultValue = ""
        Me.FormulaMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FormulaMultiTypeTextBox.FormatOnLostFocus = True
        Me.FormulaMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.FormulaMultiTypeTextBox.Location = New System.Drawing.Point(140, 329)
        Me.FormulaMultiTypeTextBox.MessageBoxTitle = ""
        Me.FormulaMultiTypeTextBox.MustFill = False
        Me.FormulaMultiTypeTextBox.Name = "FormulaMultiTypeTextBox"
        Me.FormulaMultiTypeTextBox.ReadOnly = True
        Me.FormulaMultiTypeTextBox.Reformat = True
        Me.FormulaMultiTypeTextBox.ShowErrorProvider = False
        Me.FormulaMultiTypeTextBox.Size = New System.Drawing.Size(207, 21)
        Me.FormulaMultiTypeTextBox.TabIndex = 12
        Me.FormulaMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 359)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 161
        Me.Label4.Text = "ORFormula"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(13, 304)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(45, 13)
        Me.Label26.TabIndex = 161
        Me.Label26.Text = "Formula"
        '
        'BrowseTeamButton
        '
        Me.BrowseTeamButton.Location = New System.Drawing.Point(353, 90)
        Me.BrowseTeamButton.Name = "BrowseTeamButton"
        Me.BrowseTeamButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseTeamButton.TabIndex = 5
        Me.BrowseTeamButton.Text = "..."
        Me.BrowseTeamButton.UseVisualStyleBackColor = True
        '
        'ParentMultiColumnComboBox
        '
        Me.ParentMultiColumnComboBox.AcceptButton = Nothing
        Me.ParentMultiColumnComboBox.AllowNotChoose = False
        Me.ParentMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.White
        Me.ParentMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ParentMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ParentMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ParentMultiColumnComboBox.CancelButton = Nothing
        Me.ParentMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ParentMultiColumnComboBox.CueText = Nothing
        Me.ParentMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ParentMultiColumnComboBox.FormattingEnabled = True
        Me.ParentMultiColumnComboBox.IntegralHeight = False
        Me.ParentMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ParentMultiColumnComboBox.Location = New System.Drawing.Point(140, 64)
        Me.ParentMultiColumnComboBox.MessageBoxTitle = ""
        Me.ParentMultiColumnComboBox.Name = "ParentMultiColumnComboBox"
        Me.ParentMultiColumnComboBox.ShowVerticalGridline = True
        Me.ParentMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.ParentMultiColumnComboBox.TabIndex = 3
        '
        'TeamMultiColumnComboBox
        '
        Me.TeamMultiColumnComboBox.AcceptButton = Nothing
        Me.TeamMultiColumnComboBox.AllowNotChoose = False
        Me.TeamMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.White
        Me.TeamMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TeamMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TeamMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.TeamMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.TeamMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TeamMultiColumnComboBox.CueText = Nothing
        Me.TeamMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.TeamMultiColumnComboBox.FormattingEnabled = True
        Me.TeamMultiColumnComboBox.IntegralHeight = False
        Me.TeamMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.TeamMultiColumnComboBox.Location = New System.Drawing.Point(140, 91)
        Me.TeamMultiColumnComboBox.MessageBoxTitle = ""
        Me.TeamMultiColumnComboBox.Name = "TeamMultiColumnComboBox"
        Me.TeamMultiColumnComboBox.ShowVerticalGridline = True
        Me.TeamMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.TeamMultiColumnComboBox.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 13)
        Me.Label3.TabIndex = 157
        Me.Label3.Text = "Parent Salesman"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(13, 95)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(33, 13)
        Me.Label20.TabIndex = 157
        Me.Label20.Text = "Team"
        '
        'AddressMultiTypeTextBox
        '
        Me.AddressMultiTypeTextBox.AcceptButton = Nothing
        Me.AddressMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.AddressMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.AddressMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AddressMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.AddressMultiTypeTextBox.CueText = ""
        Me.AddressMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AddressMultiTypeTextBox.DefaultValue = ""
        Me.AddressMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AddressMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AddressMultiTypeTextBox.Location = New System.Drawing.Point(140, 120)
        Me.AddressMultiTypeTextBox.MaxLength = 200
        Me.AddressMultiTypeTextBox.MessageBoxTitle = ""
        Me.AddressMultiTypeTextBox.Multiline = True
        Me.AddressMultiTypeTextBox.MustFill = False
        Me.AddressMultiTypeTextBox.Name = "AddressMultiTypeTextBox"
        Me.AddressMultiTypeTextBox.Reformat = True
        Me.AddressMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.AddressMultiTypeTextBox.Size = New System.Drawing.Size(206, 68)
        Me.AddressMultiTypeTextBox.TabIndex = 6
        Me.AddressMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'SalesmanIDMultiTypeTextBox
        '
        Me.SalesmanIDMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.SalesmanIDMultiTypeTextBox.AllowTextEmpty = False
        Me.SalesmanIDMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SalesmanIDMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.SalesmanIDMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesmanIDMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SalesmanIDMultiTypeTextBox.CueText = ""
        Me.SalesmanIDMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SalesmanIDMultiTypeTextBox.DefaultValue = ""
        Me.SalesmanIDMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SalesmanIDMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SalesmanIDMultiTypeTextBox.Location = New System.Drawing.Point(140, 11)
        Me.SalesmanIDMultiTypeTextBox.MaxLength = 100
        Me.SalesmanIDMultiTypeTextBox.MessageBoxTitle = ""
        Me.SalesmanIDMultiTypeTextBox.MustFill = True
        Me.SalesmanIDMultiTypeTextBox.Name = "SalesmanIDMultiTypeTextBox"
        Me.SalesmanIDMultiTypeTextBox.Reformat = True
        Me.SalesmanIDMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.SalesmanIDMultiTypeTextBox.TabIndex = 0
        Me.SalesmanIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(219, 526)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 18
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'SalesmanNameMultiTypeTextBox
        '
        Me.SalesmanNameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.SalesmanNameMultiTypeTextBox.AllowTextEmpty = False
        Me.SalesmanNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SalesmanNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.SalesmanNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesmanNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SalesmanNameMultiTypeTextBox.CueText = ""
        Me.SalesmanNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SalesmanNameMultiTypeTextBox.DefaultValue = ""
        Me.SalesmanNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SalesmanNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SalesmanNameMultiTypeTextBox.Location = New System.Drawing.Point(140, 38)
        Me.SalesmanNameMultiTypeTextBox.MaxLength = 100
        Me.SalesmanNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.SalesmanNameMultiTypeTextBox.MustFill = True
        Me.SalesmanNameMultiTypeTextBox.Name = "SalesmanNameMultiTypeTextBox"
        Me.SalesmanNameMultiTypeTextBox.Reformat = True
        Me.SalesmanNameMultiTypeTextBox.ShowErrorProvider = False
        Me.SalesmanNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.SalesmanNameMultiTypeTextBox.TabIndex = 2
        Me.SalesmanNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'FaxMultiTypeTextBox
        '
        Me.FaxMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.FaxMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.FaxMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.FaxMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FaxMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.FaxMultiTypeTextBox.CueText = ""
        Me.FaxMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FaxMultiTypeTextBox.DefaultValue = ""
        Me.FaxMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FaxMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.FaxMultiTypeTextBox.Location = New System.Drawing.Point(140, 273)
        Me.FaxMultiTypeTextBox.MaxLength = 15
        Me.FaxMultiTypeTextBox.MessageBoxTitle = ""
        Me.FaxMultiTypeTextBox.MustFill = False
        Me.FaxMultiTypeTextBox.Name = "FaxMultiTypeTextBox"
        Me.FaxMultiTypeTextBox.Reformat = True
        Me.FaxMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.FaxMultiTypeTextBox.TabIndex = 10
        Me.FaxMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Phone
        '
        'HPMultiTypeTextBox
        '
        Me.HPMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.HPMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.HPMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.HPMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.HPMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.HPMultiTypeTextBox.CueText = ""
        Me.HPMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HPMultiTypeTextBox.DefaultValue = ""
        Me.HPMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HPMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.HPMultiTypeTextBox.Location = New System.Drawing.Point(140, 247)
        Me.HPMultiTypeTextBox.MaxLength = 15
        Me.HPMultiTypeTextBox.MessageBoxTitle = ""
        Me.HPMultiTypeTextBox.MustFill = False
        Me.HPMultiTypeTextBox.Name = "HPMultiTypeTextBox"
        Me.HPMultiTypeTextBox.Reformat = True
        Me.HPMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.HPMultiTypeTextBox.TabIndex = 9
        Me.HPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Phone
        '
        'PhoneMultiTypeTextBox
        '
        Me.PhoneMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.PhoneMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PhoneMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.PhoneMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PhoneMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PhoneMultiTypeTextBox.CueText = ""
        Me.PhoneMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PhoneMultiTypeTextBox.DefaultValue = ""
        Me.PhoneMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PhoneMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PhoneMultiTypeTextBox.Location = New System.Drawing.Point(140, 221)
        Me.PhoneMultiTypeTextBox.MaxLength = 15
        Me.PhoneMultiTypeTextBox.MessageBoxTitle = ""
        Me.PhoneMultiTypeTextBox.MustFill = False
        Me.PhoneMultiTypeTextBox.Name = "PhoneMultiTypeTextBox"
        Me.PhoneMultiTypeTextBox.Reformat = True
        Me.PhoneMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.PhoneMultiTypeTextBox.TabIndex = 8
        Me.PhoneMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Phone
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
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(140, 411)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(207, 60)
        Me.DescriptionMultiTypeTextBox.TabIndex = 17
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(13, 66)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 13)
        Me.Label7.TabIndex = 78
        Me.Label7.Text = "Konfirmasi"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(13, 14)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 13)
        Me.Label12.TabIndex = 76
        Me.Label12.Text = "Username"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(13, 40)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 13)
        Me.Label13.TabIndex = 77
        Me.Label13.Text = "Password"
        '
        'ConfirmationMultiTypeTextBox
        '
        Me.ConfirmationMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.ConfirmationMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ConfirmationMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.ConfirmationMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ConfirmationMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ConfirmationMultiTypeTextBox.CueText = ""
        Me.ConfirmationMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ConfirmationMultiTypeTextBox.DefaultValue = ""
        Me.ConfirmationMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ConfirmationMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ConfirmationMultiTypeTextBox.Location = New System.Drawing.Point(89, 63)
        Me.ConfirmationMultiTypeTextBox.MaxLength = 15
        Me.ConfirmationMultiTypeTextBox.MessageBoxTitle = ""
        Me.ConfirmationMultiTypeTextBox.MustFill = False
        Me.ConfirmationMultiTypeTextBox.Name = "ConfirmationMultiTypeTextBox"
        Me.ConfirmationMultiTypeTextBox.Reformat = True
        Me.ConfirmationMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.ConfirmationMultiTypeTextBox.TabIndex = 12
        Me.ConfirmationMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Password
        Me.ConfirmationMultiTypeTextBox.UseSystemPasswordChar = True
        '
        'PasswordMultiTypeTextBox
        '
        Me.PasswordMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.PasswordMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PasswordMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.PasswordMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PasswordMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PasswordMultiTypeTextBox.CueText = ""
        Me.PasswordMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PasswordMultiTypeTextBox.DefaultValue = ""
        Me.PasswordMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PasswordMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PasswordMultiTypeTextBox.Location = New System.Drawing.Point(89, 37)
        Me.PasswordMultiTypeTextBox.MaxLength = 15
        Me.PasswordMultiTypeTextBox.MessageBoxTitle = ""
        Me.PasswordMultiTypeTextBox.MustFill = False
        Me.PasswordMultiTypeTextBox.Name = "PasswordMultiTypeTextBox"
        Me.PasswordMultiTypeTextBox.Reformat = True
        Me.PasswordMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.PasswordMultiTypeTextBox.TabIndex = 11
        Me.PasswordMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Password
        Me.PasswordMultiTypeTextBox.UseSystemPasswordChar = True
        '
        'UsernameMultiTypeTextBox
        '
        Me.UsernameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.UsernameMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.UsernameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.UsernameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.UsernameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.UsernameMultiTypeTextBox.CueText = ""
        Me.UsernameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UsernameMultiTypeTextBox.DefaultValue = ""
        Me.UsernameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UsernameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.UsernameMultiTypeTextBox.Location = New System.Drawing.Point(89, 11)
        Me.UsernameMultiTypeTextBox.MaxLength = 15
        Me.UsernameMultiTypeTextBox.MessageBoxTitle = ""
        Me.UsernameMultiTypeTextBox.MustFill = False
        Me.UsernameMultiTypeTextBox.Name = "UsernameMultiTypeTextBox"
        Me.UsernameMultiTypeTextBox.Reformat = True
        Me.UsernameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.UsernameMultiTypeTextBox.TabIndex = 10
        Me.UsernameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Singkatan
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
        Me.Panel1.Size = New System.Drawing.Size(459, 562)
        Me.Panel1.TabIndex = 14
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 3)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(455, 508)
        Me.XtraTabControl1.TabIndex = 163
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.UserXtraTabPage})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(449, 480)
        Me.XtraTabPage1.Text = "Data Salesman"
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.ORFormulaCheckBox)
        Me.Panel2.Controls.Add(Me.PhoneMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.CheckBox1)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.ORFormulaEditorButton)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.FormulaEditorButton)
        Me.Panel2.Controls.Add(Me.HPMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.ORFormulaMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.BirthDateTimePicker)
        Me.Panel2.Controls.Add(Me.FormulaMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.IsSuspendCheckBox)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label26)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.BrowseTeamButton)
        Me.Panel2.Controls.Add(Me.FaxMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.ParentMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.SalesmanNameMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.TeamMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.SalesmanIDMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.AddressMultiTypeTextBox)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(449, 480)
        Me.Panel2.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 414)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 161
        Me.Label5.Text = "Keterangan"
        '
        'UserXtraTabPage
        '
        Me.UserXtraTabPage.Controls.Add(Me.Panel3)
        Me.UserXtraTabPage.Name = "UserXtraTabPage"
        Me.UserXtraTabPage.Size = New System.Drawing.Size(449, 480)
        Me.UserXtraTabPage.Text = "User"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.UsernameMultiTypeTextBox)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.PasswordMultiTypeTextBox)
        Me.Panel3.Controls.Add(Me.ConfirmationMultiTypeTextBox)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(449, 480)
        Me.Panel3.TabIndex = 0
        '
        'SalesmanForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(459, 562)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SalesmanForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Salesman"
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.UserXtraTabPage.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BirthDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents IsSuspendCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AddressMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents SalesmanNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents SalesmanIDMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PhoneMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents HPMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents FaxMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents BrowseTeamButton As System.Windows.Forms.Button
    Friend WithEvents TeamMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents FormulaEditorButton As System.Windows.Forms.Button
    Friend WithEvents FormulaMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents ParentMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ORFormulaCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ORFormulaEditorButton As System.Windows.Forms.Button
    Friend WithEvents ORFormulaMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ConfirmationMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents PasswordMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents UsernameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents UserXtraTabPage As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
End Class
