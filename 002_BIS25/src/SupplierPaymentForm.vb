' Declares the supplier payment form as a DevExpress XtraForm partial class. It holds the form's
' controls as WithEvents fields, so event handlers can attach to them with Handles clauses. The
' controls include two tab controls, a down-payment grid's columns, an invoice grid's columns,
' summary text boxes and a branch combo box. It also holds per-instance state: a retry counter, a
' form status, a down-payment list, a load flag and a default invoice template. The constructor
' calls InitializeComponent, and Dispose releases the component container.
Imports IxroRel
Imports IxroRel.MyQuery
Imports DevExpress.XtraReports.UI
Imports BIS.BaseFormModule
Imports IxroRel.Control
Imports System.Data.Linq.SqlClient
Imports System.Data.Linq
Imports System.Data.SqlClient
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel.Report.SupplierPayment
Imports DevExpress.XtraReports
Imports IxroRel.Report

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SupplierPaymentForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only on the explicit disposing path, and only if it was
        ' created; on the finalizer path managed components are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base dispose always runs, on both paths, so the form's own handles are released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TotalReturnMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents SplitButton1 As IxroRel.Control.SplitButton
    Friend WithEvents SisaMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents DPNoColumn As DataGridViewTextBoxColumn
    Friend WithEvents DPIDColumn As DataGridViewTextBoxColumn
    Friend WithEvents DPDateColumn As DataGridViewTextBoxColumn
    Friend WithEvents DPAmountColumn As DataGridViewTextBoxColumn
    Friend WithEvents DPLeftColumn As DataGridViewTextBoxColumn
    Friend WithEvents DPUsedColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As Panel
    Friend WithEvents XtraTabControl2 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage3 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage4 As DevExpress.XtraTab.XtraTabPage
    ''' <summary>
    ''' WithEvents on these columns lets handlers react to the check box column and the two button
    ''' columns.
    ''' </summary>
    Friend WithEvents CheckedColumn As DataGridViewCheckBoxColumn
    Friend WithEvents InvoiceNoColumn As DataGridViewTextBoxColumn
    Friend WithEvents InvoiceIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents InvoiceDateColumn As DataGridViewTextBoxColumn
    Friend WithEvents DPColumn As DataGridViewButtonColumn
    Friend WithEvents AmountColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents DueDateColumn As DataGridViewTextBoxColumn
    Friend WithEvents OwingColumn As DataGridViewTextBoxColumn
    Friend WithEvents DiscountDateColumn As DataGridViewTextBoxColumn
    Friend WithEvents DiscountValueColumn As DataGridViewTextBoxColumn
    Friend WithEvents Disc2Column As DataGridViewButtonColumn
    Friend WithEvents PaidAmountColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents DistributeChequeButton As Button
    Friend WithEvents BranchMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label15 As Label

    Private _RetryCount As Integer = 0
    ''' <summary>
    ''' The status starts at None; StatusFormChanged is raised with RaiseEvent, which does nothing
    ''' while no handler is subscribed.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    Public Event StatusFormChanged As StatusFormChangedEventHandler

    ''' <summary>
    ''' Created empty for each form instance, so it is never Nothing after construction.
    ''' </summary>
    Private _GlobalDP As New List(Of ZENTAVIO.SupplierDownPayment)
    Private IsFormLoad As Boolean = False
    Private DefaultSupplierPaymentInvoice As ZENTAVIO.InvoiceTemplate = Nothing
    ''' <summary>
    ''' Dim at class level declares a Private field, just like the fields above.
    ''' </summary>
    Dim SplitExpand As Boolean = False

    ''' <summary>
    ''' Every WithEvents field stays Nothing until InitializeComponent runs, so no control may be
    ''' used before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
