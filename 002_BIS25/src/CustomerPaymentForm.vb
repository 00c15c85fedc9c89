' Holds the designer half of a DevExpress payment form: the constructor, a Dispose override, the
' WithEvents fields for the form's controls and grid columns, and the private fields that hold the
' form's state. The constructor runs InitializeComponent, which creates the controls these fields
' point to, so any other code in the class should touch them only after construction. Dispose
' releases the components container and then hands off to the base form.
Imports VDataGridViewMultiTypeTextBoxColumn = IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
Imports IxroRel.Control
Imports ZENTAVIO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CustomerPaymentForm : Inherits DevExpress.XtraEditors.XtraForm
#Region "Constructor"
    ''' <summary>
    ''' Fields declared WithEvents start as Nothing, so any setup that uses a control must go below
    ''' the InitializeComponent call, never above it.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Both tests are needed: disposing is False on the finalizer path, where managed objects
        ' must be left alone, and components stays Nothing when the form holds no non-visual
        ' components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs whether or not the container was disposed, so the base form always releases
        ' its own handle and child controls.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, any Handles clause bound to one follows the field;
    ''' assigning a different control to the field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents TotalReturnVDataGridViewMultiTypeTextBoxColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents TotalReturnMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents CollectorNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents SplitButton1 As IxroRel.Control.SplitButton
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents FineDiscAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents FineAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents InstallmentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SisaMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' DPUsedColumn is the only column in this DP group of the custom multi-type text box type; the
    ''' other five are plain text columns.
    ''' </summary>
    Friend WithEvents DPNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DPIDColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DPDateColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DPAmountColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DPLeftColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DPUsedColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents XtraTabControl2 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage3 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage4 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents CheckedColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SalesInstallmentNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InvoiceNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InvoiceIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents InstallmentNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InvoiceDateColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DPColumn As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents AmountColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents DueDateColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OwingColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiscountDateColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiscountValueColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Disc2Column As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents LewatHariColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FinePercentageColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FineColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FineDiscountPercentageColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FineDiscountColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PaidAmountColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents DistributeChequeButton As System.Windows.Forms.Button
    Friend WithEvents BranchMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label

#Region "Form Global Variables"
    ''' <summary>
    ''' Every state field below gets its starting value when the form is constructed, before
    ''' InitializeComponent runs.
    ''' </summary>
    Private _RetryCount As Integer = 0
    Private _EditedObject As CustomerPayment
    Private _EditedUserLog As UserLog
    ''' <summary>
    ''' StatusForm is qualified through CustomerPaymentForm, so it is a type nested in this class,
    ''' and the form starts in its None state.
    ''' </summary>
    Private _State As StatusForm = CustomerPaymentForm.StatusForm.None
    ''' <summary>
    ''' Subscribers must match the StatusFormChangedEventHandler delegate; no handler is attached
    ''' here.
    ''' </summary>
    Public Event StatusFormChanged As StatusFormChangedEventHandler
    ''' <summary>
    ''' The list is created along with the form, so it holds no items but is not Nothing until
    ''' something reassigns it.
    ''' </summary>
    Private _GlobalDP As New List(Of CustomerDownPayment) 'global DP
    Private IsFormLoad As Boolean = False
    ''' <summary>
    ''' Both default templates start as Nothing, so any code that reads them must allow for no
    ''' template being set yet.
    ''' </summary>
    Private DefaultCustomerPaymentInvoice As InvoiceTemplate = Nothing
    Private DefaultInstallmentInvoice As InvoiceTemplate = Nothing
    Private SplitExpand As Boolean = False
#End Region

End Class
