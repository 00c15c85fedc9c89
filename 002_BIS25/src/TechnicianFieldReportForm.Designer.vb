<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TechnicianFieldReportForm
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
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CaptureButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.BrowseImageButton = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ApprovedByMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.DescriptionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.TechnicianFieldReportDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.SplitButton2 = New IxroRel.Control.SplitButton()
        Me.BrowseTicketToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrowseSWOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CancelTicketButton = New System.Windows.Forms.Button()
        Me.QuestionMultiTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BrowseTechnicianButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BrowseCustomerButton = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TechnicianMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.TitleMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.JobTypeMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CustomerMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(628, 382)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 16
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(712, 382)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 17
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CaptureButton)
        Me.Panel1.Controls.Add(Me.DeleteButton)
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.BrowseImageButton)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.Label21)
        Me.Panel1.Controls.Add(Me.ApprovedByMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.DescriptionMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.TechnicianFieldReportDateTimePicker)
        Me.Panel1.Controls.Add(Me.SplitButton2)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.CancelTicketButton)
        Me.Panel1.Controls.Add(Me.QuestionMultiTextBox)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.BrowseTechnicianButton)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.BrowseCustomerButton)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.TechnicianMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.TitleMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.JobTypeMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.CustomerMultiColumnComboBox)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(799, 417)
        Me.Panel1.TabIndex = 26
        '
        'CaptureButton
        '
        Me.CaptureButton.Location = New System.Drawing.Point(650, 210)
        Me.CaptureButton.Name = "CaptureButton"
        Me.CaptureButton.Size = New System.Drawing.Size(58, 23)
        Me.CaptureButton.TabIndex = 12
        Me.CaptureButton.Text = "Capture"
        Me.CaptureButton.UseVisualStyleBackColor = True
        '
        'DeleteButton
        '
        Me.DeleteButton.Location = New System.Drawing.Point(750, 210)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(26, 23)
        Me.DeleteButton.TabIndex = 14
        Me.DeleteButton.Text = "X"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(547, 382)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 15
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'BrowseImageButton
        '
        Me.BrowseImageButton.Location = New System.Drawing.Point(714, 210)
        Me.BrowseImageButton.Name = "BrowseImageButton"
        Me.BrowseImageButton.Size = New System.Drawing.Size(30, 23)
        Me.BrowseImageButton.TabIndex = 13
        Me.BrowseImageButton.Text = "..."
        Me.BrowseImageButton.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(577, 30)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(199, 174)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 123
        Me.PictureBox1.TabStop = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(581, 11)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(35, 13)
        Me.Label21.TabIndex = 127
        Me.Label21.Text = "Photo"
        '
        'ApprovedByMultiTypeTextBox
        '
        Me.ApprovedByMultiTypeTextBox.AcceptButton = Nothing
        Me.ApprovedByMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ApprovedByMultiTypeTextBox.CancelButton = Nothing
        Me.ApprovedByMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ApprovedByMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ApprovedByMultiTypeTextBox.CueText = ""
        Me.ApprovedByMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ApprovedByMultiTypeTextBox.DefaultValue = ""
        Me.ApprovedByMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ApprovedByMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ApprovedByMultiTypeTextBox.Location = New System.Drawing.Point(138, 357)
        Me.ApprovedByMultiTypeTextBox.MaxLength = 100
        Me.ApprovedByMultiTypeTextBox.MessageBoxTitle = ""
        Me.ApprovedByMultiTypeTextBox.MustFill = False
        Me.ApprovedByMultiTypeTextBox.Name = "ApprovedByMultiTypeTextBox"
        Me.ApprovedByMultiTypeTextBox.Reformat = True
        Me.ApprovedByMultiTypeTextBox.Size = New System.Drawing.Size(337, 21)
        Me.ApprovedByMultiTypeTextBox.TabIndex = 11
        Me.ApprovedByMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'DescriptionMultiTypeTextBox
        '
        Me.DescriptionMultiTypeTextBox.AcceptButton = Nothing
        Me.DescriptionMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescriptionMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.DescriptionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DescriptionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DescriptionMultiTypeTextBox.CueText = ""
        Me.DescriptionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DescriptionMultiTypeTextBox.DefaultValue = ""
        Me.DescriptionMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescriptionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DescriptionMultiTypeTextBox.Location = New System.Drawing.Point(136, 153)
        Me.DescriptionMultiTypeTextBox.MessageBoxTitle = ""
        Me.DescriptionMultiTypeTextBox.Multiline = True
        Me.DescriptionMultiTypeTextBox.MustFill = True
        Me.DescriptionMultiTypeTextBox.Name = "DescriptionMultiTypeTextBox"
        Me.DescriptionMultiTypeTextBox.Reformat = True
        Me.DescriptionMultiTypeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionMultiTypeTextBox.Size = New System.Drawing.Size(344, 109)
        Me.DescriptionMultiTypeTextBox.TabIndex = 9
        Me.DescriptionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'TechnicianFieldReportDateTimePicker
        '
        Me.TechnicianFieldReportDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.TechnicianFieldReportDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TechnicianFieldReportDateTimePicker.Location = New System.Drawing.Point(136, 16)
        Me.TechnicianFieldReportDateTimePicker.Name = "TechnicianFieldReportDateTimePicker"
        Me.TechnicianFieldReportDateTimePicker.Size = New System.Drawing.Size(201, 21)
        Me.TechnicianFieldReportDateTimePicker.TabIndex = 0
        '
        'SplitButton2
        '
        Me.SplitButton2.ClickedImage = "Clicked"
        Me.SplitButton2.DisabledImage = "Disabled"
        Me.SplitButton2.FocusedImage = "Focused"
        Me.SplitButton2.HoverImage = "Hover"
        Me.SplitButton2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SplitButton2.ImageKey = "Normal"
        Me.SplitButton2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BrowseTicketToolStripMenuItem, Me.BrowseSWOToolStripMenuItem})
        Me.SplitButton2.Location = New System.Drawing.Point(343, 17)
        Me.SplitButton2.Name = "SplitButton2"
        Me.SplitButton2.NormalImage = "Normal"
        Me.SplitButton2.PerformItemClickWhenButtonClick = True
        Me.SplitButton2.SelectedIndex = 0
        Me.SplitButton2.SelectedItems = Me.BrowseTicketToolStripMenuItem
        Me.SplitButton2.Size = New System.Drawing.Size(132, 23)
        Me.SplitButton2.TabIndex = 1
        Me.SplitButton2.Text = "Browse Ticket"
        Me.SplitButton2.UseVisualStyleBackColor = True
        '
        'BrowseTicketToolStripMenuItem
        '
        Me.BrowseTicketToolStripMenuItem.Name = "BrowseTicketToolStripMenuItem"
        Me.BrowseTicketToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.BrowseTicketToolStripMenuItem.Text = "Browse Ticket"
        '
        'BrowseSWOToolStripMenuItem
        '
        Me.BrowseSWOToolStripMenuItem.Name = "BrowseSWOToolStripMenuItem"
        Me.BrowseSWOToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.BrowseSWOToolStripMenuItem.Text = "Browse SWO"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(8, 285)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 113
        Me.Label6.Text = "Pertanyaan"
        '
        'CancelTicketButton
        '
        Me.CancelTicketButton.Location = New System.Drawing.Point(481, 17)
        Me.CancelTicketButton.Name = "CancelTicketButton"
        Me.CancelTicketButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelTicketButton.TabIndex = 2
        Me.CancelTicketButton.Text = "Batal"
        Me.CancelTicketButton.UseVisualStyleBackColor = True
        '
        'QuestionMultiTextBox
        '
        Me.QuestionMultiTextBox.AcceptButton = Me.NextButton
        Me.QuestionMultiTextBox.AllowTextEmpty = False
        Me.QuestionMultiTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.QuestionMultiTextBox.CancelButton = Me.CloseButton
        Me.QuestionMultiTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.QuestionMultiTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.QuestionMultiTextBox.CueText = ""
        Me.QuestionMultiTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.QuestionMultiTextBox.DefaultValue = ""
        Me.QuestionMultiTextBox.FillBackColor = System.Drawing.Color.White
        Me.QuestionMultiTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.QuestionMultiTextBox.Location = New System.Drawing.Point(136, 268)
        Me.QuestionMultiTextBox.MaxLength = 1000
        Me.QuestionMultiTextBox.MessageBoxTitle = ""
        Me.QuestionMultiTextBox.Multiline = True
        Me.QuestionMultiTextBox.MustFill = False
        Me.QuestionMultiTextBox.Name = "QuestionMultiTextBox"
        Me.QuestionMultiTextBox.Reformat = True
        Me.QuestionMultiTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.QuestionMultiTextBox.ShowErrorProvider = False
        Me.QuestionMultiTextBox.Size = New System.Drawing.Size(344, 83)
        Me.QuestionMultiTextBox.TabIndex = 10
        Me.QuestionMultiTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(8, 156)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(83, 13)
        Me.Label16.TabIndex = 115
        Me.Label16.Text = "Keterangan Job"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(8, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 13)
        Me.Label5.TabIndex = 108
        Me.Label5.Text = "Customer"
        '
        'BrowseTechnicianButton
        '
        Me.BrowseTechnicianButton.Location = New System.Drawing.Point(343, 71)
        Me.BrowseTechnicianButton.Name = "BrowseTechnicianButton"
        Me.BrowseTechnicianButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseTechnicianButton.TabIndex = 6
        Me.BrowseTechnicianButton.Text = "..."
        Me.BrowseTechnicianButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(8, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 108
        Me.Label1.Text = "Job Type"
        '
        'BrowseCustomerButton
        '
        Me.BrowseCustomerButton.Location = New System.Drawing.Point(343, 43)
        Me.BrowseCustomerButton.Name = "BrowseCustomerButton"
        Me.BrowseCustomerButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseCustomerButton.TabIndex = 4
        Me.BrowseCustomerButton.Text = "..."
        Me.BrowseCustomerButton.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(8, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 108
        Me.Label3.Text = "Teknisi"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label2.Location = New System.Drawing.Point(8, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 15)
        Me.Label2.TabIndex = 97
        Me.Label2.Text = "Tanggal"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(8, 129)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(27, 13)
        Me.Label13.TabIndex = 107
        Me.Label13.Text = "Title"
        '
        'TechnicianMultiColumnComboBox
        '
        Me.TechnicianMultiColumnComboBox.AcceptButton = Nothing
        Me.TechnicianMultiColumnComboBox.AllowNotChoose = False
        Me.TechnicianMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.TechnicianMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TechnicianMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TechnicianMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TechnicianMultiColumnComboBox.CancelButton = Nothing
        Me.TechnicianMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TechnicianMultiColumnComboBox.CueText = Nothing
        Me.TechnicianMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.TechnicianMultiColumnComboBox.FormattingEnabled = True
        Me.TechnicianMultiColumnComboBox.IntegralHeight = False
        Me.TechnicianMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.TechnicianMultiColumnComboBox.Location = New System.Drawing.Point(136, 73)
        Me.TechnicianMultiColumnComboBox.MessageBoxTitle = ""
        Me.TechnicianMultiColumnComboBox.Name = "TechnicianMultiColumnComboBox"
        Me.TechnicianMultiColumnComboBox.ShowVerticalGridline = True
        Me.TechnicianMultiColumnComboBox.Size = New System.Drawing.Size(201, 22)
        Me.TechnicianMultiColumnComboBox.TabIndex = 5
        '
        'TitleMultiTypeTextBox
        '
        Me.TitleMultiTypeTextBox.AcceptButton = Nothing
        Me.TitleMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TitleMultiTypeTextBox.CancelButton = Nothing
        Me.TitleMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TitleMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.TitleMultiTypeTextBox.CueText = ""
        Me.TitleMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TitleMultiTypeTextBox.DefaultValue = ""
        Me.TitleMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TitleMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TitleMultiTypeTextBox.Location = New System.Drawing.Point(136, 126)
        Me.TitleMultiTypeTextBox.MaxLength = 100
        Me.TitleMultiTypeTextBox.MessageBoxTitle = ""
        Me.TitleMultiTypeTextBox.MustFill = True
        Me.TitleMultiTypeTextBox.Name = "TitleMultiTypeTextBox"
        Me.TitleMultiTypeTextBox.Reformat = True
        Me.TitleMultiTypeTextBox.Size = New System.Drawing.Size(203, 21)
        Me.TitleMultiTypeTextBox.TabIndex = 8
        Me.TitleMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'JobTypeMultiColumnComboBox
        '
        Me.JobTypeMultiColumnComboBox.AcceptButton = Nothing
        Me.JobTypeMultiColumnComboBox.AllowNotChoose = False
        Me.JobTypeMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.JobTypeMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.JobTypeMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.JobTypeMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.JobTypeMultiColumnComboBox.CancelButton = Nothing
        Me.JobTypeMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.JobTypeMultiColumnComboBox.CueText = Nothing
        Me.JobTypeMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.JobTypeMultiColumnComboBox.FormattingEnabled = True
        Me.JobTypeMultiColumnComboBox.IntegralHeight = False
        Me.JobTypeMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.JobTypeMultiColumnComboBox.Location = New System.Drawing.Point(136, 101)
        Me.JobTypeMultiColumnComboBox.MessageBoxTitle = ""
        Me.JobTypeMultiColumnComboBox.Name = "JobTypeMultiColumnComboBox"
        Me.JobTypeMultiColumnComboBox.ShowVerticalGridline = True
        Me.JobTypeMultiColumnComboBox.Size = New System.Drawing.Size(201, 22)
        Me.JobTypeMultiColumnComboBox.TabIndex = 7
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label12.Location = New System.Drawing.Point(10, 359)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(82, 15)
        Me.Label12.TabIndex = 103
        Me.Label12.Text = "DiSetujui Oleh"
        '
        'CustomerMultiColumnComboBox
        '
        Me.CustomerMultiColumnComboBox.AcceptButton = Nothing
        Me.CustomerMultiColumnComboBox.AllowNotChoose = False
        Me.CustomerMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.CustomerMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CustomerMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CustomerMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomerMultiColumnComboBox.CancelButton = Nothing
        Me.CustomerMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CustomerMultiColumnComboBox.CueText = Nothing
        Me.CustomerMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CustomerMultiColumnComboBox.FormattingEnabled = True
        Me.CustomerMultiColumnComboBox.IntegralHeight = False
        Me.CustomerMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CustomerMultiColumnComboBox.Location = New System.Drawing.Point(136, 45)
        Me.CustomerMultiColumnComboBox.MessageBoxTitle = ""
        Me.CustomerMultiColumnComboBox.Name = "CustomerMultiColumnComboBox"
        Me.CustomerMultiColumnComboBox.ShowVerticalGridline = True
        Me.CustomerMultiColumnComboBox.Size = New System.Drawing.Size(201, 22)
        Me.CustomerMultiColumnComboBox.TabIndex = 3
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(97, 26)
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(96, 22)
        Me.AddToolStripMenuItem.Text = "Add"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(128, 128)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'TechnicianFieldReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(799, 417)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "TechnicianFieldReportForm"
        Me.Text = "TechnicianFieldReportForm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents QuestionMultiTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BrowseCustomerButton As System.Windows.Forms.Button
    Friend WithEvents TechnicianFieldReportDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ApprovedByMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TitleMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents CustomerMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents SplitButton2 As IxroRel.Control.SplitButton
    Friend WithEvents CancelTicketButton As System.Windows.Forms.Button
    Friend WithEvents BrowseTicketToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BrowseSWOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JobTypeMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CaptureButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents BrowseImageButton As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents BrowseTechnicianButton As System.Windows.Forms.Button
    Friend WithEvents TechnicianMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
