Partial Class SalesForm
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents SalesNoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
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
    Friend WithEvents ShipDateDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ShipViaMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ARAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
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
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents InvoiceNoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents SplitButton1 As IxroRel.Control.SplitButton
    Friend WithEvents BrowsePOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BrowseRIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BrowseSupplierButton As System.Windows.Forms.Button
    Friend WithEvents BrowseDPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
