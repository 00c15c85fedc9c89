<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReconciledForm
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
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.SavePrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.TotalClearLabel = New System.Windows.Forms.Label()
        Me.TotalOutstandingLabel = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LastReconLabel = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TotalReconcilMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.ReconDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ShowAllRadioButton = New System.Windows.Forms.RadioButton()
        Me.ShowUnReconRadioButton = New System.Windows.Forms.RadioButton()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.BankAccountNoMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.Panel1.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(826, 692)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 11
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(745, 692)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 10
        Me.SaveButton.Text = "Save"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'SavePrintToolStripMenuItem
        '
        Me.SavePrintToolStripMenuItem.Name = "SavePrintToolStripMenuItem"
        Me.SavePrintToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.SavePrintToolStripMenuItem.Text = "Save And Print"
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.NextButton)
        Me.Panel1.Controls.Add(Me.GridControl1)
        Me.Panel1.Controls.Add(Me.TotalClearLabel)
        Me.Panel1.Controls.Add(Me.TotalOutstandingLabel)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.LastReconLabel)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.TotalReconcilMultiTypeTextBox)
        Me.Panel1.Controls.Add(Me.ReconDateTimePicker)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.ShowAllRadioButton)
        Me.Panel1.Controls.Add(Me.ShowUnReconRadioButton)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.BankAccountNoMultiColumnComboBox)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.SaveButton)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(904, 733)
        Me.Panel1.TabIndex = 32
        '
        'NextButton
        '
        Me.NextButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextButton.Location = New System.Drawing.Point(661, 692)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(75, 23)
        Me.NextButton.TabIndex = 145
        Me.NextButton.Text = "Lanjut"
        Me.NextButton.UseVisualStyleBackColor = True
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridControl1.Location = New System.Drawing.Point(3, 103)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(898, 549)
        Me.GridControl1.TabIndex = 144
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.EditingMode = DevExpress.XtraGrid.Views.Grid.GridEditingMode.Inplace
        Me.GridView1.OptionsLayout.Columns.StoreAllOptions = True
        Me.GridView1.OptionsLayout.StoreFormatRules = True
        Me.GridView1.OptionsMenu.ShowConditionalFormattingItem = True
        Me.GridView1.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.EnableAppearanceEvenRow = True
        Me.GridView1.OptionsView.EnableAppearanceOddRow = True
        Me.GridView1.OptionsView.ShowFooter = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'TotalClearLabel
        '
        Me.TotalClearLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TotalClearLabel.AutoSize = True
        Me.TotalClearLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalClearLabel.Location = New System.Drawing.Point(143, 682)
        Me.TotalClearLabel.Name = "TotalClearLabel"
        Me.TotalClearLabel.Size = New System.Drawing.Size(14, 13)
        Me.TotalClearLabel.TabIndex = 143
        Me.TotalClearLabel.Text = "0"
        '
        'TotalOutstandingLabel
        '
        Me.TotalOutstandingLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TotalOutstandingLabel.AutoSize = True
        Me.TotalOutstandingLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalOutstandingLabel.Location = New System.Drawing.Point(143, 702)
        Me.TotalOutstandingLabel.Name = "TotalOutstandingLabel"
        Me.TotalOutstandingLabel.Size = New System.Drawing.Size(14, 13)
        Me.TotalOutstandingLabel.TabIndex = 142
        Me.TotalOutstandingLabel.Text = "0"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(13, 702)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(108, 13)
        Me.Label7.TabIndex = 141
        Me.Label7.Text = "Total Outstanding"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 682)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 13)
        Me.Label6.TabIndex = 140
        Me.Label6.Text = "Total Clear"
        '
        'LastReconLabel
        '
        Me.LastReconLabel.Location = New System.Drawing.Point(429, 68)
        Me.LastReconLabel.Name = "LastReconLabel"
        Me.LastReconLabel.Size = New System.Drawing.Size(172, 17)
        Me.LastReconLabel.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 67)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 13)
        Me.Label5.TabIndex = 137
        Me.Label5.Text = "Jumlah Rekonsiliasi"
        '
        'TotalReconcilMultiTypeTextBox
        '
        Me.TotalReconcilMultiTypeTextBox.AcceptButton = Nothing
        Me.TotalReconcilMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TotalReconcilMultiTypeTextBox.CancelButton = Nothing
        Me.TotalReconcilMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.TotalReconcilMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.TotalReconcilMultiTypeTextBox.CueText = ""
        Me.TotalReconcilMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TotalReconcilMultiTypeTextBox.DefaultValue = ""
        Me.TotalReconcilMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TotalReconcilMultiTypeTextBox.FormatString = "#,###0.####;-#,###0.####;0"
        Me.TotalReconcilMultiTypeTextBox.Location = New System.Drawing.Point(115, 64)
        Me.TotalReconcilMultiTypeTextBox.MessageBoxTitle = ""
        Me.TotalReconcilMultiTypeTextBox.MustFill = False
        Me.TotalReconcilMultiTypeTextBox.Name = "TotalReconcilMultiTypeTextBox"
        Me.TotalReconcilMultiTypeTextBox.ReadOnly = True
        Me.TotalReconcilMultiTypeTextBox.Reformat = True
        Me.TotalReconcilMultiTypeTextBox.Size = New System.Drawing.Size(162, 21)
        Me.TotalReconcilMultiTypeTextBox.TabIndex = 2
        Me.TotalReconcilMultiTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotalReconcilMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'ReconDateTimePicker
        '
        Me.ReconDateTimePicker.Checked = False
        Me.ReconDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ReconDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ReconDateTimePicker.Location = New System.Drawing.Point(115, 5)
        Me.ReconDateTimePicker.Name = "ReconDateTimePicker"
        Me.ReconDateTimePicker.Size = New System.Drawing.Size(162, 21)
        Me.ReconDateTimePicker.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(310, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(103, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Rekonsiliasi Terakhir"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 132
        Me.Label3.Text = "Tanggal"
        '
        'ShowAllRadioButton
        '
        Me.ShowAllRadioButton.AutoSize = True
        Me.ShowAllRadioButton.Location = New System.Drawing.Point(306, 36)
        Me.ShowAllRadioButton.Name = "ShowAllRadioButton"
        Me.ShowAllRadioButton.Size = New System.Drawing.Size(107, 17)
        Me.ShowAllRadioButton.TabIndex = 4
        Me.ShowAllRadioButton.Text = "Tampilkan Semua"
        Me.ShowAllRadioButton.UseVisualStyleBackColor = True
        '
        'ShowUnReconRadioButton
        '
        Me.ShowUnReconRadioButton.AutoSize = True
        Me.ShowUnReconRadioButton.Checked = True
        Me.ShowUnReconRadioButton.Location = New System.Drawing.Point(306, 9)
        Me.ShowUnReconRadioButton.Name = "ShowUnReconRadioButton"
        Me.ShowUnReconRadioButton.Size = New System.Drawing.Size(160, 17)
        Me.ShowUnReconRadioButton.TabIndex = 3
        Me.ShowUnReconRadioButton.TabStop = True
        Me.ShowUnReconRadioButton.Text = "Tampilkan Belum Rekonsiliasi"
        Me.ShowUnReconRadioButton.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(7, 36)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(30, 13)
        Me.Label20.TabIndex = 127
        Me.Label20.Text = "Bank"
        '
        'BankAccountNoMultiColumnComboBox
        '
        Me.BankAccountNoMultiColumnComboBox.AcceptButton = Nothing
        Me.BankAccountNoMultiColumnComboBox.AllowNotChoose = False
        Me.BankAccountNoMultiColumnComboBox.AlternateItemBackGround = System.Drawing.Color.LemonChiffon
        Me.BankAccountNoMultiColumnComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.BankAccountNoMultiColumnComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.BankAccountNoMultiColumnComboBox.BackColor = System.Drawing.Color.White
        Me.BankAccountNoMultiColumnComboBox.CancelButton = Nothing
        Me.BankAccountNoMultiColumnComboBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.BankAccountNoMultiColumnComboBox.CueText = Nothing
        Me.BankAccountNoMultiColumnComboBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.BankAccountNoMultiColumnComboBox.FormattingEnabled = True
        Me.BankAccountNoMultiColumnComboBox.IntegralHeight = False
        Me.BankAccountNoMultiColumnComboBox.ItemBackgroundColor = System.Drawing.Color.White
        Me.BankAccountNoMultiColumnComboBox.Location = New System.Drawing.Point(115, 33)
        Me.BankAccountNoMultiColumnComboBox.MessageBoxTitle = ""
        Me.BankAccountNoMultiColumnComboBox.Name = "BankAccountNoMultiColumnComboBox"
        Me.BankAccountNoMultiColumnComboBox.ShowVerticalGridline = True
        Me.BankAccountNoMultiColumnComboBox.Size = New System.Drawing.Size(162, 22)
        Me.BankAccountNoMultiColumnComboBox.TabIndex = 1
        '
        'ReconciledForm
        '
        Me.AcceptButton = Me.SaveButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(904, 733)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.Name = "ReconciledForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rekonsiliasi"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents SavePrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ShowAllRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ShowUnReconRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents BankAccountNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ReconDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TotalReconcilMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents LastReconLabel As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TotalClearLabel As System.Windows.Forms.Label
    Friend WithEvents TotalOutstandingLabel As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents NextButton As System.Windows.Forms.Button
End Class
