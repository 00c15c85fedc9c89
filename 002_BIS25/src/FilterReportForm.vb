' Builds a report filter dialog: a date range gated by a check box, a name selector, and a split
' button whose drop-down offers Preview, Print and Save. The constructor calls
' InitializeComponent, which creates every control, places it at fixed coordinates and adds it to
' Controls between one SuspendLayout and ResumeLayout pair. _PeriodType, frmResult, ChkCombo and
' popup hold state outside the designer layout, and Dispose releases the components container
' before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FilterReportForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents DateCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ActorLabel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Both pickers start unchecked and use a custom format showing a two-digit day, the full month
    ''' name and a four-digit year.
    ''' </summary>
    Friend WithEvents ToDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents FromDateTimePicker As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' Its DialogResult is Cancel, so clicking it on a modally shown form closes the form with that
    ''' result.
    ''' </summary>
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Its three menu items are added in InitializeComponent, with index 0, Preview, selected at
    ''' start.
    ''' </summary>
    Friend WithEvents SplitButton1 As IxroRel.Control.SplitButton
    Friend WithEvents SelectButton As System.Windows.Forms.Button
    Friend WithEvents CheckAllCheckBox As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' DropDownList limits input to the five comparison operators added in InitializeComponent, so
    ''' no free text can be typed.
    ''' </summary>
    Friend WithEvents ConditionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PersenMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents DayLabel As System.Windows.Forms.Label
    Friend WithEvents DayMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents IsReconciledCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SaveReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' It sits at the same point as ConditionComboBox, so showing both at once would overlap them.
    ''' </summary>
    Friend WithEvents dariStatusMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents KeStatusLabel As System.Windows.Forms.Label
    Friend WithEvents KeStatusMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Defaults to FullDate until something assigns another period type.
    ''' </summary>
    Private _PeriodType As ReportForm.EnumPeriodType = ReportForm.EnumPeriodType.FullDate
    Private frmResult As System.Windows.Forms.Form = Nothing
    ''' <summary>
    ''' As a field initializer this runs before the constructor body, so ChkCombo exists before
    ''' InitializeComponent.
    ''' </summary>
    Private WithEvents ChkCombo As New CheckedListBoxUserControl
    ''' <summary>
    ''' Declared without New, popup is Nothing and raises no handled events until a Popup is
    ''' assigned.
    ''' </summary>
    Private WithEvents popup As PopupControl.Popup

    ''' <summary>
    ''' Every designer control field is Nothing until InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base Dispose sits in Finally so the form still releases its own resources even if
        ' disposing the component list throws.
        Try
            ' Managed components are touched only when disposing is True, not during finalization;
            ' components stays Nothing when the designer adds none.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub


    ''' <summary>
    ''' Creates and lays out the form's controls as CustomFilterReportForm lays out the same ones; the
    ''' day, reconciled, condition and status rows below them start hidden until Load shows the ones
    ''' the chosen report uses.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.DateCheckBox = New System.Windows.Forms.CheckBox()
        Me.ActorLabel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.FromDateTimePicker = New System.Windows.Forms.DateTimePicker()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitButton1 = New IxroRel.Control.SplitButton()
        Me.SelectButton = New System.Windows.Forms.Button()
        Me.CheckAllCheckBox = New System.Windows.Forms.CheckBox()
        Me.SaveReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DayLabel = New System.Windows.Forms.Label()
        Me.DayMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ConditionComboBox = New System.Windows.Forms.ComboBox()
        Me.PersenMultiTypeTextBox = New IxroRel.Control.MultiTypeTextBox()
        Me.dariStatusMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.KeStatusLabel = New System.Windows.Forms.Label()
        Me.KeStatusMultiColumnComboBox = New IxroRel.Control.MultiColumnComboBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.IsReconciledCheckBox = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Date"
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(369, 36)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(33, 23)
        Me.BrowseButton.TabIndex = 5
        Me.BrowseButton.Text = "..."
        Me.BrowseButton.UseVisualStyleBackColor = True
        Me.BrowseButton.Visible = False
        '
        'DateCheckBox
        '
        Me.DateCheckBox.AutoSize = True
        Me.DateCheckBox.Checked = True
        Me.DateCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DateCheckBox.Location = New System.Drawing.Point(82, 16)
        Me.DateCheckBox.Name = "DateCheckBox"
        Me.DateCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.DateCheckBox.TabIndex = 0
        Me.DateCheckBox.UseVisualStyleBackColor = True
        '
        'ActorLabel
        '
        Me.ActorLabel.AutoSize = True
        Me.ActorLabel.Location = New System.Drawing.Point(9, 41)
        Me.ActorLabel.Name = "ActorLabel"
        Me.ActorLabel.Size = New System.Drawing.Size(34, 13)
        Me.ActorLabel.TabIndex = 19
        Me.ActorLabel.Text = "Name"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(247, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "-"
        '
        'ToDateTimePicker
        '
        Me.ToDateTimePicker.Checked = False
        Me.ToDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.ToDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.ToDateTimePicker.Location = New System.Drawing.Point(263, 12)
        Me.ToDateTimePicker.Name = "ToDateTimePicker"
        Me.ToDateTimePicker.Size = New System.Drawing.Size(139, 21)
        Me.ToDateTimePicker.TabIndex = 2
        '
        'FromDateTimePicker
        '
        Me.FromDateTimePicker.Checked = False
        Me.FromDateTimePicker.CustomFormat = "dd-MMMM-yyyy"
        Me.FromDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.FromDateTimePicker.Location = New System.Drawing.Point(103, 12)
        Me.FromDateTimePicker.Name = "FromDateTimePicker"
        Me.FromDateTimePicker.Size = New System.Drawing.Size(141, 21)
        Me.FromDateTimePicker.TabIndex = 1
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(316, 122)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(87, 23)
        Me.CloseButton.TabIndex = 7
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'SplitButton1
        '
        Me.SplitButton1.ClickedImage = "Clicked"
        Me.SplitButton1.DisabledImage = "Disabled"
        Me.SplitButton1.FocusedImage = "Focused"
        Me.SplitButton1.HoverImage = "Hover"
        Me.SplitButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SplitButton1.ImageKey = "Normal"
        Me.SplitButton1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreviewToolStripMenuItem, Me.PrintToolStripMenuItem, Me.SaveReportToolStripMenuItem})
        Me.SplitButton1.Location = New System.Drawing.Point(209, 122)
        Me.SplitButton1.Name = "SplitButton1"
        Me.SplitButton1.NormalImage = "Normal"
        Me.SplitButton1.PerformItemClickWhenButtonClick = True
        Me.SplitButton1.SelectedIndex = 0
        Me.SplitButton1.SelectedItems = Me.PreviewToolStripMenuItem
        Me.SplitButton1.Size = New System.Drawing.Size(101, 23)
        Me.SplitButton1.TabIndex = 6
        Me.SplitButton1.Text = "Preview"
        Me.SplitButton1.UseVisualStyleBackColor = True
        '
        'SelectButton
        '
        Me.SelectButton.Location = New System.Drawing.Point(103, 36)
        Me.SelectButton.Name = "SelectButton"
        Me.SelectButton.Size = New System.Drawing.Size(260, 23)
        Me.SelectButton.TabIndex = 4
        Me.SelectButton.Text = "Pilih"
        Me.SelectButton.UseVisualStyleBackColor = True
        '
        'CheckAllCheckBox
        '
        Me.CheckAllCheckBox.AutoSize = True
        Me.CheckAllCheckBox.Location = New System.Drawing.Point(82, 41)
        Me.CheckAllCheckBox.Name = "CheckAllCheckBox"
        Me.CheckAllCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.CheckAllCheckBox.TabIndex = 3
        Me.CheckAllCheckBox.UseVisualStyleBackColor = True
        '
        'CustomFilterReportForm
        '
        Me.SaveReportToolStripMenuItem.Name = "SaveReportToolStripMenuItem"
        Me.SaveReportToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.SaveReportToolStripMenuItem.Text = "Save"
        Me.DayLabel.AutoSize = True
        Me.DayLabel.Location = New System.Drawing.Point(9, 68)
        Me.DayLabel.Name = "DayLabel"
        Me.DayLabel.Size = New System.Drawing.Size(27, 13)
        Me.DayLabel.Text = "Hari"
        Me.DayLabel.Visible = False
        Me.DayMultiTypeTextBox.Location = New System.Drawing.Point(103, 65)
        Me.DayMultiTypeTextBox.Name = "DayMultiTypeTextBox"
        Me.DayMultiTypeTextBox.Size = New System.Drawing.Size(60, 21)
        Me.DayMultiTypeTextBox.TabIndex = 8
        Me.DayMultiTypeTextBox.Visible = False
        Me.IsReconciledCheckBox.AutoSize = True
        Me.IsReconciledCheckBox.Location = New System.Drawing.Point(180, 67)
        Me.IsReconciledCheckBox.Name = "IsReconciledCheckBox"
        Me.IsReconciledCheckBox.Size = New System.Drawing.Size(90, 17)
        Me.IsReconciledCheckBox.TabIndex = 9
        Me.IsReconciledCheckBox.Text = "Rekonsiliasi"
        Me.IsReconciledCheckBox.UseVisualStyleBackColor = True
        Me.IsReconciledCheckBox.Enabled = False
        Me.IsReconciledCheckBox.Visible = False
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 95)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.Text = "Kondisi"
        Me.Label3.Visible = False
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(82, 95)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 10
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        Me.ConditionComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ConditionComboBox.Items.AddRange(New Object() {">", ">=", "=", "<=", "<"})
        Me.ConditionComboBox.Location = New System.Drawing.Point(103, 92)
        Me.ConditionComboBox.Name = "ConditionComboBox"
        Me.ConditionComboBox.Size = New System.Drawing.Size(60, 21)
        Me.ConditionComboBox.TabIndex = 11
        Me.ConditionComboBox.Visible = False
        Me.PersenMultiTypeTextBox.Location = New System.Drawing.Point(169, 92)
        Me.PersenMultiTypeTextBox.Name = "PersenMultiTypeTextBox"
        Me.PersenMultiTypeTextBox.Size = New System.Drawing.Size(60, 21)
        Me.PersenMultiTypeTextBox.TabIndex = 12
        Me.PersenMultiTypeTextBox.Visible = False
        Me.dariStatusMultiColumnComboBox.Location = New System.Drawing.Point(103, 92)
        Me.dariStatusMultiColumnComboBox.Name = "dariStatusMultiColumnComboBox"
        Me.dariStatusMultiColumnComboBox.Size = New System.Drawing.Size(120, 21)
        Me.dariStatusMultiColumnComboBox.TabIndex = 13
        Me.dariStatusMultiColumnComboBox.Visible = False
        Me.KeStatusLabel.AutoSize = True
        Me.KeStatusLabel.Location = New System.Drawing.Point(229, 95)
        Me.KeStatusLabel.Name = "KeStatusLabel"
        Me.KeStatusLabel.Size = New System.Drawing.Size(52, 13)
        Me.KeStatusLabel.Text = "Ke Status"
        Me.KeStatusLabel.Visible = False
        Me.KeStatusMultiColumnComboBox.Location = New System.Drawing.Point(283, 92)
        Me.KeStatusMultiColumnComboBox.Name = "KeStatusMultiColumnComboBox"
        Me.KeStatusMultiColumnComboBox.Size = New System.Drawing.Size(120, 21)
        Me.KeStatusMultiColumnComboBox.TabIndex = 14
        Me.KeStatusMultiColumnComboBox.Visible = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 159)
        Me.Controls.Add(Me.CheckAllCheckBox)
        Me.Controls.Add(Me.SelectButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SplitButton1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BrowseButton)
        Me.Controls.Add(Me.DateCheckBox)
        Me.Controls.Add(Me.ActorLabel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToDateTimePicker)
        Me.Controls.Add(Me.FromDateTimePicker)
        Me.Controls.Add(Me.DayLabel)
        Me.Controls.Add(Me.DayMultiTypeTextBox)
        Me.Controls.Add(Me.IsReconciledCheckBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.ConditionComboBox)
        Me.Controls.Add(Me.PersenMultiTypeTextBox)
        Me.Controls.Add(Me.dariStatusMultiColumnComboBox)
        Me.Controls.Add(Me.KeStatusLabel)
        Me.Controls.Add(Me.KeStatusMultiColumnComboBox)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FilterReportForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Filter Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
