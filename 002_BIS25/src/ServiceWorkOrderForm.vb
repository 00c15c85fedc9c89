' Declares the designer-managed half of a DevExpress XtraForm: per-instance state fields, the
' constructor, disposal of designer components, and Friend WithEvents fields for two parallel sets
' of grid columns plus total labels. Field initializers, including a database query, run before
' InitializeComponent creates the controls. The WithEvents fields let Handles clauses in the other
' part of the class bind event handlers to these controls.
Imports DevExpress.XtraPrinting
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.Help
Imports System.Data.SqlClient
Imports ZENTAVIO.AlriVio
Imports System.Math
Imports DevExpress.XtraBars
Imports DevExpress.Utils
Imports IxroRel.Control
Imports System.ComponentModel


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ServiceWorkOrderForm
    Inherits DevExpress.XtraEditors.XtraForm


    Private ModuleReprint As OtherModuleItemTypes = OtherModuleItemTypes.TidakBolehRePrint
    ''' <summary>
    ''' Starts at StatusForm.None, and nothing here changes it, so any state transition must be made
    ''' elsewhere in the class.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    Private _HasSaved As Boolean = False
    ''' <summary>
    ''' Because the event is Private, only code inside this class can raise it or attach handlers to
    ''' it.
    ''' </summary>
    Private Event StatusFormChanged As StatusFormChangedEventHandler
    ''' <summary>
    ''' Class-level Dim is Private, so this list and the one below belong to one form instance and
    ''' start empty when that instance is built.
    ''' </summary>
    Dim AllRowSN As New List(Of BISFramework.ProductSerialNumberInherit)
    Dim AllVouc As New List(Of BISFramework.VoucherInherit)
    ''' <summary>
    ''' Stays Nothing until something assigns it, so any code that reads it must handle Nothing.
    ''' </summary>
    Private DefaultSWOInvoice As InvoiceTemplate = Nothing
    ''' <summary>
    ''' Runs a database query as each form instance is built, before InitializeComponent, so the
    ''' result is fixed at construction and a failing query stops the form from being created. Field
    ''' initializers run in declaration order, so this must stay below ModuleReprint; otherwise the
    ''' call would receive that field's default value instead of OtherModuleItemTypes.TidakBolehRePrint.
    ''' </summary>
    Private reprint As Boolean = SQL.HasOtherModule(ModuleReprint, ObjectTypes.SalesInvoice)
    Private SplitExpand As Boolean = False

    ''' <summary>
    ''' All field initializers run before InitializeComponent, including the HasOtherModule query,
    ''' so if that query throws, New fails before any control exists.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if components.Dispose throws, so the base form
        ' still releases its window and controls.
        Try
            ' When disposing is False, the call comes from finalization, so the managed components
            ' container is left untouched; components is also Nothing when no designer component
            ' needed it.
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
    ''' WithEvents fields are wired through Handles clauses; reassigning one detaches handlers from
    ''' the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BrowseCustomerDetailButton As System.Windows.Forms.Button
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents DetailXtraTabPage As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents SWOdetailGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ItemVDataGridView As IxroRel.Control.VDataGridView
    Friend WithEvents ProductNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ServiceWorkOrderItemNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WarehouseDetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents ProductNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents UnitColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents PriceColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents DiscountColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiscountValueColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SubtotalColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WareHouseColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents SerialNumberColumn As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents HariColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RemarksColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalPrintColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents itemPrintColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents VDataGridView3 As IxroRel.Control.VDataGridView
    ''' <summary>
    ''' The column fields from here through SWODetailTotalPrintColumn follow the same order as the
    ''' list from ProductNoColumn onward, but they have no counterparts for DetailNoColumn and the
    ''' checkbox column itemPrintColumn.
    ''' </summary>
    Friend WithEvents SOWProductNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ServiceWorkOrderDetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SWODetailWarehouseDetailNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SOWdetailProductIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents SOWDetailProductName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SWODetailQtyColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents SWODetailUnitColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents SOWProductDetailPrice As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents SWODetailDiscountColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SWODetailDiscountValueColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SWODetailSubTotalColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SWODetailWarehouseColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents SWODetailSNColumn As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents SOWDetailEstimateDays As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SOWDetailRemarksColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SWODetailTotalPrintColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Label fields that show totals; their text must be set by code, since nothing here computes
    ''' them.
    ''' </summary>
    Friend WithEvents GrandtotalValueLabel As System.Windows.Forms.Label
    Friend WithEvents itemTotalValueLabel As System.Windows.Forms.Label
    Friend WithEvents GrandtotalLabel As System.Windows.Forms.Label
    Friend WithEvents Total2 As System.Windows.Forms.Label
    Friend WithEvents DetailTotalValueLabel As System.Windows.Forms.Label
    Friend WithEvents total1 As System.Windows.Forms.Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label

End Class
