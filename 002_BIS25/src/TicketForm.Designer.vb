<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TicketForm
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
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TicketIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TicketDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CustomerMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.HPMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.HP2MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.EmailMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.AddressMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CategoryMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PriorityComboBox = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ProductMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.SerialNumberMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DaysNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.SubjectMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.IsPrivateCheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.MessageHtmlRichTextbox = New BIS25.HtmlRichTextbox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.UserRadioButton = New System.Windows.Forms.RadioButton()
        Me.DepartmentRadioButton = New System.Windows.Forms.RadioButton()
        Me.BothRadioButton = New System.Windows.Forms.RadioButton()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.PrintButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.InfoLabel = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.DaysNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "No Ticket"
        '
        'TicketIDMultiTypeTextBox
        '
        Me.TicketIDMultiTypeTextBox.Location = New System.Drawing.Point(110, 12)
        Me.TicketIDMultiTypeTextBox.Name = "TicketIDMultiTypeTextBox"
        Me.TicketIDMultiTypeTextBox.Size = New System.Drawing.Size(200, 21)
        Me.TicketIDMultiTypeTextBox.TabIndex = 0
        Me.TicketIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Tanggal"
        '
        'TicketDateTimePicker
        '
        Me.TicketDateTimePicker.Location = New System.Drawing.Point(110, 39)
        Me.TicketDateTimePicker.Name = "TicketDateTimePicker"
        Me.TicketDateTimePicker.Size = New System.Drawing.Size(200, 21)
        Me.TicketDateTimePicker.TabIndex = 1
        Me.TicketDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.TicketDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Pelanggan"
        '
        'CustomerMultiColumnComboBox
        '
        Me.CustomerMultiColumnComboBox.Location = New System.Drawing.Point(110, 66)
        Me.CustomerMultiColumnComboBox.Name = "CustomerMultiColumnComboBox"
        Me.CustomerMultiColumnComboBox.Size = New System.Drawing.Size(300, 21)
        Me.CustomerMultiColumnComboBox.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "HP"
        '
        'HPMultiTypeTextBox
        '
        Me.HPMultiTypeTextBox.Location = New System.Drawing.Point(110, 93)
        Me.HPMultiTypeTextBox.Name = "HPMultiTypeTextBox"
        Me.HPMultiTypeTextBox.Size = New System.Drawing.Size(200, 21)
        Me.HPMultiTypeTextBox.TabIndex = 3
        Me.HPMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "HP 2"
        '
        'HP2MultiTypeTextBox
        '
        Me.HP2MultiTypeTextBox.Location = New System.Drawing.Point(110, 120)
        Me.HP2MultiTypeTextBox.Name = "HP2MultiTypeTextBox"
        Me.HP2MultiTypeTextBox.Size = New System.Drawing.Size(200, 21)
        Me.HP2MultiTypeTextBox.TabIndex = 4
        Me.HP2MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 150)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Email"
        '
        'EmailMultiTypeTextBox
        '
        Me.EmailMultiTypeTextBox.Location = New System.Drawing.Point(110, 147)
        Me.EmailMultiTypeTextBox.Name = "EmailMultiTypeTextBox"
        Me.EmailMultiTypeTextBox.Size = New System.Drawing.Size(300, 21)
        Me.EmailMultiTypeTextBox.TabIndex = 5
        Me.EmailMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 177)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Alamat"
        '
        'AddressMultiTypeTextBox
        '
        Me.AddressMultiTypeTextBox.Location = New System.Drawing.Point(110, 174)
        Me.AddressMultiTypeTextBox.Name = "AddressMultiTypeTextBox"
        Me.AddressMultiTypeTextBox.Size = New System.Drawing.Size(300, 21)
        Me.AddressMultiTypeTextBox.TabIndex = 6
        Me.AddressMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 204)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Kategori"
        '
        'CategoryMultiColumnComboBox
        '
        Me.CategoryMultiColumnComboBox.Location = New System.Drawing.Point(110, 201)
        Me.CategoryMultiColumnComboBox.Name = "CategoryMultiColumnComboBox"
        Me.CategoryMultiColumnComboBox.Size = New System.Drawing.Size(200, 21)
        Me.CategoryMultiColumnComboBox.TabIndex = 7
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 231)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Prioritas"
        '
        'PriorityComboBox
        '
        Me.PriorityComboBox.Location = New System.Drawing.Point(110, 228)
        Me.PriorityComboBox.Name = "PriorityComboBox"
        Me.PriorityComboBox.Size = New System.Drawing.Size(200, 21)
        Me.PriorityComboBox.TabIndex = 8
        Me.PriorityComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 258)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Produk"
        '
        'ProductMultiColumnComboBox
        '
        Me.ProductMultiColumnComboBox.Location = New System.Drawing.Point(110, 255)
        Me.ProductMultiColumnComboBox.Name = "ProductMultiColumnComboBox"
        Me.ProductMultiColumnComboBox.Size = New System.Drawing.Size(300, 21)
        Me.ProductMultiColumnComboBox.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 285)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Serial Number"
        '
        'SerialNumberMultiTypeTextBox
        '
        Me.SerialNumberMultiTypeTextBox.Location = New System.Drawing.Point(110, 282)
        Me.SerialNumberMultiTypeTextBox.Name = "SerialNumberMultiTypeTextBox"
        Me.SerialNumberMultiTypeTextBox.Size = New System.Drawing.Size(200, 21)
        Me.SerialNumberMultiTypeTextBox.TabIndex = 10
        Me.SerialNumberMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 312)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Lama (hari)"
        '
        'DaysNumericUpDown
        '
        Me.DaysNumericUpDown.Location = New System.Drawing.Point(110, 309)
        Me.DaysNumericUpDown.Name = "DaysNumericUpDown"
        Me.DaysNumericUpDown.Size = New System.Drawing.Size(80, 21)
        Me.DaysNumericUpDown.TabIndex = 11
        Me.DaysNumericUpDown.Maximum = New Decimal(New Integer() {3650, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 339)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Judul"
        '
        'SubjectMultiTypeTextBox
        '
        Me.SubjectMultiTypeTextBox.Location = New System.Drawing.Point(110, 336)
        Me.SubjectMultiTypeTextBox.Name = "SubjectMultiTypeTextBox"
        Me.SubjectMultiTypeTextBox.Size = New System.Drawing.Size(300, 21)
        Me.SubjectMultiTypeTextBox.TabIndex = 12
        Me.SubjectMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'IsPrivateCheckBox
        '
        Me.IsPrivateCheckBox.AutoSize = True
        Me.IsPrivateCheckBox.Location = New System.Drawing.Point(210, 311)
        Me.IsPrivateCheckBox.Name = "IsPrivateCheckBox"
        Me.IsPrivateCheckBox.TabIndex = 13
        Me.IsPrivateCheckBox.Text = "Private"
        Me.IsPrivateCheckBox.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.MessageHtmlRichTextbox)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 363)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(400, 260)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Pesan"
        '
        'MessageHtmlRichTextbox
        '
        Me.MessageHtmlRichTextbox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MessageHtmlRichTextbox.Name = "MessageHtmlRichTextbox"
        Me.MessageHtmlRichTextbox.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.UserRadioButton)
        Me.GroupBox3.Controls.Add(Me.DepartmentRadioButton)
        Me.GroupBox3.Controls.Add(Me.BothRadioButton)
        Me.GroupBox3.Location = New System.Drawing.Point(425, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(320, 38)
        Me.GroupBox3.TabIndex = 15
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Kepada"
        '
        'UserRadioButton
        '
        Me.UserRadioButton.AutoSize = True
        Me.UserRadioButton.Checked = True
        Me.UserRadioButton.Location = New System.Drawing.Point(6, 14)
        Me.UserRadioButton.Name = "UserRadioButton"
        Me.UserRadioButton.TabIndex = 0
        Me.UserRadioButton.TabStop = True
        Me.UserRadioButton.Text = "User"
        Me.UserRadioButton.UseVisualStyleBackColor = True
        '
        'DepartmentRadioButton
        '
        Me.DepartmentRadioButton.AutoSize = True
        Me.DepartmentRadioButton.Location = New System.Drawing.Point(80, 14)
        Me.DepartmentRadioButton.Name = "DepartmentRadioButton"
        Me.DepartmentRadioButton.TabIndex = 1
        Me.DepartmentRadioButton.Text = "Department"
        Me.DepartmentRadioButton.UseVisualStyleBackColor = True
        '
        'BothRadioButton
        '
        Me.BothRadioButton.AutoSize = True
        Me.BothRadioButton.Location = New System.Drawing.Point(190, 14)
        Me.BothRadioButton.Name = "BothRadioButton"
        Me.BothRadioButton.TabIndex = 2
        Me.BothRadioButton.Text = "Keduanya"
        Me.BothRadioButton.UseVisualStyleBackColor = True
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XtraTabControl1.Location = New System.Drawing.Point(425, 50)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(320, 573)
        Me.XtraTabControl1.TabIndex = 16
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2, Me.XtraTabPage3})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.GridControl1)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Text = "User"
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.GridControl2)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Text = "Department"
        '
        'XtraTabPage3
        '
        Me.XtraTabPage3.Controls.Add(Me.ListView1)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Text = "File"
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'GridControl2
        '
        Me.GridControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl2.MainView = Me.GridView2
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'GridView2
        '
        Me.GridView2.GridControl = Me.GridControl2
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsBehavior.Editable = False
        Me.GridView2.OptionsSelection.MultiSelect = True
        Me.GridView2.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.GridView2.OptionsView.ShowGroupPanel = False
        '
        'ListView1
        '
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.LargeImageList = Me.ImageList1
        Me.ListView1.Name = "ListView1"
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Text = "&Add"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(128, 128)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'PrintButton
        '
        Me.PrintButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrintButton.Location = New System.Drawing.Point(425, 632)
        Me.PrintButton.Name = "PrintButton"
        Me.PrintButton.Size = New System.Drawing.Size(75, 23)
        Me.PrintButton.TabIndex = 17
        Me.PrintButton.Text = "Print"
        Me.PrintButton.UseVisualStyleBackColor = True
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(508, 632)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 18
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(591, 632)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 19
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.Location = New System.Drawing.Point(674, 632)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 20
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'InfoLabel
        '
        Me.InfoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InfoLabel.Location = New System.Drawing.Point(12, 627)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New System.Drawing.Size(400, 30)
        Me.InfoLabel.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.TicketIDMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.TicketDateTimePicker)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.CustomerMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.HPMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.HP2MultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.EmailMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.AddressMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.CategoryMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.PriorityComboBox)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.ProductMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.SerialNumberMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.DaysNumericUpDown)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.SubjectMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.IsPrivateCheckBox)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.XtraTabControl1)
        Me.Panel1.Controls.Add(Me.PrintButton)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.InfoLabel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Name = "Panel1"
        '
        'TicketForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(757, 667)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "TicketForm"
        Me.Text = "Ticket"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DaysNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TicketIDMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TicketDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CustomerMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents HPMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents HP2MultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents EmailMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents AddressMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CategoryMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PriorityComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ProductMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents SerialNumberMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents DaysNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents SubjectMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents IsPrivateCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents MessageHtmlRichTextbox As BIS25.HtmlRichTextbox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents UserRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents DepartmentRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents BothRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage3 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridControl2 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents PrintButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
End Class
