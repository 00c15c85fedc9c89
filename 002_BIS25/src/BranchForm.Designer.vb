<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BranchForm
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BranchNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.AddRegionButton = New System.Windows.Forms.Button()
        Me.RegionMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.SalesPriceLevelMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.AddCityButton = New System.Windows.Forms.Button()
        Me.AddProvinceButton = New System.Windows.Forms.Button()
        Me.AddCountryButton = New System.Windows.Forms.Button()
        Me.TelephoneMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PhoneMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.AddressMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CityMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ProvinceMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CountryNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(352, 371)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 15
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(271, 371)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 14
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "Nama Cabang"
        '
        'BranchNameMultiTypeTextBox
        '
        Me.BranchNameMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.BranchNameMultiTypeTextBox.AllowTextEmpty = False
        Me.BranchNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BranchNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.BranchNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BranchNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.BranchNameMultiTypeTextBox.CueText = ""
        Me.BranchNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BranchNameMultiTypeTextBox.DefaultValue = ""
        Me.BranchNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BranchNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.BranchNameMultiTypeTextBox.Location = New System.Drawing.Point(91, 17)
        Me.BranchNameMultiTypeTextBox.MaxLength = 100
        Me.BranchNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.BranchNameMultiTypeTextBox.MustFill = True
        Me.BranchNameMultiTypeTextBox.Name = "BranchNameMultiTypeTextBox"
        Me.BranchNameMultiTypeTextBox.Reformat = True
        Me.BranchNameMultiTypeTextBox.ShowErrorProvider = False
        Me.BranchNameMultiTypeTextBox.Size = New System.Drawing.Size(224, 21)
        Me.BranchNameMultiTypeTextBox.TabIndex = 0
        Me.BranchNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(190, 371)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 13
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.AddRegionButton)
        Me.Panel1.Controls.Add(Me.RegionMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.SalesPriceLevelMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.AddCityButton)
        Me.Panel1.Controls.Add(Me.AddProvinceButton)
        Me.Panel1.Controls.Add(Me.AddCountryButton)
        Me.Panel1.Controls.Add(Me.TelephoneMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.PhoneMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.AddressMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.CityMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.ProvinceMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.CountryNoMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.BranchNameMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(430, 406)
        Me.Panel1.TabIndex = 91
        '
        'AddRegionButton
        '
        Me.AddRegionButton.Location = New System.Drawing.Point(281, 293)
        Me.AddRegionButton.Name = "AddRegionButton"
        Me.AddRegionButton.Size = New System.Drawing.Size(34, 23)
        Me.AddRegionButton.TabIndex = 12
        Me.AddRegionButton.Text = "+"
        Me.AddRegionButton.UseVisualStyleBackColor = True
        '
        'RegionMultiColumnComboBox
        '
        Me.RegionMultiColumnComboBox.AcceptButton = Me.SaveButton
        Me.RegionMultiColumnComboBox.AllowNotChoose = False
        Me.RegionMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.White
        Me.RegionMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RegionMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.RegionMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.RegionMultiColumnComboBox.CancelButton = Nothing
        Me.RegionMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.RegionMultiColumnComboBox.CueText = Nothing
        Me.RegionMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.RegionMultiColumnComboBox.FormattingEnabled = True
        Me.RegionMultiColumnComboBox.IntegralHeight = False
        Me.RegionMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.RegionMultiColumnComboBox.Location = New System.Drawing.Point(91, 293)
        Me.RegionMultiColumnComboBox.MessageBoxTitle = ""
        Me.RegionMultiColumnComboBox.Name = "RegionMultiColumnComboBox"
        Me.RegionMultiColumnComboBox.ShowVerticalGridline = True
        Me.RegionMultiColumnComboBox.Size = New System.Drawing.Size(184, 22)
        Me.RegionMultiColumnComboBox.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 296)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.TabIndex = 107
        Me.Label7.Text = "Wilayah"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(5, 268)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 13)
        Me.Label17.TabIndex = 104
        Me.Label17.Text = "Level Harga"
        '
        'SalesPriceLevelMultiColumnComboBox
        '
        Me.SalesPriceLevelMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.SalesPriceLevelMultiColumnComboBox.AllowNotChoose = False
        Me.SalesPriceLevelMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesPriceLevelMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesPriceLevelMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesPriceLevelMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.SalesPriceLevelMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.SalesPriceLevelMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesPriceLevelMultiColumnComboBox.CueText = Nothing
        Me.SalesPriceLevelMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesPriceLevelMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SalesPriceLevelMultiColumnComboBox.FormattingEnabled = True
        Me.SalesPriceLevelMultiColumnComboBox.IntegralHeight = False
        Me.SalesPriceLevelMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesPriceLevelMultiColumnComboBox.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.SalesPriceLevelMultiColumnComboBox.Location = New System.Drawing.Point(91, 265)
        Me.SalesPriceLevelMultiColumnComboBox.MessageBoxTitle = ""
        Me.SalesPriceLevelMultiColumnComboBox.Name = "SalesPriceLevelMultiColumnComboBox"
        Me.SalesPriceLevelMultiColumnComboBox.ShowErrorProvider = False
        Me.SalesPriceLevelMultiColumnComboBox.ShowVerticalGridline = True
        Me.SalesPriceLevelMultiColumnComboBox.Size = New System.Drawing.Size(184, 22)
        Me.SalesPriceLevelMultiColumnComboBox.TabIndex = 10
        '
        'AddCityButton
        '
        Me.AddCityButton.Location = New System.Drawing.Point(281, 97)
        Me.AddCityButton.Name = "AddCityButton"
        Me.AddCityButton.Size = New System.Drawing.Size(34, 23)
        Me.AddCityButton.TabIndex = 6
        Me.AddCityButton.Text = "+"
        Me.AddCityButton.UseVisualStyleBackColor = True
        '
        'AddProvinceButton
        '
        Me.AddProvinceButton.Location = New System.Drawing.Point(281, 70)
        Me.AddProvinceButton.Name = "AddProvinceButton"
        Me.AddProvinceButton.Size = New System.Drawing.Size(34, 23)
        Me.AddProvinceButton.TabIndex = 4
        Me.AddProvinceButton.Text = "+"
        Me.AddProvinceButton.UseVisualStyleBackColor = True
        '
        'AddCountryButton
        '
        Me.AddCountryButton.Location = New System.Drawing.Point(281, 43)
        Me.AddCountryButton.Name = "AddCountryButton"
        Me.AddCountryButton.Size = New System.Drawing.Size(34, 23)
        Me.AddCountryButton.TabIndex = 2
        Me.AddCountryButton.Text = "+"
        Me.AddCountryButton.UseVisualStyleBackColor = True
        '
        'TelephoneMultiTypeTextBox
        '
        Me.TelephoneMultiTypeTextBox.AcceptButton = Me.SaveButton
        Me.TelephoneMultiTypeTextBox.AllowTextEmpty = False
        Me.TelephoneMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TelephoneMultiTypeTextBox.CancelButton = Nothing
        Me.TelephoneMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TelephoneMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TelephoneMultiTypeTextBox.CueText = ""
        Me.TelephoneMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TelephoneMultiTypeTextBox.DefaultValue = ""
        Me.TelephoneMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TelephoneMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TelephoneMultiTypeTextBox.Location = New System.Drawing.Point(91, 212)
        Me.TelephoneMultiTypeTextBox.MaxLength = 100
        Me.TelephoneMultiTypeTextBox.MessageBoxTitle = ""
        Me.TelephoneMultiTypeTextBox.MustFill = False
        Me.TelephoneMultiTypeTextBox.Name = "TelephoneMultiTypeTextBox"
        Me.TelephoneMultiTypeTextBox.Reformat = True
        Me.TelephoneMultiTypeTextBox.ShowErrorProvider = False
        Me.TelephoneMultiTypeTextBox.Size = New System.Drawing.Size(297, 21)
        Me.TelephoneMultiTypeTextBox.TabIndex = 8
        Me.TelephoneMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.HPNO
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 215)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 13)
        Me.Label5.TabIndex = 101
        Me.Label5.Text = "Telp"
        '
        'PhoneMultiTypeTextBox
        '
        Me.PhoneMultiTypeTextBox.AcceptButton = Me.SaveButton
        Me.PhoneMultiTypeTextBox.AllowTextEmpty = False
        Me.PhoneMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PhoneMultiTypeTextBox.CancelButton = Nothing
        Me.PhoneMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PhoneMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PhoneMultiTypeTextBox.CueText = ""
        Me.PhoneMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PhoneMultiTypeTextBox.DefaultValue = ""
        Me.PhoneMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PhoneMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PhoneMultiTypeTextBox.Location = New System.Drawing.Point(91, 238)
        Me.PhoneMultiTypeTextBox.MaxLength = 100
        Me.PhoneMultiTypeTextBox.MessageBoxTitle = ""
        Me.PhoneMultiTypeTextBox.MustFill = False
        Me.PhoneMultiTypeTextBox.Name = "PhoneMultiTypeTextBox"
        Me.PhoneMultiTypeTextBox.Reformat = True
        Me.PhoneMultiTypeTextBox.ShowErrorProvider = False
        Me.PhoneMultiTypeTextBox.Size = New System.Drawing.Size(297, 21)
        Me.PhoneMultiTypeTextBox.TabIndex = 9
        Me.PhoneMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.HPNO
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 241)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 13)
        Me.Label6.TabIndex = 102
        Me.Label6.Text = "HP"
        '
        'AddressMultiTypeTextBox
        '
        Me.AddressMultiTypeTextBox.AcceptButton = Nothing
        Me.AddressMultiTypeTextBox.AllowTextEmpty = False
        Me.AddressMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.AddressMultiTypeTextBox.CancelButton = Nothing
        Me.AddressMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AddressMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.AddressMultiTypeTextBox.CueText = ""
        Me.AddressMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AddressMultiTypeTextBox.DefaultValue = ""
        Me.AddressMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.AddressMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AddressMultiTypeTextBox.Location = New System.Drawing.Point(91, 124)
        Me.AddressMultiTypeTextBox.MaxLength = 100
        Me.AddressMultiTypeTextBox.MessageBoxTitle = ""
        Me.AddressMultiTypeTextBox.Multiline = True
        Me.AddressMultiTypeTextBox.MustFill = False
        Me.AddressMultiTypeTextBox.Name = "AddressMultiTypeTextBox"
        Me.AddressMultiTypeTextBox.Reformat = True
        Me.AddressMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.AddressMultiTypeTextBox.ShowErrorProvider = False
        Me.AddressMultiTypeTextBox.Size = New System.Drawing.Size(297, 82)
        Me.AddressMultiTypeTextBox.TabIndex = 7
        Me.AddressMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Text
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 127)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 13)
        Me.Label4.TabIndex = 98
        Me.Label4.Text = "Alamat"
        '
        'CityMultiColumnComboBox
        '
        Me.CityMultiColumnComboBox.AcceptButton = Me.SaveButton
        Me.CityMultiColumnComboBox.AllowNotChoose = False
        Me.CityMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.CityMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CityMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CityMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CityMultiColumnComboBox.CancelButton = Nothing
        Me.CityMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CityMultiColumnComboBox.CueText = Nothing
        Me.CityMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CityMultiColumnComboBox.FormattingEnabled = True
        Me.CityMultiColumnComboBox.IntegralHeight = False
        Me.CityMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CityMultiColumnComboBox.Location = New System.Drawing.Point(91, 97)
        Me.CityMultiColumnComboBox.MessageBoxTitle = ""
        Me.CityMultiColumnComboBox.Name = "CityMultiColumnComboBox"
        Me.CityMultiColumnComboBox.ShowVerticalGridline = True
        Me.CityMultiColumnComboBox.Size = New System.Drawing.Size(184, 22)
        Me.CityMultiColumnComboBox.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 96
        Me.Label3.Text = "Kota"
        '
        'ProvinceMultiColumnComboBox
        '
        Me.ProvinceMultiColumnComboBox.AcceptButton = Me.SaveButton
        Me.ProvinceMultiColumnComboBox.AllowNotChoose = False
        Me.ProvinceMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ProvinceMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProvinceMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ProvinceMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProvinceMultiColumnComboBox.CancelButton = Nothing
        Me.ProvinceMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ProvinceMultiColumnComboBox.CueText = Nothing
        Me.ProvinceMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ProvinceMultiColumnComboBox.FormattingEnabled = True
        Me.ProvinceMultiColumnComboBox.IntegralHeight = False
        Me.ProvinceMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ProvinceMultiColumnComboBox.Location = New System.Drawing.Point(91, 70)
        Me.ProvinceMultiColumnComboBox.MessageBoxTitle = ""
        Me.ProvinceMultiColumnComboBox.Name = "ProvinceMultiColumnComboBox"
        Me.ProvinceMultiColumnComboBox.ShowVerticalGridline = True
        Me.ProvinceMultiColumnComboBox.Size = New System.Drawing.Size(184, 22)
        Me.ProvinceMultiColumnComboBox.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 94
        Me.Label1.Text = "Provinsi"
        '
        'CountryNoMultiColumnComboBox
        '
        Me.CountryNoMultiColumnComboBox.AcceptButton = Me.SaveButton
        Me.CountryNoMultiColumnComboBox.AllowNotChoose = False
        Me.CountryNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.CountryNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CountryNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CountryNoMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CountryNoMultiColumnComboBox.CancelButton = Nothing
        Me.CountryNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CountryNoMultiColumnComboBox.CueText = Nothing
        Me.CountryNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CountryNoMultiColumnComboBox.FormattingEnabled = True
        Me.CountryNoMultiColumnComboBox.IntegralHeight = False
        Me.CountryNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CountryNoMultiColumnComboBox.Location = New System.Drawing.Point(91, 43)
        Me.CountryNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.CountryNoMultiColumnComboBox.Name = "CountryNoMultiColumnComboBox"
        Me.CountryNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.CountryNoMultiColumnComboBox.Size = New System.Drawing.Size(184, 22)
        Me.CountryNoMultiColumnComboBox.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(5, 46)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(42, 13)
        Me.Label11.TabIndex = 92
        Me.Label11.Text = "Negara"
        '
        'BranchForm
        '
        Me.AcceptButton = Me.NextButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(430, 406)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BranchForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cabang"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CloseButton As Button
    Friend WithEvents SaveButton As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents BranchNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents NextButton As Button
    Friend WithEvents CountryNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents CityMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ProvinceMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents AddressMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TelephoneMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents PhoneMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents AddCityButton As Button
    Friend WithEvents AddProvinceButton As Button
    Friend WithEvents AddCountryButton As Button
    Friend WithEvents Label17 As Label
    Friend WithEvents SalesPriceLevelMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents AddRegionButton As Button
    Friend WithEvents RegionMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label7 As Label
End Class
