<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CollectorForm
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
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.PhoneMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.FormulaEditorButton = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CommissionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.HPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AddressMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.BirthDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.IsSuspendCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ColectorIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.FaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.CollectorNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.UsernameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PasswordMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.ConfirmationMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.EmailMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.XtraTabPage2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(302, 520)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 13
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(383, 520)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 14
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(221, 520)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 12
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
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
        Me.Panel1.Size = New System.Drawing.Size(461, 556)
        Me.Panel1.TabIndex = 14
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 3)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(455, 511)
        Me.XtraTabControl1.TabIndex = 79
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.Label1)
        Me.XtraTabPage1.Controls.Add(Me.CheckBox1)
        Me.XtraTabPage1.Controls.Add(Me.PhoneMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.FormulaEditorButton)
        Me.XtraTabPage1.Controls.Add(Me.Label10)
        Me.XtraTabPage1.Controls.Add(Me.CommissionMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.Label9)
        Me.XtraTabPage1.Controls.Add(Me.Label4)
        Me.XtraTabPage1.Controls.Add(Me.Label3)
        Me.XtraTabPage1.Controls.Add(Me.HPMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.AddressMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.BirthDateTimePicker)
        Me.XtraTabPage1.Controls.Add(Me.IsSuspendCheckBox)
        Me.XtraTabPage1.Controls.Add(Me.Label2)
        Me.XtraTabPage1.Controls.Add(Me.Label5)
        Me.XtraTabPage1.Controls.Add(Me.Label11)
        Me.XtraTabPage1.Controls.Add(Me.Label8)
        Me.XtraTabPage1.Controls.Add(Me.Label6)
        Me.XtraTabPage1.Controls.Add(Me.ColectorIDMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.EmailMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.FaxMultiTypeTextBox)
        Me.XtraTabPage1.Controls.Add(Me.CollectorNameMultiTypeTextBox)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(449, 483)
        Me.XtraTabPage1.Text = "Data Kolektor"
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
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(129, 339)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(278, 104)
        Me.DescriptionMultiTypeTextBox.TabIndex = 11
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AutoAllCaps
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 55
        Me.Label1.Text = "No Kolektor"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.Location = New System.Drawing.Point(130, 285)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(147, 17)
        Me.CheckBox1.TabIndex = 8
        Me.CheckBox1.Text = "Gunakan Default Formula"
        Me.CheckBox1.UseVisualStyleBackColor = False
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
        Me.PhoneMultiTypeTextBox.Location = New System.Drawing.Point(130, 165)
        Me.PhoneMultiTypeTextBox.MaxLength = 15
        Me.PhoneMultiTypeTextBox.MessageBoxTitle = ""
        Me.PhoneMultiTypeTextBox.MustFill = False
        Me.PhoneMultiTypeTextBox.Name = "PhoneMultiTypeTextBox"
        Me.PhoneMultiTypeTextBox.Reformat = True
        Me.PhoneMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.PhoneMultiTypeTextBox.TabIndex = 5
        Me.PhoneMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.OnlyNumeric
        '
        'FormulaEditorButton
        '
        Me.FormulaEditorButton.Location = New System.Drawing.Point(342, 310)
        Me.FormulaEditorButton.Name = "FormulaEditorButton"
        Me.FormulaEditorButton.Size = New System.Drawing.Size(75, 23)
        Me.FormulaEditorButton.TabIndex = 10
        Me.FormulaEditorButton.Text = "Buka Editor"
        Me.FormulaEditorButton.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(3, 194)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 13)
        Me.Label10.TabIndex = 73
        Me.Label10.Text = "HP"
        '
        'CommissionMultiTypeTextBox
        '
        Me.CommissionMultiTypeTextBox.AcceptButton = Nothing
        Me.CommissionMultiTypeTextBox.AllowTextEmpty = False
        Me.CommissionMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CommissionMultiTypeTextBox.CancelButton = Nothing
        Me.CommissionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CommissionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.CommissionMultiTypeTextBox.CueText = ""
        Me.CommissionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CommissionMultiTypeTextBox.DefaultValue = ""
        Me.CommissionMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CommissionMultiTypeTextBox.FormatOnLostFocus = True
        Me.CommissionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CommissionMultiTypeTextBox.Location = New System.Drawing.Point(129, 310)
        Me.CommissionMultiTypeTextBox.MessageBoxTitle = ""
        Me.CommissionMultiTypeTextBox.MustFill = False
        Me.CommissionMultiTypeTextBox.Name = "CommissionMultiTypeTextBox"
        Me.CommissionMultiTypeTextBox.ReadOnly = True
        Me.CommissionMultiTypeTextBox.Reformat = True
        Me.CommissionMultiTypeTextBox.ShowErrorProvider = False
        Me.CommissionMultiTypeTextBox.Size = New System.Drawing.Size(207, 21)
        Me.CommissionMultiTypeTextBox.TabIndex = 9
        Me.CommissionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AutoAllCaps
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(3, 168)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 13)
        Me.Label9.TabIndex = 71
        Me.Label9.Text = "Telepon"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label4.Location = New System.Drawing.Point(3, 341)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 15)
        Me.Label4.TabIndex = 77
        Me.Label4.Text = "Keterangan"
        Me.Label4.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label3.Location = New System.Drawing.Point(3, 286)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 15)
        Me.Label3.TabIndex = 77
        Me.Label3.Text = "Formula"
        Me.Label3.Visible = False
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
        Me.HPMultiTypeTextBox.Location = New System.Drawing.Point(130, 191)
        Me.HPMultiTypeTextBox.MaxLength = 15
        Me.HPMultiTypeTextBox.MessageBoxTitle = ""
        Me.HPMultiTypeTextBox.MustFill = False
        Me.HPMultiTypeTextBox.Name = "HPMultiTypeTextBox"
        Me.HPMultiTypeTextBox.Reformat = True
        Me.HPMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.HPMultiTypeTextBox.TabIndex = 6
        Me.HPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.OnlyNumeric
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
        Me.AddressMultiTypeTextBox.Location = New System.Drawing.Point(130, 64)
        Me.AddressMultiTypeTextBox.MaxLength = 200
        Me.AddressMultiTypeTextBox.MessageBoxTitle = ""
        Me.AddressMultiTypeTextBox.Multiline = True
        Me.AddressMultiTypeTextBox.MustFill = False
        Me.AddressMultiTypeTextBox.Name = "AddressMultiTypeTextBox"
        Me.AddressMultiTypeTextBox.Reformat = True
        Me.AddressMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.AddressMultiTypeTextBox.Size = New System.Drawing.Size(206, 68)
        Me.AddressMultiTypeTextBox.TabIndex = 3
        Me.AddressMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AutoAllCaps
        '
        'BirthDateTimePicker
        '
        Me.BirthDateTimePicker.Checked = False
        Me.BirthDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.BirthDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.BirthDateTimePicker.Location = New System.Drawing.Point(130, 138)
        Me.BirthDateTimePicker.Name = "BirthDateTimePicker"
        Me.BirthDateTimePicker.ShowCheckBox = True
        Me.BirthDateTimePicker.Size = New System.Drawing.Size(207, 21)
        Me.BirthDateTimePicker.TabIndex = 4
        '
        'IsSuspendCheckBox
        '
        Me.IsSuspendCheckBox.AutoSize = True
        Me.IsSuspendCheckBox.Location = New System.Drawing.Point(343, 14)
        Me.IsSuspendCheckBox.Name = "IsSuspendCheckBox"
        Me.IsSuspendCheckBox.Size = New System.Drawing.Size(51, 17)
        Me.IsSuspendCheckBox.TabIndex = 1
        Me.IsSuspendCheckBox.Text = "Blokir"
        Me.IsSuspendCheckBox.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "Nama Kolektor"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(3, 220)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 13)
        Me.Label11.TabIndex = 75
        Me.Label11.Text = "Fax"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(3, 67)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.TabIndex = 58
        Me.Label8.Text = "Alamat"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 142)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 66
        Me.Label6.Text = "Tanggal Lahir"
        '
        'ColectorIDMultiTypeTextBox
        '
        Me.ColectorIDMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.ColectorIDMultiTypeTextBox.AllowTextEmpty = False
        Me.ColectorIDMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ColectorIDMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.ColectorIDMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ColectorIDMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ColectorIDMultiTypeTextBox.CueText = ""
        Me.ColectorIDMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ColectorIDMultiTypeTextBox.DefaultValue = ""
        Me.ColectorIDMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ColectorIDMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ColectorIDMultiTypeTextBox.Location = New System.Drawing.Point(130, 10)
        Me.ColectorIDMultiTypeTextBox.MaxLength = 100
        Me.ColectorIDMultiTypeTextBox.MessageBoxTitle = ""
        Me.ColectorIDMultiTypeTextBox.MustFill = True
        Me.ColectorIDMultiTypeTextBox.Name = "ColectorIDMultiTypeTextBox"
        Me.ColectorIDMultiTypeTextBox.Reformat = True
        Me.ColectorIDMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.ColectorIDMultiTypeTextBox.TabIndex = 0
        Me.ColectorIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AutoAllCaps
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
        Me.FaxMultiTypeTextBox.Location = New System.Drawing.Point(130, 217)
        Me.FaxMultiTypeTextBox.MaxLength = 15
        Me.FaxMultiTypeTextBox.MessageBoxTitle = ""
        Me.FaxMultiTypeTextBox.MustFill = False
        Me.FaxMultiTypeTextBox.Name = "FaxMultiTypeTextBox"
        Me.FaxMultiTypeTextBox.Reformat = True
        Me.FaxMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.FaxMultiTypeTextBox.TabIndex = 7
        Me.FaxMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.OnlyNumeric
        '
        'CollectorNameMultiTypeTextBox
        '
        Me.CollectorNameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.CollectorNameMultiTypeTextBox.AllowTextEmpty = False
        Me.CollectorNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CollectorNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.CollectorNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CollectorNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.CollectorNameMultiTypeTextBox.CueText = ""
        Me.CollectorNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CollectorNameMultiTypeTextBox.DefaultValue = ""
        Me.CollectorNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CollectorNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CollectorNameMultiTypeTextBox.Location = New System.Drawing.Point(130, 37)
        Me.CollectorNameMultiTypeTextBox.MaxLength = 100
        Me.CollectorNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.CollectorNameMultiTypeTextBox.MustFill = True
        Me.CollectorNameMultiTypeTextBox.Name = "CollectorNameMultiTypeTextBox"
        Me.CollectorNameMultiTypeTextBox.Reformat = True
        Me.CollectorNameMultiTypeTextBox.ShowErrorProvider = False
        Me.CollectorNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.CollectorNameMultiTypeTextBox.TabIndex = 2
        Me.CollectorNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.AutoAllCaps
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.Panel2)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(447, 418)
        Me.XtraTabPage2.Text = "User"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.UsernameMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.PasswordMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.ConfirmationMultiTypeTextBox)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(447, 418)
        Me.Panel2.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(3, 62)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 13)
        Me.Label7.TabIndex = 84
        Me.Label7.Text = "Konfirmasi"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(3, 10)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 13)
        Me.Label12.TabIndex = 82
        Me.Label12.Text = "Username"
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
        Me.UsernameMultiTypeTextBox.Location = New System.Drawing.Point(79, 7)
        Me.UsernameMultiTypeTextBox.MaxLength = 15
        Me.UsernameMultiTypeTextBox.MessageBoxTitle = ""
        Me.UsernameMultiTypeTextBox.MustFill = False
        Me.UsernameMultiTypeTextBox.Name = "UsernameMultiTypeTextBox"
        Me.UsernameMultiTypeTextBox.Reformat = True
        Me.UsernameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.UsernameMultiTypeTextBox.TabIndex = 0
        Me.UsernameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.OnlyAlphaNumeric
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(3, 36)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 13)
        Me.Label13.TabIndex = 83
        Me.Label13.Text = "Password"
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
        Me.PasswordMultiTypeTextBox.Location = New System.Drawing.Point(79, 33)
        Me.PasswordMultiTypeTextBox.MaxLength = 15
        Me.PasswordMultiTypeTextBox.MessageBoxTitle = ""
        Me.PasswordMultiTypeTextBox.MustFill = False
        Me.PasswordMultiTypeTextBox.Name = "PasswordMultiTypeTextBox"
        Me.PasswordMultiTypeTextBox.Reformat = True
        Me.PasswordMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.PasswordMultiTypeTextBox.TabIndex = 1
        Me.PasswordMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Password
        Me.PasswordMultiTypeTextBox.UseSystemPasswordChar = True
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
        Me.ConfirmationMultiTypeTextBox.Location = New System.Drawing.Point(79, 59)
        Me.ConfirmationMultiTypeTextBox.MaxLength = 15
        Me.ConfirmationMultiTypeTextBox.MessageBoxTitle = ""
        Me.ConfirmationMultiTypeTextBox.MustFill = False
        Me.ConfirmationMultiTypeTextBox.Name = "ConfirmationMultiTypeTextBox"
        Me.ConfirmationMultiTypeTextBox.Reformat = True
        Me.ConfirmationMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.ConfirmationMultiTypeTextBox.TabIndex = 2
        Me.ConfirmationMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Password
        Me.ConfirmationMultiTypeTextBox.UseSystemPasswordChar = True
        '
        'EmailMultiTypeTextBox
        '
        Me.EmailMultiTypeTextBox.AcceptButton = Nothing
        Me.EmailMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.EmailMultiTypeTextBox.CancelButton = Nothing
        Me.EmailMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.EmailMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.EmailMultiTypeTextBox.CueText = ""
        Me.EmailMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EmailMultiTypeTextBox.DefaultValue = ""
        Me.EmailMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.EmailMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.EmailMultiTypeTextBox.Location = New System.Drawing.Point(131, 244)
        Me.EmailMultiTypeTextBox.MaxLength = 100
        Me.EmailMultiTypeTextBox.MessageBoxTitle = ""
        Me.EmailMultiTypeTextBox.MustFill = False
        Me.EmailMultiTypeTextBox.Name = "EmailMultiTypeTextBox"
        Me.EmailMultiTypeTextBox.Reformat = True
        Me.EmailMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.EmailMultiTypeTextBox.TabIndex = 7
        Me.EmailMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Email
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(4, 247)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 13)
        Me.Label5.TabIndex = 75
        Me.Label5.Text = "Email"
        '
        'CollectorForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(461, 556)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CollectorForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Kolektor"
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.XtraTabPage1.PerformLayout()
        Me.XtraTabPage2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseButton As Button
    Friend WithEvents SaveButton As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents NextButton As Button
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents PhoneMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents FormulaEditorButton As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents CommissionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents HPMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents AddressMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents BirthDateTimePicker As DateTimePicker
    Friend WithEvents IsSuspendCheckBox As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents ColectorIDMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents FaxMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents CollectorNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents UsernameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents PasswordMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents ConfirmationMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents EmailMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
End Class
