Partial Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        '
        'DataPermintaanToolStripMenuItem
        '
        Me.DataPermintaanToolStripMenuItem.Name = "DataPermintaanToolStripMenuItem"
        Me.DataPermintaanToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.DataPermintaanToolStripMenuItem.Text = "Data Permintaan"
        '
        'POToolStripMenuItem
        '
        Me.POToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.POBaruToolStripMenuItem, Me.DataPOToolStripMenuItem})
        Me.POToolStripMenuItem.Name = "POToolStripMenuItem"
        Me.POToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.POToolStripMenuItem.Text = "PO Barang"
        '
        'POBaruToolStripMenuItem
        '
        Me.POBaruToolStripMenuItem.Name = "POBaruToolStripMenuItem"
        Me.POBaruToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.POBaruToolStripMenuItem.Text = "PO Baru"
        '
        'DataPOToolStripMenuItem
        '
        Me.DataPOToolStripMenuItem.Name = "DataPOToolStripMenuItem"
        Me.DataPOToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.DataPOToolStripMenuItem.Text = "Data PO"
        '
        'PenerimaanBarangToolStripMenuItem
        '
        Me.PenerimaanBarangToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PenerimaanBarangToolStripMenuItem1, Me.DataPenerimaanToolStripMenuItem})
        Me.PenerimaanBarangToolStripMenuItem.Name = "PenerimaanBarangToolStripMenuItem"
        Me.PenerimaanBarangToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.PenerimaanBarangToolStripMenuItem.Text = "Penerimaan Barang"
        '
        'PenerimaanBarangToolStripMenuItem1
        '
        Me.PenerimaanBarangToolStripMenuItem1.Name = "PenerimaanBarangToolStripMenuItem1"
        Me.PenerimaanBarangToolStripMenuItem1.Size = New System.Drawing.Size(156, 22)
        Me.PenerimaanBarangToolStripMenuItem1.Text = "Penerimaan Baru"
        '
        'DataPenerimaanToolStripMenuItem
        '
        Me.DataPenerimaanToolStripMenuItem.Name = "DataPenerimaanToolStripMenuItem"
        Me.DataPenerimaanToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.DataPenerimaanToolStripMenuItem.Text = "Data Penerimaan"
        '
        'FakturBeliToolStripMenuItem
        '
        Me.FakturBeliToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FakturBeliBaruToolStripMenuItem, Me.DataFakturBeliToolStripMenuItem})
        Me.FakturBeliToolStripMenuItem.Name = "FakturBeliToolStripMenuItem"
        Me.FakturBeliToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.FakturBeliToolStripMenuItem.Text = "Faktur Beli"
        '
        'FakturBeliBaruToolStripMenuItem
        '
        Me.FakturBeliBaruToolStripMenuItem.Name = "FakturBeliBaruToolStripMenuItem"
        Me.FakturBeliBaruToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.FakturBeliBaruToolStripMenuItem.Text = "Faktur Baru"
        '
        'DataFakturBeliToolStripMenuItem
        '
        Me.DataFakturBeliToolStripMenuItem.Name = "DataFakturBeliToolStripMenuItem"
        Me.DataFakturBeliToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.DataFakturBeliToolStripMenuItem.Text = "Data Faktur"
        '
        'TerimaBarangToolStripMenuItem
        '
        Me.TerimaBarangToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TerimaBarangBaruToolStripMenuItem, Me.DataBarangMasukToolStripMenuItem})
        Me.TerimaBarangToolStripMenuItem.Name = "TerimaBarangToolStripMenuItem"
        Me.TerimaBarangToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.TerimaBarangToolStripMenuItem.Text = "Barang Masuk"
        '
        'TerimaBarangBaruToolStripMenuItem
        '
        Me.TerimaBarangBaruToolStripMenuItem.Name = "TerimaBarangBaruToolStripMenuItem"
        Me.TerimaBarangBaruToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.TerimaBarangBaruToolStripMenuItem.Text = "Barang Masuk Baru"
        '
        'DataBarangMasukToolStripMenuItem
        '
        Me.DataBarangMasukToolStripMenuItem.Name = "DataBarangMasukToolStripMenuItem"
        Me.DataBarangMasukToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.DataBarangMasukToolStripMenuItem.Text = "Data Barang Masuk"
        '
        'ReturBeliToolStripMenuItem
        '
        Me.ReturBeliToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReturBaruToolStripMenuItem, Me.DataReturToolStripMenuItem})
        Me.ReturBeliToolStripMenuItem.Name = "ReturBeliToolStripMenuItem"
        Me.ReturBeliToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.ReturBeliToolStripMenuItem.Text = "Retur Beli"
        '
        'ReturBaruToolStripMenuItem
        '
        Me.ReturBaruToolStripMenuItem.Name = "ReturBaruToolStripMenuItem"
        Me.ReturBaruToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.ReturBaruToolStripMenuItem.Text = "Retur Baru"
        '
        'DataReturToolStripMenuItem
        '
        Me.DataReturToolStripMenuItem.Name = "DataReturToolStripMenuItem"
        Me.DataReturToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.DataReturToolStripMenuItem.Text = "Data Retur"
        '
        'PembayaranToolStripMenuItem
        '
        Me.PembayaranToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PembayaranSupplierBaruToolStripMenuItem, Me.DataPembayaranSupplierToolStripMenuItem})
        Me.PembayaranToolStripMenuItem.Name = "PembayaranToolStripMenuItem"
        Me.PembayaranToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.PembayaranToolStripMenuItem.Text = "Pembayaran"
        '
        'PembayaranSupplierBaruToolStripMenuItem
        '
        Me.PembayaranSupplierBaruToolStripMenuItem.Name = "PembayaranSupplierBaruToolStripMenuItem"
        Me.PembayaranSupplierBaruToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.PembayaranSupplierBaruToolStripMenuItem.Text = "Pembayaran Baru"
        '
        'DataPembayaranSupplierToolStripMenuItem
        '
        Me.DataPembayaranSupplierToolStripMenuItem.Name = "DataPembayaranSupplierToolStripMenuItem"
        Me.DataPembayaranSupplierToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.DataPembayaranSupplierToolStripMenuItem.Text = "Data Pembayaran"
        '
        'RecurringToolStripMenuItem
        '
        Me.RecurringToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RecurringBaruToolStripMenuItem, Me.DataRecurringToolStripMenuItem})
        Me.RecurringToolStripMenuItem.Name = "RecurringToolStripMenuItem"
        Me.RecurringToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.RecurringToolStripMenuItem.Text = "Recurring"
        '
        'RecurringBaruToolStripMenuItem
        '
        Me.RecurringBaruToolStripMenuItem.Name = "RecurringBaruToolStripMenuItem"
        Me.RecurringBaruToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.RecurringBaruToolStripMenuItem.Text = "Recurring Baru"
        '
        'DataRecurringToolStripMenuItem
        '
        Me.DataRecurringToolStripMenuItem.Name = "DataRecurringToolStripMenuItem"
        Me.DataRecurringToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.DataRecurringToolStripMenuItem.Text = "Data Recurring"
        '
        'ServisWorkOrderToolStripMenuItem
        '
        Me.ServisWorkOrderToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ServisWorkOrderBaruToolStripMenuItem, Me.DataServisWOrkOrderToolStripMenuItem, Me.ServiseWorkOrderProsesToolStripMenuItem, Me.SettingServisWorkOrderStatusToolStripMenuItem})
        Me.ServisWorkOrderToolStripMenuItem.Name = "ServisWorkOrderToolStripMenuItem"
        Me.ServisWorkOrderToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.ServisWorkOrderToolStripMenuItem.Text = "Servis Work Order"
        '
        'ServisWorkOrderBaruToolStripMenuItem
        '
        Me.ServisWorkOrderBaruToolStripMenuItem.Name = "ServisWorkOrderBaruToolStripMenuItem"
        Me.ServisWorkOrderBaruToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.ServisWorkOrderBaruToolStripMenuItem.Text = "Servis Work Order Baru"
        '
        'DataServisWOrkOrderToolStripMenuItem
        '
        Me.DataServisWOrkOrderToolStripMenuItem.Name = "DataServisWOrkOrderToolStripMenuItem"
        Me.DataServisWOrkOrderToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.DataServisWOrkOrderToolStripMenuItem.Text = "Data Servis Work Order"
        '
        'ServiseWorkOrderProsesToolStripMenuItem
        '
        Me.ServiseWorkOrderProsesToolStripMenuItem.Name = "ServiseWorkOrderProsesToolStripMenuItem"
        Me.ServiseWorkOrderProsesToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.ServiseWorkOrderProsesToolStripMenuItem.Text = "Servis Work Order Proses"
        '
        'SettingServisWorkOrderStatusToolStripMenuItem
        '
        Me.SettingServisWorkOrderStatusToolStripMenuItem.Name = "SettingServisWorkOrderStatusToolStripMenuItem"
        Me.SettingServisWorkOrderStatusToolStripMenuItem.Size = New System.Drawing.Size(233, 22)
        Me.SettingServisWorkOrderStatusToolStripMenuItem.Text = "Setting Servis Work Order Status"
        '
        'ServisToolStripMenuItem
        '
        Me.ServisToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ServiceToolStripMenuItem, Me.RmaActionToolStripMenuItem})
        Me.ServisToolStripMenuItem.Name = "ServisToolStripMenuItem"
        Me.ServisToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.ServisToolStripMenuItem.Text = "Servis"
        '
        'ServiceToolStripMenuItem
        '
        Me.ServiceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ServisBaruToolStripMenuItem, Me.DataServisToolStripMenuItem})
        Me.ServiceToolStripMenuItem.Name = "ServiceToolStripMenuItem"
        Me.ServiceToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.ServiceToolStripMenuItem.Text = "Service"
        '
        'ServisBaruToolStripMenuItem
        '
        Me.ServisBaruToolStripMenuItem.Name = "ServisBaruToolStripMenuItem"
        Me.ServisBaruToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.ServisBaruToolStripMenuItem.Text = "Servis Baru"
        '
        'DataServisToolStripMenuItem
        '
        Me.DataServisToolStripMenuItem.Name = "DataServisToolStripMenuItem"
        Me.DataServisToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.DataServisToolStripMenuItem.Text = "Data Servis"
        '
        'RmaActionToolStripMenuItem
        '
        Me.RmaActionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HistoryServisBaruToolStripMenuItem, Me.DataHistoryServisToolStripMenuItem})
        Me.RmaActionToolStripMenuItem.Name = "RmaActionToolStripMenuItem"
        Me.RmaActionToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.RmaActionToolStripMenuItem.Text = "Rma Action"
        '
        'HistoryServisBaruToolStripMenuItem
        '
        Me.HistoryServisBaruToolStripMenuItem.Name = "HistoryServisBaruToolStripMenuItem"
        Me.HistoryServisBaruToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.HistoryServisBaruToolStripMenuItem.Text = "History Servis Baru"
        '
        'DataHistoryServisToolStripMenuItem
        '
        Me.DataHistoryServisToolStripMenuItem.Name = "DataHistoryServisToolStripMenuItem"
        Me.DataHistoryServisToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.DataHistoryServisToolStripMenuItem.Text = "Data History Servis"
        '
        'ProduksiToolStripMenuItem
        '
        Me.ProduksiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProduksiBaruToolStripMenuItem, Me.DataProduksiToolStripMenuItem})
        Me.ProduksiToolStripMenuItem.Name = "ProduksiToolStripMenuItem"
        Me.ProduksiToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.ProduksiToolStripMenuItem.Text = "Produksi"
        Me.ProduksiToolStripMenuItem.Visible = False
        '
        'ProduksiBaruToolStripMenuItem
        '
        Me.ProduksiBaruToolStripMenuItem.Name = "ProduksiBaruToolStripMenuItem"
        Me.ProduksiBaruToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.ProduksiBaruToolStripMenuItem.Text = "Produksi Baru"
        '
        'DataProduksiToolStripMenuItem
        '
        Me.DataProduksiToolStripMenuItem.Name = "DataProduksiToolStripMenuItem"
        Me.DataProduksiToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.DataProduksiToolStripMenuItem.Text = "Data Produksi"
        '
        'ManufactureToolStripMenuItem
        '
        Me.ManufactureToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConvertionCostToolStripMenuItem, Me.BillOfMaterialToolStripMenuItem, Me.WorkOrderToolStripMenuItem, Me.MaterialReleaseToolStripMenuItem, Me.MaterialResultToolStripMenuItem})
        Me.ManufactureToolStripMenuItem.Name = "ManufactureToolStripMenuItem"
        Me.ManufactureToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.ManufactureToolStripMenuItem.Text = "Manufacture"
        '
        'ConvertionCostToolStripMenuItem
        '
        Me.ConvertionCostToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConvertionCostBaruToolStripMenuItem, Me.TambahConvertionCostToolStripMenuItem})
        Me.ConvertionCostToolStripMenuItem.Name = "ConvertionCostToolStripMenuItem"
        Me.ConvertionCostToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.ConvertionCostToolStripMenuItem.Text = "Convertion Cost"
        '
        'ConvertionCostBaruToolStripMenuItem
        '
        Me.ConvertionCostBaruToolStripMenuItem.Name = "ConvertionCostBaruToolStripMenuItem"
        Me.ConvertionCostBaruToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ConvertionCostBaruToolStripMenuItem.Text = "Convertion Cost Baru"
        '
        'TambahConvertionCostToolStripMenuItem
        '
        Me.TambahConvertionCostToolStripMenuItem.Name = "TambahConvertionCostToolStripMenuItem"
        Me.TambahConvertionCostToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.TambahConvertionCostToolStripMenuItem.Text = "Data Convertion Cost"
        '
        'BillOfMaterialToolStripMenuItem
        '
        Me.BillOfMaterialToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BillOfMaterialBaruToolStripMenuItem, Me.DataBillOfMaterialToolStripMenuItem})
        Me.BillOfMaterialToolStripMenuItem.Name = "BillOfMaterialToolStripMenuItem"
        Me.BillOfMaterialToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.BillOfMaterialToolStripMenuItem.Text = "Bill of Material"
        '
        'BillOfMaterialBaruToolStripMenuItem
        '
        Me.BillOfMaterialBaruToolStripMenuItem.Name = "BillOfMaterialBaruToolStripMenuItem"
        Me.BillOfMaterialBaruToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.BillOfMaterialBaruToolStripMenuItem.Text = "Bill Of Material Baru"
        '
        'DataBillOfMaterialToolStripMenuItem
        '
        Me.DataBillOfMaterialToolStripMenuItem.Name = "DataBillOfMaterialToolStripMenuItem"
        Me.DataBillOfMaterialToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DataBillOfMaterialToolStripMenuItem.Text = "Data Bill Of Material"
        '
        'WorkOrderToolStripMenuItem
        '
        Me.WorkOrderToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WorkOrderBaruToolStripMenuItem, Me.DataWorkOrderToolStripMenuItem})
        Me.WorkOrderToolStripMenuItem.Name = "WorkOrderToolStripMenuItem"
        Me.WorkOrderToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.WorkOrderToolStripMenuItem.Text = "Work Order"
        '
        'WorkOrderBaruToolStripMenuItem
        '
        Me.WorkOrderBaruToolStripMenuItem.Name = "WorkOrderBaruToolStripMenuItem"
        Me.WorkOrderBaruToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.WorkOrderBaruToolStripMenuItem.Text = "Work Order Baru"
        '
        'DataWorkOrderToolStripMenuItem
        '
        Me.DataWorkOrderToolStripMenuItem.Name = "DataWorkOrderToolStripMenuItem"
        Me.DataWorkOrderToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.DataWorkOrderToolStripMenuItem.Text = "Data Work Order"
        '
        'MaterialReleaseToolStripMenuItem
        '
        Me.MaterialReleaseToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MaterialReleaseBaruToolStripMenuItem, Me.DataMaterialReleaseToolStripMenuItem})
        Me.MaterialReleaseToolStripMenuItem.Name = "MaterialReleaseToolStripMenuItem"
        Me.MaterialReleaseToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.MaterialReleaseToolStripMenuItem.Text = "Material Release"
        '
        'MaterialReleaseBaruToolStripMenuItem
        '
        Me.MaterialReleaseBaruToolStripMenuItem.Name = "MaterialReleaseBaruToolStripMenuItem"
        Me.MaterialReleaseBaruToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.MaterialReleaseBaruToolStripMenuItem.Text = "Material Release Baru"
        '
        'DataMaterialReleaseToolStripMenuItem
        '
        Me.DataMaterialReleaseToolStripMenuItem.Name = "DataMaterialReleaseToolStripMenuItem"
        Me.DataMaterialReleaseToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.DataMaterialReleaseToolStripMenuItem.Text = "Data Material Release"
        '
        'MaterialResultToolStripMenuItem
        '
        Me.MaterialResultToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MaterialResultBaruToolStripMenuItem, Me.DataMaterialResultToolStripMenuItem})
        Me.MaterialResultToolStripMenuItem.Name = "MaterialResultToolStripMenuItem"
        Me.MaterialResultToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.MaterialResultToolStripMenuItem.Text = "Material Result"
        '
        'MaterialResultBaruToolStripMenuItem
        '
        Me.MaterialResultBaruToolStripMenuItem.Name = "MaterialResultBaruToolStripMenuItem"
        Me.MaterialResultBaruToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.MaterialResultBaruToolStripMenuItem.Text = "Material Result Baru"
        '
        'DataMaterialResultToolStripMenuItem
        '
        Me.DataMaterialResultToolStripMenuItem.Name = "DataMaterialResultToolStripMenuItem"
        Me.DataMaterialResultToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.DataMaterialResultToolStripMenuItem.Text = "Data Material Result"
        '
        'SewaToolStripMenuItem
        '
        Me.SewaToolStripMenuItem.Name = "SewaToolStripMenuItem"
        Me.SewaToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.SewaToolStripMenuItem.Text = "Sewa"
        Me.SewaToolStripMenuItem.Visible = False
        '
        'SPTTahunanToolStripMenuItem
        '
        Me.SPTTahunanToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SPTBaruToolStripMenuItem, Me.DataSPTToolStripMenuItem})
        Me.SPTTahunanToolStripMenuItem.Name = "SPTTahunanToolStripMenuItem"
        Me.SPTTahunanToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.SPTTahunanToolStripMenuItem.Text = "SPT Tahunan"
        '
        'SPTBaruToolStripMenuItem
        '
        Me.SPTBaruToolStripMenuItem.Name = "SPTBaruToolStripMenuItem"
        Me.SPTBaruToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.SPTBaruToolStripMenuItem.Text = "SPT Baru"
        '
        'DataSPTToolStripMenuItem
        '
        Me.DataSPTToolStripMenuItem.Name = "DataSPTToolStripMenuItem"
        Me.DataSPTToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.DataSPTToolStripMenuItem.Text = "Data SPT"
        '
        'EFakturToolStripMenuItem
        '
        Me.EFakturToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EFakturBaruToolStripMenuItem, Me.DataEFakturToolStripMenuItem})
        Me.EFakturToolStripMenuItem.Name = "EFakturToolStripMenuItem"
        Me.EFakturToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.EFakturToolStripMenuItem.Text = "e-Faktur"
        '
        'EFakturBaruToolStripMenuItem
        '
        Me.EFakturBaruToolStripMenuItem.Name = "EFakturBaruToolStripMenuItem"
        Me.EFakturBaruToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.EFakturBaruToolStripMenuItem.Text = "e-Faktur Baru"
        '
        'DataEFakturToolStripMenuItem
        '
        Me.DataEFakturToolStripMenuItem.Name = "DataEFakturToolStripMenuItem"
        Me.DataEFakturToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.DataEFakturToolStripMenuItem.Text = "Data e-Faktur"
        '
        'TutupPeriodeToolStripMenuItem
        '
        Me.TutupPeriodeToolStripMenuItem.Name = "TutupPeriodeToolStripMenuItem"
        Me.TutupPeriodeToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.TutupPeriodeToolStripMenuItem.Text = "Tutup Periode"
        '
        'POSToolStripMenuItem
        '
        Me.POSToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EksportPOSToolStripMenuItem, Me.ImportPOSToolStripMenuItem, Me.ToolStripMenuItem2, Me.PromoToolStripMenuItem, Me.ToolStripMenuItem1, Me.RoomToolStripMenuItem, Me.RestoranToolStripMenuItem, Me.VoucherToolStripMenuItem, Me.HistoryPointToolStripMenuItem, Me.PenjualanVoucherToolStripMenuItem, Me.FeedbackToolStripMenuItem, Me.UndianToolStripMenuItem, Me.AntrianToolStripMenuItem, Me.PrinterToolStripMenuItem})
        Me.POSToolStripMenuItem.Name = "POSToolStripMenuItem"
        Me.POSToolStripMenuItem.Size = New System.Drawing.Size(73, 20)
        Me.POSToolStripMenuItem.Text = "Jingga POS"
        '
        'EksportPOSToolStripMenuItem
        '
        Me.EksportPOSToolStripMenuItem.Name = "EksportPOSToolStripMenuItem"
        Me.EksportPOSToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.EksportPOSToolStripMenuItem.Text = "Export POS"
        '
        'ImportPOSToolStripMenuItem
        '
        Me.ImportPOSToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.JinggaPOSToolStripMenuItem, Me.RaptorPosToolStripMenuItem})
        Me.ImportPOSToolStripMenuItem.Name = "ImportPOSToolStripMenuItem"
        Me.ImportPOSToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.ImportPOSToolStripMenuItem.Text = "Import POS"
        '
        'JinggaPOSToolStripMenuItem
        '
        Me.JinggaPOSToolStripMenuItem.Name = "JinggaPOSToolStripMenuItem"
        Me.JinggaPOSToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.JinggaPOSToolStripMenuItem.Text = "Jingga POS"
        '
        'RaptorPosToolStripMenuItem
        '
        Me.RaptorPosToolStripMenuItem.Name = "RaptorPosToolStripMenuItem"
        Me.RaptorPosToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.RaptorPosToolStripMenuItem.Text = "Raptor POS"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.POSPenjualanBaruToolStripMenuItem, Me.DataPOSPenjualanToolStripMenuItem})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItem2.Text = "POS Penjualan"
        '
        'POSPenjualanBaruToolStripMenuItem
        '
        Me.POSPenjualanBaruToolStripMenuItem.Enabled = False
        Me.POSPenjualanBaruToolStripMenuItem.Name = "POSPenjualanBaruToolStripMenuItem"
        Me.POSPenjualanBaruToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.POSPenjualanBaruToolStripMenuItem.Text = "POS Penjualan Baru"
        Me.POSPenjualanBaruToolStripMenuItem.Visible = False
        '
        'DataPOSPenjualanToolStripMenuItem
        '
        Me.DataPOSPenjualanToolStripMenuItem.Name = "DataPOSPenjualanToolStripMenuItem"
        Me.DataPOSPenjualanToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.DataPOSPenjualanToolStripMenuItem.Text = "Data POS Penjualan"
        '
        'PromoToolStripMenuItem
        '
        Me.PromoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PromoBaruToolStripMenuItem, Me.DataPromoToolStripMenuItem})
        Me.PromoToolStripMenuItem.Name = "PromoToolStripMenuItem"
        Me.PromoToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.PromoToolStripMenuItem.Text = "Promo"
        '
        'PromoBaruToolStripMenuItem
        '
        Me.PromoBaruToolStripMenuItem.Name = "PromoBaruToolStripMenuItem"
        Me.PromoBaruToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.PromoBaruToolStripMenuItem.Text = "Promo Baru"
        '
        'DataPromoToolStripMenuItem
        '
        Me.DataPromoToolStripMenuItem.Name = "DataPromoToolStripMenuItem"
        Me.DataPromoToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.DataPromoToolStripMenuItem.Text = "Data Promo"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TambahMethodeToolStripMenuItem, Me.DataMethodeToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItem1.Text = "Methode Pembayaran"
        '
        'TambahMethodeToolStripMenuItem
        '
        Me.TambahMethodeToolStripMenuItem.Name = "TambahMethodeToolStripMenuItem"
        Me.TambahMethodeToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.TambahMethodeToolStripMenuItem.Text = "Tambah Methode"
        '
        'DataMethodeToolStripMenuItem
        '
        Me.DataMethodeToolStripMenuItem.Name = "DataMethodeToolStripMenuItem"
        Me.DataMethodeToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.DataMethodeToolStripMenuItem.Text = "Data Methode"
        '
        'RoomToolStripMenuItem
        '
        Me.RoomToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LokerToolStripMenuItem, Me.RoomToolStripMenuItem1, Me.TherapystsToolStripMenuItem, Me.CheckInToolStripMenuItem, Me.ReservasiToolStripMenuItem})
        Me.RoomToolStripMenuItem.Name = "RoomToolStripMenuItem"
        Me.RoomToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.RoomToolStripMenuItem.Text = "Spa && Karoke"
        '
        'LokerToolStripMenuItem
        '
        Me.LokerToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LokerBaruToolStripMenuItem, Me.DataLokerToolStripMenuItem, Me.DataStatusLokerToolStripMenuItem})
        Me.LokerToolStripMenuItem.Name = "LokerToolStripMenuItem"
        Me.LokerToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.LokerToolStripMenuItem.Text = "Loker"
        '
        'LokerBaruToolStripMenuItem
        '
        Me.LokerBaruToolStripMenuItem.Name = "LokerBaruToolStripMenuItem"
        Me.LokerBaruToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.LokerBaruToolStripMenuItem.Text = "Loker Baru"
        '
        'DataLokerToolStripMenuItem
        '
        Me.DataLokerToolStripMenuItem.Name = "DataLokerToolStripMenuItem"
        Me.DataLokerToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.DataLokerToolStripMenuItem.Text = "Data Loker"
        '
        'DataStatusLokerToolStripMenuItem
        '
        Me.DataStatusLokerToolStripMenuItem.Name = "DataStatusLokerToolStripMenuItem"
        Me.DataStatusLokerToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.DataStatusLokerToolStripMenuItem.Text = "Data Status Loker"
        '
        'RoomToolStripMenuItem1
        '
        Me.RoomToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TambahRoomToolStripMenuItem, Me.DataRoomToolStripMenuItem, Me.DataStatusRoomToolStripMenuItem})
        Me.RoomToolStripMenuItem1.Name = "RoomToolStripMenuItem1"
        Me.RoomToolStripMenuItem1.Size = New System.Drawing.Size(176, 22)
        Me.RoomToolStripMenuItem1.Text = "Rooms"
        '
        'TambahRoomToolStripMenuItem
        '
        Me.TambahRoomToolStripMenuItem.Name = "TambahRoomToolStripMenuItem"
        Me.TambahRoomToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.TambahRoomToolStripMenuItem.Text = "Tambah Room"
        '
        'DataRoomToolStripMenuItem
        '
        Me.DataRoomToolStripMenuItem.Name = "DataRoomToolStripMenuItem"
        Me.DataRoomToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.DataRoomToolStripMenuItem.Text = "Data Room"
        '
        'DataStatusRoomToolStripMenuItem
        '
        Me.DataStatusRoomToolStripMenuItem.Name = "DataStatusRoomToolStripMenuItem"
        Me.DataStatusRoomToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.DataStatusRoomToolStripMenuItem.Text = "Data Status Room"
        '
        'TherapystsToolStripMenuItem
        '
        Me.TherapystsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TambahTherapystToolStripMenuItem, Me.DataTherapystToolStripMenuItem, Me.DataStatusTherapystToolStripMenuItem})
        Me.TherapystsToolStripMenuItem.Name = "TherapystsToolStripMenuItem"
        Me.TherapystsToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.TherapystsToolStripMenuItem.Text = "Therapysts"
        '
        'TambahTherapystToolStripMenuItem
        '
        Me.TambahTherapystToolStripMenuItem.Name = "TambahTherapystToolStripMenuItem"
        Me.TambahTherapystToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.TambahTherapystToolStripMenuItem.Text = "Tambah Therapyst"
        '
        'DataTherapystToolStripMenuItem
        '
        Me.DataTherapystToolStripMenuItem.Name = "DataTherapystToolStripMenuItem"
        Me.DataTherapystToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.DataTherapystToolStripMenuItem.Text = "Data Therapyst"
        '
        'DataStatusTherapystToolStripMenuItem
        '
        Me.DataStatusTherapystToolStripMenuItem.Name = "DataStatusTherapystToolStripMenuItem"
        Me.DataStatusTherapystToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.DataStatusTherapystToolStripMenuItem.Text = "Data Status Therapyst"
        '
        'CheckInToolStripMenuItem
        '
        Me.CheckInToolStripMenuItem.Name = "CheckInToolStripMenuItem"
        Me.CheckInToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.CheckInToolStripMenuItem.Text = "Check In / Check Out"
        Me.CheckInToolStripMenuItem.Visible = False
        '
        'ReservasiToolStripMenuItem
        '
        Me.ReservasiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TambahReservasiToolStripMenuItem, Me.DataReservasiToolStripMenuItem})
        Me.ReservasiToolStripMenuItem.Name = "ReservasiToolStripMenuItem"
        Me.ReservasiToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.ReservasiToolStripMenuItem.Text = "Reservasi"
        '
        'TambahReservasiToolStripMenuItem
        '
        Me.TambahReservasiToolStripMenuItem.Name = "TambahReservasiToolStripMenuItem"
        Me.TambahReservasiToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.TambahReservasiToolStripMenuItem.Text = "Tambah Reservasi"
        '
        'DataReservasiToolStripMenuItem
        '
        Me.DataReservasiToolStripMenuItem.Name = "DataReservasiToolStripMenuItem"
        Me.DataReservasiToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.DataReservasiToolStripMenuItem.Text = "Data Reservasi"
        '
        'RestoranToolStripMenuItem
        '
        Me.RestoranToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AreaToolStripMenuItem, Me.TableToolStripMenuItem, Me.InfoPesananToolStripMenuItem, Me.ReservasiToolStripMenuItem1})
        Me.RestoranToolStripMenuItem.Name = "RestoranToolStripMenuItem"
        Me.RestoranToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.RestoranToolStripMenuItem.Text = "Restoran"
        '
        'AreaToolStripMenuItem
        '
        Me.AreaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TambahAreaToolStripMenuItem, Me.DataAreaToolStripMenuItem})
        Me.AreaToolStripMenuItem.Name = "AreaToolStripMenuItem"
        Me.AreaToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.AreaToolStripMenuItem.Text = "Area"
        '
        'TambahAreaToolStripMenuItem
        '
        Me.TambahAreaToolStripMenuItem.Name = "TambahAreaToolStripMenuItem"
        Me.TambahAreaToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.TambahAreaToolStripMenuItem.Text = "Tambah Area"
        '
        'DataAreaToolStripMenuItem
        '
        Me.DataAreaToolStripMenuItem.Name = "DataAreaToolStripMenuItem"
        Me.DataAreaToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.DataAreaToolStripMenuItem.Text = "Data Area"
        '
        'TableToolStripMenuItem
        '
        Me.TableToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TambahTableToolStripMenuItem, Me.DataTableToolStripMenuItem, Me.DataStatusTableToolStripMenuItem})
        Me.TableToolStripMenuItem.Name = "TableToolStripMenuItem"
        Me.TableToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.TableToolStripMenuItem.Text = "Table"
        '
        'TambahTableToolStripMenuItem
        '
        Me.TambahTableToolStripMenuItem.Name = "TambahTableToolStripMenuItem"
        Me.TambahTableToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.TambahTableToolStripMenuItem.Text = "Tambah Table"
        '
        'DataTableToolStripMenuItem
        '
        Me.DataTableToolStripMenuItem.Name = "DataTableToolStripMenuItem"
        Me.DataTableToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.DataTableToolStripMenuItem.Text = "Data Table"
        '
        'DataStatusTableToolStripMenuItem
        '
        Me.DataStatusTableToolStripMenuItem.Name = "DataStatusTableToolStripMenuItem"
        Me.DataStatusTableToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.DataStatusTableToolStripMenuItem.Text = "Data Status Table"
        '
        'InfoPesananToolStripMenuItem
        '
        Me.InfoPesananToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TambahInfoPesananToolStripMenuItem, Me.DataInfoPesananToolStripMenuItem})
        Me.InfoPesananToolStripMenuItem.Name = "InfoPesananToolStripMenuItem"
        Me.InfoPesananToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.InfoPesananToolStripMenuItem.Text = "Info Pesanan"
        '
        'TambahInfoPesananToolStripMenuItem
        '
        Me.TambahInfoPesananToolStripMenuItem.Name = "TambahInfoPesananToolStripMenuItem"
        Me.TambahInfoPesananToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.TambahInfoPesananToolStripMenuItem.Text = "Tambah Info Pesanan"
        '
        'DataInfoPesananToolStripMenuItem
        '
        Me.DataInfoPesananToolStripMenuItem.Name = "DataInfoPesananToolStripMenuItem"
        Me.DataInfoPesananToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.DataInfoPesananToolStripMenuItem.Text = "Data Info Pesanan"
        '
        'ReservasiToolStripMenuItem1
        '
        Me.ReservasiToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TambahReservasiToolStripMenuItem1, Me.DataReservasiToolStripMenuItem1})
        Me.ReservasiToolStripMenuItem1.Name = "ReservasiToolStripMenuItem1"
        Me.ReservasiToolStripMenuItem1.Size = New System.Drawing.Size(138, 22)
        Me.ReservasiToolStripMenuItem1.Text = "Reservasi"
        '
        'TambahReservasiToolStripMenuItem1
        '
        Me.TambahReservasiToolStripMenuItem1.Name = "TambahReservasiToolStripMenuItem1"
        Me.TambahReservasiToolStripMenuItem1.Size = New System.Drawing.Size(162, 22)
        Me.TambahReservasiToolStripMenuItem1.Text = "Tambah Reservasi"
        '
        'DataReservasiToolStripMenuItem1
        '
        Me.DataReservasiToolStripMenuItem1.Name = "DataReservasiToolStripMenuItem1"
        Me.DataReservasiToolStripMenuItem1.Size = New System.Drawing.Size(162, 22)
        Me.DataReservasiToolStripMenuItem1.Text = "Data Reservasi"
        '
        'VoucherToolStripMenuItem
        '
        Me.VoucherToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TipeVoucherToolStripMenuItem1, Me.VoucherToolStripMenuItem2})
        Me.VoucherToolStripMenuItem.Name = "VoucherToolStripMenuItem"
        Me.VoucherToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.VoucherToolStripMenuItem.Text = "Voucher"
        '
        'TipeVoucherToolStripMenuItem1
        '
        Me.TipeVoucherToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TipeVoucherBaruToolStripMenuItem1, Me.DataTipeVoucherToolStripMenuItem1})
        Me.TipeVoucherToolStripMenuItem1.Name = "TipeVoucherToolStripMenuItem1"
        Me.TipeVoucherToolStripMenuItem1.Size = New System.Drawing.Size(136, 22)
        Me.TipeVoucherToolStripMenuItem1.Text = "Tipe Voucher"
        '
        'TipeVoucherBaruToolStripMenuItem1
        '
        Me.TipeVoucherBaruToolStripMenuItem1.Name = "TipeVoucherBaruToolStripMenuItem1"
        Me.TipeVoucherBaruToolStripMenuItem1.Size = New System.Drawing.Size(162, 22)
        Me.TipeVoucherBaruToolStripMenuItem1.Text = "Tipe Voucher Baru"
        '
        'DataTipeVoucherToolStripMenuItem1
        '
        Me.DataTipeVoucherToolStripMenuItem1.Name = "DataTipeVoucherToolStripMenuItem1"
        Me.DataTipeVoucherToolStripMenuItem1.Size = New System.Drawing.Size(162, 22)
        Me.DataTipeVoucherToolStripMenuItem1.Text = "Data Tipe Voucher"
        '
        'VoucherToolStripMenuItem2
        '
        Me.VoucherToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VoucherBaruToolStripMenuItem1, Me.DataVoucherToolStripMenuItem1})
        Me.VoucherToolStripMenuItem2.Name = "VoucherToolStripMenuItem2"
        Me.VoucherToolStripMenuItem2.Size = New System.Drawing.Size(136, 22)
        Me.VoucherToolStripMenuItem2.Text = "Voucher"
        '
        'VoucherBaruToolStripMenuItem1
        '
        Me.VoucherBaruToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VoucherToolStripMenuItem3, Me.VoucherCepatToolStripMenuItem1})
        Me.VoucherBaruToolStripMenuItem1.Name = "VoucherBaruToolStripMenuItem1"
        Me.VoucherBaruToolStripMenuItem1.Size = New System.Drawing.Size(139, 22)
        Me.VoucherBaruToolStripMenuItem1.Text = "Voucher Baru"
        '
        'VoucherToolStripMenuItem3
        '
        Me.VoucherToolStripMenuItem3.Name = "VoucherToolStripMenuItem3"
        Me.VoucherToolStripMenuItem3.Size = New System.Drawing.Size(145, 22)
        Me.VoucherToolStripMenuItem3.Text = "Voucher"
        '
        'VoucherCepatToolStripMenuItem1
        '
        Me.VoucherCepatToolStripMenuItem1.Name = "VoucherCepatToolStripMenuItem1"
        Me.VoucherCepatToolStripMenuItem1.Size = New System.Drawing.Size(145, 22)
        Me.VoucherCepatToolStripMenuItem1.Text = "Voucher Cepat"
        '
        'DataVoucherToolStripMenuItem1
        '
        Me.DataVoucherToolStripMenuItem1.Name = "DataVoucherToolStripMenuItem1"
        Me.DataVoucherToolStripMenuItem1.Size = New System.Drawing.Size(139, 22)
        Me.DataVoucherToolStripMenuItem1.Text = "Data Voucher"
        '
        'HistoryPointToolStripMenuItem
        '
        Me.HistoryPointToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.JenisTransaksiToolStripMenuItem, Me.PointToolStripMenuItem})
        Me.HistoryPointToolStripMenuItem.Name = "HistoryPointToolStripMenuItem"
        Me.HistoryPointToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.HistoryPointToolStripMenuItem.Text = "Point"
        '
        'JenisTransaksiToolStripMenuItem
        '
        Me.JenisTransaksiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TipePemakainBaruToolStripMenuItem, Me.DataTipePemakainToolStripMenuItem})
        Me.JenisTransaksiToolStripMenuItem.Name = "JenisTransaksiToolStripMenuItem"
        Me.JenisTransaksiToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.JenisTransaksiToolStripMenuItem.Text = "Jenis Transaksi"
        '
        'TipePemakainBaruToolStripMenuItem
        '
        Me.TipePemakainBaruToolStripMenuItem.Name = "TipePemakainBaruToolStripMenuItem"
        Me.TipePemakainBaruToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.TipePemakainBaruToolStripMenuItem.Text = "Jenis Transaksi Baru"
        '
        'DataTipePemakainToolStripMenuItem
        '
        Me.DataTipePemakainToolStripMenuItem.Name = "DataTipePemakainToolStripMenuItem"
        Me.DataTipePemakainToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.DataTipePemakainToolStripMenuItem.Text = "Data Transaksi Point"
        '
        'PointToolStripMenuItem
        '
        Me.PointToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HistoryPointBaruToolStripMenuItem, Me.DataHistoryPointToolStripMenuItem})
        Me.PointToolStripMenuItem.Name = "PointToolStripMenuItem"
        Me.PointToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.PointToolStripMenuItem.Text = "Point"
        '
        'HistoryPointBaruToolStripMenuItem
        '
        Me.HistoryPointBaruToolStripMenuItem.Name = "HistoryPointBaruToolStripMenuItem"
        Me.HistoryPointBaruToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.HistoryPointBaruToolStripMenuItem.Text = "Point Baru"
        '
        'DataHistoryPointToolStripMenuItem
        '
        Me.DataHistoryPointToolStripMenuItem.Name = "DataHistoryPointToolStripMenuItem"
        Me.DataHistoryPointToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.DataHistoryPointToolStripMenuItem.Text = "Data Point"
        '
        'PenjualanVoucherToolStripMenuItem
        '
        Me.PenjualanVoucherToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VoucherSalesToolStripMenuItem, Me.DataPenjualanVoucherToolStripMenuItem})
        Me.PenjualanVoucherToolStripMenuItem.Name = "PenjualanVoucherToolStripMenuItem"
        Me.PenjualanVoucherToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.PenjualanVoucherToolStripMenuItem.Text = "Penjualan Voucher"
        '
        'VoucherSalesToolStripMenuItem
        '
        Me.VoucherSalesToolStripMenuItem.Name = "VoucherSalesToolStripMenuItem"
        Me.VoucherSalesToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.VoucherSalesToolStripMenuItem.Text = "Penjualan Voucher Baru"
        '
        'DataPenjualanVoucherToolStripMenuItem
        '
        Me.DataPenjualanVoucherToolStripMenuItem.Name = "DataPenjualanVoucherToolStripMenuItem"
        Me.DataPenjualanVoucherToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.DataPenjualanVoucherToolStripMenuItem.Text = "Data Penjualan Voucher"
        '
        'FeedbackToolStripMenuItem
        '
        Me.FeedbackToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FeedbackBaruToolStripMenuItem, Me.DataFeedbackToolStripMenuItem})
        Me.FeedbackToolStripMenuItem.Name = "FeedbackToolStripMenuItem"
        Me.FeedbackToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.FeedbackToolStripMenuItem.Text = "Feedback"
        '
        'FeedbackBaruToolStripMenuItem
        '
        Me.FeedbackBaruToolStripMenuItem.Name = "FeedbackBaruToolStripMenuItem"
        Me.FeedbackBaruToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.FeedbackBaruToolStripMenuItem.Text = "Feedback Baru"
        '
        'DataFeedbackToolStripMenuItem
        '
        Me.DataFeedbackToolStripMenuItem.Name = "DataFeedbackToolStripMenuItem"
        Me.DataFeedbackToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.DataFeedbackToolStripMenuItem.Text = "Data Feedback"
        '
        'UndianToolStripMenuItem
        '
        Me.UndianToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.JadwalUndianToolStripMenuItem, Me.HadiahToolStripMenuItem})
        Me.UndianToolStripMenuItem.Name = "UndianToolStripMenuItem"
        Me.UndianToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.UndianToolStripMenuItem.Text = "Undian"
        '
        'JadwalUndianToolStripMenuItem
        '
        Me.JadwalUndianToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.JadwalUndianBaruToolStripMenuItem, Me.DaftarJadwalUndianToolStripMenuItem1})
        Me.JadwalUndianToolStripMenuItem.Name = "JadwalUndianToolStripMenuItem"
        Me.JadwalUndianToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.JadwalUndianToolStripMenuItem.Text = "Jadwal Undian "
        '
        'JadwalUndianBaruToolStripMenuItem
        '
        Me.JadwalUndianBaruToolStripMenuItem.Name = "JadwalUndianBaruToolStripMenuItem"
        Me.JadwalUndianBaruToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.JadwalUndianBaruToolStripMenuItem.Text = "Jadwal Undian Baru"
        '
        'DaftarJadwalUndianToolStripMenuItem1
        '
        Me.DaftarJadwalUndianToolStripMenuItem1.Name = "DaftarJadwalUndianToolStripMenuItem1"
        Me.DaftarJadwalUndianToolStripMenuItem1.Size = New System.Drawing.Size(177, 22)
        Me.DaftarJadwalUndianToolStripMenuItem1.Text = "Daftar Jadwal Undian"
        '
        'HadiahToolStripMenuItem
        '
        Me.HadiahToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HadiahBaruToolStripMenuItem, Me.DataHadiahToolStripMenuItem})
        Me.HadiahToolStripMenuItem.Name = "HadiahToolStripMenuItem"
        Me.HadiahToolStripMenuItem.Size = New System.Drawing.Size(146, 22)
        Me.HadiahToolStripMenuItem.Text = "Hadiah"
        '
        'HadiahBaruToolStripMenuItem
        '
        Me.HadiahBaruToolStripMenuItem.Name = "HadiahBaruToolStripMenuItem"
        Me.HadiahBaruToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.HadiahBaruToolStripMenuItem.Text = "Hadiah Baru"
        '
        'DataHadiahToolStripMenuItem
        '
        Me.DataHadiahToolStripMenuItem.Name = "DataHadiahToolStripMenuItem"
        Me.DataHadiahToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.DataHadiahToolStripMenuItem.Text = "Data Hadiah"
        '
        'AntrianToolStripMenuItem
        '
        Me.AntrianToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DepartmentAntrianBaruToolStripMenuItem, Me.DaftarDepartmentAntrianToolStripMenuItem, Me.DaftarAntrianToolStripMenuItem})
        Me.AntrianToolStripMenuItem.Name = "AntrianToolStripMenuItem"
        Me.AntrianToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.AntrianToolStripMenuItem.Text = "Antrian"
        '
        'DepartmentAntrianBaruToolStripMenuItem
        '
        Me.DepartmentAntrianBaruToolStripMenuItem.Name = "DepartmentAntrianBaruToolStripMenuItem"
        Me.DepartmentAntrianBaruToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.DepartmentAntrianBaruToolStripMenuItem.Text = "Department Antrian Baru"
        '
        'DaftarDepartmentAntrianToolStripMenuItem
        '
        Me.DaftarDepartmentAntrianToolStripMenuItem.Name = "DaftarDepartmentAntrianToolStripMenuItem"
        Me.DaftarDepartmentAntrianToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.DaftarDepartmentAntrianToolStripMenuItem.Text = "Daftar Department Antrian"
        '
        'DaftarAntrianToolStripMenuItem
        '
        Me.DaftarAntrianToolStripMenuItem.Name = "DaftarAntrianToolStripMenuItem"
        Me.DaftarAntrianToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.DaftarAntrianToolStripMenuItem.Text = "Daftar Antrian"
        '
        'PrinterToolStripMenuItem
        '
        Me.PrinterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrinterBaruToolStripMenuItem, Me.DaftarPrinterToolStripMenuItem})
        Me.PrinterToolStripMenuItem.Name = "PrinterToolStripMenuItem"
        Me.PrinterToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.PrinterToolStripMenuItem.Text = "Printer"
        '
        'PrinterBaruToolStripMenuItem
        '
        Me.PrinterBaruToolStripMenuItem.Name = "PrinterBaruToolStripMenuItem"
        Me.PrinterBaruToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.PrinterBaruToolStripMenuItem.Text = "Printer Baru"
        '
        'DaftarPrinterToolStripMenuItem
        '
        Me.DaftarPrinterToolStripMenuItem.Name = "DaftarPrinterToolStripMenuItem"
        Me.DaftarPrinterToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.DaftarPrinterToolStripMenuItem.Text = "Daftar Printer"
        '
        'CRMToolStripMenuItem
        '
        Me.CRMToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RejectReasonToolStripMenuItem, Me.ProspectiveCustomersToolStripMenuItem, Me.SalesmanAttendanceToolStripMenuItem, Me.KategoriTiketToolStripMenuItem, Me.TiketDepartmentToolStripMenuItem, Me.TicketToolStripMenuItem, Me.MyDataToolStripMenuItem, Me.TipeJobToolStripMenuItem, Me.TechnicianFieldReportToolStripMenuItem})
        Me.CRMToolStripMenuItem.Name = "CRMToolStripMenuItem"
        Me.CRMToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.CRMToolStripMenuItem.Text = "CRM"
    End Sub

End Class
