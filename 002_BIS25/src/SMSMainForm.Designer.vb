<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMSMainForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SMSMainForm))
        Me.FotoImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.KontakContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ChatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GrupChatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UbahToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HapusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CustomStatusMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SMSIDMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.KontakContextMenuStrip.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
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
        Me.KontakContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChatToolStripMenuItem, Me.GrupChatToolStripMenuItem, Me.UbahToolStripMenuItem, Me.HapusToolStripMenuItem})
        Me.KontakContextMenuStrip.Name = "KontakContextMenuStrip"
        Me.KontakContextMenuStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.KontakContextMenuStrip.Size = New System.Drawing.Size(129, 92)
        '
        'ChatToolStripMenuItem
        '
        Me.ChatToolStripMenuItem.Name = "ChatToolStripMenuItem"
        Me.ChatToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.ChatToolStripMenuItem.Text = "&Chat"
        '
        'GrupChatToolStripMenuItem
        '
        Me.GrupChatToolStripMenuItem.Name = "GrupChatToolStripMenuItem"
        Me.GrupChatToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.GrupChatToolStripMenuItem.Text = "Grup Chat"
        '
        'UbahToolStripMenuItem
        '
        Me.UbahToolStripMenuItem.Name = "UbahToolStripMenuItem"
        Me.UbahToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.UbahToolStripMenuItem.Text = "Ubah"
        '
        'HapusToolStripMenuItem
        '
        Me.HapusToolStripMenuItem.Name = "HapusToolStripMenuItem"
        Me.HapusToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.HapusToolStripMenuItem.Text = "Hapus"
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
        Me.Panel1.Controls.Add(Me.CustomStatusMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(0, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(396, 46)
        Me.Panel1.TabIndex = 3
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
        Me.CustomStatusMultiTypeTextBox.Location = New System.Drawing.Point(55, 11)
        Me.CustomStatusMultiTypeTextBox.MaxLength = 20
        Me.CustomStatusMultiTypeTextBox.MessageBoxTitle = ""
        Me.CustomStatusMultiTypeTextBox.MustFill = False
        Me.CustomStatusMultiTypeTextBox.Name = "CustomStatusMultiTypeTextBox"
        Me.CustomStatusMultiTypeTextBox.Reformat = True
        Me.CustomStatusMultiTypeTextBox.Size = New System.Drawing.Size(338, 21)
        Me.CustomStatusMultiTypeTextBox.TabIndex = 0
        Me.CustomStatusMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Status"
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
        Me.SMSIDMultiTypeTextBox.Location = New System.Drawing.Point(0, 56)
        Me.SMSIDMultiTypeTextBox.MaxLength = 20
        Me.SMSIDMultiTypeTextBox.MessageBoxTitle = ""
        Me.SMSIDMultiTypeTextBox.MustFill = False
        Me.SMSIDMultiTypeTextBox.Name = "SMSIDMultiTypeTextBox"
        Me.SMSIDMultiTypeTextBox.Reformat = True
        Me.SMSIDMultiTypeTextBox.Size = New System.Drawing.Size(393, 21)
        Me.SMSIDMultiTypeTextBox.TabIndex = 1
        Me.SMSIDMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl1.Location = New System.Drawing.Point(0, 83)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(393, 507)
        Me.GridControl1.TabIndex = 126
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsLayout.Columns.StoreAllOptions = True
        Me.GridView1.OptionsLayout.StoreFormatRules = True
        Me.GridView1.OptionsMenu.ShowConditionalFormattingItem = True
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.EnableAppearanceEvenRow = True
        Me.GridView1.OptionsView.EnableAppearanceOddRow = True
        Me.GridView1.OptionsView.ShowFooter = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'SMSMainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(396, 592)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.SMSIDMultiTypeTextBox)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.Name = "SMSMainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMS Messenger"
        Me.KontakContextMenuStrip.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FotoImageList As System.Windows.Forms.ImageList
    Friend WithEvents KontakContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents UbahToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HapusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents GrupChatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomStatusMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents SMSIDMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView

End Class
