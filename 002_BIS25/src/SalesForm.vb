' Holds the designer-managed part of a sales form built on a DevExpress XtraForm. It declares the
' controls as WithEvents fields: tab pages, a grid column set for line items, context-menu items
' for item detail display, and fields for the tax invoice, references and branch. It also holds
' private state that the form keeps between events. The constructor runs InitializeComponent,
' which creates these controls, so no control field can be used before it has run.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SalesForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage3 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage4 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage5 As DevExpress.XtraTab.XtraTabPage
    ''' <summary>
    ''' Declaring controls WithEvents lets any method of the class handle their events through a
    ''' Handles clause, so renaming or removing one of these fields breaks those handlers.
    ''' </summary>
    Friend WithEvents BrowseCustomerDetailButton As Button
    Friend WithEvents PreviewFakturPajakToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PrintFakturPajakToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' Each column field gives code a typed reference to one column of the line-item grid, so cells
    ''' can be reached by column instead of by fixed index.
    ''' </summary>
    Friend WithEvents DetailNoColumn As DataGridViewTextBoxColumn
    Friend WithEvents ProductDetailColumn As DataGridViewTextBoxColumn
    Friend WithEvents ParentColumn As DataGridViewTextBoxColumn
    Friend WithEvents SalesHistoryColumn As DataGridViewTextBoxColumn
    Friend WithEvents PurchaseHistoryColumn As DataGridViewTextBoxColumn
    Friend WithEvents ProductNoColumn As DataGridViewTextBoxColumn
    Friend WithEvents PurchaseOrderNoColumn As DataGridViewTextBoxColumn
    Friend WithEvents PurchaseOrderDetailNoColumn As DataGridViewTextBoxColumn
    Friend WithEvents RINoColumn As DataGridViewTextBoxColumn
    Friend WithEvents RIDetailNoColumn As DataGridViewTextBoxColumn
    ''' <summary>
    ''' ProductIDColumn, QtyColumn and the price and measurement columns use IxroRel column types
    ''' rather than the standard DataGridView ones.
    ''' </summary>
    Friend WithEvents ProductIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents ProductNameColumn As DataGridViewTextBoxColumn
    Friend WithEvents QtyColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents QtyReturnColumn As DataGridViewTextBoxColumn
    Friend WithEvents QtyShippedColumn As DataGridViewTextBoxColumn
    Friend WithEvents UnitColumn As DataGridViewComboBoxColumn
    Friend WithEvents PriceColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents WeightColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents LengthColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents WidthColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents HeightColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents DiscountColumn As DataGridViewTextBoxColumn
    Friend WithEvents DiscountValueColumn As DataGridViewTextBoxColumn
    Friend WithEvents IsTaxableColumn As DataGridViewCheckBoxColumn
    Friend WithEvents TaxValueColumn As DataGridViewTextBoxColumn
    Friend WithEvents SubTotalColumn As DataGridViewTextBoxColumn
    Friend WithEvents WarehouseColumn As DataGridViewComboBoxColumn
    Friend WithEvents SerialNumberColumn As DataGridViewButtonColumn
    Friend WithEvents IDColumn As DataGridViewTextBoxColumn
    Friend WithEvents TherapystNoColumn As DataGridViewTextBoxColumn
    Friend WithEvents DescriptionColumn As DataGridViewButtonColumn
    Friend WithEvents HariColumn As DataGridViewTextBoxColumn
    Friend WithEvents MaxTicketColumn As DataGridViewTextBoxColumn
    Friend WithEvents RecurringValueColumn As DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    ''' <summary>
    ''' These menu items sit under ShowItemDetailTypeToolStripMenuItem as separate choices.
    ''' </summary>
    Friend WithEvents ShowItemDetailTypeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DefaultToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TampilkanBeratToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TampilkanDimensiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TampilkanBeratDanDimensiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FakturPajakDateTimePicker As DateTimePicker
    Friend WithEvents NoFakturPajakMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents KodeFakturPajakMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Ref2MultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label30 As Label
    Friend WithEvents Ref1MultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents BranchMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label32 As Label

    ''' <summary>
    ''' The retry counters start at zero each time a form instance is created, so they do not carry
    ''' over between instances.
    ''' </summary>
    Private _AccountAuthorRetryCount As Integer = 0
    Private _CustomerAuthorRetryCount As Integer = 0

    ''' <summary>
    ''' The customer tax stays Nothing until something assigns it, so any read must allow for
    ''' Nothing.
    ''' </summary>
    Private _CustomerTax As Tax = Nothing

    ''' <summary>
    ''' The form state starts as StatusForm.None; StatusFormChanged lets listeners outside the form
    ''' be told when it changes.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None

    Public Event StatusFormChanged As StatusFormChangedEventHandler

    'Selected Object
    Private _SelectedPO As New List(Of String)
    ''' <summary>
    ''' The selection lists are created empty with the form, so they can be used at once without a
    ''' Nothing check.
    ''' </summary>
    Private _SelectedRI As New List(Of String)
    Private _SelectedDP As New List(Of String)

    'default invoice
    Dim DefaultSalesInvoice As InvoiceTemplate = Nothing
    ''' <summary>
    ''' The invoice templates stay Nothing until they are loaded.
    ''' </summary>
    Dim DefaultSalesDOInvoice As InvoiceTemplate = Nothing
    Dim DefaultFakturPajakInvoice As InvoiceTemplate = Nothing

    Private IsTextButtonClicked As Boolean = False

    ''' <summary>
    ''' These lists start empty along with the form.
    ''' </summary>
    Dim AllRowSN As New List(Of ProductSerialNumberInherit)
    Dim AllRowVoucher As New List(Of VoucherInherit)

    ''' <summary>
    ''' ShowType stores the enum value as a Byte, so any value assigned to it must fit in 0 to 255.
    ''' </summary>
    Private ShowType As Byte = EnumShowItemDetailType.TypeDefault
    Private SplitExpand As Boolean = False

    ''' <summary>
    ''' Any setup added here must come after InitializeComponent, because the control fields are
    ''' Nothing until it runs.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
End Class
