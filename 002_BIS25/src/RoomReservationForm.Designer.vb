<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RoomReservationForm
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
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.BrowseCustomerDetailButton = New System.Windows.Forms.Button()
        Me.BrowseCustomerButton = New System.Windows.Forms.Button()
        Me.CustomerMemberMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.AliasMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DescriptionTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.FinishedDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.StartDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TableNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.KontakMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ClearButton)
        Me.Panel1.Controls.Add(Me.BrowseCustomerDetailButton)
        Me.Panel1.Controls.Add(Me.BrowseCustomerButton)
        Me.Panel1.Controls.Add(Me.CustomerMemberMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.AliasMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.DescriptionTextBox)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.FinishedDateTimePicker)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.StartDateTimePicker)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.TableNoMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.KontakMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(468, 327)
        Me.Panel1.TabIndex = 95
        '
        'ClearButton
        '
        Me.ClearButton.Location = New System.Drawing.Point(376, 12)
        Me.ClearButton.Name = "ClearButton"
        Me.ClearButton.Size = New System.Drawing.Size(40, 23)
        Me.ClearButton.TabIndex = 2
        Me.ClearButton.Text = "Clear"
        Me.ClearButton.UseVisualStyleBackColor = True
        '
        'BrowseCustomerDetailButton
        '
        Me.BrowseCustomerDetailButton.Location = New System.Drawing.Point(364, 39)
        Me.BrowseCustomerDetailButton.Name = "BrowseCustomerDetailButton"
        Me.BrowseCustomerDetailButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseCustomerDetailButton.TabIndex = 4
        Me.BrowseCustomerDetailButton.Text = "..."
        Me.BrowseCustomerDetailButton.UseVisualStyleBackColor = True
        '
        'BrowseCustomerButton
        '
        Me.BrowseCustomerButton.Location = New System.Drawing.Point(341, 12)
        Me.BrowseCustomerButton.Name = "BrowseCustomerButton"
        Me.BrowseCustomerButton.Size = New System.Drawing.Size(29, 23)
        Me.BrowseCustomerButton.TabIndex = 1
        Me.BrowseCustomerButton.Text = "..."
        Me.BrowseCustomerButton.UseVisualStyleBackColor = True
        '
        'CustomerMemberMultiColumnComboBox
        '
        Me.CustomerMemberMultiColumnComboBox.AcceptButton = Nothing
        Me.CustomerMemberMultiColumnComboBox.AllowNotChoose = False
        Me.CustomerMemberMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.CustomerMemberMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CustomerMemberMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CustomerMemberMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.CustomerMemberMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.CustomerMemberMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CustomerMemberMultiColumnComboBox.CueText = Nothing
        Me.CustomerMemberMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.CustomerMemberMultiColumnComboBox.FormattingEnabled = True
        Me.CustomerMemberMultiColumnComboBox.IntegralHeight = False
        Me.CustomerMemberMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.CustomerMemberMultiColumnComboBox.Location = New System.Drawing.Point(150, 14)
        Me.CustomerMemberMultiColumnComboBox.MessageBoxTitle = ""
        Me.CustomerMemberMultiColumnComboBox.Name = "CustomerMemberMultiColumnComboBox"
        Me.CustomerMemberMultiColumnComboBox.ShowVerticalGridline = True
        Me.CustomerMemberMultiColumnComboBox.Size = New System.Drawing.Size(185, 22)
        Me.CustomerMemberMultiColumnComboBox.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(364, 292)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 11
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'AliasMultiTypeTextBox
        '
        Me.AliasMultiTypeTextBox.AcceptButton = Nothing
        Me.AliasMultiTypeTextBox.AllowTextEmpty = False
        Me.AliasMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AliasMultiTypeTextBox.CancelButton = Nothing
        Me.AliasMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.AliasMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.AliasMultiTypeTextBox.CueText = ""
        Me.AliasMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AliasMultiTypeTextBox.DefaultValue = ""
        Me.AliasMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AliasMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.AliasMultiTypeTextBox.Location = New System.Drawing.Point(150, 41)
        Me.AliasMultiTypeTextBox.MaxLength = 100
        Me.AliasMultiTypeTextBox.MessageBoxTitle = ""
        Me.AliasMultiTypeTextBox.MustFill = True
        Me.AliasMultiTypeTextBox.Name = "AliasMultiTypeTextBox"
        Me.AliasMultiTypeTextBox.Reformat = True
        Me.AliasMultiTypeTextBox.ShowErrorProvider = False
        Me.AliasMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.AliasMultiTypeTextBox.TabIndex = 3
        Me.AliasMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 13)
        Me.Label5.TabIndex = 153
        Me.Label5.Text = "Nama Alias"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 13)
        Me.Label2.TabIndex = 152
        Me.Label2.Text = "Nama Pelanggan"
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.AcceptButton = Nothing
        Me.DescriptionTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DescriptionTextBox.CancelButton = Me.CloseButton
        Me.DescriptionTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DescriptionTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DescriptionTextBox.CueText = ""
        Me.DescriptionTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DescriptionTextBox.DefaultValue = ""
        Me.DescriptionTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescriptionTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DescriptionTextBox.Location = New System.Drawing.Point(150, 172)
        Me.DescriptionTextBox.MessageBoxTitle = ""
        Me.DescriptionTextBox.Multiline = True
        Me.DescriptionTextBox.MustFill = False
        Me.DescriptionTextBox.Name = "DescriptionTextBox"
        Me.DescriptionTextBox.Reformat = True
        Me.DescriptionTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionTextBox.Size = New System.Drawing.Size(302, 58)
        Me.DescriptionTextBox.TabIndex = 9
        Me.DescriptionTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(12, 175)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(63, 13)
        Me.Label28.TabIndex = 149
        Me.Label28.Text = "Keterangan"
        '
        'FinishedDateTimePicker
        '
        Me.FinishedDateTimePicker.CustomFormat = "dd-MMMM-yyyy / HH:mm:ss"
        Me.FinishedDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.FinishedDateTimePicker.Location = New System.Drawing.Point(150, 146)
        Me.FinishedDateTimePicker.Name = "FinishedDateTimePicker"
        Me.FinishedDateTimePicker.ShowCheckBox = True
        Me.FinishedDateTimePicker.Size = New System.Drawing.Size(206, 21)
        Me.FinishedDateTimePicker.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 94
        Me.Label4.Text = "Waktu Berakhir"
        '
        'StartDateTimePicker
        '
        Me.StartDateTimePicker.CustomFormat = "dd-MMMM-yyyy / HH:mm:ss"
        Me.StartDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.StartDateTimePicker.Location = New System.Drawing.Point(150, 120)
        Me.StartDateTimePicker.Name = "StartDateTimePicker"
        Me.StartDateTimePicker.Size = New System.Drawing.Size(206, 21)
        Me.StartDateTimePicker.TabIndex = 7
        Me.StartDateTimePicker.Value = New Date(2015, 7, 22, 9, 44, 26, 0)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 126)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.TabIndex = 94
        Me.Label6.Text = "Waktu Mulai"
        '
        'TableNoMultiColumnComboBox
        '
        Me.TableNoMultiColumnComboBox.AcceptButton = Nothing
        Me.TableNoMultiColumnComboBox.AllowNotChoose = False
        Me.TableNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.TableNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TableNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.TableNoMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TableNoMultiColumnComboBox.CancelButton = Nothing
        Me.TableNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TableNoMultiColumnComboBox.CueText = Nothing
        Me.TableNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.TableNoMultiColumnComboBox.FormattingEnabled = True
        Me.TableNoMultiColumnComboBox.IntegralHeight = False
        Me.TableNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.TableNoMultiColumnComboBox.Location = New System.Drawing.Point(150, 93)
        Me.TableNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.TableNoMultiColumnComboBox.Name = "TableNoMultiColumnComboBox"
        Me.TableNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.TableNoMultiColumnComboBox.Size = New System.Drawing.Size(206, 22)
        Me.TableNoMultiColumnComboBox.TabIndex = 6
        '
        'KontakMultiTypeTextBox
        '
        Me.KontakMultiTypeTextBox.AcceptButton = Nothing
        Me.KontakMultiTypeTextBox.AllowTextEmpty = False
        Me.KontakMultiTypeTextBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.KontakMultiTypeTextBox.CancelButton = Nothing
        Me.KontakMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.KontakMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.KontakMultiTypeTextBox.CueText = ""
        Me.KontakMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.KontakMultiTypeTextBox.DefaultValue = ""
        Me.KontakMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.KontakMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.KontakMultiTypeTextBox.Location = New System.Drawing.Point(150, 67)
        Me.KontakMultiTypeTextBox.MaxLength = 100
        Me.KontakMultiTypeTextBox.MessageBoxTitle = ""
        Me.KontakMultiTypeTextBox.MustFill = True
        Me.KontakMultiTypeTextBox.Name = "KontakMultiTypeTextBox"
        Me.KontakMultiTypeTextBox.Reformat = True
        Me.KontakMultiTypeTextBox.ShowErrorProvider = False
        Me.KontakMultiTypeTextBox.Size = New System.Drawing.Size(206, 21)
        Me.KontakMultiTypeTextBox.TabIndex = 5
        Me.KontakMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 13)
        Me.Label1.TabIndex = 90
        Me.Label1.Text = "Kontak Pelanggan"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 13)
        Me.Label3.TabIndex = 90
        Me.Label3.Text = "No Ruangan"
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(283, 292)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 10
        Me.SaveButton.Text = "Simpan"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'RoomReservationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(468, 327)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RoomReservationForm"
        Me.Text = "Reservasi Ruangan"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents CloseButton As Button
    Friend WithEvents SaveButton As Button
    Friend WithEvents KontakMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TableNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents FinishedDateTimePicker As DateTimePicker
    Friend WithEvents Label4 As Label
    Friend WithEvents StartDateTimePicker As DateTimePicker
    Friend WithEvents Label6 As Label
    Friend WithEvents DescriptionTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents BrowseCustomerButton As Button
    Friend WithEvents CustomerMemberMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents AliasMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents ClearButton As Button
    Friend WithEvents BrowseCustomerDetailButton As Button
End Class
