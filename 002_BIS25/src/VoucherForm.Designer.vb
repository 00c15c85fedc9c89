<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VoucherForm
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ProductXtraTabControl = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.ProductGridControl = New DevExpress.XtraGrid.GridControl()
        Me.ProductGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.CategoryXtraTabPage = New DevExpress.XtraTab.XtraTabPage()
        Me.CategoryGridControl = New DevExpress.XtraGrid.GridControl()
        Me.CategoryGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.BranchGridControl = New DevExpress.XtraGrid.GridControl()
        Me.BranchGridView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.BranchMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.DiscountMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.MaxUsageMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.BranchBrowseButton = New System.Windows.Forms.Button()
        Me.CategoryBrowseButton = New System.Windows.Forms.Button()
        Me.VoucherTypeBrowseButtonButton = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.VoucherKindMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.VoucherTypeMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CategoryMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ProductMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.IsSuspendCheckBox = New System.Windows.Forms.CheckBox()
        Me.StartDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.ExpiredDateTime = New System.Windows.Forms.DateTimePicker()
        Me.AmountTextBoxt = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.VoucherIdMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ProductXtraTabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ProductXtraTabControl.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        CType(Me.ProductGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProductGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CategoryXtraTabPage.SuspendLayout()
        CType(Me.CategoryGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CategoryGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage2.SuspendLayout()
        CType(Me.BranchGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BranchGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.BranchMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.DiscountMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.MaxUsageMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.BranchBrowseButton)
        Me.Panel1.Controls.Add(Me.CategoryBrowseButton)
        Me.Panel1.Controls.Add(Me.VoucherTypeBrowseButtonButton)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.VoucherKindMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.VoucherTypeMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.BrowseButton)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.CategoryMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.ProductMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.IsSuspendCheckBox)
        Me.Panel1.Controls.Add(Me.StartDateTimePicker)
        Me.Panel1.Controls.Add(Me.ExpiredDateTime)
        Me.Panel1.Controls.Add(Me.AmountTextBoxt)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.VoucherIdMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(711, 449)
        Me.Panel1.TabIndex = 92
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ProductXtraTabControl)
        Me.GroupBox1.Location = New System.Drawing.Point(396, 20)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(272, 277)
        Me.GroupBox1.TabIndex = 128
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Pilih Banyak"
        '
        'ProductXtraTabControl
        '
        Me.ProductXtraTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProductXtraTabControl.Location = New System.Drawing.Point(3, 17)
        Me.ProductXtraTabControl.Name = "ProductXtraTabControl"
        Me.ProductXtraTabControl.SelectedTabPage = Me.XtraTabPage1
        Me.ProductXtraTabControl.Size = New System.Drawing.Size(266, 257)
        Me.ProductXtraTabControl.TabIndex = 130
        Me.ProductXtraTabControl.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.CategoryXtraTabPage, Me.XtraTabPage2})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.ProductGridControl)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(260, 229)
        Me.XtraTabPage1.Text = "Product"
        '
        'ProductGridControl
        '
        Me.ProductGridControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProductGridControl.Location = New System.Drawing.Point(0, 0)
        Me.ProductGridControl.MainView = Me.ProductGridView
        Me.ProductGridControl.Name = "ProductGridControl"
        Me.ProductGridControl.Size = New System.Drawing.Size(260, 229)
        Me.ProductGridControl.TabIndex = 0
        Me.ProductGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.ProductGridView})
        '
        'ProductGridView
        '
        Me.ProductGridView.GridControl = Me.ProductGridControl
        Me.ProductGridView.Name = "ProductGridView"
        Me.ProductGridView.OptionsBehavior.Editable = False
        Me.ProductGridView.OptionsSelection.MultiSelect = True
        Me.ProductGridView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.ProductGridView.OptionsView.ShowGroupPanel = False
        '
        'CategoryXtraTabPage
        '
        Me.CategoryXtraTabPage.Controls.Add(Me.CategoryGridControl)
        Me.CategoryXtraTabPage.Name = "CategoryXtraTabPage"
        Me.CategoryXtraTabPage.Size = New System.Drawing.Size(260, 230)
        Me.CategoryXtraTabPage.Text = "Kategori"
        '
        'CategoryGridControl
        '
        Me.CategoryGridControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CategoryGridControl.Location = New System.Drawing.Point(0, 0)
        Me.CategoryGridControl.MainView = Me.CategoryGridView
        Me.CategoryGridControl.Name = "CategoryGridControl"
        Me.CategoryGridControl.Size = New System.Drawing.Size(260, 230)
        Me.CategoryGridControl.TabIndex = 1
        Me.CategoryGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.CategoryGridView})
        '
        'CategoryGridView
        '
        Me.CategoryGridView.GridControl = Me.CategoryGridControl
        Me.CategoryGridView.Name = "CategoryGridView"
        Me.CategoryGridView.OptionsBehavior.Editable = False
        Me.CategoryGridView.OptionsSelection.MultiSelect = True
        Me.CategoryGridView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.CategoryGridView.OptionsView.ShowGroupPanel = False
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.BranchGridControl)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(260, 230)
        Me.XtraTabPage2.Text = "Cabang"
        '
        'BranchGridControl
        '
        Me.BranchGridControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BranchGridControl.Location = New System.Drawing.Point(0, 0)
        Me.BranchGridControl.MainView = Me.BranchGridView
        Me.BranchGridControl.Name = "BranchGridControl"
        Me.BranchGridControl.Size = New System.Drawing.Size(260, 230)
        Me.BranchGridControl.TabIndex = 2
        Me.BranchGridControl.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.BranchGridView})
        '
        'BranchGridView
        '
        Me.BranchGridView.GridControl = Me.BranchGridControl
        Me.BranchGridView.Name = "BranchGridView"
        Me.BranchGridView.OptionsBehavior.Editable = False
        Me.BranchGridView.OptionsSelection.MultiSelect = True
        Me.BranchGridView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.BranchGridView.OptionsView.ShowGroupPanel = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 286)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(44, 13)
        Me.Label8.TabIndex = 127
        Me.Label8.Text = "Cabang"
        '
        'BranchMultiColumnComboBox
        '
        Me.BranchMultiColumnComboBox.AcceptButton = Nothing
        Me.BranchMultiColumnComboBox.AllowNotChoose = False
        Me.BranchMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.BranchMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.BranchMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.BranchMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.BranchMultiColumnComboBox.CancelButton = Nothing
        Me.BranchMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BranchMultiColumnComboBox.CueText = Nothing
        Me.BranchMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.BranchMultiColumnComboBox.FormattingEnabled = True
        Me.BranchMultiColumnComboBox.IntegralHeight = False
        Me.BranchMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.BranchMultiColumnComboBox.Location = New System.Drawing.Point(91, 283)
        Me.BranchMultiColumnComboBox.MessageBoxTitle = ""
        Me.BranchMultiColumnComboBox.Name = "BranchMultiColumnComboBox"
        Me.BranchMultiColumnComboBox.ShowVerticalGridline = True
        Me.BranchMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.BranchMultiColumnComboBox.TabIndex = 14
        '
        'DiscountMultiTypeTextBox
        '
        Me.DiscountMultiTypeTextBox.AcceptButton = Nothing
        Me.DiscountMultiTypeTextBox.AllowTextEmpty = False
        Me.DiscountMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DiscountMultiTypeTextBox.CancelButton = Nothing
        Me.DiscountMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DiscountMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DiscountMultiTypeTextBox.CueText = ""
        Me.DiscountMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DiscountMultiTypeTextBox.DefaultValue = ""
        Me.DiscountMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DiscountMultiTypeTextBox.FormatOnLostFocus = True
        Me.DiscountMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DiscountMultiTypeTextBox.Location = New System.Drawing.Point(91, 99)
        Me.DiscountMultiTypeTextBox.MaxLength = 100
        Me.DiscountMultiTypeTextBox.MessageBoxTitle = ""
        Me.DiscountMultiTypeTextBox.MustFill = False
        Me.DiscountMultiTypeTextBox.Name = "DiscountMultiTypeTextBox"
        Me.DiscountMultiTypeTextBox.Reformat = True
        Me.DiscountMultiTypeTextBox.ShowErrorProvider = False
        Me.DiscountMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.DiscountMultiTypeTextBox.TabIndex = 4
        Me.DiscountMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Integer
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(7, 102)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 13)
        Me.Label11.TabIndex = 125
        Me.Label11.Text = "Discount"
        '
        'MaxUsageMultiTypeTextBox
        '
        Me.MaxUsageMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.MaxUsageMultiTypeTextBox.AllowTextEmpty = False
        Me.MaxUsageMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.MaxUsageMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.MaxUsageMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.MaxUsageMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.MaxUsageMultiTypeTextBox.CueText = ""
        Me.MaxUsageMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.MaxUsageMultiTypeTextBox.DefaultValue = ""
        Me.MaxUsageMultiTypeTextBox.FillBackColor = System.Drawing.Color.White
        Me.MaxUsageMultiTypeTextBox.FormatOnLostFocus = True
        Me.MaxUsageMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.MaxUsageMultiTypeTextBox.Location = New System.Drawing.Point(91, 257)
        Me.MaxUsageMultiTypeTextBox.MaxLength = 100
        Me.MaxUsageMultiTypeTextBox.MessageBoxTitle = ""
        Me.MaxUsageMultiTypeTextBox.MustFill = False
        Me.MaxUsageMultiTypeTextBox.Name = "MaxUsageMultiTypeTextBox"
        Me.MaxUsageMultiTypeTextBox.Reformat = True
        Me.MaxUsageMultiTypeTextBox.ShowErrorProvider = False
        Me.MaxUsageMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.MaxUsageMultiTypeTextBox.TabIndex = 13
        Me.MaxUsageMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(451, 414)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 7
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(613, 414)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 9
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 260)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 13)
        Me.Label7.TabIndex = 125
        Me.Label7.Text = "Max Pemakaian"
        '
        'BranchBrowseButton
        '
        Me.BranchBrowseButton.Location = New System.Drawing.Point(303, 281)
        Me.BranchBrowseButton.Name = "BranchBrowseButton"
        Me.BranchBrowseButton.Size = New System.Drawing.Size(29, 23)
        Me.BranchBrowseButton.TabIndex = 15
        Me.BranchBrowseButton.Text = "..."
        Me.BranchBrowseButton.UseVisualStyleBackColor = True
        '
        'CategoryBrowseButton
        '
        Me.CategoryBrowseButton.Location = New System.Drawing.Point(304, 202)
        Me.CategoryBrowseButton.Name = "CategoryBrowseButton"
        Me.CategoryBrowseButton.Size = New System.Drawing.Size(29, 23)
        Me.CategoryBrowseButton.TabIndex = 10
        Me.CategoryBrowseButton.Text = "..."
        Me.CategoryBrowseButton.UseVisualStyleBackColor = True
        '
        'VoucherTypeBrowseButtonButton
        '
        Me.VoucherTypeBrowseButtonButton.Location = New System.Drawing.Point(303, 227)
        Me.VoucherTypeBrowseButtonButton.Name = "VoucherTypeBrowseButtonButton"
        Me.VoucherTypeBrowseButtonButton.Size = New System.Drawing.Size(29, 23)
        Me.VoucherTypeBrowseButtonButton.TabIndex = 12
        Me.VoucherTypeBrowseButtonButton.Text = "..."
        Me.VoucherTypeBrowseButtonButton.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(7, 47)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(73, 13)
        Me.Label10.TabIndex = 123
        Me.Label10.Text = "Jenis Voucher"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(7, 232)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(27, 13)
        Me.Label9.TabIndex = 123
        Me.Label9.Text = "Tipe"
        '
        'VoucherKindMultiColumnComboBox
        '
        Me.VoucherKindMultiColumnComboBox.AcceptButton = Nothing
        Me.VoucherKindMultiColumnComboBox.AllowNotChoose = False
        Me.VoucherKindMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.VoucherKindMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.VoucherKindMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.VoucherKindMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.VoucherKindMultiColumnComboBox.CancelButton = Nothing
        Me.VoucherKindMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.VoucherKindMultiColumnComboBox.CueText = Nothing
        Me.VoucherKindMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.VoucherKindMultiColumnComboBox.FormattingEnabled = True
        Me.VoucherKindMultiColumnComboBox.IntegralHeight = False
        Me.VoucherKindMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.VoucherKindMultiColumnComboBox.Location = New System.Drawing.Point(91, 44)
        Me.VoucherKindMultiColumnComboBox.MessageBoxTitle = ""
        Me.VoucherKindMultiColumnComboBox.Name = "VoucherKindMultiColumnComboBox"
        Me.VoucherKindMultiColumnComboBox.ShowVerticalGridline = True
        Me.VoucherKindMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.VoucherKindMultiColumnComboBox.TabIndex = 2
        '
        'VoucherTypeMultiColumnComboBox
        '
        Me.VoucherTypeMultiColumnComboBox.AcceptButton = Nothing
        Me.VoucherTypeMultiColumnComboBox.AllowNotChoose = False
        Me.VoucherTypeMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.VoucherTypeMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.VoucherTypeMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.VoucherTypeMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.VoucherTypeMultiColumnComboBox.CancelButton = Nothing
        Me.VoucherTypeMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.VoucherTypeMultiColumnComboBox.CueText = Nothing
        Me.VoucherTypeMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.VoucherTypeMultiColumnComboBox.FormattingEnabled = True
        Me.VoucherTypeMultiColumnComboBox.IntegralHeight = False
        Me.VoucherTypeMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.VoucherTypeMultiColumnComboBox.Location = New System.Drawing.Point(91, 229)
        Me.VoucherTypeMultiColumnComboBox.MessageBoxTitle = ""
        Me.VoucherTypeMultiColumnComboBox.Name = "VoucherTypeMultiColumnComboBox"
        Me.VoucherTypeMultiColumnComboBox.ShowVerticalGridline = True
        Me.VoucherTypeMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.VoucherTypeMultiColumnComboBox.TabIndex = 11
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(303, 177)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseButton.TabIndex = 8
        Me.BrowseButton.Text = "..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(5, 207)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 114
        Me.Label6.Text = "Kategori"
        '
        'CategoryMultiColumnComboBox
        '
        Me.CategoryMultiColumnComboBox.AcceptButton = Nothing
        Me.CategoryMultiColumnComboBox.AllowNotChoose = False
        Me.CategoryMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.CategoryMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CategoryMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CategoryMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.CategoryMultiColumnComboBox.CancelButton = Nothing
        Me.CategoryMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CategoryMultiColumnComboBox.CueText = Nothing
        Me.CategoryMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CategoryMultiColumnComboBox.FormattingEnabled = True
        Me.CategoryMultiColumnComboBox.IntegralHeight = False
        Me.CategoryMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CategoryMultiColumnComboBox.Location = New System.Drawing.Point(91, 204)
        Me.CategoryMultiColumnComboBox.MessageBoxTitle = ""
        Me.CategoryMultiColumnComboBox.Name = "CategoryMultiColumnComboBox"
        Me.CategoryMultiColumnComboBox.ShowVerticalGridline = True
        Me.CategoryMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.CategoryMultiColumnComboBox.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 182)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 13)
        Me.Label5.TabIndex = 114
        Me.Label5.Text = "Produk"
        '
        'ProductMultiColumnComboBox
        '
        Me.ProductMultiColumnComboBox.AcceptButton = Nothing
        Me.ProductMultiColumnComboBox.AllowNotChoose = False
        Me.ProductMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.ProductMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProductMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ProductMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.ProductMultiColumnComboBox.CancelButton = Nothing
        Me.ProductMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ProductMultiColumnComboBox.CueText = Nothing
        Me.ProductMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.ProductMultiColumnComboBox.FormattingEnabled = True
        Me.ProductMultiColumnComboBox.IntegralHeight = False
        Me.ProductMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.ProductMultiColumnComboBox.Location = New System.Drawing.Point(91, 179)
        Me.ProductMultiColumnComboBox.MessageBoxTitle = ""
        Me.ProductMultiColumnComboBox.Name = "ProductMultiColumnComboBox"
        Me.ProductMultiColumnComboBox.ShowVerticalGridline = True
        Me.ProductMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.ProductMultiColumnComboBox.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 159)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 13)
        Me.Label4.TabIndex = 94
        Me.Label4.Text = "Expired Date"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 133)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 94
        Me.Label3.Text = "Start Date"
        '
        'IsSuspendCheckBox
        '
        Me.IsSuspendCheckBox.AutoSize = True
        Me.IsSuspendCheckBox.Location = New System.Drawing.Point(318, 17)
        Me.IsSuspendCheckBox.Name = "IsSuspendCheckBox"
        Me.IsSuspendCheckBox.Size = New System.Drawing.Size(50, 17)
        Me.IsSuspendCheckBox.TabIndex = 1
        Me.IsSuspendCheckBox.Text = "Used"
        Me.IsSuspendCheckBox.UseVisualStyleBackColor = True
        '
        'StartDateTimePicker
        '
        Me.StartDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.StartDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.StartDateTimePicker.Location = New System.Drawing.Point(91, 126)
        Me.StartDateTimePicker.Name = "StartDateTimePicker"
        Me.StartDateTimePicker.Size = New System.Drawing.Size(206, 21)
        Me.StartDateTimePicker.TabIndex = 5
        '
        'ExpiredDateTime
        '
        Me.ExpiredDateTime.CustomFormat = "dd-MMMM-yyyy"
        Me.ExpiredDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ExpiredDateTime.Location = New System.Drawing.Point(91, 153)
        Me.ExpiredDateTime.Name = "ExpiredDateTime"
        Me.ExpiredDateTime.ShowCheckBox = True
        Me.ExpiredDateTime.Size = New System.Drawing.Size(206, 21)
        Me.ExpiredDateTime.TabIndex = 6
        '
        'AmountTextBoxt
        '
        Me.AmountTextBoxt.AcceptButton = Me.NextButton
        Me.AmountTextBoxt.AllowTextEmpty = False
        Me.AmountTextBoxt.BackColor = System.Drawing.SystemColors.Window
        Me.AmountTextBoxt.CancelButton = Me.CloseButton
        Me.AmountTextBoxt.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AmountTextBoxt.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.AmountTextBoxt.CueText = ""
        Me.AmountTextBoxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AmountTextBoxt.DefaultValue = ""
        Me.AmountTextBoxt.FillBackColor = System.Drawing.Color.Empty
        Me.AmountTextBoxt.FormatOnLostFocus = True
        Me.AmountTextBoxt.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AmountTextBoxt.Location = New System.Drawing.Point(91, 72)
        Me.AmountTextBoxt.MaxLength = 100
        Me.AmountTextBoxt.MessageBoxTitle = ""
        Me.AmountTextBoxt.MustFill = False
        Me.AmountTextBoxt.Name = "AmountTextBoxt"
        Me.AmountTextBoxt.Reformat = True
        Me.AmountTextBoxt.ShowErrorProvider = False
        Me.AmountTextBoxt.Size = New System.Drawing.Size(206, 21)
        Me.AmountTextBoxt.TabIndex = 3
        Me.AmountTextBoxt.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Numeric
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 92
        Me.Label1.Text = "Amount"
        '
        'VoucherIdMultiTypeTextBox
        '
        Me.VoucherIdMultiTypeTextBox.AcceptButton = Me.NextButton
        Me.VoucherIdMultiTypeTextBox.AllowTextEmpty = False
        Me.VoucherIdMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.VoucherIdMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.VoucherIdMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.VoucherIdMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.VoucherIdMultiTypeTextBox.CueText = ""
        Me.VoucherIdMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.VoucherIdMultiTypeTextBox.DefaultValue = ""
        Me.VoucherIdMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.VoucherIdMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.VoucherIdMultiTypeTextBox.Location = New System.Drawing.Point(91, 17)
        Me.VoucherIdMultiTypeTextBox.MaxLength = 100
        Me.VoucherIdMultiTypeTextBox.MessageBoxTitle = ""
        Me.VoucherIdMultiTypeTextBox.MustFill = True
        Me.VoucherIdMultiTypeTextBox.Name = "VoucherIdMultiTypeTextBox"
        Me.VoucherIdMultiTypeTextBox.Reformat = True
        Me.VoucherIdMultiTypeTextBox.ShowErrorProvider = False
        Me.VoucherIdMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.VoucherIdMultiTypeTextBox.TabIndex = 0
        Me.VoucherIdMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Integer
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(532, 414)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 8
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
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "VoucherID"
        '
        'VoucherForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(711, 449)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VoucherForm"
        Me.Text = "VoucherForm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.ProductXtraTabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ProductXtraTabControl.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        CType(Me.ProductGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProductGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CategoryXtraTabPage.ResumeLayout(False)
        CType(Me.CategoryGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CategoryGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage2.ResumeLayout(False)
        CType(Me.BranchGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BranchGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents VoucherIdMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents AmountTextBoxt As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ExpiredDateTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents IsSuspendCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents StartDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ProductMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents VoucherTypeBrowseButtonButton As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents VoucherTypeMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CategoryMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents MaxUsageMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents BranchMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents BranchBrowseButton As System.Windows.Forms.Button
    Friend WithEvents CategoryBrowseButton As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents VoucherKindMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents DiscountMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ProductXtraTabControl As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents CategoryXtraTabPage As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents ProductGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents ProductGridView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents CategoryGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents CategoryGridView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents BranchGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents BranchGridView As DevExpress.XtraGrid.Views.Grid.GridView
End Class
