<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CheckInOutTabPage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CheckInOutTabPage))
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.FilterMultiTypeTextBox = New IxroRel.Control.ToolStripTextBox()
        Me.ToolStripVLabel1 = New IxroRel.Control.ToolStripVLabel()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.VToolStrip1 = New IxroRel.Control.vToolStrip()
        Me.RefreshToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.CheckInRadioButton = New System.Windows.Forms.RadioButton()
        Me.CheckOutRadioButton = New System.Windows.Forms.RadioButton()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.VToolStrip1.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 26)
        Me.toolStripSeparator1.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 26)
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.HelpToolStripButton.Text = "He&lp"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.SaveToolStripButton.Text = "&Save"
        '
        'FilterMultiTypeTextBox
        '
        Me.FilterMultiTypeTextBox.AcceptButton = Nothing
        Me.FilterMultiTypeTextBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
        Me.FilterMultiTypeTextBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
        Me.FilterMultiTypeTextBox.AutoSize = False
        Me.FilterMultiTypeTextBox.CancelButton = Nothing
        Me.FilterMultiTypeTextBox.CueFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.FilterMultiTypeTextBox.CueForeColor = System.Drawing.SystemColors.GrayText
        Me.FilterMultiTypeTextBox.CueText = "Search Here"
        Me.FilterMultiTypeTextBox.Name = "FilterMultiTypeTextBox"
        Me.FilterMultiTypeTextBox.Size = New System.Drawing.Size(200, 23)
        '
        'ToolStripVLabel1
        '
        Me.ToolStripVLabel1.Name = "ToolStripVLabel1"
        Me.ToolStripVLabel1.Size = New System.Drawing.Size(115, 23)
        Me.ToolStripVLabel1.Spring = True
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenToolStripButton.Image = CType(resources.GetObject("OpenToolStripButton.Image"), System.Drawing.Image)
        Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.OpenToolStripButton.Text = "&Open"
        Me.OpenToolStripButton.Visible = False
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(42, 23)
        Me.ToolStripLabel1.Text = "Search"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 26)
        '
        'VToolStrip1
        '
        Me.VToolStrip1.BackColor = System.Drawing.SystemColors.Window
        Me.VToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.VToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.RefreshToolStripButton, Me.toolStripSeparator, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.PrintToolStripButton, Me.toolStripSeparator1, Me.HelpToolStripButton, Me.ToolStripVLabel1, Me.ToolStripLabel1, Me.FilterMultiTypeTextBox})
        Me.VToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.VToolStrip1.Name = "VToolStrip1"
        Me.VToolStrip1.Size = New System.Drawing.Size(522, 26)
        Me.VToolStrip1.TabIndex = 46
        Me.VToolStrip1.Text = "VToolStrip1"
        '
        'RefreshToolStripButton
        '
        Me.RefreshToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RefreshToolStripButton.Image = CType(resources.GetObject("RefreshToolStripButton.Image"), System.Drawing.Image)
        Me.RefreshToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RefreshToolStripButton.Name = "RefreshToolStripButton"
        Me.RefreshToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.RefreshToolStripButton.Text = "&Refresh"
        Me.RefreshToolStripButton.Visible = False
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(23, 23)
        Me.PrintToolStripButton.Text = "&Print"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'CheckInRadioButton
        '
        Me.CheckInRadioButton.AutoSize = True
        Me.CheckInRadioButton.Checked = True
        Me.CheckInRadioButton.Location = New System.Drawing.Point(4, 33)
        Me.CheckInRadioButton.Name = "CheckInRadioButton"
        Me.CheckInRadioButton.Size = New System.Drawing.Size(67, 17)
        Me.CheckInRadioButton.TabIndex = 47
        Me.CheckInRadioButton.TabStop = True
        Me.CheckInRadioButton.Text = "Check In"
        Me.CheckInRadioButton.UseVisualStyleBackColor = True
        '
        'CheckOutRadioButton
        '
        Me.CheckOutRadioButton.AutoSize = True
        Me.CheckOutRadioButton.Location = New System.Drawing.Point(78, 33)
        Me.CheckOutRadioButton.Name = "CheckOutRadioButton"
        Me.CheckOutRadioButton.Size = New System.Drawing.Size(75, 17)
        Me.CheckOutRadioButton.TabIndex = 48
        Me.CheckOutRadioButton.Text = "Check Out"
        Me.CheckOutRadioButton.UseVisualStyleBackColor = True
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl1.Location = New System.Drawing.Point(0, 56)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(522, 404)
        Me.GridControl1.TabIndex = 130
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
        'CheckInOutTabPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(522, 460)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.CheckOutRadioButton)
        Me.Controls.Add(Me.CheckInRadioButton)
        Me.Controls.Add(Me.VToolStrip1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CheckInOutTabPage"
        Me.Text = "Daftar Check In Out"
        Me.VToolStrip1.ResumeLayout(False)
        Me.VToolStrip1.PerformLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FilterMultiTypeTextBox As IxroRel.Control.ToolStripTextBox
    Friend WithEvents ToolStripVLabel1 As IxroRel.Control.ToolStripVLabel
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VToolStrip1 As IxroRel.Control.vToolStrip
    Friend WithEvents RefreshToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents CheckInRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CheckOutRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView

End Class
