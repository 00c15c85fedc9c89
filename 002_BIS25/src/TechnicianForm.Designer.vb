<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TechnicianForm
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
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.AddTypeButton = New System.Windows.Forms.Button()
        Me.PhoneMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.BrowseTeamButton = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TechnicianTypeMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.HPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.AddressMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.BirthDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.IsSuspendCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TechnicianIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.EmailMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.FaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.TechnicianNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Panel1.SuspendLayout()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(279, 444)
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
        Me.CloseButton.Location = New System.Drawing.Point(360, 444)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 14
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(198, 444)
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
        Me.Panel1.Size = New System.Drawing.Size(438, 480)
        Me.Panel1.TabIndex = 14
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 3)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(438, 435)
        Me.XtraTabControl1.TabIndex = 158
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(432, 407)
        Me.XtraTabPage1.Text = "Data Teknisi"
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.AddTypeButton)
        Me.Panel2.Controls.Add(Me.PhoneMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.BrowseTeamButton)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.TechnicianTypeMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.HPMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.AddressMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.BirthDateTimePicker)
        Me.Panel2.Controls.Add(Me.IsSuspendCheckBox)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.TechnicianIDMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.EmailMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.FaxMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.TechnicianNameMultiTypeTextBox)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(432, 407)
        Me.Panel2.TabIndex = 0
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
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(138, 307)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(243, 55)
        Me.DescriptionMultiTypeTextBox.TabIndex = 11
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 55
        Me.Label1.Text = "No Teknisi"
        '
        'AddTypeButton
        '
        Me.AddTypeButton.Location = New System.Drawing.Point(353, 63)
        Me.AddTypeButton.Name = "AddTypeButton"
        Me.AddTypeButton.Size = New System.Drawing.Size(29, 23)
        Me.AddTypeButton.TabIndex = 4
        Me.AddTypeButton.Text = "+"
        Me.AddTypeButton.UseVisualStyleBackColor = True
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
        Me.PhoneMultiTypeTextBox.Location = New System.Drawing.Point(139, 199)
        Me.PhoneMultiTypeTextBox.MaxLength = 15
        Me.PhoneMultiTypeTextBox.MessageBoxTitle = ""
        Me.PhoneMultiTypeTextBox.MustFill = False
        Me.PhoneMultiTypeTextBox.Name = "PhoneMultiTypeTextBox"
        Me.PhoneMultiTypeTextBox.Reformat = True
        Me.PhoneMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.PhoneMultiTypeTextBox.TabIndex = 7
        Me.PhoneMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.PhoneFax
        '
        'BrowseTeamButton
        '
        Me.BrowseTeamButton.Location = New System.Drawing.Point(388, 63)
        Me.BrowseTeamButton.Name = "BrowseTeamButton"
        Me.BrowseTeamButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseTeamButton.TabIndex = 4
        Me.BrowseTeamButton.Text = "..."
        Me.BrowseTeamButton.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(12, 228)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 13)
        Me.Label10.TabIndex = 73
        Me.Label10.Text = "HP"
        '
        'TechnicianTypeMultiColumnComboBox
        '
        Me.TechnicianTypeMultiColumnComboBox.AcceptButton = Nothing
        Me.TechnicianTypeMultiColumnComboBox.AllowNotChoose = False
        Me.TechnicianTypeMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.White
        Me.TechnicianTypeMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TechnicianTypeMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TechnicianTypeMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.TechnicianTypeMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.TechnicianTypeMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TechnicianTypeMultiColumnComboBox.CueText = Nothing
        Me.TechnicianTypeMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.TechnicianTypeMultiColumnComboBox.FormattingEnabled = True
        Me.TechnicianTypeMultiColumnComboBox.IntegralHeight = False
        Me.TechnicianTypeMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.TechnicianTypeMultiColumnComboBox.Location = New System.Drawing.Point(140, 64)
        Me.TechnicianTypeMultiColumnComboBox.MessageBoxTitle = ""
        Me.TechnicianTypeMultiColumnComboBox.Name = "TechnicianTypeMultiColumnComboBox"
        Me.TechnicianTypeMultiColumnComboBox.ShowVerticalGridline = True
        Me.TechnicianTypeMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.TechnicianTypeMultiColumnComboBox.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(12, 202)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 13)
        Me.Label9.TabIndex = 71
        Me.Label9.Text = "Telepon"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(13, 68)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(62, 13)
        Me.Label20.TabIndex = 157
        Me.Label20.Text = "Tipe Teknisi"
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
        Me.HPMultiTypeTextBox.Location = New System.Drawing.Point(139, 225)
        Me.HPMultiTypeTextBox.MaxLength = 15
        Me.HPMultiTypeTextBox.MessageBoxTitle = ""
        Me.HPMultiTypeTextBox.MustFill = False
        Me.HPMultiTypeTextBox.Name = "HPMultiTypeTextBox"
        Me.HPMultiTypeTextBox.Reformat = True
        Me.HPMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.HPMultiTypeTextBox.TabIndex = 8
        Me.HPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.PhoneFax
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
        Me.AddressMultiTypeTextBox.Location = New System.Drawing.Point(139, 94)
        Me.AddressMultiTypeTextBox.MaxLength = 200
        Me.AddressMultiTypeTextBox.MessageBoxTitle = ""
        Me.AddressMultiTypeTextBox.Multiline = True
        Me.AddressMultiTypeTextBox.MustFill = False
        Me.AddressMultiTypeTextBox.Name = "AddressMultiTypeTextBox"
        Me.AddressMultiTypeTextBox.Reformat = True
        Me.AddressMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.AddressMultiTypeTextBox.Size = New System.Drawing.Size(206, 68)
        Me.AddressMultiTypeTextBox.TabIndex = 5
        Me.AddressMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'BirthDateTimePicker
        '
        Me.BirthDateTimePicker.Checked = False
        Me.BirthDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.BirthDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.BirthDateTimePicker.Location = New System.Drawing.Point(138, 168)
        Me.BirthDateTimePicker.Name = "BirthDateTimePicker"
        Me.BirthDateTimePicker.ShowCheckBox = True
        Me.BirthDateTimePicker.Size = New System.Drawing.Size(207, 21)
        Me.BirthDateTimePicker.TabIndex = 6
        '
        'IsSuspendCheckBox
        '
        Me.IsSuspendCheckBox.AutoSize = True
        Me.IsSuspendCheckBox.Location = New System.Drawing.Point(352, 12)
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
        Me.Label2.Location = New System.Drawing.Point(12, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "Nama Teknisi"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(12, 310)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 75
        Me.Label3.Text = "Keterangan"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(12, 280)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 75
        Me.Label4.Text = "Email"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(12, 254)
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
        Me.Label8.Location = New System.Drawing.Point(12, 97)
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
        Me.Label6.Location = New System.Drawing.Point(11, 172)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 66
        Me.Label6.Text = "Tanggal Lahir"
        '
        'TechnicianIDMultiTypeTextBox
        '
        Me.TechnicianIDMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.TechnicianIDMultiTypeTextBox.AllowTextEmpty = False
        Me.TechnicianIDMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TechnicianIDMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.TechnicianIDMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TechnicianIDMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TechnicianIDMultiTypeTextBox.CueText = ""
        Me.TechnicianIDMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TechnicianIDMultiTypeTextBox.DefaultValue = ""
        Me.TechnicianIDMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TechnicianIDMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TechnicianIDMultiTypeTextBox.Location = New System.Drawing.Point(139, 8)
        Me.TechnicianIDMultiTypeTextBox.MaxLength = 100
        Me.TechnicianIDMultiTypeTextBox.MessageBoxTitle = ""
        Me.TechnicianIDMultiTypeTextBox.MustFill = True
        Me.TechnicianIDMultiTypeTextBox.Name = "TechnicianIDMultiTypeTextBox"
        Me.TechnicianIDMultiTypeTextBox.Reformat = True
        Me.TechnicianIDMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.TechnicianIDMultiTypeTextBox.TabIndex = 0
        Me.TechnicianIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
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
        Me.EmailMultiTypeTextBox.Location = New System.Drawing.Point(139, 277)
        Me.EmailMultiTypeTextBox.MaxLength = 100
        Me.EmailMultiTypeTextBox.MessageBoxTitle = ""
        Me.EmailMultiTypeTextBox.MustFill = False
        Me.EmailMultiTypeTextBox.Name = "EmailMultiTypeTextBox"
        Me.EmailMultiTypeTextBox.Reformat = True
        Me.EmailMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.EmailMultiTypeTextBox.TabIndex = 9
        Me.EmailMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Email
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
        Me.FaxMultiTypeTextBox.Location = New System.Drawing.Point(139, 251)
        Me.FaxMultiTypeTextBox.MaxLength = 15
        Me.FaxMultiTypeTextBox.MessageBoxTitle = ""
        Me.FaxMultiTypeTextBox.MustFill = False
        Me.FaxMultiTypeTextBox.Name = "FaxMultiTypeTextBox"
        Me.FaxMultiTypeTextBox.Reformat = True
        Me.FaxMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.FaxMultiTypeTextBox.TabIndex = 9
        Me.FaxMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.PhoneFax
        '
        'TechnicianNameMultiTypeTextBox
        '
        Me.TechnicianNameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.TechnicianNameMultiTypeTextBox.AllowTextEmpty = False
        Me.TechnicianNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TechnicianNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.TechnicianNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TechnicianNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TechnicianNameMultiTypeTextBox.CueText = ""
        Me.TechnicianNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TechnicianNameMultiTypeTextBox.DefaultValue = ""
        Me.TechnicianNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TechnicianNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TechnicianNameMultiTypeTextBox.Location = New System.Drawing.Point(139, 35)
        Me.TechnicianNameMultiTypeTextBox.MaxLength = 100
        Me.TechnicianNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.TechnicianNameMultiTypeTextBox.MustFill = True
        Me.TechnicianNameMultiTypeTextBox.Name = "TechnicianNameMultiTypeTextBox"
        Me.TechnicianNameMultiTypeTextBox.Reformat = True
        Me.TechnicianNameMultiTypeTextBox.ShowErrorProvider = False
        Me.TechnicianNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.TechnicianNameMultiTypeTextBox.TabIndex = 2
        Me.TechnicianNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'TechnicianForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(438, 480)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TechnicianForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Teknisi"
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AddTypeButton As System.Windows.Forms.Button
    Friend WithEvents PhoneMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents BrowseTeamButton As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TechnicianTypeMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents HPMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents AddressMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents BirthDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents IsSuspendCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TechnicianIDMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents FaxMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents TechnicianNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents EmailMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
End Class
