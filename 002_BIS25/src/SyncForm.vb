' Holds the state and layout of a sync dialog: connection-string templates, mode and selection
' flags, and a designer-built form. InitializeComponent lays out a grid of checkable tables,
' Local, Online and SQL LocalDB radio buttons, server and credential boxes, a database picker, a
' progress bar, a background worker that reports progress, and OK and Close buttons. Local starts
' checked, the user name and password boxes start disabled, and the .mdf path box and its browse
' button start hidden.
Imports DevExpress.XtraEditors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SyncForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' The @ tokens are plain text placeholders, not SQL parameters. All four must be replaced
    ''' before this is used as a connection string.
    ''' </summary>
    Dim ConsStr As String = "Data Source=@datasource; Initial Catalog=@dbname ;uid=@username;pwd=@password"
    ''' <summary>
    ''' String.Format takes these in the order file path, catalog, server, so the server is the
    ''' third argument even though it comes first in the text. Integrated Security signs in with the
    ''' Windows account and sends no user name or password.
    ''' </summary>
    Dim LocalDBConStr As String = "Server={2};Integrated Security=true;AttachDbFileName={0};Initial Catalog={1}"
    Dim LocalDBTargetName As String = "BISTarget"
    ''' <summary>
    ''' Default automatic instance name of SQL Server Express LocalDB.
    ''' </summary>
    Dim DefaultLocalDBServer As String = "(localdb)\MSSQLLocalDB"
    Dim CS As String
    Dim SQL2 As New DesktopQuery
    Dim LastServer As String = ""
    Dim CheckedString As New List(Of String)
    ''' <summary>
    ''' Created with the form, but InitializeComponent never adds it to Controls, so it stays
    ''' off-screen until something adds it.
    ''' </summary>
    Private WithEvents ChkCombo As New CheckedListBox
    Dim _SelectedDatabase As String
    ''' <summary>
    ''' Starts False, which matches FullSyncCheckBox, since InitializeComponent leaves that box
    ''' unchecked.
    ''' </summary>
    Dim IsFullSync As Boolean = False
    Dim ListDatabaseName As New List(Of String)
    Dim SameFile As Boolean = False
    Dim UserState As String = "set"
    Dim HasFailed As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field is Nothing until
    ''' it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' InitializeComponent never assigns components, so this branch is skipped and the base
            ' form disposes the child controls through its Controls collection.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so base disposal still happens if disposing the components throws.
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
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.checkColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TableNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableAliasColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.PleaseWaitLabel = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ServerNameVTextbox = New IxroRel.Control.VTextbox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.FullSyncCheckBox = New System.Windows.Forms.CheckBox()
        Me.SelectDatabaseButton = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UserNameVTextbox = New IxroRel.Control.VTextbox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LocalRadioButton = New System.Windows.Forms.RadioButton()
        Me.PasswordMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.OnlineRadioButton = New System.Windows.Forms.RadioButton()
        Me.LocalDBRadioButton = New System.Windows.Forms.RadioButton()
        Me.BrowseMdfButton = New System.Windows.Forms.Button()
        Me.MdfFileVTextbox = New IxroRel.Control.VTextbox()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.checkColumn, Me.TableNameColumn, Me.TableAliasColumn, Me.NoColumn})
        Me.DataGridView1.Location = New System.Drawing.Point(0, 147)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Size = New System.Drawing.Size(600, 331)
        Me.DataGridView1.TabIndex = 4
        '
        'checkColumn
        '
        Me.checkColumn.HeaderText = ""
        Me.checkColumn.Name = "checkColumn"
        Me.checkColumn.Width = 30
        '
        'TableNameColumn
        '
        Me.TableNameColumn.HeaderText = "Nama Table"
        Me.TableNameColumn.Name = "TableNameColumn"
        Me.TableNameColumn.ReadOnly = True
        Me.TableNameColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TableNameColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TableNameColumn.Visible = False
        '
        'TableAliasColumn
        '
        Me.TableAliasColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.TableAliasColumn.HeaderText = "Nama Master"
        Me.TableAliasColumn.Name = "TableAliasColumn"
        Me.TableAliasColumn.ReadOnly = True
        Me.TableAliasColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TableAliasColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'NoColumn
        '
        Me.NoColumn.HeaderText = "No"
        Me.NoColumn.Name = "NoColumn"
        Me.NoColumn.Visible = False
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(513, 527)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 6
        Me.CloseButton.Text = "&Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(432, 527)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 5
        Me.OKButton.Text = "&OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'PleaseWaitLabel
        '
        Me.PleaseWaitLabel.AutoSize = True
        Me.PleaseWaitLabel.Location = New System.Drawing.Point(12, 540)
        Me.PleaseWaitLabel.Name = "PleaseWaitLabel"
        Me.PleaseWaitLabel.Size = New System.Drawing.Size(75, 13)
        Me.PleaseWaitLabel.TabIndex = 14
        Me.PleaseWaitLabel.Text = "Please Wait..."
        Me.PleaseWaitLabel.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 123)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 49
        Me.Label4.Text = "Database"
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
        Me.ServerNameVTextbox.Location = New System.Drawing.Point(93, 34)
        Me.ServerNameVTextbox.MessageBoxTitle = ""
        Me.ServerNameVTextbox.MustFill = False
        Me.ServerNameVTextbox.Name = "ServerNameVTextbox"
        Me.ServerNameVTextbox.Size = New System.Drawing.Size(299, 22)
        Me.ServerNameVTextbox.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "Server / Host"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 493)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(600, 15)
        Me.ProgressBar1.TabIndex = 54
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        '
        'FullSyncCheckBox
        '
        Me.FullSyncCheckBox.AutoSize = True
        Me.FullSyncCheckBox.Location = New System.Drawing.Point(4, 514)
        Me.FullSyncCheckBox.Name = "FullSyncCheckBox"
        Me.FullSyncCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.FullSyncCheckBox.TabIndex = 55
        Me.FullSyncCheckBox.Text = "Full Sync"
        Me.FullSyncCheckBox.UseVisualStyleBackColor = True
        '
        'SelectDatabaseButton
        '
        Me.SelectDatabaseButton.Location = New System.Drawing.Point(93, 118)
        Me.SelectDatabaseButton.Name = "SelectDatabaseButton"
        Me.SelectDatabaseButton.Size = New System.Drawing.Size(299, 23)
        Me.SelectDatabaseButton.TabIndex = 57
        Me.SelectDatabaseButton.Text = "Select Database"
        Me.SelectDatabaseButton.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(10, 151)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 58
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Enabled = False
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "Username"
        '
        'UserNameVTextbox
        '
        Me.UserNameVTextbox.AcceptButton = Nothing
        Me.UserNameVTextbox.BackColor = System.Drawing.SystemColors.Window
        Me.UserNameVTextbox.CancelButton = Nothing
        Me.UserNameVTextbox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.UserNameVTextbox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.UserNameVTextbox.CueText = "UserName"
        Me.UserNameVTextbox.DefaultValue = ""
        Me.UserNameVTextbox.Enabled = False
        Me.UserNameVTextbox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UserNameVTextbox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserNameVTextbox.Location = New System.Drawing.Point(93, 62)
        Me.UserNameVTextbox.MessageBoxTitle = ""
        Me.UserNameVTextbox.MustFill = False
        Me.UserNameVTextbox.Name = "UserNameVTextbox"
        Me.UserNameVTextbox.Size = New System.Drawing.Size(299, 22)
        Me.UserNameVTextbox.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 93)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "Password"
        '
        'LocalRadioButton
        '
        Me.LocalRadioButton.AutoSize = True
        Me.LocalRadioButton.Checked = True
        Me.LocalRadioButton.Location = New System.Drawing.Point(93, 4)
        Me.LocalRadioButton.Name = "LocalRadioButton"
        Me.LocalRadioButton.Size = New System.Drawing.Size(49, 17)
        Me.LocalRadioButton.TabIndex = 0
        Me.LocalRadioButton.TabStop = True
        Me.LocalRadioButton.Text = "Local"
        Me.LocalRadioButton.UseVisualStyleBackColor = True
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
        Me.PasswordMultiTypeTextBox.Enabled = False
        Me.PasswordMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PasswordMultiTypeTextBox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PasswordMultiTypeTextBox.FormatOnLostFocus = True
        Me.PasswordMultiTypeTextBox.FormatString = "#,###.###"
        Me.PasswordMultiTypeTextBox.Location = New System.Drawing.Point(93, 88)
        Me.PasswordMultiTypeTextBox.MessageBoxTitle = ""
        Me.PasswordMultiTypeTextBox.MustFill = False
        Me.PasswordMultiTypeTextBox.Name = "PasswordMultiTypeTextBox"
        Me.PasswordMultiTypeTextBox.Reformat = True
        Me.PasswordMultiTypeTextBox.Size = New System.Drawing.Size(299, 22)
        Me.PasswordMultiTypeTextBox.TabIndex = 5
        Me.PasswordMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Password
        Me.PasswordMultiTypeTextBox.UseSystemPasswordChar = True
        '
        'OnlineRadioButton
        '
        Me.OnlineRadioButton.AutoSize = True
        Me.OnlineRadioButton.Location = New System.Drawing.Point(197, 4)
        Me.OnlineRadioButton.Name = "OnlineRadioButton"
        Me.OnlineRadioButton.Size = New System.Drawing.Size(55, 17)
        Me.OnlineRadioButton.TabIndex = 1
        Me.OnlineRadioButton.Text = "Online"
        Me.OnlineRadioButton.UseVisualStyleBackColor = True
        '
        'LocalDBRadioButton
        '
        Me.LocalDBRadioButton.AutoSize = True
        Me.LocalDBRadioButton.Location = New System.Drawing.Point(308, 4)
        Me.LocalDBRadioButton.Name = "LocalDBRadioButton"
        Me.LocalDBRadioButton.Size = New System.Drawing.Size(84, 17)
        Me.LocalDBRadioButton.TabIndex = 2
        Me.LocalDBRadioButton.Text = "SQL LocalDB"
        Me.LocalDBRadioButton.UseVisualStyleBackColor = True
        '
        'BrowseMdfButton
        '
        Me.BrowseMdfButton.Location = New System.Drawing.Point(398, 119)
        Me.BrowseMdfButton.Name = "BrowseMdfButton"
        Me.BrowseMdfButton.Size = New System.Drawing.Size(41, 23)
        Me.BrowseMdfButton.TabIndex = 7
        Me.BrowseMdfButton.Text = "..."
        Me.BrowseMdfButton.UseVisualStyleBackColor = True
        Me.BrowseMdfButton.Visible = False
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
        Me.MdfFileVTextbox.Location = New System.Drawing.Point(93, 119)
        Me.MdfFileVTextbox.MessageBoxTitle = ""
        Me.MdfFileVTextbox.MustFill = False
        Me.MdfFileVTextbox.Name = "MdfFileVTextbox"
        Me.MdfFileVTextbox.Size = New System.Drawing.Size(299, 22)
        Me.MdfFileVTextbox.TabIndex = 6
        Me.MdfFileVTextbox.Visible = False
        '
        'SyncForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 562)
        Me.Controls.Add(Me.BrowseMdfButton)
        Me.Controls.Add(Me.MdfFileVTextbox)
        Me.Controls.Add(Me.LocalDBRadioButton)
        Me.Controls.Add(Me.PasswordMultiTypeTextBox)
        Me.Controls.Add(Me.OnlineRadioButton)
        Me.Controls.Add(Me.LocalRadioButton)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.SelectDatabaseButton)
        Me.Controls.Add(Me.FullSyncCheckBox)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.UserNameVTextbox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ServerNameVTextbox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PleaseWaitLabel)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.DataGridView1)
        Me.Name = "SyncForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sync"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' Users cannot add or delete rows. TableNameColumn and NoColumn are hidden, so only the
    ''' 30-pixel check column and the alias column show, while the hidden cells still hold their
    ''' values.
    ''' </summary>
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents PleaseWaitLabel As System.Windows.Forms.Label
    Friend WithEvents Label4 As Label
    Friend WithEvents ServerNameVTextbox As IxroRel.Control.VTextbox
    Friend WithEvents Label3 As Label
    Friend WithEvents checkColumn As DataGridViewCheckBoxColumn
    Friend WithEvents TableNameColumn As DataGridViewTextBoxColumn
    Friend WithEvents TableAliasColumn As DataGridViewTextBoxColumn
    Friend WithEvents NoColumn As DataGridViewTextBoxColumn
    Friend WithEvents ProgressBar1 As ProgressBar
    ''' <summary>
    ''' ReportProgress throws InvalidOperationException unless WorkerReportsProgress is True, which
    ''' InitializeComponent sets.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents FullSyncCheckBox As CheckBox
    Friend WithEvents SelectDatabaseButton As Button
    ''' <summary>
    ''' Sits at (10,151), inside the grid's header row, which starts at y 147, over the narrow check
    ''' column at the left edge.
    ''' </summary>
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents UserNameVTextbox As IxroRel.Control.VTextbox
    Friend WithEvents Label2 As Label
    Friend WithEvents LocalRadioButton As RadioButton
    Friend WithEvents PasswordMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents OnlineRadioButton As RadioButton
    Friend WithEvents LocalDBRadioButton As RadioButton
    ''' <summary>
    ''' Hidden at start. This button and MdfFileVTextbox share the row and left edge of
    ''' SelectDatabaseButton, so they would overlap it if all were shown together.
    ''' </summary>
    Friend WithEvents BrowseMdfButton As Button
    Friend WithEvents MdfFileVTextbox As IxroRel.Control.VTextbox
End Class
