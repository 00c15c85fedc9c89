<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProspectiveCustomerForm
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
        Me.AddressMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.HP3MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.HP2MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.EmailMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.RegionNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.AddRegionButton = New System.Windows.Forms.Button()
        Me.AddSalesmanButton = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.SalesmanNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.CustomerNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.CompanyNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.IsSuspendCheckBox = New System.Windows.Forms.CheckBox()
        Me.BirthDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.FaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.HPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PhoneMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.AddressMultiTypeTextBox.Location = New System.Drawing.Point(140, 60)
        Me.AddressMultiTypeTextBox.MessageBoxTitle = ""
        Me.AddressMultiTypeTextBox.Multiline = True
        Me.AddressMultiTypeTextBox.MustFill = False
        Me.AddressMultiTypeTextBox.Name = "AddressMultiTypeTextBox"
        Me.AddressMultiTypeTextBox.Reformat = True
        Me.AddressMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.AddressMultiTypeTextBox.Size = New System.Drawing.Size(206, 68)
        Me.AddressMultiTypeTextBox.TabIndex = 3
        Me.AddressMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(622, 450)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 18
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.HP3MultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label35)
        Me.Panel1.Controls.Add(Me.HP2MultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label36)
        Me.Panel1.Controls.Add(Me.Label32)
        Me.Panel1.Controls.Add(Me.EmailMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.RegionNoMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.AddRegionButton)
        Me.Panel1.Controls.Add(Me.AddSalesmanButton)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.SalesmanNoMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.AddressMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.CustomerNameMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.CompanyNameMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.IsSuspendCheckBox)
        Me.Panel1.Controls.Add(Me.BirthDateTimePicker)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.FaxMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.HPMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.PhoneMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(701, 485)
        Me.Panel1.TabIndex = 25
        '
        'HP3MultiTypeTextBox
        '
        Me.HP3MultiTypeTextBox.AcceptButton = Me.NextButton
        Me.HP3MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.HP3MultiTypeTextBox.CancelButton = Me.CloseButton
        Me.HP3MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.HP3MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.HP3MultiTypeTextBox.CueText = ""
        Me.HP3MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HP3MultiTypeTextBox.DefaultValue = ""
        Me.HP3MultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HP3MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.HP3MultiTypeTextBox.Location = New System.Drawing.Point(140, 239)
        Me.HP3MultiTypeTextBox.MaxLength = 15
        Me.HP3MultiTypeTextBox.MessageBoxTitle = ""
        Me.HP3MultiTypeTextBox.MustFill = False
        Me.HP3MultiTypeTextBox.Name = "HP3MultiTypeTextBox"
        Me.HP3MultiTypeTextBox.Reformat = True
        Me.HP3MultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.HP3MultiTypeTextBox.TabIndex = 8
        Me.HP3MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.CellPhone
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(460, 450)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 16
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Location = New System.Drawing.Point(13, 242)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(29, 13)
        Me.Label35.TabIndex = 203
        Me.Label35.Text = "HP 3"
        '
        'HP2MultiTypeTextBox
        '
        Me.HP2MultiTypeTextBox.AcceptButton = Me.NextButton
        Me.HP2MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.HP2MultiTypeTextBox.CancelButton = Me.CloseButton
        Me.HP2MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.HP2MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.HP2MultiTypeTextBox.CueText = ""
        Me.HP2MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HP2MultiTypeTextBox.DefaultValue = ""
        Me.HP2MultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HP2MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.HP2MultiTypeTextBox.Location = New System.Drawing.Point(140, 213)
        Me.HP2MultiTypeTextBox.MaxLength = 15
        Me.HP2MultiTypeTextBox.MessageBoxTitle = ""
        Me.HP2MultiTypeTextBox.MustFill = False
        Me.HP2MultiTypeTextBox.Name = "HP2MultiTypeTextBox"
        Me.HP2MultiTypeTextBox.Reformat = True
        Me.HP2MultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.HP2MultiTypeTextBox.TabIndex = 7
        Me.HP2MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.CellPhone
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Location = New System.Drawing.Point(13, 216)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(29, 13)
        Me.Label36.TabIndex = 201
        Me.Label36.Text = "HP 2"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Location = New System.Drawing.Point(14, 300)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(31, 13)
        Me.Label32.TabIndex = 199
        Me.Label32.Text = "Email"
        '
        'EmailMultiTypeTextBox
        '
        Me.EmailMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.EmailMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.EmailMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.EmailMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.EmailMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.EmailMultiTypeTextBox.CueText = ""
        Me.EmailMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EmailMultiTypeTextBox.DefaultValue = ""
        Me.EmailMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.EmailMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.EmailMultiTypeTextBox.Location = New System.Drawing.Point(141, 297)
        Me.EmailMultiTypeTextBox.MessageBoxTitle = ""
        Me.EmailMultiTypeTextBox.MustFill = False
        Me.EmailMultiTypeTextBox.Name = "EmailMultiTypeTextBox"
        Me.EmailMultiTypeTextBox.Reformat = True
        Me.EmailMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.EmailMultiTypeTextBox.TabIndex = 10
        Me.EmailMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'RegionNoMultiColumnComboBox
        '
        Me.RegionNoMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.RegionNoMultiColumnComboBox.AllowNotChoose = False
        Me.RegionNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.RegionNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RegionNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.RegionNoMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.RegionNoMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.RegionNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RegionNoMultiColumnComboBox.CueText = Nothing
        Me.RegionNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.RegionNoMultiColumnComboBox.FormattingEnabled = True
        Me.RegionNoMultiColumnComboBox.IntegralHeight = False
        Me.RegionNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.RegionNoMultiColumnComboBox.Location = New System.Drawing.Point(141, 354)
        Me.RegionNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.RegionNoMultiColumnComboBox.Name = "RegionNoMultiColumnComboBox"
        Me.RegionNoMultiColumnComboBox.ShowErrorProvider = False
        Me.RegionNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.RegionNoMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.RegionNoMultiColumnComboBox.TabIndex = 13
        '
        'AddRegionButton
        '
        Me.AddRegionButton.Location = New System.Drawing.Point(354, 356)
        Me.AddRegionButton.Name = "AddRegionButton"
        Me.AddRegionButton.Size = New System.Drawing.Size(34, 23)
        Me.AddRegionButton.TabIndex = 14
        Me.AddRegionButton.Text = "+"
        Me.AddRegionButton.UseVisualStyleBackColor = True
        '
        'AddSalesmanButton
        '
        Me.AddSalesmanButton.Location = New System.Drawing.Point(354, 326)
        Me.AddSalesmanButton.Name = "AddSalesmanButton"
        Me.AddSalesmanButton.Size = New System.Drawing.Size(34, 23)
        Me.AddSalesmanButton.TabIndex = 12
        Me.AddSalesmanButton.Text = "+"
        Me.AddSalesmanButton.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(15, 358)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(40, 13)
        Me.Label30.TabIndex = 198
        Me.Label30.Text = "Region"
        '
        'SalesmanNoMultiColumnComboBox
        '
        Me.SalesmanNoMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.SalesmanNoMultiColumnComboBox.AllowNotChoose = False
        Me.SalesmanNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesmanNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesmanNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesmanNoMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.SalesmanNoMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.SalesmanNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesmanNoMultiColumnComboBox.CueText = Nothing
        Me.SalesmanNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesmanNoMultiColumnComboBox.FormattingEnabled = True
        Me.SalesmanNoMultiColumnComboBox.IntegralHeight = False
        Me.SalesmanNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesmanNoMultiColumnComboBox.Location = New System.Drawing.Point(141, 325)
        Me.SalesmanNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesmanNoMultiColumnComboBox.Name = "SalesmanNoMultiColumnComboBox"
        Me.SalesmanNoMultiColumnComboBox.ShowErrorProvider = False
        Me.SalesmanNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesmanNoMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.SalesmanNoMultiColumnComboBox.TabIndex = 11
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(14, 328)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(52, 13)
        Me.Label29.TabIndex = 197
        Me.Label29.Text = "Salesman"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 13)
        Me.Label2.TabIndex = 190
        Me.Label2.Text = "Nama Pelanggan"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(14, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 13)
        Me.Label4.TabIndex = 191
        Me.Label4.Text = "Nama Perusahaan"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 388)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 192
        Me.Label1.Text = "Keterangan"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(13, 63)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.TabIndex = 192
        Me.Label8.Text = "Alamat"
        '
        'DescriptionMultiTypeTextBox
        '
        Me.DescriptionMultiTypeTextBox.AcceptButton = Nothing
        Me.DescriptionMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DescriptionMultiTypeTextBox.CancelButton = Nothing
        Me.DescriptionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DescriptionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DescriptionMultiTypeTextBox.CueText = ""
        Me.DescriptionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DescriptionMultiTypeTextBox.DefaultValue = ""
        Me.DescriptionMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescriptionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(142, 385)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(206, 68)
        Me.DescriptionMultiTypeTextBox.TabIndex = 15
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'CustomerNameMultiTypeTextBox
        '
        Me.CustomerNameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.CustomerNameMultiTypeTextBox.AllowTextEmpty = False
        Me.CustomerNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.CustomerNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CustomerNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.CustomerNameMultiTypeTextBox.CueText = ""
        Me.CustomerNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CustomerNameMultiTypeTextBox.DefaultValue = ""
        Me.CustomerNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CustomerNameMultiTypeTextBox.Location = New System.Drawing.Point(141, 6)
        Me.CustomerNameMultiTypeTextBox.MaxLength = 100
        Me.CustomerNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.CustomerNameMultiTypeTextBox.MustFill = True
        Me.CustomerNameMultiTypeTextBox.Name = "CustomerNameMultiTypeTextBox"
        Me.CustomerNameMultiTypeTextBox.Reformat = True
        Me.CustomerNameMultiTypeTextBox.ShowErrorProvider = False
        Me.CustomerNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.CustomerNameMultiTypeTextBox.TabIndex = 0
        Me.CustomerNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'CompanyNameMultiTypeTextBox
        '
        Me.CompanyNameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.CompanyNameMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CompanyNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.CompanyNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CompanyNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.CompanyNameMultiTypeTextBox.CueText = ""
        Me.CompanyNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CompanyNameMultiTypeTextBox.DefaultValue = ""
        Me.CompanyNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CompanyNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CompanyNameMultiTypeTextBox.Location = New System.Drawing.Point(141, 34)
        Me.CompanyNameMultiTypeTextBox.MaxLength = 100
        Me.CompanyNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.CompanyNameMultiTypeTextBox.MustFill = False
        Me.CompanyNameMultiTypeTextBox.Name = "CompanyNameMultiTypeTextBox"
        Me.CompanyNameMultiTypeTextBox.Reformat = True
        Me.CompanyNameMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.CompanyNameMultiTypeTextBox.TabIndex = 2
        Me.CompanyNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(14, 138)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 193
        Me.Label6.Text = "Tanggal Lahir"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(13, 271)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 13)
        Me.Label11.TabIndex = 196
        Me.Label11.Text = "Fax"
        '
        'IsSuspendCheckBox
        '
        Me.IsSuspendCheckBox.AutoSize = True
        Me.IsSuspendCheckBox.Location = New System.Drawing.Point(353, 8)
        Me.IsSuspendCheckBox.Name = "IsSuspendCheckBox"
        Me.IsSuspendCheckBox.Size = New System.Drawing.Size(51, 17)
        Me.IsSuspendCheckBox.TabIndex = 1
        Me.IsSuspendCheckBox.Text = "Blokir"
        Me.IsSuspendCheckBox.UseVisualStyleBackColor = True
        '
        'BirthDateTimePicker
        '
        Me.BirthDateTimePicker.Checked = False
        Me.BirthDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.BirthDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.BirthDateTimePicker.Location = New System.Drawing.Point(141, 134)
        Me.BirthDateTimePicker.Name = "BirthDateTimePicker"
        Me.BirthDateTimePicker.ShowCheckBox = True
        Me.BirthDateTimePicker.Size = New System.Drawing.Size(207, 21)
        Me.BirthDateTimePicker.TabIndex = 4
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(14, 163)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 13)
        Me.Label9.TabIndex = 194
        Me.Label9.Text = "Telepon"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(14, 189)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 13)
        Me.Label10.TabIndex = 195
        Me.Label10.Text = "HP"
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
        Me.FaxMultiTypeTextBox.Location = New System.Drawing.Point(140, 268)
        Me.FaxMultiTypeTextBox.MessageBoxTitle = ""
        Me.FaxMultiTypeTextBox.MustFill = False
        Me.FaxMultiTypeTextBox.Name = "FaxMultiTypeTextBox"
        Me.FaxMultiTypeTextBox.Reformat = True
        Me.FaxMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.FaxMultiTypeTextBox.TabIndex = 9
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
        Me.HPMultiTypeTextBox.Location = New System.Drawing.Point(141, 186)
        Me.HPMultiTypeTextBox.MaxLength = 15
        Me.HPMultiTypeTextBox.MessageBoxTitle = ""
        Me.HPMultiTypeTextBox.MustFill = False
        Me.HPMultiTypeTextBox.Name = "HPMultiTypeTextBox"
        Me.HPMultiTypeTextBox.Reformat = True
        Me.HPMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.HPMultiTypeTextBox.TabIndex = 6
        Me.HPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.CellPhone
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
        Me.PhoneMultiTypeTextBox.Location = New System.Drawing.Point(141, 160)
        Me.PhoneMultiTypeTextBox.MessageBoxTitle = ""
        Me.PhoneMultiTypeTextBox.MustFill = False
        Me.PhoneMultiTypeTextBox.Name = "PhoneMultiTypeTextBox"
        Me.PhoneMultiTypeTextBox.Reformat = True
        Me.PhoneMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.PhoneMultiTypeTextBox.TabIndex = 5
        Me.PhoneMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.CellPhone
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(541, 450)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 17
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'ProspectiveCustomerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(701, 485)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProspectiveCustomerForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Prospective Pelanggan"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AddressMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents HP3MultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents HP2MultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents EmailMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents RegionNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents AddRegionButton As System.Windows.Forms.Button
    Friend WithEvents AddSalesmanButton As System.Windows.Forms.Button
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents SalesmanNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CustomerNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents CompanyNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents IsSuspendCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents BirthDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents FaxMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents HPMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents PhoneMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
End Class
