' Defines a DevExpress XtraForm for a purchase order as a partial class. Its constructor builds
' the controls through InitializeComponent, and Dispose releases the component container before
' the base form. The Friend WithEvents fields hold the controls, including the columns of the
' order's detail-line grid. The private fields hold the edited PurchaseOrder and its UserLog, the
' form's StatusForm state, and lists that start empty.
Imports System.Transactions
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraReports.UI
Imports DevExpress.Utils
Imports DevExpress.XtraReports.Parameters
Imports DevExpress.XtraEditors.Repository
Imports System.Drawing.Printing
Imports DevExpress.XtraReports.Design
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PurchaseOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Every control field below is only assigned inside InitializeComponent, so they stay Nothing
    ''' until this call has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when no designer component needed a container, and
            ' disposing is False on a finalizer call, where other managed objects must not be
            ' touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base form is disposed even if releasing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls with Handles clauses, and Friend makes them
    ''' reachable from the rest of the assembly.
    ''' </summary>
    Friend WithEvents ValidateCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GetClipboardButton As System.Windows.Forms.Button
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents BrowseSOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' One column per field of a detail line, such as sales order and requisition links, quantity,
    ''' price, discount, tax, subtotal, warehouse and received quantity.
    ''' </summary>
    Friend WithEvents DetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SONoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SODetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PurchaseRequisitionNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PurchaseRequisitionDetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents PQNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PQDetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents UnitColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents PriceColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents DiscountColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiscountValueColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IsTaxableColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents TaxValueColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SubTotalColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WarehouseColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents SerialNumberColumn As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents QtyReceivedColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IsClosedColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SplitButton2 As IxroRel.Control.SplitButton
    Friend WithEvents BranchMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label


    ''' <summary>
    ''' Fixed at construction to the AllowClosePO member of the OtherModuleItemTypes enum.
    ''' </summary>
    Private _allowClosePOOtherModule As ZENTAVIO.AlriVio.Query.OtherModuleItemTypes = Query.OtherModuleItemTypes.AllowClosePO


    Private _EditedObject As PurchaseOrder
    Private _EditedUserLog As UserLog

    ''' <summary>
    ''' Starts at None, so the form begins in no edit state.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None

    ''' <summary>
    ''' Other code can subscribe here to be notified of changes to the form's StatusForm state.
    ''' </summary>
    Public Event StatusFormChanged As StatusFormChangedEventHandler

    'Object
    Dim DefaultPOInvoice As InvoiceTemplate = Nothing

    Private IsTextButtonClicked As Boolean = False
    ''' <summary>
    ''' Created empty rather than Nothing, so serial numbers can be added without a null check.
    ''' </summary>
    Dim AllRowSN As List(Of ProductSerialNumberInherit) = New List(Of ProductSerialNumberInherit)

    Dim SplitExpand As Boolean = False
    ''' <summary>
    ''' Both selection lists start empty rather than Nothing, so they can be read or added to before
    ''' anything is selected.
    ''' </summary>
    Private _SelectedPQ As List(Of String) = New List(Of String)
    Private _SelectedSO As List(Of String) = New List(Of String)
End Class
