<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UserForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserForm))
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.UsernameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PasswordMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RepeatPasswordMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.IsSuspendCheckBox = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.BranchMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.WarehouseDefaultMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.SourceDataMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.InitialMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PINMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LoginMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SourceMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.RoleMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(287, 386)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 16
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(206, 386)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 15
        Me.SaveButton.Text = "Save"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'UsernameMultiTypeTextBox
        '
        Me.UsernameMultiTypeTextBox.AcceptButton = Nothing
        Me.UsernameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UsernameMultiTypeTextBox.CancelButton = Nothing
        Me.UsernameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.UsernameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.UsernameMultiTypeTextBox.CueText = ""
        Me.UsernameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UsernameMultiTypeTextBox.DefaultValue = ""
        Me.UsernameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UsernameMultiTypeTextBox.FormatOnLostFocus = True
        Me.UsernameMultiTypeTextBox.FormatString = "#,###.###"
        Me.UsernameMultiTypeTextBox.Location = New System.Drawing.Point(106, 13)
        Me.UsernameMultiTypeTextBox.MessageBoxTitle = ""
        Me.UsernameMultiTypeTextBox.MustFill = True
        Me.UsernameMultiTypeTextBox.Name = "UsernameMultiTypeTextBox"
        Me.UsernameMultiTypeTextBox.Reformat = True
        Me.UsernameMultiTypeTextBox.Size = New System.Drawing.Size(202, 21)
        Me.UsernameMultiTypeTextBox.TabIndex = 0
        Me.UsernameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.String
        '
        'PasswordMultiTypeTextBox
        '
        Me.PasswordMultiTypeTextBox.AcceptButton = Nothing
        Me.PasswordMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PasswordMultiTypeTextBox.CancelButton = Nothing
        Me.PasswordMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PasswordMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.PasswordMultiTypeTextBox.CueText = ""
        Me.PasswordMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PasswordMultiTypeTextBox.DefaultValue = ""
        Me.PasswordMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PasswordMultiTypeTextBox.FormatOnLostFocus = True
        Me.PasswordMultiTypeTextBox.FormatString = "#,###.###"
        Me.PasswordMultiTypeTextBox.Location = New System.Drawing.Point(106, 39)
        Me.PasswordMultiTypeTextBox.MessageBoxTitle = ""
        Me.PasswordMultiTypeTextBox.MustFill = True
        Me.PasswordMultiTypeTextBox.Name = "PasswordMultiTypeTextBox"
        Me.PasswordMultiTypeTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordMultiTypeTextBox.Reformat = True
        Me.PasswordMultiTypeTextBox.Size = New System.Drawing.Size(202, 21)
        Me.PasswordMultiTypeTextBox.TabIndex = 1
        Me.PasswordMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Password
        Me.PasswordMultiTypeTextBox.UseSystemPasswordChar = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "User Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Password"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 94)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 13)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Role"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Konfirmasi"
        '
        'RepeatPasswordMultiTypeTextBox
        '
        Me.RepeatPasswordMultiTypeTextBox.AcceptButton = Nothing
        Me.RepeatPasswordMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RepeatPasswordMultiTypeTextBox.CancelButton = Nothing
        Me.RepeatPasswordMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RepeatPasswordMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.RepeatPasswordMultiTypeTextBox.CueText = ""
        Me.RepeatPasswordMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RepeatPasswordMultiTypeTextBox.DefaultValue = ""
        Me.RepeatPasswordMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RepeatPasswordMultiTypeTextBox.FormatOnLostFocus = True
        Me.RepeatPasswordMultiTypeTextBox.FormatString = "#,###.###"
        Me.RepeatPasswordMultiTypeTextBox.Location = New System.Drawing.Point(106, 65)
        Me.RepeatPasswordMultiTypeTextBox.MessageBoxTitle = ""
        Me.RepeatPasswordMultiTypeTextBox.MustFill = True
        Me.RepeatPasswordMultiTypeTextBox.Name = "RepeatPasswordMultiTypeTextBox"
        Me.RepeatPasswordMultiTypeTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.RepeatPasswordMultiTypeTextBox.Reformat = True
        Me.RepeatPasswordMultiTypeTextBox.Size = New System.Drawing.Size(202, 21)
        Me.RepeatPasswordMultiTypeTextBox.TabIndex = 2
        Me.RepeatPasswordMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Password
        Me.RepeatPasswordMultiTypeTextBox.UseSystemPasswordChar = True
        '
        'IsSuspendCheckBox
        '
        Me.IsSuspendCheckBox.AutoSize = True
        Me.IsSuspendCheckBox.Location = New System.Drawing.Point(9, 317)
        Me.IsSuspendCheckBox.Name = "IsSuspendCheckBox"
        Me.IsSuspendCheckBox.Size = New System.Drawing.Size(51, 17)
        Me.IsSuspendCheckBox.TabIndex = 13
        Me.IsSuspendCheckBox.Text = "Blokir"
        Me.IsSuspendCheckBox.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.BranchMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.WarehouseDefaultMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.SourceDataMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.InitialMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.PINMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.LinkLabel1)
        Me.Panel1.Controls.Add(Me.LoginMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.SourceMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.RoleMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.UsernameMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.IsSuspendCheckBox)
        Me.Panel1.Controls.Add(Me.BrowseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.RepeatPasswordMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.PasswordMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(379, 421)
        Me.Panel1.TabIndex = 26
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(125, 386)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "Lanjut"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'BranchMultiColumnComboBox
        '
        Me.BranchMultiColumnComboBox.AcceptButton = Nothing
        Me.BranchMultiColumnComboBox.AllowNotChoose = False
        Me.BranchMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.BranchMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.BranchMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.BranchMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BranchMultiColumnComboBox.CancelButton = Nothing
        Me.BranchMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BranchMultiColumnComboBox.CueText = Nothing
        Me.BranchMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.BranchMultiColumnComboBox.FormattingEnabled = True
        Me.BranchMultiColumnComboBox.IntegralHeight = False
        Me.BranchMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.BranchMultiColumnComboBox.Location = New System.Drawing.Point(106, 222)
        Me.BranchMultiColumnComboBox.MessageBoxTitle = ""
        Me.BranchMultiColumnComboBox.Name = "BranchMultiColumnComboBox"
        Me.BranchMultiColumnComboBox.ShowVerticalGridline = True
        Me.BranchMultiColumnComboBox.Size = New System.Drawing.Size(202, 22)
        Me.BranchMultiColumnComboBox.TabIndex = 8
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 225)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 13)
        Me.Label11.TabIndex = 36
        Me.Label11.Text = "Default Cabang"
        '
        'WarehouseDefaultMultiColumnComboBox
        '
        Me.WarehouseDefaultMultiColumnComboBox.AcceptButton = Nothing
        Me.WarehouseDefaultMultiColumnComboBox.AllowNotChoose = False
        Me.WarehouseDefaultMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.WarehouseDefaultMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.WarehouseDefaultMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.WarehouseDefaultMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.WarehouseDefaultMultiColumnComboBox.CancelButton = Nothing
        Me.WarehouseDefaultMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.WarehouseDefaultMultiColumnComboBox.CueText = Nothing
        Me.WarehouseDefaultMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.WarehouseDefaultMultiColumnComboBox.FormattingEnabled = True
        Me.WarehouseDefaultMultiColumnComboBox.IntegralHeight = False
        Me.WarehouseDefaultMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.WarehouseDefaultMultiColumnComboBox.Location = New System.Drawing.Point(106, 194)
        Me.WarehouseDefaultMultiColumnComboBox.MessageBoxTitle = ""
        Me.WarehouseDefaultMultiColumnComboBox.Name = "WarehouseDefaultMultiColumnComboBox"
        Me.WarehouseDefaultMultiColumnComboBox.ShowVerticalGridline = True
        Me.WarehouseDefaultMultiColumnComboBox.Size = New System.Drawing.Size(202, 22)
        Me.WarehouseDefaultMultiColumnComboBox.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 197)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(82, 13)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "Default Gudang"
        '
        'SourceDataMultiColumnComboBox
        '
        Me.SourceDataMultiColumnComboBox.AcceptButton = Nothing
        Me.SourceDataMultiColumnComboBox.AllowNotChoose = False
        Me.SourceDataMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SourceDataMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SourceDataMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SourceDataMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.SourceDataMultiColumnComboBox.CancelButton = Nothing
        Me.SourceDataMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SourceDataMultiColumnComboBox.CueText = Nothing
        Me.SourceDataMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SourceDataMultiColumnComboBox.FormattingEnabled = True
        Me.SourceDataMultiColumnComboBox.IntegralHeight = False
        Me.SourceDataMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SourceDataMultiColumnComboBox.Location = New System.Drawing.Point(106, 275)
        Me.SourceDataMultiColumnComboBox.MessageBoxTitle = ""
        Me.SourceDataMultiColumnComboBox.Name = "SourceDataMultiColumnComboBox"
        Me.SourceDataMultiColumnComboBox.ShowVerticalGridline = True
        Me.SourceDataMultiColumnComboBox.Size = New System.Drawing.Size(202, 22)
        Me.SourceDataMultiColumnComboBox.TabIndex = 10
        '
        'InitialMultiTypeTextBox
        '
        Me.InitialMultiTypeTextBox.AcceptButton = Nothing
        Me.InitialMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.InitialMultiTypeTextBox.CancelButton = Nothing
        Me.InitialMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.InitialMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.InitialMultiTypeTextBox.CueText = ""
        Me.InitialMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.InitialMultiTypeTextBox.DefaultValue = ""
        Me.InitialMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.InitialMultiTypeTextBox.FormatOnLostFocus = True
        Me.InitialMultiTypeTextBox.FormatString = "#,###.###"
        Me.InitialMultiTypeTextBox.Location = New System.Drawing.Point(106, 118)
        Me.InitialMultiTypeTextBox.MaxLength = 5
        Me.InitialMultiTypeTextBox.MessageBoxTitle = ""
        Me.InitialMultiTypeTextBox.MustFill = False
        Me.InitialMultiTypeTextBox.Name = "InitialMultiTypeTextBox"
        Me.InitialMultiTypeTextBox.Reformat = False
        Me.InitialMultiTypeTextBox.Size = New System.Drawing.Size(202, 21)
        Me.InitialMultiTypeTextBox.TabIndex = 4
        Me.InitialMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 121)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Initial"
        '
        'PINMultiTypeTextBox
        '
        Me.PINMultiTypeTextBox.AcceptButton = Nothing
        Me.PINMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PINMultiTypeTextBox.CancelButton = Nothing
        Me.PINMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PINMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.PINMultiTypeTextBox.CueText = ""
        Me.PINMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PINMultiTypeTextBox.DefaultValue = ""
        Me.PINMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.PINMultiTypeTextBox.FormatOnLostFocus = True
        Me.PINMultiTypeTextBox.FormatString = "#,###.###"
        Me.PINMultiTypeTextBox.Location = New System.Drawing.Point(106, 167)
        Me.PINMultiTypeTextBox.MessageBoxTitle = ""
        Me.PINMultiTypeTextBox.MustFill = False
        Me.PINMultiTypeTextBox.Name = "PINMultiTypeTextBox"
        Me.PINMultiTypeTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PINMultiTypeTextBox.Reformat = True
        Me.PINMultiTypeTextBox.Size = New System.Drawing.Size(202, 21)
        Me.PINMultiTypeTextBox.TabIndex = 6
        Me.PINMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Password
        Me.PINMultiTypeTextBox.UseSystemPasswordChar = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 174)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 13)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "PIN"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(112, 299)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(62, 13)
        Me.LinkLabel1.TabIndex = 12
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "View Finger"
        '
        'LoginMultiColumnComboBox
        '
        Me.LoginMultiColumnComboBox.AcceptButton = Nothing
        Me.LoginMultiColumnComboBox.AllowNotChoose = False
        Me.LoginMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.LoginMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.LoginMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.LoginMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LoginMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.LoginMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.LoginMultiColumnComboBox.CueText = Nothing
        Me.LoginMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.LoginMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LoginMultiColumnComboBox.FormattingEnabled = True
        Me.LoginMultiColumnComboBox.IntegralHeight = False
        Me.LoginMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.LoginMultiColumnComboBox.Location = New System.Drawing.Point(106, 144)
        Me.LoginMultiColumnComboBox.MessageBoxTitle = ""
        Me.LoginMultiColumnComboBox.Name = "LoginMultiColumnComboBox"
        Me.LoginMultiColumnComboBox.ShowErrorProvider = False
        Me.LoginMultiColumnComboBox.ShowVerticalGridline = True
        Me.LoginMultiColumnComboBox.Size = New System.Drawing.Size(202, 22)
        Me.LoginMultiColumnComboBox.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 147)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Login Via"
        '
        'SourceMultiColumnComboBox
        '
        Me.SourceMultiColumnComboBox.AcceptButton = Nothing
        Me.SourceMultiColumnComboBox.AllowNotChoose = False
        Me.SourceMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SourceMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SourceMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SourceMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.SourceMultiColumnComboBox.CancelButton = Nothing
        Me.SourceMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SourceMultiColumnComboBox.CueText = Nothing
        Me.SourceMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SourceMultiColumnComboBox.FormattingEnabled = True
        Me.SourceMultiColumnComboBox.IntegralHeight = False
        Me.SourceMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SourceMultiColumnComboBox.Location = New System.Drawing.Point(106, 250)
        Me.SourceMultiColumnComboBox.MessageBoxTitle = ""
        Me.SourceMultiColumnComboBox.Name = "SourceMultiColumnComboBox"
        Me.SourceMultiColumnComboBox.ShowErrorProvider = False
        Me.SourceMultiColumnComboBox.ShowVerticalGridline = True
        Me.SourceMultiColumnComboBox.Size = New System.Drawing.Size(202, 22)
        Me.SourceMultiColumnComboBox.TabIndex = 9
        '
        'RoleMultiColumnComboBox
        '
        Me.RoleMultiColumnComboBox.AcceptButton = Nothing
        Me.RoleMultiColumnComboBox.AllowNotChoose = False
        Me.RoleMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.RoleMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RoleMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.RoleMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RoleMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.RoleMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RoleMultiColumnComboBox.CueText = Nothing
        Me.RoleMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.RoleMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RoleMultiColumnComboBox.FormattingEnabled = True
        Me.RoleMultiColumnComboBox.IntegralHeight = False
        Me.RoleMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.RoleMultiColumnComboBox.Location = New System.Drawing.Point(106, 91)
        Me.RoleMultiColumnComboBox.MessageBoxTitle = ""
        Me.RoleMultiColumnComboBox.Name = "RoleMultiColumnComboBox"
        Me.RoleMultiColumnComboBox.ShowErrorProvider = False
        Me.RoleMultiColumnComboBox.ShowVerticalGridline = True
        Me.RoleMultiColumnComboBox.Size = New System.Drawing.Size(202, 22)
        Me.RoleMultiColumnComboBox.TabIndex = 3
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(326, 274)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(36, 21)
        Me.BrowseButton.TabIndex = 11
        Me.BrowseButton.Text = "..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 278)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 13)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Source Ref"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 253)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "Source"
        '
        'UserForm
        '
        Me.AcceptButton = Me.SaveButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(379, 421)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UserForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "User"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents UsernameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents PasswordMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents RepeatPasswordMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents IsSuspendCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RoleMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents LoginMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents PINMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents InitialMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents SourceMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents SourceDataMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents WarehouseDefaultMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents BranchMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
