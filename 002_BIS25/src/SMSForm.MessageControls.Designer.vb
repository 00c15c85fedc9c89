Partial Class SMSForm
    Inherits DevExpress.XtraEditors.XtraForm

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents KirimButton As System.Windows.Forms.Button
    Friend WithEvents KeluarButton As System.Windows.Forms.Button
    Friend WithEvents PesanTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TemplatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendToTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents KontakCheckAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SelectButton As System.Windows.Forms.Button
    Friend WithEvents GroupCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents KontakRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents GroupRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents NoTeleponRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ProspectivePelangganToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents NamaPelangganToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NamaPerusahaanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlamatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TglLahirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeleponToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FaxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesmanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WilayahToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KeteranganToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Customer1ToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents NoPelangganToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NamaPelangganCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReferralCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TipePelangganCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NamaPerusahaanCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlamatCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TglLahirCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TeleponCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HPCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FaxCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmailCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
