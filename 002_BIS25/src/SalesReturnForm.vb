' Declares the designer-managed part of a sales return form built on a DevExpress XtraForm:
' disposal of its component container, a tab control, the item grid's columns, a context menu for
' choosing how item details are shown, and a branch picker. It also holds form-wide state that
' starts empty or at a default: two string lists, the form status, a saved flag, an invoice
' template, layout flags, collected serial numbers and the detail display type. The constructor
' only calls InitializeComponent.
Imports IxroRel
Imports IxroRel.Control

Imports DevExpress.XtraReports.UI
Imports System.Drawing.Printing
Imports DevExpress.XtraEditors
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SalesReturnForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' The container is released only on an explicit dispose (disposing True), and the
            ' Nothing check covers a form that never created one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents ProductNoColumn As DataGridViewTextBoxColumn
    Friend WithEvents DetailNoColumn As DataGridViewTextBoxColumn
    Friend WithEvents ParentColumn As DataGridViewTextBoxColumn
    Friend WithEvents ProductDetailColumn As DataGridViewTextBoxColumn
    Friend WithEvents PurchaseNoColumn As DataGridViewTextBoxColumn
    Friend WithEvents PurchaseDetailNoColumn As DataGridViewTextBoxColumn
    Friend WithEvents RINoColumn As DataGridViewTextBoxColumn
    Friend WithEvents RIDetailNoColumn As DataGridViewTextBoxColumn
    ''' <summary>
    ''' The product ID column uses the IxroRel textbox-button column type, unlike the plain text
    ''' columns around it.
    ''' </summary>
    Friend WithEvents ProductIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents ProductNameColumn As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Quantity, price, weight and the three dimension columns all share the IxroRel multi-type
    ''' textbox column type.
    ''' </summary>
    Friend WithEvents QtyColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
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
    Friend WithEvents IDColumn As DataGridViewTextBoxColumn
    Friend WithEvents SerialNumberColumn As DataGridViewButtonColumn
    Friend WithEvents DescriptionColumn As DataGridViewButtonColumn
    Friend WithEvents IsClosedColumn As DataGridViewCheckBoxColumn
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    ''' <summary>
    ''' These menu items choose between the default view, weight, dimensions, or weight and
    ''' dimensions.
    ''' </summary>
    Friend WithEvents ShowItemDetailTypeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DefaultToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TampilkanBeratToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TampilkanDimensiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TampilkanBeratDanDimensiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BranchMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label32 As Label

#Region "Private Fields"
    ''' <summary>
    ''' Both lists start empty rather than Nothing, so code can add to them without creating them
    ''' first.
    ''' </summary>
    Private _SelectedPI As New List(Of String)
    Private _SelectedRI As New List(Of String)
    ''' <summary>
    ''' The form status starts at None and the saved flag at False.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    Private _HasSaved As Boolean = False
#End Region

    ''' <summary>
    ''' Because the event is Private, only this class can raise it or attach handlers to it.
    ''' </summary>
    Private Event StatusFormChanged As StatusFormChangedEventHandler

    ''' <summary>
    ''' Stays Nothing until a template is assigned.
    ''' </summary>
    Private DefaultSalesReturnInvoice As InvoiceTemplate = Nothing
    Private SplitExpand As Boolean = False
    Private IsTextButtonClicked As Boolean = False
    ''' <summary>
    ''' Starts empty and holds ProductSerialNumberInherit entries across all rows.
    ''' </summary>
    Private AllRowSN As New List(Of ProductSerialNumberInherit)
    ''' <summary>
    ''' Stores the display type as a Byte, starting at the TypeDefault member of
    ''' EnumShowItemDetailType.
    ''' </summary>
    Private ShowType As Byte = EnumShowItemDetailType.TypeDefault

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
