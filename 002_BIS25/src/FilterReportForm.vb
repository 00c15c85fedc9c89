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
    Friend WithEvents ToDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents FromDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitButton1 As IxroRel.Control.SplitButton
    Friend WithEvents SelectButton As System.Windows.Forms.Button
    Friend WithEvents CheckAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ConditionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PersenMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents DayLabel As System.Windows.Forms.Label
    Friend WithEvents DayMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents IsReconciledCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SaveReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dariStatusMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents KeStatusLabel As System.Windows.Forms.Label
    Friend WithEvents KeStatusMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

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

End Class
