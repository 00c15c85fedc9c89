<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductSalesHistoryTabPage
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
        Me.FilterMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.DateCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.FromDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FilterMultiTypeTextBox
        '
        Me.FilterMultiTypeTextBox.AcceptButton = Nothing
        Me.FilterMultiTypeTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.FilterMultiTypeTextBox.Location = New System.Drawing.Point(394, 8)
        Me.FilterMultiTypeTextBox.MessageBoxTitle = ""
        Me.FilterMultiTypeTextBox.MustFill = False
        Me.FilterMultiTypeTextBox.Name = "FilterMultiTypeTextBox"
        Me.FilterMultiTypeTextBox.Reformat = True
        Me.FilterMultiTypeTextBox.ShowErrorProvider = False
        Me.FilterMultiTypeTextBox.Size = New System.Drawing.Size(244, 21)
        Me.FilterMultiTypeTextBox.TabIndex = 45
        Me.FilterMultiTypeTextBox.TextboxType = IxroRel.Control.MultiTypeTextBox.TextBoxSpecialField.Normal
        '
        'DateCheckBox
        '
        Me.DateCheckBox.AutoSize = True
        Me.DateCheckBox.Checked = True
        Me.DateCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DateCheckBox.Location = New System.Drawing.Point(57, 11)
        Me.DateCheckBox.Name = "DateCheckBox"
        Me.DateCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.DateCheckBox.TabIndex = 47
        Me.DateCheckBox.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(222, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 13)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "-"
        '
        'ToDateTimePicker
        '
        Me.ToDateTimePicker.Checked = False
        Me.ToDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ToDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ToDateTimePicker.Location = New System.Drawing.Point(238, 8)
        Me.ToDateTimePicker.Name = "ToDateTimePicker"
        Me.ToDateTimePicker.Size = New System.Drawing.Size(139, 21)
        Me.ToDateTimePicker.TabIndex = 49
        '
        'FromDateTimePicker
        '
        Me.FromDateTimePicker.Checked = False
        Me.FromDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.FromDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.FromDateTimePicker.Location = New System.Drawing.Point(78, 8)
        Me.FromDateTimePicker.Name = "FromDateTimePicker"
        Me.FromDateTimePicker.Size = New System.Drawing.Size(141, 21)
        Me.FromDateTimePicker.TabIndex = 48
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl1.Location = New System.Drawing.Point(-2, 35)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(640, 434)
        Me.GridControl1.TabIndex = 191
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
        Me.GridView1.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.EnableAppearanceEvenRow = True
        Me.GridView1.OptionsView.EnableAppearanceOddRow = True
        Me.GridView1.OptionsView.ShowFooter = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'ProductSalesHistoryTabPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 472)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.DateCheckBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToDateTimePicker)
        Me.Controls.Add(Me.FromDateTimePicker)
        Me.Controls.Add(Me.FilterMultiTypeTextBox)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProductSalesHistoryTabPage"
        Me.Text = "Daftar History Penjualan"
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FilterMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents DateCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents FromDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView

End Class
