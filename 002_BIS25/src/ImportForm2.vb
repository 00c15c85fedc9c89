' Lays out the Import Database dialog and holds the connection string templates it works from.
' Three radio buttons offer Default, Non Default and SQL LocalDB. Below them are the server, user
' name and password boxes, then a database combo that shares its spot with a hidden .mdf path box
' and browse button. A checkbox with two date pickers gives a date range, and a combo labelled
' Cabang gives a filter. Import and Close sit at the bottom right, with a hidden wait label at the
' bottom left.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ImportForm2
    Inherits DevExpress.XtraEditors.XtraForm

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when the designer added no components, hence the check.
            If disposing AndAlso components IsNot Nothing Then
                ' This frees only what was placed in the components container; the controls in
                ' Controls are disposed by the base form's Dispose below.
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form is still disposed if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DatabaseComboBox = New System.Windows.Forms.ComboBox()
        Me.ServerNameVTextbox = New IxroRel.Control.VTextbox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ImportButton = New System.Windows.Forms.Button()
        Me.PleaseWaitLabel = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DateCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ToDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.FromDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.FilterMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.UserNameVTextbox = New IxroRel.Control.VTextbox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PasswordMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.DefaultRadioButton = New System.Windows.Forms.RadioButton()
        Me.NonDefaultRadioButton = New System.Windows.Forms.RadioButton()
        Me.LocalDBRadioButton = New System.Windows.Forms.RadioButton()
        Me.MdfFileVTextbox = New IxroRel.Control.VTextbox()
        Me.BrowseMdfButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 126)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Database"
        '
        'DatabaseComboBox
        '
        Me.DatabaseComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DatabaseComboBox.FormattingEnabled = True
        Me.DatabaseComboBox.Location = New System.Drawing.Point(97, 123)
        Me.DatabaseComboBox.Name = "DatabaseComboBox"
        Me.DatabaseComboBox.Size = New System.Drawing.Size(206, 21)
        Me.DatabaseComboBox.TabIndex = 6
        '
        'ServerNameVTextbox
        '
        Me.ServerNameVTextbox.AcceptButton = Nothing
        Me.ServerNameVTextbox.BackColor = System.Drawing.SystemColors.Window
        Me.ServerNameVTextbox.CancelButton = Nothing
        Me.ServerNameVTextbox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ServerNameVTextbox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.ServerNameVTextbox.CueText = "Server Name"
        Me.ServerNameVTextbox.DefaultValue = ""
        Me.ServerNameVTextbox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ServerNameVTextbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ServerNameVTextbox.Location = New System.Drawing.Point(97, 39)
        Me.ServerNameVTextbox.MessageBoxTitle = ""
        Me.ServerNameVTextbox.MustFill = False
        Me.ServerNameVTextbox.Name = "ServerNameVTextbox"
        Me.ServerNameVTextbox.Size = New System.Drawing.Size(206, 22)
        Me.ServerNameVTextbox.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Server / Host"
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.Location = New System.Drawing.Point(356, 216)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 13
        Me.CloseButton.Text = "Tutup"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'ImportButton
        '
        Me.ImportButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ImportButton.Location = New System.Drawing.Point(275, 216)
        Me.ImportButton.Name = "ImportButton"
        Me.ImportButton.Size = New System.Drawing.Size(75, 23)
        Me.ImportButton.TabIndex = 12
        Me.ImportButton.Text = "Import"
        Me.ImportButton.UseVisualStyleBackColor = True
        '
        'PleaseWaitLabel
        '
        Me.PleaseWaitLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PleaseWaitLabel.AutoSize = True
        Me.PleaseWaitLabel.Location = New System.Drawing.Point(8, 226)
        Me.PleaseWaitLabel.Name = "PleaseWaitLabel"
        Me.PleaseWaitLabel.Size = New System.Drawing.Size(75, 13)
        Me.PleaseWaitLabel.TabIndex = 31
        Me.PleaseWaitLabel.Text = "Please Wait..."
        Me.PleaseWaitLabel.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 156)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 13)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "Tanggal"
        '
        'DateCheckBox
        '
        Me.DateCheckBox.AutoSize = True
        Me.DateCheckBox.Checked = True
        Me.DateCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DateCheckBox.Location = New System.Drawing.Point(96, 154)
        Me.DateCheckBox.Name = "DateCheckBox"
        Me.DateCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.DateCheckBox.TabIndex = 8
        Me.DateCheckBox.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(261, 155)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(11, 13)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "-"
        '
        'ToDateTimePicker
        '
        Me.ToDateTimePicker.Checked = False
        Me.ToDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ToDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ToDateTimePicker.Location = New System.Drawing.Point(277, 150)
        Me.ToDateTimePicker.Name = "ToDateTimePicker"
        Me.ToDateTimePicker.Size = New System.Drawing.Size(139, 21)
        Me.ToDateTimePicker.TabIndex = 10
        '
        'FromDateTimePicker
        '
        Me.FromDateTimePicker.Checked = False
        Me.FromDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.FromDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.FromDateTimePicker.Location = New System.Drawing.Point(117, 150)
        Me.FromDateTimePicker.Name = "FromDateTimePicker"
        Me.FromDateTimePicker.Size = New System.Drawing.Size(141, 21)
        Me.FromDateTimePicker.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 179)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 13)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "Cabang"
        '
        'FilterMultiColumnComboBox
        '
        Me.FilterMultiColumnComboBox.AcceptButton = Nothing
        Me.FilterMultiColumnComboBox.AllowNotChoose = False
        Me.FilterMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.FilterMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.FilterMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.FilterMultiColumnComboBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FilterMultiColumnComboBox.CancelButton = Me.CloseButton
        Me.FilterMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FilterMultiColumnComboBox.CueText = Nothing
        Me.FilterMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.FilterMultiColumnComboBox.FormattingEnabled = True
        Me.FilterMultiColumnComboBox.IntegralHeight = False
        Me.FilterMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.FilterMultiColumnComboBox.Location = New System.Drawing.Point(96, 176)
        Me.FilterMultiColumnComboBox.MessageBoxTitle = ""
        Me.FilterMultiColumnComboBox.Name = "FilterMultiColumnComboBox"
        Me.FilterMultiColumnComboBox.ShowVerticalGridline = True
        Me.FilterMultiColumnComboBox.Size = New System.Drawing.Size(207, 22)
        Me.FilterMultiColumnComboBox.TabIndex = 11
        '
        'UserNameVTextbox
        '
        Me.UserNameVTextbox.AcceptButton = Nothing
        Me.UserNameVTextbox.BackColor = System.Drawing.SystemColors.Window
        Me.UserNameVTextbox.CancelButton = Nothing
        Me.UserNameVTextbox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.UserNameVTextbox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.UserNameVTextbox.CueText = "User Name"
        Me.UserNameVTextbox.DefaultValue = ""
        Me.UserNameVTextbox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UserNameVTextbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserNameVTextbox.Location = New System.Drawing.Point(96, 67)
        Me.UserNameVTextbox.MessageBoxTitle = ""
        Me.UserNameVTextbox.MustFill = False
        Me.UserNameVTextbox.Name = "UserNameVTextbox"
        Me.UserNameVTextbox.Size = New System.Drawing.Size(206, 22)
        Me.UserNameVTextbox.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "Nama User"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 98)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "Password"
        '
        'PasswordMultiTypeTextBox
        '
        Me.PasswordMultiTypeTextBox.AcceptButton = Nothing
        Me.PasswordMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.PasswordMultiTypeTextBox.CancelButton = Nothing
        Me.PasswordMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.PasswordMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.PasswordMultiTypeTextBox.CueText = "Password"
        Me.PasswordMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PasswordMultiTypeTextBox.DefaultValue = ""
        Me.PasswordMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PasswordMultiTypeTextBox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasswordMultiTypeTextBox.FormatOnLostFocus = True
        Me.PasswordMultiTypeTextBox.FormatString = "#,###.###"
        Me.PasswordMultiTypeTextBox.Location = New System.Drawing.Point(96, 95)
        Me.PasswordMultiTypeTextBox.MessageBoxTitle = ""
        Me.PasswordMultiTypeTextBox.MustFill = False
        Me.PasswordMultiTypeTextBox.Name = "PasswordMultiTypeTextBox"
        Me.PasswordMultiTypeTextBox.Reformat = True
        Me.PasswordMultiTypeTextBox.Size = New System.Drawing.Size(206, 22)
        Me.PasswordMultiTypeTextBox.TabIndex = 5
        Me.PasswordMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Password
        Me.PasswordMultiTypeTextBox.UseSystemPasswordChar = True
        '
        'DefaultRadioButton
        '
        Me.DefaultRadioButton.AutoSize = True
        Me.DefaultRadioButton.Checked = True
        Me.DefaultRadioButton.Location = New System.Drawing.Point(66, 12)
        Me.DefaultRadioButton.Name = "DefaultRadioButton"
        Me.DefaultRadioButton.Size = New System.Drawing.Size(60, 17)
        Me.DefaultRadioButton.TabIndex = 0
        Me.DefaultRadioButton.TabStop = True
        Me.DefaultRadioButton.Text = "Default"
        Me.DefaultRadioButton.UseVisualStyleBackColor = True
        '
        'NonDefaultRadioButton
        '
        Me.NonDefaultRadioButton.AutoSize = True
        Me.NonDefaultRadioButton.Location = New System.Drawing.Point(189, 12)
        Me.NonDefaultRadioButton.Name = "NonDefaultRadioButton"
        Me.NonDefaultRadioButton.Size = New System.Drawing.Size(82, 17)
        Me.NonDefaultRadioButton.TabIndex = 1
        Me.NonDefaultRadioButton.Text = "Non Default"
        Me.NonDefaultRadioButton.UseVisualStyleBackColor = True
        '
        'LocalDBRadioButton
        '
        Me.LocalDBRadioButton.AutoSize = True
        Me.LocalDBRadioButton.Location = New System.Drawing.Point(321, 12)
        Me.LocalDBRadioButton.Name = "LocalDBRadioButton"
        Me.LocalDBRadioButton.Size = New System.Drawing.Size(84, 17)
        Me.LocalDBRadioButton.TabIndex = 2
        Me.LocalDBRadioButton.Text = "SQL LocalDB"
        Me.LocalDBRadioButton.UseVisualStyleBackColor = True
        '
        'MdfFileVTextbox
        '
        Me.MdfFileVTextbox.AcceptButton = Nothing
        Me.MdfFileVTextbox.BackColor = System.Drawing.SystemColors.Window
        Me.MdfFileVTextbox.CancelButton = Nothing
        Me.MdfFileVTextbox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.MdfFileVTextbox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.MdfFileVTextbox.CueText = ""
        Me.MdfFileVTextbox.DefaultValue = ""
        Me.MdfFileVTextbox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MdfFileVTextbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MdfFileVTextbox.Location = New System.Drawing.Point(97, 123)
        Me.MdfFileVTextbox.MessageBoxTitle = ""
        Me.MdfFileVTextbox.MustFill = False
        Me.MdfFileVTextbox.Name = "MdfFileVTextbox"
        Me.MdfFileVTextbox.Size = New System.Drawing.Size(206, 22)
        Me.MdfFileVTextbox.TabIndex = 1
        Me.MdfFileVTextbox.Visible = False
        '
        'BrowseMdfButton
        '
        Me.BrowseMdfButton.Location = New System.Drawing.Point(309, 123)
        Me.BrowseMdfButton.Name = "BrowseMdfButton"
        Me.BrowseMdfButton.Size = New System.Drawing.Size(41, 23)
        Me.BrowseMdfButton.TabIndex = 7
        Me.BrowseMdfButton.Text = "..."
        Me.BrowseMdfButton.UseVisualStyleBackColor = True
        Me.BrowseMdfButton.Visible = False
        '
        'ImportForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(443, 251)
        Me.Controls.Add(Me.BrowseMdfButton)
        Me.Controls.Add(Me.LocalDBRadioButton)
        Me.Controls.Add(Me.NonDefaultRadioButton)
        Me.Controls.Add(Me.DefaultRadioButton)
        Me.Controls.Add(Me.UserNameVTextbox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PasswordMultiTypeTextBox)
        Me.Controls.Add(Me.FilterMultiColumnComboBox)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.DateCheckBox)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ToDateTimePicker)
        Me.Controls.Add(Me.FromDateTimePicker)
        Me.Controls.Add(Me.PleaseWaitLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ImportButton)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.DatabaseComboBox)
        Me.Controls.Add(Me.MdfFileVTextbox)
        Me.Controls.Add(Me.ServerNameVTextbox)
        Me.Controls.Add(Me.Label3)
        Me.Name = "ImportForm2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import Database"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' These stay Nothing until the constructor has run InitializeComponent.
    ''' </summary>
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one moves any Handles-clause
    ''' handlers from the old control to the new one.
    ''' </summary>
    Friend WithEvents DatabaseComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ServerNameVTextbox As IxroRel.Control.VTextbox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ImportButton As System.Windows.Forms.Button
    Friend WithEvents PleaseWaitLabel As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DateCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ToDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents FromDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' Its CancelButton points at CloseButton, while every other custom box on the form sets none.
    ''' </summary>
    Friend WithEvents FilterMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents UserNameVTextbox As IxroRel.Control.VTextbox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' UseSystemPasswordChar masks the typed characters with the system password glyph.
    ''' </summary>
    Friend WithEvents PasswordMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents DefaultRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents NonDefaultRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents LocalDBRadioButton As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' It sits at the same point, 97,123, as DatabaseComboBox and starts hidden, as does
    ''' BrowseMdfButton, so showing it without hiding the combo would overlap the two.
    ''' </summary>
    Friend WithEvents MdfFileVTextbox As IxroRel.Control.VTextbox
    Friend WithEvents BrowseMdfButton As System.Windows.Forms.Button

    Dim LocalDBTargetName As String = "BISTarget"

    ''' <summary>
    ''' The @ tokens are literal text, not SqlParameter names, so each must be replaced before the
    ''' string can be opened as a connection.
    ''' </summary>
    Dim ConsStr As String = "Data Source=@datasource; Initial Catalog=@dbname ;uid=@username;pwd=@password"
    ''' <summary>
    ''' The {0} and {1} slots take the .mdf file path and the catalog name. Integrated Security
    ''' means the Windows account is used, so the user name and password do not enter this string.
    ''' </summary>
    Dim LocalDBConStr As String = "Server=(localdb)\MSSQLLocalDB;Integrated Security=true;AttachDbFileName={0};;Initial Catalog={1}"
    Dim CS As String
    Dim Sql2 As Query = New Query

    ''' <summary>
    ''' The field initializer creates this before the constructor body runs InitializeComponent.
    ''' </summary>
    Friend WithEvents ChkCombo As CheckedListBoxUserControl = New CheckedListBoxUserControl

End Class
