<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SalesOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    Private DefaultSerialNumber As New List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)
    Private _EditedObject As ZENTAVIO.SalesOrder
    Private _EditedUserLog As ZENTAVIO.UserLog
    Private _State As StatusForm = StatusForm.None
    Public Event StatusFormChanged As StatusFormChangedEventHandler
    Private _allowCloseSOOtherModule As ZENTAVIO.AlriVio.Query.OtherModuleItemTypes = CType(115, ZENTAVIO.AlriVio.Query.OtherModuleItemTypes)
    Private DefaultSOInvoice As ZENTAVIO.InvoiceTemplate = Nothing
    Private IsTextButtonClicked As Boolean = False
    Private AllRowSN As New List(Of ZENTAVIO.AlriVio.ProductSerialNumberInherit)
    Private SplitExpand As Boolean = False
    Private _SelectedSQ As New List(Of String)
    Private ShowType As Byte = 1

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
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PurchaseNoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PurchaseDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Friend WithEvents CustomerMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents CurrencyMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RateMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TermsMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ExpectedDateDateDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ShipViaMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents FOBMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents IsTaxableCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DiscountMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents SubTotalMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents DiscountValueMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GrandTotalMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TaxValueMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents PPNLabel As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TaxMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents ClosePOCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FreightMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ShipToMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents BrowseSupplierButton As System.Windows.Forms.Button
    Friend WithEvents NextButton As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents POMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents PreviewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveCloseButton As Button
    Friend WithEvents SplitButton1 As IxroRel.Control.SplitButton
    Friend WithEvents BrowseSQToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label25 As Label
    Friend WithEvents AddButton As Button
    Friend WithEvents BarcodeMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents SavePrintToolStripMenuItem As ToolStripButton
    Friend WithEvents AddCustomerButton As Button
    Friend WithEvents ValidateCheckBox As CheckBox
    Friend WithEvents SalesManNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents DescriptionMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents InsertClipboardButton As Button
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel2 As Panel
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents DetailNoColumn As DataGridViewTextBoxColumn
    Friend WithEvents ParentColumn As DataGridViewTextBoxColumn
    Friend WithEvents ProductDetailColumn As DataGridViewTextBoxColumn
    Friend WithEvents ProductNoColumn As DataGridViewTextBoxColumn
    Friend WithEvents ProductIDColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents SalesQuotationNoColumn As DataGridViewTextBoxColumn
    Friend WithEvents SalesQuotationDetailNoColumn As DataGridViewTextBoxColumn
    Friend WithEvents ProductNameColumn As DataGridViewTextBoxColumn
    Friend WithEvents QtyColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents UnitColumn As DataGridViewComboBoxColumn
    Friend WithEvents PriceColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents WeightColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents LengthColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents WidthColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents HeightColumn As IxroRel.Control.VDataGridViewMultiTypeTextBoxColumn
    Friend WithEvents DiscountColumn As DataGridViewTextBoxColumn
    Friend WithEvents DiscountValueColumn As DataGridViewTextBoxColumn
    Friend WithEvents IsTaxableColumn As DataGridViewCheckBoxColumn
    Friend WithEvents TaxValueColumn As DataGridViewTextBoxColumn
    Friend WithEvents SubTotalColumn As DataGridViewTextBoxColumn
    Friend WithEvents WarehouseColumn As DataGridViewComboBoxColumn
    Friend WithEvents SerialNumberColumn As DataGridViewButtonColumn
    Friend WithEvents QtyReceivedColumn As DataGridViewTextBoxColumn
    Friend WithEvents POQtyColumn As DataGridViewTextBoxColumn
    Friend WithEvents CancelDateColumn As DataGridViewTextBoxColumn
    Friend WithEvents IsClosedColumn As DataGridViewCheckBoxColumn
    Friend WithEvents TampilkanToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DefaultToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents BeratToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DimensiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BeratDanDimensiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SplitButton2 As IxroRel.Control.SplitButton
    Friend WithEvents BranchMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label19 As Label
End Class
