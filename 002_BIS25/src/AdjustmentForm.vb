' Declares the controls and state fields of a DevExpress XtraForm as a designer partial class, and
' releases its component container on disposal. The constructor builds the controls, after which
' the Friend WithEvents fields hold them for event handling. The private fields hold the edited
' Adjustment, the form status and several working lists and flags.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.Localization
Imports ZENTAVIO.AlriVio.Security
Imports IxroRel
Imports IxroRel.Controller
Imports CalcEngine
Imports ZENTAVIO.AlriVio.Controller
Imports IxroRel.Control
Imports DevExpress.XtraPrinting
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class AdjustmentForm
	Inherits DevExpress.XtraEditors.XtraForm

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The Finally block makes sure the base form's Dispose still runs if disposing the
		' component container throws.
		Try
			' When disposing is False the call comes from finalization, so the container is left
			' alone, and components can be Nothing when no designer components were created.
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' WithEvents lets any Handles clause on these fields attach its handler as soon as a control
	''' is assigned to the field.
	''' </summary>
	Friend WithEvents AdjustmentNoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TransferDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents AdjusmentAccountNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
	Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
	Friend WithEvents IsPositiveCheckBox As System.Windows.Forms.CheckBox
	Friend WithEvents InfoLabel As System.Windows.Forms.Label
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents NextButton As System.Windows.Forms.Button
	Friend WithEvents SplitButton1 As IxroRel.Control.SplitButton
	Friend WithEvents BrowseItemTransferOutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents Label25 As System.Windows.Forms.Label
	Friend WithEvents AddButton As System.Windows.Forms.Button
	Friend WithEvents BarcodeMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
	''' <summary>
	''' These columns of VDataGridView1 mix standard text, combo and button columns with IxroRel
	''' custom column types.
	''' </summary>
	Friend WithEvents ItemTransferOutDetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents DetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents ProductDetailColumn As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents ParentColumn As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents ItemTransferOutNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents ProductNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents ProductIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
	Friend WithEvents ProductNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents UnitColumn As System.Windows.Forms.DataGridViewComboBoxColumn
	Friend WithEvents QtyColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
	Friend WithEvents PriceColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
	Friend WithEvents WarehouseColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents SerialNumberColumn As System.Windows.Forms.DataGridViewButtonColumn
	Friend WithEvents ValidateCheckBox As System.Windows.Forms.CheckBox
	Friend WithEvents SplitButton2 As IxroRel.Control.SplitButton
	Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents SavePrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetClipboardButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BranchMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label

    ''' <summary>
    ''' _EditedObject starts as Nothing until an Adjustment is assigned.
    ''' </summary>
    Private _EditedObject As Adjustment
    ''' <summary>
    ''' The form status starts at StatusForm.None instead of the enum's default value.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Handlers must match the signature of StatusFormChangedEventHandler.
    ''' </summary>
    Public Event StatusFormChanged As StatusFormChangedEventHandler
    ''' <summary>
    ''' DefaultJournalInvoice starts as Nothing, so code reading it must allow for no template.
    ''' </summary>
    Dim DefaultJournalInvoice As InvoiceTemplate = Nothing
    ''' <summary>
    ''' The lists are created empty with the form, so they are never Nothing when first read.
    ''' </summary>
    Dim AllRowSN As New List(Of BISFramework.ProductSerialNumberInherit)
    Dim AllRowVoucher As New List(Of BISFramework.VoucherInherit)
    ''' <summary>
    ''' IsTextButtonClicked and SplitExpand both start as False.
    ''' </summary>
    Dim IsTextButtonClicked As Boolean = False
    Dim _TempAdded As New List(Of ProductSerialNumber)
    Dim _SelectedSQ As New List(Of String)
    Dim SplitExpand As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run before any control field is read, because every control field
    ''' stays Nothing until it is assigned.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
