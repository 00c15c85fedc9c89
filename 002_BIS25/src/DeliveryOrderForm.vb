' Designer half of the form: it declares grid columns and a branch combo box, holds the form's
' working state and serial-number lists, and releases designer components when the form is
' disposed.
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DeliveryOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents WarehouseColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents POIDColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SerialNumberColumn As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents BranchMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label

    ''' <summary>
    ''' Starts at StatusForm.None until a status is assigned.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    Private _SelectedPO As New List(Of String)

    ''' <summary>
    ''' Shadows hides any inherited member of this name, so handlers must be attached through a
    ''' DeliveryOrderForm reference.
    ''' </summary>
    Public Shadows Event StatusFormChanged As StatusFormChangedEventHandler
    Private DefaultDOInvoice As InvoiceTemplate = Nothing

    Dim AllRowSN As New List(Of ProductSerialNumberInherit)
    Dim IsTextButtonClicked As Boolean = False

    ''' <summary>
    ''' Queried through GlobalModule.SQL as each instance is built, before the constructor runs
    ''' InitializeComponent, so a failing query stops the form from being created.
    ''' </summary>
    Dim GDetailSN As List(Of ProductSerialNumberDetail) = GlobalModule.SQL.SelectTable(Of ProductSerialNumberDetail)(Nothing)

    Dim SplitExpand As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Kept in Finally so the base form is released even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
