Partial Class CustomerPaymentForm
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents TotalPaymentMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents PaymentDateTimePicker As Windows.Forms.DateTimePicker
    Friend WithEvents PaymentIDMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents CloseButton As Windows.Forms.Button
    Friend WithEvents SaveButton As Windows.Forms.Button
    Friend WithEvents BrowseSupplierButton As Windows.Forms.Button
    Friend WithEvents SavePrintToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviewToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents SupplierMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label5 As Windows.Forms.Label
    Friend WithEvents ChequeNoMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents VDataGridView1 As IxroRel.Control.VDataGridView
    Friend WithEvents BankAccountNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label20 As Windows.Forms.Label
    Friend WithEvents RateMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label7 As Windows.Forms.Label
    Friend WithEvents InfoLabel As Windows.Forms.Label
    Friend WithEvents ChequeAmountMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label8 As Windows.Forms.Label
    Friend WithEvents ChequeDateDateTimePicker As Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As Windows.Forms.Label
    Friend WithEvents IsVoidChequeCheckBox As Windows.Forms.CheckBox
    Friend WithEvents Panel1 As Windows.Forms.Panel
    Friend WithEvents RealizeMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label9 As Windows.Forms.Label
    Friend WithEvents Label10 As Windows.Forms.Label
    Friend WithEvents DiscountAccountMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents DPMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label11 As Windows.Forms.Label
    Friend WithEvents NextButton As Windows.Forms.Button
    Friend WithEvents SplitButton2 As IxroRel.Control.SplitButton
    Friend WithEvents BrowseDPToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents DPVDataGridView As IxroRel.Control.VDataGridView
    Friend WithEvents VDataGridView2 As IxroRel.Control.VDataGridView
    Friend WithEvents ReturnDataGridViewCheckBoxColumn As Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ReturnNoDataGridViewTextBoxColumn As Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReturnIDVDataGridViewTextboxButtonColumn As IxroRel.Control.VDataGridViewTextboxButtonColumn
    Friend WithEvents ReturnDateDataGridViewTextBoxColumn As Windows.Forms.DataGridViewTextBoxColumn
End Class
