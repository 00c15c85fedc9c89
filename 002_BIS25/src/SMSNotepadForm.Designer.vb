<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMSNotepadForm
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
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TemplatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.KarakterTextBox = New System.Windows.Forms.TextBox()
        Me.VbcrlfRadioButton = New System.Windows.Forms.RadioButton()
        Me.KarakterLainRadioButton = New System.Windows.Forms.RadioButton()
        Me.VblfRadioButton = New System.Windows.Forms.RadioButton()
        Me.VbcrRadioButton = New System.Windows.Forms.RadioButton()
        Me.VbNewLineRadioButton = New System.Windows.Forms.RadioButton()
        Me.EnterRadioButton = New System.Windows.Forms.RadioButton()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.PathTextBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PesanTextBox = New System.Windows.Forms.TextBox()
        Me.KirimButton = New System.Windows.Forms.Button()
        Me.KeluarButton = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TemplatesToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(162, 26)
        '
        'TemplatesToolStripMenuItem
        '
        Me.TemplatesToolStripMenuItem.Name = "TemplatesToolStripMenuItem"
        Me.TemplatesToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.TemplatesToolStripMenuItem.Text = "Insert Templates"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel3})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 387)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(474, 22)
        Me.StatusStrip1.TabIndex = 14
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(108, 17)
        Me.ToolStripStatusLabel1.Text = "Panjang Karakter: 0"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(92, 17)
        Me.ToolStripStatusLabel3.Text = "Total Karakter: 0"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.BrowseButton)
        Me.Panel1.Controls.Add(Me.PathTextBox)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.PesanTextBox)
        Me.Panel1.Controls.Add(Me.KirimButton)
        Me.Panel1.Controls.Add(Me.KeluarButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(474, 387)
        Me.Panel1.TabIndex = 169
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 147)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 13)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Pesan"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.KarakterTextBox)
        Me.Panel2.Controls.Add(Me.VbcrlfRadioButton)
        Me.Panel2.Controls.Add(Me.KarakterLainRadioButton)
        Me.Panel2.Controls.Add(Me.VblfRadioButton)
        Me.Panel2.Controls.Add(Me.VbcrRadioButton)
        Me.Panel2.Controls.Add(Me.VbNewLineRadioButton)
        Me.Panel2.Controls.Add(Me.EnterRadioButton)
        Me.Panel2.Location = New System.Drawing.Point(143, 38)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(219, 100)
        Me.Panel2.TabIndex = 31
        '
        'KarakterTextBox
        '
        Me.KarakterTextBox.Location = New System.Drawing.Point(22, 72)
        Me.KarakterTextBox.Name = "KarakterTextBox"
        Me.KarakterTextBox.Size = New System.Drawing.Size(57, 21)
        Me.KarakterTextBox.TabIndex = 17
        '
        'VbcrlfRadioButton
        '
        Me.VbcrlfRadioButton.AutoSize = True
        Me.VbcrlfRadioButton.Location = New System.Drawing.Point(104, 49)
        Me.VbcrlfRadioButton.Name = "VbcrlfRadioButton"
        Me.VbcrlfRadioButton.Size = New System.Drawing.Size(57, 17)
        Me.VbcrlfRadioButton.TabIndex = 5
        Me.VbcrlfRadioButton.Text = "Vb Crlf"
        Me.VbcrlfRadioButton.UseVisualStyleBackColor = True
        '
        'KarakterLainRadioButton
        '
        Me.KarakterLainRadioButton.AutoSize = True
        Me.KarakterLainRadioButton.Location = New System.Drawing.Point(3, 49)
        Me.KarakterLainRadioButton.Name = "KarakterLainRadioButton"
        Me.KarakterLainRadioButton.Size = New System.Drawing.Size(83, 17)
        Me.KarakterLainRadioButton.TabIndex = 4
        Me.KarakterLainRadioButton.Text = "Karater Lain"
        Me.KarakterLainRadioButton.UseVisualStyleBackColor = True
        '
        'VblfRadioButton
        '
        Me.VblfRadioButton.AutoSize = True
        Me.VblfRadioButton.Location = New System.Drawing.Point(104, 26)
        Me.VblfRadioButton.Name = "VblfRadioButton"
        Me.VblfRadioButton.Size = New System.Drawing.Size(43, 17)
        Me.VblfRadioButton.TabIndex = 3
        Me.VblfRadioButton.Text = "Vblf"
        Me.VblfRadioButton.UseVisualStyleBackColor = True
        '
        'VbcrRadioButton
        '
        Me.VbcrRadioButton.AutoSize = True
        Me.VbcrRadioButton.Location = New System.Drawing.Point(104, 3)
        Me.VbcrRadioButton.Name = "VbcrRadioButton"
        Me.VbcrRadioButton.Size = New System.Drawing.Size(46, 17)
        Me.VbcrRadioButton.TabIndex = 2
        Me.VbcrRadioButton.Text = "Vbcr"
        Me.VbcrRadioButton.UseVisualStyleBackColor = True
        '
        'VbNewLineRadioButton
        '
        Me.VbNewLineRadioButton.AutoSize = True
        Me.VbNewLineRadioButton.Location = New System.Drawing.Point(3, 26)
        Me.VbNewLineRadioButton.Name = "VbNewLineRadioButton"
        Me.VbNewLineRadioButton.Size = New System.Drawing.Size(74, 17)
        Me.VbNewLineRadioButton.TabIndex = 1
        Me.VbNewLineRadioButton.Text = "VbNewline"
        Me.VbNewLineRadioButton.UseVisualStyleBackColor = True
        '
        'EnterRadioButton
        '
        Me.EnterRadioButton.AutoSize = True
        Me.EnterRadioButton.Checked = True
        Me.EnterRadioButton.Location = New System.Drawing.Point(3, 3)
        Me.EnterRadioButton.Name = "EnterRadioButton"
        Me.EnterRadioButton.Size = New System.Drawing.Size(99, 17)
        Me.EnterRadioButton.TabIndex = 0
        Me.EnterRadioButton.TabStop = True
        Me.EnterRadioButton.Text = "Enter / chr (13)"
        Me.EnterRadioButton.UseVisualStyleBackColor = True
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(329, 9)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(33, 23)
        Me.BrowseButton.TabIndex = 30
        Me.BrowseButton.Text = "..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'PathTextBox
        '
        Me.PathTextBox.Location = New System.Drawing.Point(143, 11)
        Me.PathTextBox.Name = "PathTextBox"
        Me.PathTextBox.Size = New System.Drawing.Size(180, 21)
        Me.PathTextBox.TabIndex = 29
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "File Notepad"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Pemisah Data"
        '
        'PesanTextBox
        '
        Me.PesanTextBox.Location = New System.Drawing.Point(143, 144)
        Me.PesanTextBox.Multiline = True
        Me.PesanTextBox.Name = "PesanTextBox"
        Me.PesanTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.PesanTextBox.Size = New System.Drawing.Size(219, 126)
        Me.PesanTextBox.TabIndex = 24
        '
        'KirimButton
        '
        Me.KirimButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KirimButton.Location = New System.Drawing.Point(268, 295)
        Me.KirimButton.Name = "KirimButton"
        Me.KirimButton.Size = New System.Drawing.Size(55, 23)
        Me.KirimButton.TabIndex = 25
        Me.KirimButton.Text = "&Kirim"
        Me.KirimButton.UseVisualStyleBackColor = True
        '
        'KeluarButton
        '
        Me.KeluarButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeluarButton.Location = New System.Drawing.Point(329, 295)
        Me.KeluarButton.Name = "KeluarButton"
        Me.KeluarButton.Size = New System.Drawing.Size(55, 23)
        Me.KeluarButton.TabIndex = 26
        Me.KeluarButton.Text = "&Batal"
        Me.KeluarButton.UseVisualStyleBackColor = True
        '
        'SMSNotepadForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(474, 409)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SMSNotepadForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Kirim Pesan Via Notepad"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As ToolStripStatusLabel
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents TemplatesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents KarakterTextBox As TextBox
    Friend WithEvents VbcrlfRadioButton As RadioButton
    Friend WithEvents KarakterLainRadioButton As RadioButton
    Friend WithEvents VblfRadioButton As RadioButton
    Friend WithEvents VbcrRadioButton As RadioButton
    Friend WithEvents VbNewLineRadioButton As RadioButton
    Friend WithEvents EnterRadioButton As RadioButton
    Friend WithEvents BrowseButton As Button
    Friend WithEvents PathTextBox As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents PesanTextBox As TextBox
    Friend WithEvents KirimButton As Button
    Friend WithEvents KeluarButton As Button
End Class
