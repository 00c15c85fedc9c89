Partial Class SMSForm
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents LimitHutangSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LewatHariJatuhTempoSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PajakSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AkunDpSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AkunApSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AkunDiscPembayaranSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AkunReturBeliSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AkunSelisihKursSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WilayahCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ParameterLainToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents CollectorToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents CollectorNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollectorIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollectorAddressToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollectorBirthDateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollectorPhoneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollectorFaxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TechnicianToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents TechnicianNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TechnicianIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TechnicianTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TechnicianAddressToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TechnicianBirthDateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesmanToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents SalesmanIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesmanNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesmanParentSalesmanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesmanTeamToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesmanAddressToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesmanBirthDateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InvoiceParameterToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NamaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomerIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TglExpiredToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemarksToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoPenjualanToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TanggalPenjualanToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GrandTotalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MustPayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PenjualanHarianToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
End Class
