' Designer half of a DevExpress purchase form. It declares the WithEvents controls for supplier,
' branch, purchase number, date, FakturPajak fields and tab pages, plus private state for the
' edited purchase, form status, selected lists and serial-number and voucher rows. The constructor
' builds the controls through InitializeComponent, and Dispose releases the component container
' before the base form.
Imports ZENTAVIO.AlriVio

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PurchaseForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class subscribe to these controls' events, and
    ''' assigning a new control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents SupplierMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents PurchaseDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PurchaseNoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents XtraTabControl2 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage3 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage4 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents FakturPajakDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents NoFakturPajakMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents KodeFakturPajakMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents BranchMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label

    Private _RetryCount As Integer = 0
    Private _EditedUserLog As ZENTAVIO.UserLog = Nothing
    Private _EditedObject As ZENTAVIO.Purchase
    Private _Supplier As ZENTAVIO.Supplier
    ''' <summary>
    ''' The form status starts at StatusForm.None, and StatusFormChanged is Private, so only this
    ''' class can raise or handle it.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    Private Event StatusFormChanged As StatusFormChangedEventHandler
    Private DefaultPurchaseInvoice As ZENTAVIO.InvoiceTemplate = Nothing
    ''' <summary>
    ''' These lists start empty rather than Nothing, so code can Add to them or read Count without a
    ''' null check.
    ''' </summary>
    Private _SelectedPO As List(Of String) = New List(Of String)
    Private _SelectedRI As List(Of String) = New List(Of String)
    Private _SelectedDP As List(Of String) = New List(Of String)
    Private IsTextButtonClicked As Boolean = False
    Private SplitExpand As Boolean = False
    Private AllRowSN As List(Of ProductSerialNumberInherit) = New List(Of ProductSerialNumberInherit)
    Private AllRowVoucher As List(Of VoucherInherit) = New List(Of VoucherInherit)

    ''' <summary>
    ''' InitializeComponent has to run before any control field is touched.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure MyBase.Dispose still runs if components.Dispose throws.
        Try
            ' components is only released on an explicit Dispose, not when disposing is False, and
            ' is skipped when it is Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
