<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomerDetailForm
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
        Me.FirstNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LastNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.EmailMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PositionMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ContactBisinis2MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ContactExt2MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ContactExt1MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ContactBisnis1MultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FaxMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PhoneHomeMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PagerMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.HpMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(457, 240)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 13
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(376, 240)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 12
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "Nama Depan"
        '
        'FirstNameMultiTypeTextBox
        '
        Me.FirstNameMultiTypeTextBox.AcceptButton = Nothing
        Me.FirstNameMultiTypeTextBox.AllowTextEmpty = False
        Me.FirstNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FirstNameMultiTypeTextBox.CancelButton = Me.CloseButton
        Me.FirstNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FirstNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.FirstNameMultiTypeTextBox.CueText = ""
        Me.FirstNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FirstNameMultiTypeTextBox.DefaultValue = ""
        Me.FirstNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FirstNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.FirstNameMultiTypeTextBox.Location = New System.Drawing.Point(99, 20)
        Me.FirstNameMultiTypeTextBox.MaxLength = 100
        Me.FirstNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.FirstNameMultiTypeTextBox.MustFill = True
        Me.FirstNameMultiTypeTextBox.Name = "FirstNameMultiTypeTextBox"
        Me.FirstNameMultiTypeTextBox.Reformat = True
        Me.FirstNameMultiTypeTextBox.ShowErrorProvider = False
        Me.FirstNameMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.FirstNameMultiTypeTextBox.TabIndex = 0
        Me.FirstNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.EmailMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.PositionMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ContactBisinis2MultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.ContactExt2MultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.ContactExt1MultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.ContactBisnis1MultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.FaxMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.PhoneHomeMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.PagerMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.HpMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(550, 275)
        Me.Panel1.TabIndex = 91
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.LastNameMultiTypeTextBox)
        Me.GroupBox1.Controls.Add(Me.FirstNameMultiTypeTextBox)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(536, 55)
        Me.GroupBox1.TabIndex = 103
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Nama"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(278, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 90
        Me.Label7.Text = "Nama Belakang"
        '
        'LastNameMultiTypeTextBox
        '
        Me.LastNameMultiTypeTextBox.AcceptButton = Nothing
        Me.LastNameMultiTypeTextBox.AllowTextEmpty = False
        Me.LastNameMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LastNameMultiTypeTextBox.CancelButton = Nothing
        Me.LastNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.LastNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.LastNameMultiTypeTextBox.CueText = ""
        Me.LastNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.LastNameMultiTypeTextBox.DefaultValue = ""
        Me.LastNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LastNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.LastNameMultiTypeTextBox.Location = New System.Drawing.Point(364, 20)
        Me.LastNameMultiTypeTextBox.MaxLength = 100
        Me.LastNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.LastNameMultiTypeTextBox.MustFill = True
        Me.LastNameMultiTypeTextBox.Name = "LastNameMultiTypeTextBox"
        Me.LastNameMultiTypeTextBox.Reformat = True
        Me.LastNameMultiTypeTextBox.ShowErrorProvider = False
        Me.LastNameMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.LastNameMultiTypeTextBox.TabIndex = 1
        Me.LastNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'EmailMultiTypeTextBox
        '
        Me.EmailMultiTypeTextBox.AcceptButton = Nothing
        Me.EmailMultiTypeTextBox.AllowTextEmpty = False
        Me.EmailMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.EmailMultiTypeTextBox.CancelButton = Nothing
        Me.EmailMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.EmailMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.EmailMultiTypeTextBox.CueText = ""
        Me.EmailMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EmailMultiTypeTextBox.DefaultValue = ""
        Me.EmailMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.EmailMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.EmailMultiTypeTextBox.Location = New System.Drawing.Point(73, 205)
        Me.EmailMultiTypeTextBox.MaxLength = 100
        Me.EmailMultiTypeTextBox.MessageBoxTitle = ""
        Me.EmailMultiTypeTextBox.MustFill = False
        Me.EmailMultiTypeTextBox.Name = "EmailMultiTypeTextBox"
        Me.EmailMultiTypeTextBox.Reformat = True
        Me.EmailMultiTypeTextBox.ShowErrorProvider = False
        Me.EmailMultiTypeTextBox.Size = New System.Drawing.Size(459, 21)
        Me.EmailMultiTypeTextBox.TabIndex = 11
        Me.EmailMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(21, 205)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(31, 13)
        Me.Label12.TabIndex = 102
        Me.Label12.Text = "Email"
        '
        'PositionMultiTypeTextBox
        '
        Me.PositionMultiTypeTextBox.AcceptButton = Nothing
        Me.PositionMultiTypeTextBox.AllowTextEmpty = False
        Me.PositionMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PositionMultiTypeTextBox.CancelButton = Nothing
        Me.PositionMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PositionMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PositionMultiTypeTextBox.CueText = ""
        Me.PositionMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PositionMultiTypeTextBox.DefaultValue = ""
        Me.PositionMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PositionMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PositionMultiTypeTextBox.Location = New System.Drawing.Point(73, 70)
        Me.PositionMultiTypeTextBox.MaxLength = 100
        Me.PositionMultiTypeTextBox.MessageBoxTitle = ""
        Me.PositionMultiTypeTextBox.MustFill = False
        Me.PositionMultiTypeTextBox.Name = "PositionMultiTypeTextBox"
        Me.PositionMultiTypeTextBox.Reformat = True
        Me.PositionMultiTypeTextBox.ShowErrorProvider = False
        Me.PositionMultiTypeTextBox.Size = New System.Drawing.Size(459, 21)
        Me.PositionMultiTypeTextBox.TabIndex = 2
        Me.PositionMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 102
        Me.Label1.Text = "Jabatan"
        '
        'ContactBisinis2MultiTypeTextBox
        '
        Me.ContactBisinis2MultiTypeTextBox.AcceptButton = Nothing
        Me.ContactBisinis2MultiTypeTextBox.AllowTextEmpty = False
        Me.ContactBisinis2MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ContactBisinis2MultiTypeTextBox.CancelButton = Nothing
        Me.ContactBisinis2MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ContactBisinis2MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ContactBisinis2MultiTypeTextBox.CueText = ""
        Me.ContactBisinis2MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ContactBisinis2MultiTypeTextBox.DefaultValue = ""
        Me.ContactBisinis2MultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ContactBisinis2MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ContactBisinis2MultiTypeTextBox.Location = New System.Drawing.Point(73, 124)
        Me.ContactBisinis2MultiTypeTextBox.MaxLength = 100
        Me.ContactBisinis2MultiTypeTextBox.MessageBoxTitle = ""
        Me.ContactBisinis2MultiTypeTextBox.MustFill = False
        Me.ContactBisinis2MultiTypeTextBox.Name = "ContactBisinis2MultiTypeTextBox"
        Me.ContactBisinis2MultiTypeTextBox.Reformat = True
        Me.ContactBisinis2MultiTypeTextBox.ShowErrorProvider = False
        Me.ContactBisinis2MultiTypeTextBox.Size = New System.Drawing.Size(200, 21)
        Me.ContactBisinis2MultiTypeTextBox.TabIndex = 4
        Me.ContactBisinis2MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Phone
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(21, 124)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 13)
        Me.Label4.TabIndex = 102
        Me.Label4.Text = "Bisnis 2"
        '
        'ContactExt2MultiTypeTextBox
        '
        Me.ContactExt2MultiTypeTextBox.AcceptButton = Nothing
        Me.ContactExt2MultiTypeTextBox.AllowTextEmpty = False
        Me.ContactExt2MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ContactExt2MultiTypeTextBox.CancelButton = Nothing
        Me.ContactExt2MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ContactExt2MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ContactExt2MultiTypeTextBox.CueText = ""
        Me.ContactExt2MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ContactExt2MultiTypeTextBox.DefaultValue = ""
        Me.ContactExt2MultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ContactExt2MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ContactExt2MultiTypeTextBox.Location = New System.Drawing.Point(332, 124)
        Me.ContactExt2MultiTypeTextBox.MaxLength = 100
        Me.ContactExt2MultiTypeTextBox.MessageBoxTitle = ""
        Me.ContactExt2MultiTypeTextBox.MustFill = False
        Me.ContactExt2MultiTypeTextBox.Name = "ContactExt2MultiTypeTextBox"
        Me.ContactExt2MultiTypeTextBox.Reformat = True
        Me.ContactExt2MultiTypeTextBox.ShowErrorProvider = False
        Me.ContactExt2MultiTypeTextBox.Size = New System.Drawing.Size(200, 21)
        Me.ContactExt2MultiTypeTextBox.TabIndex = 8
        Me.ContactExt2MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Phone
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(279, 127)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 13)
        Me.Label8.TabIndex = 102
        Me.Label8.Text = "Ext "
        '
        'ContactExt1MultiTypeTextBox
        '
        Me.ContactExt1MultiTypeTextBox.AcceptButton = Nothing
        Me.ContactExt1MultiTypeTextBox.AllowTextEmpty = False
        Me.ContactExt1MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ContactExt1MultiTypeTextBox.CancelButton = Nothing
        Me.ContactExt1MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ContactExt1MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ContactExt1MultiTypeTextBox.CueText = ""
        Me.ContactExt1MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ContactExt1MultiTypeTextBox.DefaultValue = ""
        Me.ContactExt1MultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ContactExt1MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ContactExt1MultiTypeTextBox.Location = New System.Drawing.Point(332, 97)
        Me.ContactExt1MultiTypeTextBox.MaxLength = 100
        Me.ContactExt1MultiTypeTextBox.MessageBoxTitle = ""
        Me.ContactExt1MultiTypeTextBox.MustFill = False
        Me.ContactExt1MultiTypeTextBox.Name = "ContactExt1MultiTypeTextBox"
        Me.ContactExt1MultiTypeTextBox.Reformat = True
        Me.ContactExt1MultiTypeTextBox.ShowErrorProvider = False
        Me.ContactExt1MultiTypeTextBox.Size = New System.Drawing.Size(200, 21)
        Me.ContactExt1MultiTypeTextBox.TabIndex = 7
        Me.ContactExt1MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Phone
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(279, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 13)
        Me.Label5.TabIndex = 102
        Me.Label5.Text = "Ext"
        '
        'ContactBisnis1MultiTypeTextBox
        '
        Me.ContactBisnis1MultiTypeTextBox.AcceptButton = Nothing
        Me.ContactBisnis1MultiTypeTextBox.AllowTextEmpty = False
        Me.ContactBisnis1MultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.ContactBisnis1MultiTypeTextBox.CancelButton = Nothing
        Me.ContactBisnis1MultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ContactBisnis1MultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.ContactBisnis1MultiTypeTextBox.CueText = ""
        Me.ContactBisnis1MultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ContactBisnis1MultiTypeTextBox.DefaultValue = ""
        Me.ContactBisnis1MultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ContactBisnis1MultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.ContactBisnis1MultiTypeTextBox.Location = New System.Drawing.Point(73, 97)
        Me.ContactBisnis1MultiTypeTextBox.MaxLength = 100
        Me.ContactBisnis1MultiTypeTextBox.MessageBoxTitle = ""
        Me.ContactBisnis1MultiTypeTextBox.MustFill = False
        Me.ContactBisnis1MultiTypeTextBox.Name = "ContactBisnis1MultiTypeTextBox"
        Me.ContactBisnis1MultiTypeTextBox.Reformat = True
        Me.ContactBisnis1MultiTypeTextBox.ShowErrorProvider = False
        Me.ContactBisnis1MultiTypeTextBox.Size = New System.Drawing.Size(200, 21)
        Me.ContactBisnis1MultiTypeTextBox.TabIndex = 3
        Me.ContactBisnis1MultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Phone
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 13)
        Me.Label3.TabIndex = 102
        Me.Label3.Text = "Bisnis 1"
        '
        'FaxMultiTypeTextBox
        '
        Me.FaxMultiTypeTextBox.AcceptButton = Nothing
        Me.FaxMultiTypeTextBox.AllowTextEmpty = False
        Me.FaxMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.FaxMultiTypeTextBox.CancelButton = Nothing
        Me.FaxMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FaxMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.FaxMultiTypeTextBox.CueText = ""
        Me.FaxMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FaxMultiTypeTextBox.DefaultValue = ""
        Me.FaxMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FaxMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.FaxMultiTypeTextBox.Location = New System.Drawing.Point(332, 178)
        Me.FaxMultiTypeTextBox.MaxLength = 100
        Me.FaxMultiTypeTextBox.MessageBoxTitle = ""
        Me.FaxMultiTypeTextBox.MustFill = False
        Me.FaxMultiTypeTextBox.Name = "FaxMultiTypeTextBox"
        Me.FaxMultiTypeTextBox.Reformat = True
        Me.FaxMultiTypeTextBox.ShowErrorProvider = False
        Me.FaxMultiTypeTextBox.Size = New System.Drawing.Size(200, 21)
        Me.FaxMultiTypeTextBox.TabIndex = 10
        Me.FaxMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Phone
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(279, 181)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 13)
        Me.Label11.TabIndex = 102
        Me.Label11.Text = "Fax"
        '
        'PhoneHomeMultiTypeTextBox
        '
        Me.PhoneHomeMultiTypeTextBox.AcceptButton = Nothing
        Me.PhoneHomeMultiTypeTextBox.AllowTextEmpty = False
        Me.PhoneHomeMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PhoneHomeMultiTypeTextBox.CancelButton = Nothing
        Me.PhoneHomeMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PhoneHomeMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PhoneHomeMultiTypeTextBox.CueText = ""
        Me.PhoneHomeMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PhoneHomeMultiTypeTextBox.DefaultValue = ""
        Me.PhoneHomeMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PhoneHomeMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PhoneHomeMultiTypeTextBox.Location = New System.Drawing.Point(332, 151)
        Me.PhoneHomeMultiTypeTextBox.MaxLength = 100
        Me.PhoneHomeMultiTypeTextBox.MessageBoxTitle = ""
        Me.PhoneHomeMultiTypeTextBox.MustFill = False
        Me.PhoneHomeMultiTypeTextBox.Name = "PhoneHomeMultiTypeTextBox"
        Me.PhoneHomeMultiTypeTextBox.Reformat = True
        Me.PhoneHomeMultiTypeTextBox.ShowErrorProvider = False
        Me.PhoneHomeMultiTypeTextBox.Size = New System.Drawing.Size(200, 21)
        Me.PhoneHomeMultiTypeTextBox.TabIndex = 9
        Me.PhoneHomeMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Phone
        '
        'PagerMultiTypeTextBox
        '
        Me.PagerMultiTypeTextBox.AcceptButton = Nothing
        Me.PagerMultiTypeTextBox.AllowTextEmpty = False
        Me.PagerMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PagerMultiTypeTextBox.CancelButton = Nothing
        Me.PagerMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PagerMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.PagerMultiTypeTextBox.CueText = ""
        Me.PagerMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PagerMultiTypeTextBox.DefaultValue = ""
        Me.PagerMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PagerMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.PagerMultiTypeTextBox.Location = New System.Drawing.Point(73, 178)
        Me.PagerMultiTypeTextBox.MaxLength = 100
        Me.PagerMultiTypeTextBox.MessageBoxTitle = ""
        Me.PagerMultiTypeTextBox.MustFill = False
        Me.PagerMultiTypeTextBox.Name = "PagerMultiTypeTextBox"
        Me.PagerMultiTypeTextBox.Reformat = True
        Me.PagerMultiTypeTextBox.ShowErrorProvider = False
        Me.PagerMultiTypeTextBox.Size = New System.Drawing.Size(200, 21)
        Me.PagerMultiTypeTextBox.TabIndex = 6
        Me.PagerMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Phone
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(279, 154)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 13)
        Me.Label9.TabIndex = 102
        Me.Label9.Text = "Rumah"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(21, 178)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 13)
        Me.Label10.TabIndex = 102
        Me.Label10.Text = "Pager"
        '
        'HpMultiTypeTextBox
        '
        Me.HpMultiTypeTextBox.AcceptButton = Me.SaveButton
        Me.HpMultiTypeTextBox.AllowTextEmpty = False
        Me.HpMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.HpMultiTypeTextBox.CancelButton = Nothing
        Me.HpMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.HpMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.HpMultiTypeTextBox.CueText = ""
        Me.HpMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.HpMultiTypeTextBox.DefaultValue = ""
        Me.HpMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.HpMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.HpMultiTypeTextBox.Location = New System.Drawing.Point(73, 151)
        Me.HpMultiTypeTextBox.MaxLength = 100
        Me.HpMultiTypeTextBox.MessageBoxTitle = ""
        Me.HpMultiTypeTextBox.MustFill = False
        Me.HpMultiTypeTextBox.Name = "HpMultiTypeTextBox"
        Me.HpMultiTypeTextBox.Reformat = True
        Me.HpMultiTypeTextBox.ShowErrorProvider = False
        Me.HpMultiTypeTextBox.Size = New System.Drawing.Size(200, 21)
        Me.HpMultiTypeTextBox.TabIndex = 5
        Me.HpMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Phone
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(21, 151)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 13)
        Me.Label6.TabIndex = 102
        Me.Label6.Text = "HP"
        '
        'CustomerDetailForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(550, 275)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CustomerDetailForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Kontak"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CloseButton As Button
    Friend WithEvents SaveButton As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents FirstNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents HpMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label7 As Label
    Friend WithEvents LastNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents PositionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ContactBisinis2MultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ContactExt2MultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents ContactExt1MultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents ContactBisnis1MultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents FaxMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents PhoneHomeMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents PagerMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents EmailMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label12 As Label
End Class
