' Partial WinForms form, based on a DevExpress XtraForm, that declares the grid columns and
' controls for editing a purchase return, plus per-instance state: the edited record, a user log,
' the form status, a serial number list and selection lists. Construction builds the controls
' through InitializeComponent, and Dispose releases the designer component container before the
' base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PurchaseReturnForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SubTotalColumn As DataGridViewTextBoxColumn
    Friend WithEvents WarehouseColumn As DataGridViewComboBoxColumn
    Friend WithEvents IDColumn As DataGridViewTextBoxColumn
    Friend WithEvents SerialNumberColumn As DataGridViewButtonColumn
    Friend WithEvents DescriptionColumn As DataGridViewButtonColumn
    Friend WithEvents IsClosedColumn As DataGridViewCheckBoxColumn
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents GetClipboardButton As Button
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As Panel
    Friend WithEvents BranchMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label3 As Label

    Private _EditedObject As ZENTAVIO.PurchaseReturn
    ''' <summary>
    ''' Starts as Nothing until a user log is assigned.
    ''' </summary>
    Private _EditedUserLog As ZENTAVIO.UserLog = Nothing

#Region "Membuat State Form"

    'Referensikan pada Suatu Class Lain jika ingin menulis validasi terhubungnya suatu form ini
    Private _State As StatusForm = StatusForm.None

    Public Event StatusFormChanged As StatusFormChangedEventHandler
    'InvoiceTemplate Class
    Private DefaultPurchaseReturnInvoice As ZENTAVIO.InvoiceTemplate = Nothing


    'TextButtonClicked
    Dim IsTextButtonClicked As Boolean = False

    ''' <summary>
    ''' Created empty for each form instance, so each instance keeps its own serial number rows.
    ''' </summary>
    Dim AllRowSN As New List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)

#End Region


#Region "Global Variable"
    'Variable Global
    Dim _SelectedPI As New List(Of String)
    Dim _SelectedRI As New List(Of String)


    'Split Button Mode
    Dim SplitExpand As Boolean = False

#End Region

    ''' <summary>
    ''' InitializeComponent creates and wires the WithEvents controls, so it must run before any of
    ''' them is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit dispose, and only when the
            ' container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form still disposes if the container's Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
