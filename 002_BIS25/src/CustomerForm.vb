' Declares the controls and private state of a customer editing form built on a DevExpress
' XtraForm, covering accounts, terms, tax, pricing, login fields and a contact grid. The
' constructor calls InitializeComponent to build the controls, and Dispose tears them down through
' the shared components container. The fields are Friend WithEvents, so other partial code of the
' class can handle their events with Handles clauses. The private fields at the end hold state
' that starts empty, and that other code must set before relying on it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CustomerForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base class dispose even if releasing the component container
        ' throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True), because during
            ' finalization other managed objects may already be gone; components stays Nothing
            ' when no container-owned components were created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal runs on every path and releases the window handle and child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a new object to a WithEvents field moves any Handles-bound handlers from the old
    ''' object to the new one.
    ''' </summary>
    Friend WithEvents OverdueDaysMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TermsNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents FineDiscountAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents InventoryLabel As System.Windows.Forms.Label
    Friend WithEvents FineAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents DPAccountNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents ARAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents PurchaseReturnAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents ForeignExchangeAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents PaymentMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents PurchaseDiscountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' These two radio buttons exclude each other automatically only while they share the same
    ''' parent container.
    ''' </summary>
    Friend WithEvents TaxCalcTypeNo2RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SalesPriceLevelMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents TaxCalcTypeNo1RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TaxMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents DefaultDiscountMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents UsernameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents PasswordMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents ConfirmationMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    ''' <summary>
    ''' Holding each grid column as a named field lets code address columns without depending on
    ''' their index order.
    ''' </summary>
    Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
    Friend WithEvents FirstNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LastNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PositionNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ContactBisnis1Column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ContactExt1Column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ContactBisnis2Column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ContactExt2Column As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HpColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FaxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PagerColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PhoneHomeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EmailColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SetupButton As System.Windows.Forms.Button
    Friend WithEvents KolomLainPanel As System.Windows.Forms.Panel

    Private ImagePath As String = ""
    ''' <summary>
    ''' Starts as Nothing, so code that reads it must check for Nothing before use.
    ''' </summary>
    Private prospectivecustomer As ZENTAVIO.ProspectiveCustomer = Nothing
    ''' <summary>
    ''' Defaults to EnumSource.List until other code assigns a different source.
    ''' </summary>
    Private _TabSource As ZENTAVIO.AlriVio.Query.EnumSource = ZENTAVIO.AlriVio.Query.EnumSource.List
    ''' <summary>
    ''' Starts as StatusForm.None, meaning no mode has been set yet.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    Private _HasSaved As Boolean = False
    ''' <summary>
    ''' A Private event can be raised and handled only inside this class, and RaiseEvent does
    ''' nothing when no handler is attached.
    ''' </summary>
    Private Event StatusFormChanged As StatusFormChangedEventHandler
    Private ActualImage As Image = Nothing
    ''' <summary>
    ''' Never initialized here, so it stays Nothing until assigned, and calling a member such as Add
    ''' before that throws a NullReferenceException.
    ''' </summary>
    Private SalesObj As List(Of Object)
    Private _JumlahOrder As Integer = 0

    ''' <summary>
    ''' InitializeComponent must run before any other code in the constructor, because until then
    ''' the control fields are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
