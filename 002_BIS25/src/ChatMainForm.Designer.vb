<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChatMainForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChatMainForm))
        Me.FotoImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.KontakContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ChatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GrupChatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HapusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TambahGrupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetGroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ImageComboBox1 = New IxroRel.Control.ImageComboBox()
        Me.DisplayNameMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ImageContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomStatusMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SMSIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView()
        Me.GridBand1 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.KontakContextMenuStrip.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ImageContextMenuStrip.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FotoImageList
        '
        Me.FotoImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.FotoImageList.ImageSize = New System.Drawing.Size(40, 40)
        Me.FotoImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'KontakContextMenuStrip
        '
        Me.KontakContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChatToolStripMenuItem, Me.GrupChatToolStripMenuItem, Me.HapusToolStripMenuItem, Me.TambahGrupToolStripMenuItem, Me.SetGroupToolStripMenuItem})
        Me.KontakContextMenuStrip.Name = "KontakContextMenuStrip"
        Me.KontakContextMenuStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.KontakContextMenuStrip.Size = New System.Drawing.Size(148, 114)
        '
        'ChatToolStripMenuItem
        '
        Me.ChatToolStripMenuItem.Name = "ChatToolStripMenuItem"
        Me.ChatToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.ChatToolStripMenuItem.Text = "&Chat"
        '
        'GrupChatToolStripMenuItem
        '
        Me.GrupChatToolStripMenuItem.Name = "GrupChatToolStripMenuItem"
        Me.GrupChatToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.GrupChatToolStripMenuItem.Text = "Grup Chat"
        Me.GrupChatToolStripMenuItem.Visible = False
        '
        'HapusToolStripMenuItem
        '
        Me.HapusToolStripMenuItem.Enabled = False
        Me.HapusToolStripMenuItem.Name = "HapusToolStripMenuItem"
        Me.HapusToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.HapusToolStripMenuItem.Text = "Hapus"
        Me.HapusToolStripMenuItem.Visible = False
        '
        'TambahGrupToolStripMenuItem
        '
        Me.TambahGrupToolStripMenuItem.Name = "TambahGrupToolStripMenuItem"
        Me.TambahGrupToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.TambahGrupToolStripMenuItem.Text = "Tambah Grup"
        '
        'SetGroupToolStripMenuItem
        '
        Me.SetGroupToolStripMenuItem.Name = "SetGroupToolStripMenuItem"
        Me.SetGroupToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.SetGroupToolStripMenuItem.Text = "Set Group"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.BalloonTipText = "SMS Messenger is still running"
        Me.NotifyIcon1.BalloonTipTitle = "SMS Messenger"
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Text = "SMS Messenger"
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(131, 48)
        '
        'ShowToolStripMenuItem
        '
        Me.ShowToolStripMenuItem.Name = "ShowToolStripMenuItem"
        Me.ShowToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.ShowToolStripMenuItem.Text = "&Tampilkan"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.ExitToolStripMenuItem.Text = "&Keluar"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.ImageComboBox1)
        Me.Panel1.Controls.Add(Me.DisplayNameMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.CustomStatusMultiTypeTextBox)
        Me.Panel1.Location = New System.Drawing.Point(0, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(396, 92)
        Me.Panel1.TabIndex = 3
        '
        'ImageComboBox1
        '
        Me.ImageComboBox1.AcceptButton = Nothing
        Me.ImageComboBox1.AllowNotChoose = False
        Me.ImageComboBox1.CancelButton = Nothing
        Me.ImageComboBox1.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.ImageComboBox1.CueText = Nothing
        Me.ImageComboBox1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ImageComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ImageComboBox1.FormattingEnabled = True
        Me.ImageComboBox1.ImageList = Nothing
        Me.ImageComboBox1.ImageMember = ""
        Me.ImageComboBox1.ImageWidth = 16
        Me.ImageComboBox1.Location = New System.Drawing.Point(114, 36)
        Me.ImageComboBox1.Name = "ImageComboBox1"
        Me.ImageComboBox1.Size = New System.Drawing.Size(132, 22)
        Me.ImageComboBox1.SpaceBetweenImageAndText = 20
        Me.ImageComboBox1.TabIndex = 1
        '
        'DisplayNameMultiTypeTextBox
        '
        Me.DisplayNameMultiTypeTextBox.AcceptButton = Nothing
        Me.DisplayNameMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DisplayNameMultiTypeTextBox.CancelButton = Nothing
        Me.DisplayNameMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.DisplayNameMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.DisplayNameMultiTypeTextBox.CueText = "Display Name"
        Me.DisplayNameMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DisplayNameMultiTypeTextBox.DefaultValue = ""
        Me.DisplayNameMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DisplayNameMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.DisplayNameMultiTypeTextBox.Location = New System.Drawing.Point(114, 10)
        Me.DisplayNameMultiTypeTextBox.MaxLength = 20
        Me.DisplayNameMultiTypeTextBox.MessageBoxTitle = ""
        Me.DisplayNameMultiTypeTextBox.MustFill = False
        Me.DisplayNameMultiTypeTextBox.Name = "DisplayNameMultiTypeTextBox"
        Me.DisplayNameMultiTypeTextBox.Reformat = True
        Me.DisplayNameMultiTypeTextBox.Size = New System.Drawing.Size(267, 21)
        Me.DisplayNameMultiTypeTextBox.TabIndex = 0
        Me.DisplayNameMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.explicitt
        '
        'PictureBox1
        '
        Me.PictureBox1.ContextMenuStrip = Me.ImageContextMenuStrip
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(105, 86)
        Me.PictureBox1.TabIndex = 39
        Me.PictureBox1.TabStop = False
        '
        'ImageContextMenuStrip
        '
        Me.ImageContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearToolStripMenuItem})
        Me.ImageContextMenuStrip.Name = "ImageContextMenuStrip"
        Me.ImageContextMenuStrip.Size = New System.Drawing.Size(102, 26)
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        Me.ClearToolStripMenuItem.Size = New System.Drawing.Size(101, 22)
        Me.ClearToolStripMenuItem.Text = "Clear"
        '
        'CustomStatusMultiTypeTextBox
        '
        Me.CustomStatusMultiTypeTextBox.AcceptButton = Nothing
        Me.CustomStatusMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CustomStatusMultiTypeTextBox.CancelButton = Nothing
        Me.CustomStatusMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.CustomStatusMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.CustomStatusMultiTypeTextBox.CueText = "Share your status here..."
        Me.CustomStatusMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CustomStatusMultiTypeTextBox.DefaultValue = ""
        Me.CustomStatusMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CustomStatusMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.CustomStatusMultiTypeTextBox.Location = New System.Drawing.Point(114, 63)
        Me.CustomStatusMultiTypeTextBox.MaxLength = 20
        Me.CustomStatusMultiTypeTextBox.MessageBoxTitle = ""
        Me.CustomStatusMultiTypeTextBox.MustFill = False
        Me.CustomStatusMultiTypeTextBox.Name = "CustomStatusMultiTypeTextBox"
        Me.CustomStatusMultiTypeTextBox.ReadOnly = True
        Me.CustomStatusMultiTypeTextBox.Reformat = True
        Me.CustomStatusMultiTypeTextBox.Size = New System.Drawing.Size(267, 21)
        Me.CustomStatusMultiTypeTextBox.TabIndex = 2
        Me.CustomStatusMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.explicitt
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "glad.png")
        Me.ImageList1.Images.SetKeyName(1, "0453.png")
        Me.ImageList1.Images.SetKeyName(2, "1112.png")
        '
        'SMSIDMultiTypeTextBox
        '
        Me.SMSIDMultiTypeTextBox.AcceptButton = Nothing
        Me.SMSIDMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SMSIDMultiTypeTextBox.CancelButton = Nothing
        Me.SMSIDMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.SMSIDMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.ActiveBorder
        Me.SMSIDMultiTypeTextBox.CueText = "Search Contact..."
        Me.SMSIDMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SMSIDMultiTypeTextBox.DefaultValue = ""
        Me.SMSIDMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SMSIDMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.SMSIDMultiTypeTextBox.Location = New System.Drawing.Point(0, 102)
        Me.SMSIDMultiTypeTextBox.MaxLength = 20
        Me.SMSIDMultiTypeTextBox.MessageBoxTitle = ""
        Me.SMSIDMultiTypeTextBox.MustFill = False
        Me.SMSIDMultiTypeTextBox.Name = "SMSIDMultiTypeTextBox"
        Me.SMSIDMultiTypeTextBox.Reformat = True
        Me.SMSIDMultiTypeTextBox.Size = New System.Drawing.Size(393, 21)
        Me.SMSIDMultiTypeTextBox.TabIndex = 3
        Me.SMSIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.explicitt
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl1.Location = New System.Drawing.Point(3, 129)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(393, 463)
        Me.GridControl1.TabIndex = 124
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.GridBand1})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsLayout.Columns.StoreAllOptions = True
        Me.GridView1.OptionsLayout.StoreFormatRules = True
        Me.GridView1.OptionsMenu.ShowConditionalFormattingItem = True
        Me.GridView1.OptionsView.EnableAppearanceEvenRow = True
        Me.GridView1.OptionsView.EnableAppearanceOddRow = True
        Me.GridView1.OptionsView.ShowFooter = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'GridBand1
        '
        Me.GridBand1.Caption = "GridBand1"
        Me.GridBand1.Name = "GridBand1"
        Me.GridBand1.VisibleIndex = 0
        '
        'ChatMainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(396, 592)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.SMSIDMultiTypeTextBox)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.Name = "ChatMainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pelsanix Messenger"
        Me.KontakContextMenuStrip.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ImageContextMenuStrip.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FotoImageList As System.Windows.Forms.ImageList
    Friend WithEvents KontakContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents HapusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents GrupChatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomStatusMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents SMSIDMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents DisplayNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents ImageComboBox1 As IxroRel.Control.ImageComboBox
    Friend WithEvents ImageContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ClearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents TambahGrupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetGroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.BandedGrid.AdvBandedGridView
    Friend WithEvents GridBand1 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
End Class
