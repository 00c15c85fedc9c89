<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ServicesForm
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
        Me.SaveButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Button2 = New System.Windows.Forms.Button
        Me.SalesColumnComboBox = New IxroRel.Control.MultiColumnComboBox
        Me.NextButton = New System.Windows.Forms.Button
        Me.ShipToTextBox = New IxroRel.Control.MultiTypeTextBox
        Me.TanggalSelesaiDateTimePicker = New System.Windows.Forms.DateTimePicker
        Me.ServiceDateTimePicker = New System.Windows.Forms.DateTimePicker
        Me.Button1 = New System.Windows.Forms.Button
        Me.BrowseSupplierButton = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.SerialNumberTextBox = New IxroRel.Control.MultiTypeTextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ProductComboBox = New IxroRel.Control.MultiColumnComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ProblemTextBox = New IxroRel.Control.MultiTypeTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.HPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox
        Me.PhoneMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.IdServiceTextBox = New IxroRel.Control.MultiTypeTextBox
        Me.CustomerMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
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
        Me.SaveButton.Location = New System.Drawing.Point(453, 540)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 15
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(534, 540)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 16
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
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
        Me.Panel1.Size = New System.Drawing.Size(613, 578)
        Me.Panel1.TabIndex = 26
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(352, 84)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(29, 23)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'SalesColumnComboBox
        '
        Me.SalesColumnComboBox.AcceptButton = Me.NextButton
        Me.SalesColumnComboBox.AllowNotChoose = False
        Me.SalesColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.SalesColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SalesColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SalesColumnComboBox.BackColor = System.Drawing.Color.White
        Me.SalesColumnComboBox.CancelButton = Me.CloseButton
        Me.SalesColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SalesColumnComboBox.CueText = Nothing
        Me.SalesColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.SalesColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SalesColumnComboBox.FormattingEnabled = True
        Me.SalesColumnComboBox.IntegralHeight = False
        Me.SalesColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.SalesColumnComboBox.Location = New System.Drawing.Point(139, 84)
        Me.SalesColumnComboBox.MessageBoxTitle = ""
        Me.SalesColumnComboBox.Name = "SalesColumnComboBox"
        Me.SalesColumnComboBox.ShowErrorProvider = False
        Me.SalesColumnComboBox.ShowVerticalGridline = True
        Me.SalesColumnComboBox.Size = New System.Drawing.Size(209, 22)
        Me.SalesColumnComboBox.TabIndex = 3
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(372, 540)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 14
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'ShipToTextBox
        '
        Me.ShipToTextBox.AcceptButton = Me.NextButton
        Me.ShipToTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ShipToTextBox.CancelButton = Me.CloseButton
        Me.ShipToTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ShipToTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ShipToTextBox.CueText = ""
        Me.ShipToTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ShipToTextBox.DefaultValue = ""
        Me.ShipToTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ShipToTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ShipToTextBox.Location = New System.Drawing.Point(139, 110)
        Me.ShipToTextBox.MaxLength = 15
        Me.ShipToTextBox.MessageBoxTitle = ""
        Me.ShipToTextBox.MustFill = False
        Me.ShipToTextBox.Name = "ShipToTextBox"
        Me.ShipToTextBox.Reformat = True
        Me.ShipToTextBox.Size = New System.Drawing.Size(209, 21)
        Me.ShipToTextBox.TabIndex = 5
        Me.ShipToTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.ShortText
        '
        'TanggalSelesaiDateTimePicker
        '
        Me.TanggalSelesaiDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.TanggalSelesaiDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TanggalSelesaiDateTimePicker.Location = New System.Drawing.Point(139, 58)
        Me.TanggalSelesaiDateTimePicker.Name = "TanggalSelesaiDateTimePicker"
        Me.TanggalSelesaiDateTimePicker.Size = New System.Drawing.Size(209, 21)
        Me.TanggalSelesaiDateTimePicker.TabIndex = 2
        '
        'ServiceDateTimePicker
        '
        Me.ServiceDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ServiceDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ServiceDateTimePicker.Location = New System.Drawing.Point(139, 32)
        Me.ServiceDateTimePicker.Name = "ServiceDateTimePicker"
        Me.ServiceDateTimePicker.Size = New System.Drawing.Size(209, 21)
        Me.ServiceDateTimePicker.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(352, 320)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(29, 23)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'BrowseSupplierButton
        '
        Me.BrowseSupplierButton.Location = New System.Drawing.Point(352, 189)
        Me.BrowseSupplierButton.Name = "BrowseSupplierButton"
        Me.BrowseSupplierButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseSupplierButton.TabIndex = 9
        Me.BrowseSupplierButton.Text = "..."
        Me.BrowseSupplierButton.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(13, 353)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(73, 13)
        Me.Label11.TabIndex = 117
        Me.Label11.Text = "Serial Number"
        '
        'SerialNumberTextBox
        '
        Me.SerialNumberTextBox.AcceptButton = Me.NextButton
        Me.SerialNumberTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SerialNumberTextBox.CancelButton = Me.CloseButton
        Me.SerialNumberTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SerialNumberTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SerialNumberTextBox.CueText = ""
        Me.SerialNumberTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SerialNumberTextBox.DefaultValue = ""
        Me.SerialNumberTextBox.Enabled = False
        Me.SerialNumberTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SerialNumberTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SerialNumberTextBox.Location = New System.Drawing.Point(142, 350)
        Me.SerialNumberTextBox.MaxLength = 15
        Me.SerialNumberTextBox.MessageBoxTitle = ""
        Me.SerialNumberTextBox.MustFill = False
        Me.SerialNumberTextBox.Name = "SerialNumberTextBox"
        Me.SerialNumberTextBox.Reformat = True
        Me.SerialNumberTextBox.Size = New System.Drawing.Size(206, 21)
        Me.SerialNumberTextBox.TabIndex = 13
        Me.SerialNumberTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.ShortText
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(13, 324)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 13)
        Me.Label8.TabIndex = 115
        Me.Label8.Text = "No Produk"
        '
        'ProductComboBox
        '
        Me.ProductComboBox.AcceptButton = Me.NextButton
        Me.ProductComboBox.AllowNotChoose = False
        Me.ProductComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ProductComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProductComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ProductComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProductComboBox.CancelButton = Me.CloseButton
        Me.ProductComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ProductComboBox.CueText = Nothing
        Me.ProductComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ProductComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ProductComboBox.FormattingEnabled = True
        Me.ProductComboBox.IntegralHeight = False
        Me.ProductComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ProductComboBox.Location = New System.Drawing.Point(141, 321)
        Me.ProductComboBox.MessageBoxTitle = ""
        Me.ProductComboBox.Name = "ProductComboBox"
        Me.ProductComboBox.ShowErrorProvider = False
        Me.ProductComboBox.ShowVerticalGridline = True
        Me.ProductComboBox.Size = New System.Drawing.Size(207, 22)
        Me.ProductComboBox.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(13, 218)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 13)
        Me.Label6.TabIndex = 113
        Me.Label6.Text = "Problem"
        '
        'ProblemTextBox
        '
        Me.ProblemTextBox.AcceptButton = Me.NextButton
        Me.ProblemTextBox.AllowTextEmpty = False
        Me.ProblemTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProblemTextBox.CancelButton = Me.CloseButton
        Me.ProblemTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ProblemTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ProblemTextBox.CueText = ""
        Me.ProblemTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ProblemTextBox.DefaultValue = ""
        Me.ProblemTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProblemTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ProblemTextBox.Location = New System.Drawing.Point(140, 214)
        Me.ProblemTextBox.MaxLength = 100
        Me.ProblemTextBox.MessageBoxTitle = ""
        Me.ProblemTextBox.Multiline = True
        Me.ProblemTextBox.MustFill = True
        Me.ProblemTextBox.Name = "ProblemTextBox"
        Me.ProblemTextBox.Reformat = True
        Me.ProblemTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ProblemTextBox.ShowErrorProvider = False
        Me.ProblemTextBox.Size = New System.Drawing.Size(207, 104)
        Me.ProblemTextBox.TabIndex = 10
        Me.ProblemTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NormalText
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(13, 190)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 13)
        Me.Label5.TabIndex = 108
        Me.Label5.Text = "CustomerNo"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label9.Location = New System.Drawing.Point(13, 138)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 15)
        Me.Label9.TabIndex = 106
        Me.Label9.Text = "Telepon"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(13, 164)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 13)
        Me.Label10.TabIndex = 107
        Me.Label10.Text = "HP"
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
        Me.HPMultiTypeTextBox.Location = New System.Drawing.Point(139, 161)
        Me.HPMultiTypeTextBox.MaxLength = 15
        Me.HPMultiTypeTextBox.MessageBoxTitle = ""
        Me.HPMultiTypeTextBox.MustFill = False
        Me.HPMultiTypeTextBox.Name = "HPMultiTypeTextBox"
        Me.HPMultiTypeTextBox.Reformat = True
        Me.HPMultiTypeTextBox.Size = New System.Drawing.Size(208, 21)
        Me.HPMultiTypeTextBox.TabIndex = 7
        Me.HPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.ShortText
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
        Me.PhoneMultiTypeTextBox.Location = New System.Drawing.Point(139, 135)
        Me.PhoneMultiTypeTextBox.MaxLength = 15
        Me.PhoneMultiTypeTextBox.MessageBoxTitle = ""
        Me.PhoneMultiTypeTextBox.MustFill = False
        Me.PhoneMultiTypeTextBox.Name = "PhoneMultiTypeTextBox"
        Me.PhoneMultiTypeTextBox.Reformat = True
        Me.PhoneMultiTypeTextBox.Size = New System.Drawing.Size(209, 21)
        Me.PhoneMultiTypeTextBox.TabIndex = 6
        Me.PhoneMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.ShortText
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label3.Location = New System.Drawing.Point(13, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 15)
        Me.Label3.TabIndex = 102
        Me.Label3.Text = "Sales No"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label4.Location = New System.Drawing.Point(13, 113)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 15)
        Me.Label4.TabIndex = 103
        Me.Label4.Text = "Ship To"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label1.Location = New System.Drawing.Point(13, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 15)
        Me.Label1.TabIndex = 96
        Me.Label1.Text = "No Servis"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label2.Location = New System.Drawing.Point(13, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 15)
        Me.Label2.TabIndex = 97
        Me.Label2.Text = "Tanggal Servis"
        '
        'IdServiceTextBox
        '
        Me.IdServiceTextBox.AcceptButton = Me.NextButton
        Me.IdServiceTextBox.AllowTextEmpty = False
        Me.IdServiceTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.IdServiceTextBox.CancelButton = Me.CloseButton
        Me.IdServiceTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.IdServiceTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.IdServiceTextBox.CueText = ""
        Me.IdServiceTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.IdServiceTextBox.DefaultValue = ""
        Me.IdServiceTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.IdServiceTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.IdServiceTextBox.Location = New System.Drawing.Point(139, 6)
        Me.IdServiceTextBox.MaxLength = 100
        Me.IdServiceTextBox.MessageBoxTitle = ""
        Me.IdServiceTextBox.MustFill = True
        Me.IdServiceTextBox.Name = "IdServiceTextBox"
        Me.IdServiceTextBox.Reformat = True
        Me.IdServiceTextBox.ShowErrorProvider = False
        Me.IdServiceTextBox.Size = New System.Drawing.Size(209, 21)
        Me.IdServiceTextBox.TabIndex = 0
        Me.IdServiceTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NormalText
        '
        'CustomerMultiColumnComboBox
        '
        Me.CustomerMultiColumnComboBox.AcceptButton = Me.NextButton
        Me.CustomerMultiColumnComboBox.AllowNotChoose = False
        Me.CustomerMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.CustomerMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CustomerMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CustomerMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.CustomerMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CustomerMultiColumnComboBox.CueText = Nothing
        Me.CustomerMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CustomerMultiColumnComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CustomerMultiColumnComboBox.FormattingEnabled = True
        Me.CustomerMultiColumnComboBox.IntegralHeight = False
        Me.CustomerMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CustomerMultiColumnComboBox.Location = New System.Drawing.Point(139, 187)
        Me.CustomerMultiColumnComboBox.MessageBoxTitle = ""
        Me.CustomerMultiColumnComboBox.Name = "CustomerMultiColumnComboBox"
        Me.CustomerMultiColumnComboBox.ShowErrorProvider = False
        Me.CustomerMultiColumnComboBox.ShowVerticalGridline = True
        Me.CustomerMultiColumnComboBox.Size = New System.Drawing.Size(209, 22)
        Me.CustomerMultiColumnComboBox.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label7.Location = New System.Drawing.Point(13, 61)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 15)
        Me.Label7.TabIndex = 98
        Me.Label7.Text = "Tanggal Selesai"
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
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(142, 377)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = False
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(242, 94)
        Me.DescriptionMultiTypeTextBox.TabIndex = 21
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.NormalText
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(3, 12)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(607, 530)
        Me.XtraTabControl1.TabIndex = 2
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.Panel2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(601, 502)
        Me.XtraTabPage1.Text = "Data Servis"
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.SalesColumnComboBox)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.ShipToTextBox)
        Me.Panel2.Controls.Add(Me.CustomerMultiColumnComboBox)
        Me.Panel2.Controls.Add(Me.TanggalSelesaiDateTimePicker)
        Me.Panel2.Controls.Add(Me.IdServiceTextBox)
        Me.Panel2.Controls.Add(Me.ServiceDateTimePicker)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.BrowseSupplierButton)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.PhoneMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.SerialNumberTextBox)
        Me.Panel2.Controls.Add(Me.HPMultiTypeTextBox)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.ProductComboBox)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.ProblemTextBox)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(601, 502)
        Me.Panel2.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(13, 380)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(63, 13)
        Me.Label12.TabIndex = 117
        Me.Label12.Text = "Keterangan"
        '
        'ServicesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(613, 578)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ServicesForm"
        Me.Text = "ServicesForm"
        Me.Panel1.ResumeLayout(False)
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ProblemTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents HPMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents PhoneMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents IdServiceTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents CustomerMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents SerialNumberTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ProductComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents BrowseSupplierButton As System.Windows.Forms.Button
    Friend WithEvents TanggalSelesaiDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ServiceDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents SalesColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents ShipToTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
End Class
