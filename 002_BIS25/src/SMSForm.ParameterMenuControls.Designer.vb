Partial Class SMSForm
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents NPWPCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NPPKPCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaldoHutangCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoMemberCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TotalPoinCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesmanCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KeteranganCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Customer2ToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents TermsCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MataUangCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LimitHutangCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LewatHariJatuhTempoCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AkunDpCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ARAccounCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AkunDiscPenjualanCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AkunDiscPembayaranCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AkunReturJualCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AkunSelisihKursCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AkunDendaCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AkunDiscDendaCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LevelHargaCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PajakCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DiskonCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Supplier1ToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents NoSupplierSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NamaSupplierSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TipeSupplierSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NamaPerusahaanSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlamatSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TglLahirSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeleponSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HPSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FaxSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TKPSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaldoHutangSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Supplier2ToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents KeteranganSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TermSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MataUangSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
