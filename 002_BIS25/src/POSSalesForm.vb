' Declares the designer-managed half of a DevExpress sales form. It holds load, save and status
' flags, three string lists, a serial-number list, and a status-change event. It also declares the
' form's grid columns, editors, labels, tab pages and salesman combo. The constructor must run
' InitializeComponent before any control field is read, because WithEvents fields stay Nothing
' until they are assigned. Dispose releases the designer's component container and then the base
' form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class POSSalesForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Constructor"
    ''' <summary>
    ''' Calling MyBase.New before InitializeComponent lets the XtraForm base finish setting up
    ''' before child controls are created and added to it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
#End Region

#Region "Field And Property"
    ''' <summary>
    ''' Starts False and is never changed in this part of the class.
    ''' </summary>
    Private _IsLoad As Boolean = False
    ''' <summary>
    ''' The status starts at StatusForm.None, so code that checks the state sees no mode until one
    ''' is set.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Starts False, so a new form counts as unsaved.
    ''' </summary>
    Private _HasSaved As Boolean = False
    ''' <summary>
    ''' Handlers must match StatusFormChangedEventHandler. Raising the event with no subscriber does
    ''' nothing.
    ''' </summary>
    Public Event StatusFormChanged As StatusFormChangedEventHandler
    ''' <summary>
    ''' This and the next two lists are created empty rather than left Nothing, so code can call Add
    ''' or Contains on them without a null check.
    ''' </summary>
    Private _SelectedPO As New List(Of String)
    Private _SelectedRI As New List(Of String)
    Private _SelectedDP As New List(Of String)
    ''' <summary>
    ''' Created empty. It holds ProductSerialNumberInherit objects from ZENTAVIO.AlriVio.
    ''' </summary>
    Private AllRowSN As New List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs MyBase.Dispose even if disposing the component container throws,
        ' so the base form still releases its resources.
        Try
            ' When disposing is False, the call comes from finalization, so the managed container
            ' is left alone. A form with no designer components has components = Nothing and skips
            ' this step.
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
    ''' Because these fields are declared WithEvents, any handler with a Handles clause on one of
    ''' them is attached when the field is assigned and detached when it is replaced.
    ''' </summary>
    Friend WithEvents CardNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PaidAmountColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PercentageFeeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FeeValueColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ServiceTaxMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents ServiceTaxValueMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Disc2MultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents POSStatusMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents AmountMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TotalDiscMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TotalFeeMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents FeeValueMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents XtraTabControl2 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage3 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage4 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents DeliveryCostMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents DiscountValueMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    ''' <summary>
    ''' The detail grid's columns are declared in this order, but their display order is set where
    ''' the grid's Columns collection is filled.
    ''' </summary>
    Friend WithEvents DetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PurchaseOrderNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PurchaseOrderDetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RINoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RIDetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents ProductNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents QtyReturnColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UnitColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents PriceColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents DiscountColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiscountValueColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IsTaxableColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents TaxValueColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SubTotalColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WarehouseColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents SerialNumberColumn As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents IDColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TherapystNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VoucherNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label30 As System.Windows.Forms.Label
    ''' <summary>
    ''' Like the other controls, this combo is Nothing until InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents SalesmanMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox

End Class
