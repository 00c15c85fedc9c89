<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MyDataTabPage
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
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
        Me.ResponToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TicketHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllRadioButton = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DateCheckBox = New System.Windows.Forms.CheckBox()
        Me.FromDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.UntilDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.BelumJadiSWORadioButton = New System.Windows.Forms.RadioButton()
        Me.CloseRadioButton = New System.Windows.Forms.RadioButton()
        Me.IsReadRadioButton = New System.Windows.Forms.RadioButton()
        Me.NotReadRadioButton = New System.Windows.Forms.RadioButton()
        Me.OnProcessRadioButton = New System.Windows.Forms.RadioButton()
        Me.FilterMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.OpenResponRadioButton = New System.Windows.Forms.RadioButton()
        Me.HistoryUbahToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResponToolStripMenuItem, Me.CloseToolStripMenuItem, Me.TicketHistoryToolStripMenuItem, Me.HistoryUbahToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(153, 114)
        '
        'ResponToolStripMenuItem
        '
        Me.ResponToolStripMenuItem.Name = "ResponToolStripMenuItem"
        Me.ResponToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ResponToolStripMenuItem.Text = "Respon"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CloseToolStripMenuItem.Text = "Close"
        '
        'TicketHistoryToolStripMenuItem
        '
        Me.TicketHistoryToolStripMenuItem.Name = "TicketHistoryToolStripMenuItem"
        Me.TicketHistoryToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.TicketHistoryToolStripMenuItem.Text = "Ticket History"
        '
        'AllRadioButton
        '
        Me.AllRadioButton.AutoSize = True
        Me.AllRadioButton.Location = New System.Drawing.Point(12, 35)
        Me.AllRadioButton.Name = "AllRadioButton"
        Me.AllRadioButton.Size = New System.Drawing.Size(57, 17)
        Me.AllRadioButton.TabIndex = 53
        Me.AllRadioButton.Text = "Semua"
        Me.AllRadioButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.DateCheckBox)
        Me.Panel1.Controls.Add(Me.FromDateTimePicker)
        Me.Panel1.Controls.Add(Me.UntilDateTimePicker)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.GridControl1)
        Me.Panel1.Controls.Add(Me.BelumJadiSWORadioButton)
        Me.Panel1.Controls.Add(Me.CloseRadioButton)
        Me.Panel1.Controls.Add(Me.IsReadRadioButton)
        Me.Panel1.Controls.Add(Me.NotReadRadioButton)
        Me.Panel1.Controls.Add(Me.OnProcessRadioButton)
        Me.Panel1.Controls.Add(Me.FilterMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.AllRadioButton)
        Me.Panel1.Controls.Add(Me.OpenResponRadioButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(749, 311)
        Me.Panel1.TabIndex = 54
        '
        'DateCheckBox
        '
        Me.DateCheckBox.AutoSize = True
        Me.DateCheckBox.Checked = True
        Me.DateCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DateCheckBox.Location = New System.Drawing.Point(12, 12)
        Me.DateCheckBox.Name = "DateCheckBox"
        Me.DateCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.DateCheckBox.TabIndex = 186
        Me.DateCheckBox.UseVisualStyleBackColor = True
        '
        'FromDateTimePicker
        '
        Me.FromDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.FromDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.FromDateTimePicker.Location = New System.Drawing.Point(33, 6)
        Me.FromDateTimePicker.Name = "FromDateTimePicker"
        Me.FromDateTimePicker.Size = New System.Drawing.Size(200, 21)
        Me.FromDateTimePicker.TabIndex = 183
        '
        'UntilDateTimePicker
        '
        Me.UntilDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.UntilDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.UntilDateTimePicker.Location = New System.Drawing.Point(279, 6)
        Me.UntilDateTimePicker.Name = "UntilDateTimePicker"
        Me.UntilDateTimePicker.Size = New System.Drawing.Size(200, 21)
        Me.UntilDateTimePicker.TabIndex = 184
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(246, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 13)
        Me.Label2.TabIndex = 185
        Me.Label2.Text = "S/D"
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridControl1.Location = New System.Drawing.Point(0, 58)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(749, 253)
        Me.GridControl1.TabIndex = 182
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsLayout.Columns.StoreAllOptions = True
        Me.GridView1.OptionsLayout.StoreAllOptions = True
        Me.GridView1.OptionsLayout.StoreFormatRules = True
        Me.GridView1.OptionsMenu.ShowConditionalFormattingItem = True
        Me.GridView1.OptionsSelection.MultiSelect = True
        Me.GridView1.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.EnableAppearanceEvenRow = True
        Me.GridView1.OptionsView.EnableAppearanceOddRow = True
        Me.GridView1.OptionsView.ShowFooter = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'BelumJadiSWORadioButton
        '
        Me.BelumJadiSWORadioButton.AutoSize = True
        Me.BelumJadiSWORadioButton.Location = New System.Drawing.Point(513, 35)
        Me.BelumJadiSWORadioButton.Name = "BelumJadiSWORadioButton"
        Me.BelumJadiSWORadioButton.Size = New System.Drawing.Size(102, 17)
        Me.BelumJadiSWORadioButton.TabIndex = 181
        Me.BelumJadiSWORadioButton.TabStop = True
        Me.BelumJadiSWORadioButton.Text = "Belum Jadi SWO"
        Me.BelumJadiSWORadioButton.UseVisualStyleBackColor = True
        '
        'CloseRadioButton
        '
        Me.CloseRadioButton.AutoSize = True
        Me.CloseRadioButton.Location = New System.Drawing.Point(456, 35)
        Me.CloseRadioButton.Name = "CloseRadioButton"
        Me.CloseRadioButton.Size = New System.Drawing.Size(51, 17)
        Me.CloseRadioButton.TabIndex = 181
        Me.CloseRadioButton.TabStop = True
        Me.CloseRadioButton.Text = "Close"
        Me.CloseRadioButton.UseVisualStyleBackColor = True
        '
        'IsReadRadioButton
        '
        Me.IsReadRadioButton.AutoSize = True
        Me.IsReadRadioButton.Location = New System.Drawing.Point(276, 35)
        Me.IsReadRadioButton.Name = "IsReadRadioButton"
        Me.IsReadRadioButton.Size = New System.Drawing.Size(83, 17)
        Me.IsReadRadioButton.TabIndex = 180
        Me.IsReadRadioButton.TabStop = True
        Me.IsReadRadioButton.Text = "Sudah Read"
        Me.IsReadRadioButton.UseVisualStyleBackColor = True
        '
        'NotReadRadioButton
        '
        Me.NotReadRadioButton.AutoSize = True
        Me.NotReadRadioButton.Location = New System.Drawing.Point(367, 35)
        Me.NotReadRadioButton.Name = "NotReadRadioButton"
        Me.NotReadRadioButton.Size = New System.Drawing.Size(81, 17)
        Me.NotReadRadioButton.TabIndex = 179
        Me.NotReadRadioButton.TabStop = True
        Me.NotReadRadioButton.Text = "Belum Read"
        Me.NotReadRadioButton.UseVisualStyleBackColor = True
        '
        'OnProcessRadioButton
        '
        Me.OnProcessRadioButton.AutoSize = True
        Me.OnProcessRadioButton.Location = New System.Drawing.Point(195, 35)
        Me.OnProcessRadioButton.Name = "OnProcessRadioButton"
        Me.OnProcessRadioButton.Size = New System.Drawing.Size(76, 17)
        Me.OnProcessRadioButton.TabIndex = 178
        Me.OnProcessRadioButton.TabStop = True
        Me.OnProcessRadioButton.Text = "OnProcess"
        Me.OnProcessRadioButton.UseVisualStyleBackColor = True
        '
        'FilterMultiTypeTextBox
        '
        Me.FilterMultiTypeTextBox.AcceptButton = Nothing
        Me.FilterMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilterMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.FilterMultiTypeTextBox.CancelButton = Nothing
        Me.FilterMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FilterMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.FilterMultiTypeTextBox.CueText = "Search Here"
        Me.FilterMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FilterMultiTypeTextBox.DefaultValue = ""
        Me.FilterMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FilterMultiTypeTextBox.FormatOnLostFocus = True
        Me.FilterMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.FilterMultiTypeTextBox.Location = New System.Drawing.Point(571, 3)
        Me.FilterMultiTypeTextBox.MessageBoxTitle = ""
        Me.FilterMultiTypeTextBox.MustFill = False
        Me.FilterMultiTypeTextBox.Name = "FilterMultiTypeTextBox"
        Me.FilterMultiTypeTextBox.Reformat = True
        Me.FilterMultiTypeTextBox.Size = New System.Drawing.Size(166, 21)
        Me.FilterMultiTypeTextBox.TabIndex = 175
        Me.FilterMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(510, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 13)
        Me.Label5.TabIndex = 176
        Me.Label5.Text = "Search"
        '
        'OpenResponRadioButton
        '
        Me.OpenResponRadioButton.AutoSize = True
        Me.OpenResponRadioButton.Checked = True
        Me.OpenResponRadioButton.Location = New System.Drawing.Point(85, 35)
        Me.OpenResponRadioButton.Name = "OpenResponRadioButton"
        Me.OpenResponRadioButton.Size = New System.Drawing.Size(103, 17)
        Me.OpenResponRadioButton.TabIndex = 53
        Me.OpenResponRadioButton.TabStop = True
        Me.OpenResponRadioButton.Text = "Open Dan Reply"
        Me.OpenResponRadioButton.UseVisualStyleBackColor = True
        '
        'HistoryUbahToolStripMenuItem
        '
        Me.HistoryUbahToolStripMenuItem.Name = "HistoryUbahToolStripMenuItem"
        Me.HistoryUbahToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.HistoryUbahToolStripMenuItem.Text = "History Ubah"
        '
        'MyDataTabPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(749, 311)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MyDataTabPage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "My Ticket"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ResponToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents OpenResponRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents FilterMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents OnProcessRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CloseRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents IsReadRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents NotReadRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents BelumJadiSWORadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents DateCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents FromDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents UntilDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TicketHistoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HistoryUbahToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
