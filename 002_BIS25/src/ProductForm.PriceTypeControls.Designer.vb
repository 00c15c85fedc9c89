Partial Class ProductForm
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents XtraTabPage3 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents XtraTabPage4 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents OutOfOrderCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ProductPhotosXtraTabPage As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents DimensionGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents WidthMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents LengthMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents HeightMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents KolomLainXtraTabPage As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents SetupButton As System.Windows.Forms.Button
    Friend WithEvents KolomLainPanel As System.Windows.Forms.Panel
    Friend WithEvents SetKombinasiButton As Button
    Friend WithEvents KombinasiRadioButton As RadioButton
    Friend WithEvents KombinasiGroupBox As GroupBox
    Friend WithEvents KombinasiPanel As Panel
    Friend WithEvents InvalidateDiskonXtraTabPage As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents CustomerTypeGridControl As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents SalesCalculationMethod4RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SalesCalculationMethod3RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SalesPriceTypeGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SalesPriceByDateRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SalesPriceLastSalesRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SalesPriceByMarginRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SalesPriceFixPriceRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents ProfitMarginMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents PurchasePriceTypeGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents PurchasePriceLastPurchaseRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents PurchasePriceByMarginRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents PurchasePriceFixPriceRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents LossMarginMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox
    Friend WithEvents PurchasePriceByDateRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents QtyMinusAccountNoMultiColumnComboBox As IxroRel.Control.MultiColumnComboBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents PurchaseNoneRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SalesNoneRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents SalesOrderPriceMultiTypeTextBox As IxroRel.Control.MultiTypeTextBox

End Class
