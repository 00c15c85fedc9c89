' Holds the designer-managed half of a DevExpress form: the constructor builds the controls, and
' Dispose releases the designer component container before base disposal. The fields keep
' references to grid columns, a split button with its menu items, clipboard buttons, tab controls
' and a branch combo box, together with private state: material and cost lists, a form status,
' three invoice templates and several Boolean flags.
#Region "Imports"

Imports ZENTAVIO
Imports IxroRel
Imports DevExpress.XtraEditors
Imports DevExpress.Pdf
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrintingLinks

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class WorkOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' InitializeComponent creates the controls referenced by the WithEvents fields, so it must run
    ''' before anything uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally guarantees the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' The container is disposed only on explicit disposal and only when it was created.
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
    ''' Because these are WithEvents, Handles clauses attach to whatever control is assigned, and
    ''' reassigning a field moves the handlers to the new control.
    ''' </summary>
    Friend WithEvents CostListColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WorkOrderDetailColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SplitButton2 As IxroRel.Control.SplitButton
    Friend WithEvents WOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WOFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaterialSlipToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintWOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SavePrintWOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetClipboardButton As System.Windows.Forms.Button
    Friend WithEvents GetFromCLipboard2Button As System.Windows.Forms.Button
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents XtraTabControl3 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage3 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage4 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabControl2 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents BranchMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label

#Region "Attributes"

    ''' <summary>
    ''' Both lists start as Nothing, so code reading them needs an assignment first.
    ''' </summary>
    Private _MaterialList As List(Of WorkOrderMaterial)
    Private _CostList As List(Of WorkOrderCost)
    Private _RecAllowed As Boolean = False

    ''' <summary>
    ''' The status starts at StatusForm.None.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None

    Public Event StatusFormChanged As StatusFormChangedEventHandler

    ''' <summary>
    ''' All three templates start as Nothing until assigned.
    ''' </summary>
    Private DefaultWOInvoice As InvoiceTemplate = Nothing
    Private DefaultWOFormulaInvoice As InvoiceTemplate = Nothing
    Private DefaultWOMaterialInvoice As InvoiceTemplate = Nothing

    ''' <summary>
    ''' These flags all start False.
    ''' </summary>
    Private ResultIsTextButtonClicked As Boolean = False

    Private MaterialIsTextButtonClicked As Boolean = False

    Dim SplitExpand As Boolean = False

#End Region

End Class
