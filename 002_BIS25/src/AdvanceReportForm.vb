' A Windows form for advance reports, built on a DevExpress XtraForm. It holds a toolbar, a pivot
' grid, a plain grid, a chart with its option boxes, and radio buttons that choose what gets
' printed. It also keeps a nullable date range, three temporary report file paths, the entity
' being edited, and a StatusForm state that starts at None. The constructor builds the controls
' through InitializeComponent. Dispose releases the designer's component container before the base
' form's resources.
Imports IxroRel
Imports BISFramework.Utility
Imports DevExpress.XtraCharts
Imports BISFramework.DM
Imports DevExpress.XtraPivotGrid
Imports BISFramework.Domain
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraGrid.Columns

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AdvanceReportForm
    Inherits DevExpress.XtraEditors.XtraForm


    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    ''' <summary>
    ''' WithEvents lets any method with a Handles clause on one of these fields receive that
    ''' control's events. Assigning a new instance to the field moves those handlers onto the new
    ''' control.
    ''' </summary>
    Friend WithEvents VToolStrip1 As IxroRel.Control.vToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents EditToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeleteToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RefreshToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripVLabel1 As IxroRel.Control.ToolStripVLabel
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents FilterMultiTypeTextBox As IxroRel.Control.ToolStripTextBox
    Friend WithEvents PivotGridControl1 As DevExpress.XtraPivotGrid.PivotGridControl
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ReportNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UnboundColumnButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ChartControl1 As DevExpress.XtraCharts.ChartControl
    Friend WithEvents ChartTypeMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ShowChartPoinLabelCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ChartSeriesFromColumnCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SelectionOnlyCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ChartRowGrandTotalCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ChartColumnGrandTotalCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents IsPivotCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GridviewPanel As System.Windows.Forms.Panel
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ChartGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ExportChartToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PivotPrintGroupBox As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' WinForms radio buttons that share one parent container are mutually exclusive, so at most
    ''' one of these three is checked when they sit together.
    ''' </summary>
    Friend WithEvents PivotRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ChartRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents PivotAndChartRadioButton As System.Windows.Forms.RadioButton


    ''' <summary>
    ''' These are nullable, so each bound can be Nothing, which is kept apart from every real date.
    ''' </summary>
    Private _FromDate As Date?
    Private _ToDate As Date?

    ''' <summary>
    ''' Each path is made by plain string concatenation with GlobalModule.AdvanceReportFolder, so
    ''' that folder value must end with a path separator. With a folder of "C:\Reports", the result
    ''' would be "C:\ReportsTempAdvanceReport.repx". Field initializers like these run when the form
    ''' is constructed, before the body of New.
    ''' </summary>
    Dim TempReportName As String = GlobalModule.AdvanceReportFolder & "TempAdvanceReport.repx"
    Dim TempXMLReportName As String = GlobalModule.AdvanceReportFolder & "TempXMLAdvanceReport.xml"
    Dim TempPivotReportName As String = GlobalModule.AdvanceReportFolder & "TempPivotAdvanceReport.repx"


    Dim TempNo As Integer = 0

    Private _EditedObject As ZENTAVIO.AdvanceReport
    Private _EditedUserLog As ZENTAVIO.UserLog
    Private _QueryID As ZENTAVIO.AlriVio.Query.EnumSelectInheritType

    ' edited or created entity object based on StatusForm
    Private _State As StatusForm = StatusForm.None

    ''' <summary>
    ''' A VB RaiseEvent on this event does nothing when no handler is attached, so the form works
    ''' whether or not a caller subscribes.
    ''' </summary>
    Public Event StatusFormChanged As StatusFormChangedEventHandler

    Private AdvanceReport As ZENTAVIO.AdvanceReport
    Private ReportTitleLabelName As String = "ReportTitle"
    Private ReportCompanyLabelName As String = "ReportCompanyName"
    Private PeriodeLabelName As String = "Periodelabel"
    Private CalculateBackcolor As Color = Color.LightYellow


    ''' <summary>
    ''' InitializeComponent must run first, because the WithEvents control fields above are Nothing
    ''' until it creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub


#Region "Dispose dirty object memory"
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' disposing is True only on an explicit Dispose call, not during finalization. The
            ' Nothing check covers a form whose component container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form still releases its handle and child controls even
            ' if disposing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

End Class
