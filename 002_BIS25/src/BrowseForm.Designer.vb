<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BrowseForm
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
        Me.FilterMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.CountToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FilterMultiTypeTextBox
        '
        Me.FilterMultiTypeTextBox.AcceptButton = Nothing
        Me.FilterMultiTypeTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilterMultiTypeTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.FilterMultiTypeTextBox.CancelButton = Nothing
        Me.FilterMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FilterMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.FilterMultiTypeTextBox.CueText = "Quick Filter"
        Me.FilterMultiTypeTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FilterMultiTypeTextBox.DefaultValue = ""
        Me.FilterMultiTypeTextBox.FillBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FilterMultiTypeTextBox.FormatOnLostFocus = True
        Me.FilterMultiTypeTextBox.FormatString = "#,###.###"
        Me.FilterMultiTypeTextBox.Location = New System.Drawing.Point(0, 12)
        Me.FilterMultiTypeTextBox.MessageBoxTitle = ""
        Me.FilterMultiTypeTextBox.MustFill = False
        Me.FilterMultiTypeTextBox.Name = "FilterMultiTypeTextBox"
        Me.FilterMultiTypeTextBox.Reformat = True
        Me.FilterMultiTypeTextBox.ShowErrorProvider = False
        Me.FilterMultiTypeTextBox.Size = New System.Drawing.Size(680, 21)
        Me.FilterMultiTypeTextBox.TabIndex = 0
        Me.FilterMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.None
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CountToolStripStatusLabel})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 581)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(680, 22)
        Me.StatusStrip1.TabIndex = 44
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'CountToolStripStatusLabel
        '
        Me.CountToolStripStatusLabel.Name = "CountToolStripStatusLabel"
        Me.CountToolStripStatusLabel.Size = New System.Drawing.Size(121, 17)
        Me.CountToolStripStatusLabel.Text = "ToolStripStatusLabel1"
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl1.Location = New System.Drawing.Point(0, 41)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(680, 537)
        Me.GridControl1.TabIndex = 123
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
        Me.GridView1.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.EnableAppearanceEvenRow = True
        Me.GridView1.OptionsView.EnableAppearanceOddRow = True
        Me.GridView1.OptionsView.ShowFooter = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'BrowseForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(680, 603)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.FilterMultiTypeTextBox)
        Me.Name = "BrowseForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Daftar Inventory"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FilterMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents CountToolStripStatusLabel As ToolStripStatusLabel
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
End Class
