' Declares the state and controls of a DevExpress XtraForm for viewing and editing one product
' record. The form holds identity and account fields, grids, a photo tab with a list view and
' image list, and buttons for save, next, delete, capture and browse. Private fields keep the
' images being edited, an image path, a list of sales price levels, and the form's status and
' saved flag. Dispose releases the components container before the base form cleans up.
Imports IxroRel.Control
Imports System.Drawing.Imaging
Imports BISFramework.Config
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ProductDetailForm
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base class disposal run even if releasing the components
        ' container throws.
        Try
            ' Managed components are released only when disposing is True, meaning Dispose was
            ' called from code rather than from finalization. The Nothing check covers a form that
            ' never created a components container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base XtraForm disposal runs on every path, including when disposing is False.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls. Assigning a new control to a field
    ''' moves those handlers to the new instance. Friend access exposes the fields to other code in
    ''' the same assembly.
    ''' </summary>
    Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CategoryIDMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents IsSuspendCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ProductIDMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents ProductNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SMSIDMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents BarcodeNoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents UnitNameMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents BrowseImageButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents BrowseSalesPriceButton As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents SalesPriceMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents SalesDiscountAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents SalesReturnAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents SalesAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents WarehouseMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents CaptureButton As System.Windows.Forms.Button
    Friend WithEvents LanguageVDataGridView As IxroRel.Control.VDataGridView
    Friend WithEvents LanguageNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LanguageNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents ProductNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents UnitColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents ProductPhotoXtraTabPage As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents OutofOrderCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents SalesOrderPriceMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox

    ''' <summary>
    ''' Starts as an empty list, never Nothing, so adding and counting are valid before any image is
    ''' loaded.
    ''' </summary>
    Private _EditedImageList As New List(Of System.Drawing.Image)
    ''' <summary>
    ''' An empty string here means no image path has been chosen yet.
    ''' </summary>
    Private ImagePath As String = ""
    Private _EditedImage As System.Drawing.Image = Nothing
    ''' <summary>
    ''' Unlike the image list, this has no initial value and stays Nothing until a list is assigned,
    ''' so code that reads it must check for Nothing first.
    ''' </summary>
    Private _SalesPrice As List(Of ZENTAVIO.SalesPriceLevel)
#Region "Standard Feature"
    ''' <summary>
    ''' The form starts in StatusForm.None until code assigns another status.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    ''' <summary>
    ''' Stays False until code in this class sets it.
    ''' </summary>
    Private _HasSaved As Boolean = False
    Private ActualImage As System.Drawing.Image = Nothing
    ''' <summary>
    ''' Being Private, only this class can subscribe to or raise the event. RaiseEvent does nothing
    ''' when no handler is attached.
    ''' </summary>
    Private Event StatusFormChanged As StatusFormChangedEventHandler
#End Region

    ''' <summary>
    ''' InitializeComponent must run before any control field is read, because every WithEvents
    ''' field above is Nothing until then.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
