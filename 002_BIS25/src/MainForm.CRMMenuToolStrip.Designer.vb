Partial Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        RejectReasonToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {RejectReasonBaruToolStripMenuItem, DataRejectReasonToolStripMenuItem})
        RejectReasonToolStripMenuItem.Name = "RejectReasonToolStripMenuItem"
        RejectReasonToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        RejectReasonToolStripMenuItem.Text = "Reject Reason"
        '
        'RejectReasonBaruToolStripMenuItem
        '
        RejectReasonBaruToolStripMenuItem.Name = "RejectReasonBaruToolStripMenuItem"
        RejectReasonBaruToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        RejectReasonBaruToolStripMenuItem.Text = "Reject Reason Baru"
        '
        'DataRejectReasonToolStripMenuItem
        '
        DataRejectReasonToolStripMenuItem.Name = "DataRejectReasonToolStripMenuItem"
        DataRejectReasonToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        DataRejectReasonToolStripMenuItem.Text = "Data Reject Reason"
        '
        'ProspectiveCustomersToolStripMenuItem
        '
        ProspectiveCustomersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ProspectiveCustomerBaruToolStripMenuItem, DataProspectiveCustomerToolStripMenuItem})
        ProspectiveCustomersToolStripMenuItem.Name = "ProspectiveCustomersToolStripMenuItem"
        ProspectiveCustomersToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        ProspectiveCustomersToolStripMenuItem.Text = "Prospective Customers"
        '
        'ProspectiveCustomerBaruToolStripMenuItem
        '
        ProspectiveCustomerBaruToolStripMenuItem.Name = "ProspectiveCustomerBaruToolStripMenuItem"
        ProspectiveCustomerBaruToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        ProspectiveCustomerBaruToolStripMenuItem.Text = "Prospective Customer Baru"
        '
        'DataProspectiveCustomerToolStripMenuItem
        '
        DataProspectiveCustomerToolStripMenuItem.Name = "DataProspectiveCustomerToolStripMenuItem"
        DataProspectiveCustomerToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        DataProspectiveCustomerToolStripMenuItem.Text = "Data Prospective Customer"
        '
        'SalesmanAttendanceToolStripMenuItem
        '
        SalesmanAttendanceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {SalesmanAttendenceBaruToolStripMenuItem, DataSalesmanAttendenceToolStripMenuItem})
        SalesmanAttendanceToolStripMenuItem.Name = "SalesmanAttendanceToolStripMenuItem"
        SalesmanAttendanceToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        SalesmanAttendanceToolStripMenuItem.Text = "Salesman Attendance"
        '
        'SalesmanAttendenceBaruToolStripMenuItem
        '
        SalesmanAttendenceBaruToolStripMenuItem.Name = "SalesmanAttendenceBaruToolStripMenuItem"
        SalesmanAttendenceBaruToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        SalesmanAttendenceBaruToolStripMenuItem.Text = "Salesman Attendence Baru"
        '
        'DataSalesmanAttendenceToolStripMenuItem
        '
        DataSalesmanAttendenceToolStripMenuItem.Name = "DataSalesmanAttendenceToolStripMenuItem"
        DataSalesmanAttendenceToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        DataSalesmanAttendenceToolStripMenuItem.Text = "Data Salesman Attendence"
        '
        'KategoriTiketToolStripMenuItem
        '
        KategoriTiketToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {KategoriTiketBaruToolStripMenuItem1, DataKategoritiketToolStripMenuItem1})
        KategoriTiketToolStripMenuItem.Name = "KategoriTiketToolStripMenuItem"
        KategoriTiketToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        KategoriTiketToolStripMenuItem.Text = "Kategori Tiket"
        '
        'KategoriTiketBaruToolStripMenuItem1
        '
        KategoriTiketBaruToolStripMenuItem1.Name = "KategoriTiketBaruToolStripMenuItem1"
        KategoriTiketBaruToolStripMenuItem1.Size = New System.Drawing.Size(166, 22)
        KategoriTiketBaruToolStripMenuItem1.Text = "Kategori Tiket Baru"
        '
        'DataKategoritiketToolStripMenuItem1
        '
        DataKategoritiketToolStripMenuItem1.Name = "DataKategoritiketToolStripMenuItem1"
        DataKategoritiketToolStripMenuItem1.Size = New System.Drawing.Size(166, 22)
        DataKategoritiketToolStripMenuItem1.Text = "Data Kategori Tiket"
        '
        'TiketDepartmentToolStripMenuItem
        '
        TiketDepartmentToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {TiketDepartmentBaruToolStripMenuItem, DataTiketDepartmentToolStripMenuItem})
        TiketDepartmentToolStripMenuItem.Name = "TiketDepartmentToolStripMenuItem"
        TiketDepartmentToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        TiketDepartmentToolStripMenuItem.Text = "Tiket Department"
        '
        'TiketDepartmentBaruToolStripMenuItem
        '
        TiketDepartmentBaruToolStripMenuItem.Name = "TiketDepartmentBaruToolStripMenuItem"
        TiketDepartmentBaruToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        TiketDepartmentBaruToolStripMenuItem.Text = "Tiket Department Baru"
        '
        'DataTiketDepartmentToolStripMenuItem
        '
        DataTiketDepartmentToolStripMenuItem.Name = "DataTiketDepartmentToolStripMenuItem"
        DataTiketDepartmentToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        DataTiketDepartmentToolStripMenuItem.Text = "Data Tiket Department"
        '
        'TicketToolStripMenuItem
        '
        TicketToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {TiketBaruToolStripMenuItem, DataTiketToolStripMenuItem})
        TicketToolStripMenuItem.Name = "TicketToolStripMenuItem"
        TicketToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        TicketToolStripMenuItem.Text = "Tiket"
        '
        'TiketBaruToolStripMenuItem
        '
        TiketBaruToolStripMenuItem.Name = "TiketBaruToolStripMenuItem"
        TiketBaruToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        TiketBaruToolStripMenuItem.Text = "Tiket Baru"
        '
        'DataTiketToolStripMenuItem
        '
        DataTiketToolStripMenuItem.Name = "DataTiketToolStripMenuItem"
        DataTiketToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        DataTiketToolStripMenuItem.Text = "Data Tiket"
        '
        'MyDataToolStripMenuItem
        '
        MyDataToolStripMenuItem.Name = "MyDataToolStripMenuItem"
        MyDataToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        MyDataToolStripMenuItem.Text = "My Ticket"
        '
        'TipeJobToolStripMenuItem
        '
        TipeJobToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {TipeJobBaruToolStripMenuItem, DaftarTipeJobToolStripMenuItem})
        TipeJobToolStripMenuItem.Name = "TipeJobToolStripMenuItem"
        TipeJobToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        TipeJobToolStripMenuItem.Text = "Tipe Job"
        '
        'TipeJobBaruToolStripMenuItem
        '
        TipeJobBaruToolStripMenuItem.Name = "TipeJobBaruToolStripMenuItem"
        TipeJobBaruToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        TipeJobBaruToolStripMenuItem.Text = "Tipe Job Baru"
        '
        'DaftarTipeJobToolStripMenuItem
        '
        DaftarTipeJobToolStripMenuItem.Name = "DaftarTipeJobToolStripMenuItem"
        DaftarTipeJobToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        DaftarTipeJobToolStripMenuItem.Text = "Daftar Tipe Job"
        '
        'TechnicianFieldReportToolStripMenuItem
        '
        TechnicianFieldReportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {TechnicianFieldReportBaruToolStripMenuItem, DataTechnicianFieldReportToolStripMenuItem})
        TechnicianFieldReportToolStripMenuItem.Name = "TechnicianFieldReportToolStripMenuItem"
        TechnicianFieldReportToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        TechnicianFieldReportToolStripMenuItem.Text = "Technician Field Report"
        '
        'TechnicianFieldReportBaruToolStripMenuItem
        '
        TechnicianFieldReportBaruToolStripMenuItem.Name = "TechnicianFieldReportBaruToolStripMenuItem"
        TechnicianFieldReportBaruToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        TechnicianFieldReportBaruToolStripMenuItem.Text = "Technician Field Report Baru"
        '
        'DataTechnicianFieldReportToolStripMenuItem
        '
        DataTechnicianFieldReportToolStripMenuItem.Name = "DataTechnicianFieldReportToolStripMenuItem"
        DataTechnicianFieldReportToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        DataTechnicianFieldReportToolStripMenuItem.Text = "Data Technician Field Report "
        '
        'SyncToolStripMenuItem
        '
        SyncToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {SyncDataMasterToolStripMenuItem, SyncDataMasterDefaultToolStripMenuItem, SyncSPToolStripMenuItem})
        SyncToolStripMenuItem.Name = "SyncToolStripMenuItem"
        SyncToolStripMenuItem.Size = New System.Drawing.Size(42, 20)
        SyncToolStripMenuItem.Text = "Sync"
        '
        'SyncDataMasterToolStripMenuItem
        '
        SyncDataMasterToolStripMenuItem.Name = "SyncDataMasterToolStripMenuItem"
        SyncDataMasterToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        SyncDataMasterToolStripMenuItem.Text = "Sync Data Master"
        '
        'SyncDataMasterDefaultToolStripMenuItem
        '
        SyncDataMasterDefaultToolStripMenuItem.Name = "SyncDataMasterDefaultToolStripMenuItem"
        SyncDataMasterDefaultToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        SyncDataMasterDefaultToolStripMenuItem.Text = "Sync Data Master Default"
        '
        'SyncSPToolStripMenuItem
        '
        SyncSPToolStripMenuItem.Name = "SyncSPToolStripMenuItem"
        SyncSPToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        SyncSPToolStripMenuItem.Text = "Sync SP"
        '
        'AssetToolStripMenuItem
        '
        AssetToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {AssetToolStripMenuItem1, JenisAssetToolStripMenuItem})
        AssetToolStripMenuItem.Name = "AssetToolStripMenuItem"
        AssetToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        AssetToolStripMenuItem.Text = "&Asset"
        '
        'AssetToolStripMenuItem1
        '
        AssetToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {AssetBaruToolStripMenuItem, DaftarAssetToolStripMenuItem})
        AssetToolStripMenuItem1.Name = "AssetToolStripMenuItem1"
        AssetToolStripMenuItem1.Size = New System.Drawing.Size(128, 22)
        AssetToolStripMenuItem1.Text = "Asset"
        '
        'AssetBaruToolStripMenuItem
        '
        AssetBaruToolStripMenuItem.Name = "AssetBaruToolStripMenuItem"
        AssetBaruToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        AssetBaruToolStripMenuItem.Text = "Asset Baru"
        '
        'DaftarAssetToolStripMenuItem
        '
        DaftarAssetToolStripMenuItem.Name = "DaftarAssetToolStripMenuItem"
        DaftarAssetToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        DaftarAssetToolStripMenuItem.Text = "Data Asset"
        '
        'JenisAssetToolStripMenuItem
        '
        JenisAssetToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {JenisAssetBaruToolStripMenuItem, DataJenisAssetToolStripMenuItem})
        JenisAssetToolStripMenuItem.Name = "JenisAssetToolStripMenuItem"
        JenisAssetToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        JenisAssetToolStripMenuItem.Text = "Jenis Asset"
        '
        'JenisAssetBaruToolStripMenuItem
        '
        JenisAssetBaruToolStripMenuItem.Name = "JenisAssetBaruToolStripMenuItem"
        JenisAssetBaruToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        JenisAssetBaruToolStripMenuItem.Text = "Jenis Asset Baru"
        '
        'DataJenisAssetToolStripMenuItem
        '
        DataJenisAssetToolStripMenuItem.Name = "DataJenisAssetToolStripMenuItem"
        DataJenisAssetToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        DataJenisAssetToolStripMenuItem.Text = "Data Jenis Asset"
        '
        'UserToolStripMenuItem
        '
        UserToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {GantiPasswordToolStripMenuItem, UsersToolStripMenuItem, RoleToolStripMenuItem})
        UserToolStripMenuItem.Name = "UserToolStripMenuItem"
        UserToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        UserToolStripMenuItem.Text = "&User"
        '
        'GantiPasswordToolStripMenuItem
        '
        GantiPasswordToolStripMenuItem.Name = "GantiPasswordToolStripMenuItem"
        GantiPasswordToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        GantiPasswordToolStripMenuItem.Text = "Ganti Password"
        '
        'UsersToolStripMenuItem
        '
        UsersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {NewUsersToolStripMenuItem, UserListToolStripMenuItem})
        UsersToolStripMenuItem.Name = "UsersToolStripMenuItem"
        UsersToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        UsersToolStripMenuItem.Text = "Users"
        '
        'NewUsersToolStripMenuItem
        '
        NewUsersToolStripMenuItem.Name = "NewUsersToolStripMenuItem"
        NewUsersToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        NewUsersToolStripMenuItem.Text = "New Users"
        '
        'UserListToolStripMenuItem
        '
        UserListToolStripMenuItem.Name = "UserListToolStripMenuItem"
        UserListToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        UserListToolStripMenuItem.Text = "User List"
        '
        'RoleToolStripMenuItem
        '
        RoleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {RoleBaruToolStripMenuItem, DaftarRoleToolStripMenuItem})
        RoleToolStripMenuItem.Name = "RoleToolStripMenuItem"
        RoleToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        RoleToolStripMenuItem.Text = "Role"
        '
        'RoleBaruToolStripMenuItem
        '
        RoleBaruToolStripMenuItem.Name = "RoleBaruToolStripMenuItem"
        RoleBaruToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        RoleBaruToolStripMenuItem.Text = "Role Baru"
        '
        'DaftarRoleToolStripMenuItem
        '
        DaftarRoleToolStripMenuItem.Name = "DaftarRoleToolStripMenuItem"
        DaftarRoleToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        DaftarRoleToolStripMenuItem.Text = "Daftar Role"
        '
        'SMSToolStripMenuItem
        '
        SMSToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {SMSReportToolStripMenuItem, KirimSMSToolStripMenuItem, KirimSMSNotepadToolStripMenuItem, DaftarSMSToolStripMenuItem, GroupToolStripMenuItem, KontakToolStripMenuItem, TemplateToolStripMenuItem, LainnyaToolStripMenuItem1})
        SMSToolStripMenuItem.Name = "SMSToolStripMenuItem"
        SMSToolStripMenuItem.Size = New System.Drawing.Size(94, 20)
        SMSToolStripMenuItem.Text = "SMS Messenger"
        '
        'SMSReportToolStripMenuItem
        '
        SMSReportToolStripMenuItem.Name = "SMSReportToolStripMenuItem"
        SMSReportToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        SMSReportToolStripMenuItem.Text = "SMS Report"
        SMSReportToolStripMenuItem.Visible = False
        '
        'KirimSMSToolStripMenuItem
        '
        KirimSMSToolStripMenuItem.Name = "KirimSMSToolStripMenuItem"
        KirimSMSToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        KirimSMSToolStripMenuItem.Text = "Kirim SMS"
        '
        'KirimSMSNotepadToolStripMenuItem
        '
        KirimSMSNotepadToolStripMenuItem.Name = "KirimSMSNotepadToolStripMenuItem"
        KirimSMSNotepadToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        KirimSMSNotepadToolStripMenuItem.Text = "Kirim SMS Notepad"
        '
        'DaftarSMSToolStripMenuItem
        '
        DaftarSMSToolStripMenuItem.Name = "DaftarSMSToolStripMenuItem"
        DaftarSMSToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        DaftarSMSToolStripMenuItem.Text = "Daftar SMS"
        '
        'GroupToolStripMenuItem
        '
        GroupToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {GroupBaruToolStripMenuItem, DaftarGroupToolStripMenuItem})
        GroupToolStripMenuItem.Name = "GroupToolStripMenuItem"
        GroupToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        GroupToolStripMenuItem.Text = "Group"
        '
        'GroupBaruToolStripMenuItem
        '
        GroupBaruToolStripMenuItem.Name = "GroupBaruToolStripMenuItem"
        GroupBaruToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        GroupBaruToolStripMenuItem.Text = "Group Baru"
        '
        'DaftarGroupToolStripMenuItem
        '
        DaftarGroupToolStripMenuItem.Name = "DaftarGroupToolStripMenuItem"
        DaftarGroupToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        DaftarGroupToolStripMenuItem.Text = "Daftar Group"
        '
        'KontakToolStripMenuItem
        '
        KontakToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {KontakBaruToolStripMenuItem, DaftarKontakToolStripMenuItem})
        KontakToolStripMenuItem.Name = "KontakToolStripMenuItem"
        KontakToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        KontakToolStripMenuItem.Text = "Kontak"
        '
        'KontakBaruToolStripMenuItem
        '
        KontakBaruToolStripMenuItem.Name = "KontakBaruToolStripMenuItem"
        KontakBaruToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        KontakBaruToolStripMenuItem.Text = "Kontak Baru"
        '
        'DaftarKontakToolStripMenuItem
        '
        DaftarKontakToolStripMenuItem.Name = "DaftarKontakToolStripMenuItem"
        DaftarKontakToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        DaftarKontakToolStripMenuItem.Text = "Daftar Kontak"
        '
        'TemplateToolStripMenuItem
        '
        TemplateToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {TemplateBaruToolStripMenuItem, DaftarTemplateToolStripMenuItem})
        TemplateToolStripMenuItem.Name = "TemplateToolStripMenuItem"
        TemplateToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        TemplateToolStripMenuItem.Text = "Template"
        '
        'TemplateBaruToolStripMenuItem
        '
        TemplateBaruToolStripMenuItem.Name = "TemplateBaruToolStripMenuItem"
        TemplateBaruToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        TemplateBaruToolStripMenuItem.Text = "Template Baru"
        '
        'DaftarTemplateToolStripMenuItem
        '
        DaftarTemplateToolStripMenuItem.Name = "DaftarTemplateToolStripMenuItem"
        DaftarTemplateToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        DaftarTemplateToolStripMenuItem.Text = "Daftar Template"
        '
        'LainnyaToolStripMenuItem1
        '
        LainnyaToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {KirimSMSUlangTahunToolStripMenuItem, KirimSMSDueDateToolStripMenuItem, KirimSMSMemberYangAkanExpiredToolStripMenuItem, KirimSMSPenjualanHarianToolStripMenuItem})
        LainnyaToolStripMenuItem1.Name = "LainnyaToolStripMenuItem1"
        LainnyaToolStripMenuItem1.Size = New System.Drawing.Size(163, 22)
        LainnyaToolStripMenuItem1.Text = "Lainnya"
        '
        'KirimSMSUlangTahunToolStripMenuItem
        '
        KirimSMSUlangTahunToolStripMenuItem.Name = "KirimSMSUlangTahunToolStripMenuItem"
        KirimSMSUlangTahunToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        KirimSMSUlangTahunToolStripMenuItem.Text = "Kirim SMS Ulang Tahun"
        '
        'KirimSMSDueDateToolStripMenuItem
        '
        KirimSMSDueDateToolStripMenuItem.Name = "KirimSMSDueDateToolStripMenuItem"
        KirimSMSDueDateToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        KirimSMSDueDateToolStripMenuItem.Text = "Kirim SMS Due Date"
        '
        'KirimSMSMemberYangAkanExpiredToolStripMenuItem
        '
        KirimSMSMemberYangAkanExpiredToolStripMenuItem.Name = "KirimSMSMemberYangAkanExpiredToolStripMenuItem"
        KirimSMSMemberYangAkanExpiredToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        KirimSMSMemberYangAkanExpiredToolStripMenuItem.Text = "Kirim SMS Member Expired"
        '
        'KirimSMSPenjualanHarianToolStripMenuItem
        '
        KirimSMSPenjualanHarianToolStripMenuItem.Name = "KirimSMSPenjualanHarianToolStripMenuItem"
        KirimSMSPenjualanHarianToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        KirimSMSPenjualanHarianToolStripMenuItem.Text = "Kirim SMS Penjualan Harian"
        '
        'ChatToolStripMenuItem1
        '
        ChatToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {TampilkanMenuUtamaToolStripMenuItem})
        ChatToolStripMenuItem1.Name = "ChatToolStripMenuItem1"
        ChatToolStripMenuItem1.Size = New System.Drawing.Size(119, 20)
        ChatToolStripMenuItem1.Text = "Pelsanix Messenger"
        '
        'TampilkanMenuUtamaToolStripMenuItem
        '
        TampilkanMenuUtamaToolStripMenuItem.Name = "TampilkanMenuUtamaToolStripMenuItem"
        TampilkanMenuUtamaToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        TampilkanMenuUtamaToolStripMenuItem.Text = "Tampilkan Menu Utama"
        '
        'ReportToolStripMenuItem
        '
        ReportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ReportDesignerToolStripMenuItem, DaftarReportToolStripMenuItem, AdvanceReportToolStripMenuItem, TambahCustomReportToolStripMenuItem})
        ReportToolStripMenuItem.Name = "ReportToolStripMenuItem"
        ReportToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        ReportToolStripMenuItem.Text = "&Report"
        '
        'ReportDesignerToolStripMenuItem
        '
        ReportDesignerToolStripMenuItem.Name = "ReportDesignerToolStripMenuItem"
        ReportDesignerToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        ReportDesignerToolStripMenuItem.Text = "Report Designer"
        '
        'DaftarReportToolStripMenuItem
        '
        DaftarReportToolStripMenuItem.Name = "DaftarReportToolStripMenuItem"
        DaftarReportToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        DaftarReportToolStripMenuItem.Text = "Daftar Report"
        '
        'AdvanceReportToolStripMenuItem
        '
        AdvanceReportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ReportBaruToolStripMenuItem, AdvanceReportToolStripMenuItem1})
        AdvanceReportToolStripMenuItem.Name = "AdvanceReportToolStripMenuItem"
        AdvanceReportToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        AdvanceReportToolStripMenuItem.Text = "Advance Report"
        '
        'ReportBaruToolStripMenuItem
        '
        ReportBaruToolStripMenuItem.Name = "ReportBaruToolStripMenuItem"
        ReportBaruToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        ReportBaruToolStripMenuItem.Text = "Report Baru"
        '
        'AdvanceReportToolStripMenuItem1
        '
        AdvanceReportToolStripMenuItem1.Name = "AdvanceReportToolStripMenuItem1"
        AdvanceReportToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
        AdvanceReportToolStripMenuItem1.Text = "Advance Report"
        '
        'ToolsToolStripMenuItem
        '
        ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {MaintenanceDatabaseToolStripMenuItem, APSJournalToolStripMenuItem, DashboardToolStripMenuItem})
        ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        ToolsToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        ToolsToolStripMenuItem.Text = "Tools"
        '
        'MaintenanceDatabaseToolStripMenuItem
        '
        MaintenanceDatabaseToolStripMenuItem.Name = "MaintenanceDatabaseToolStripMenuItem"
        MaintenanceDatabaseToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        MaintenanceDatabaseToolStripMenuItem.Text = "Maintenance Database"
        '
        'APSJournalToolStripMenuItem
        '
        APSJournalToolStripMenuItem.Name = "APSJournalToolStripMenuItem"
        APSJournalToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        APSJournalToolStripMenuItem.Text = "APS Journal"
        '
        'DashboardToolStripMenuItem
        '
        DashboardToolStripMenuItem.Name = "DashboardToolStripMenuItem"
        DashboardToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        DashboardToolStripMenuItem.Text = "Dashboard"
        '
        'SettingToolStripMenuItem
        '
        SettingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {SetupToolStripMenuItem, MenuToolStripMenuItem, CustomSettingToolStripMenuItem, BackupToolStripMenuItem, MultiBackUpToolStripMenuItem, DesktopToolStripMenuItem, ReminderToolStripMenuItem, NewsToolStripMenuItem})
        SettingToolStripMenuItem.Name = "SettingToolStripMenuItem"
        SettingToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        SettingToolStripMenuItem.Text = "&Setting"
        '
        'SetupToolStripMenuItem
        '
        SetupToolStripMenuItem.Name = "SetupToolStripMenuItem"
        SetupToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        SetupToolStripMenuItem.Text = "Setup"
        '
        'MenuToolStripMenuItem
        '
        MenuToolStripMenuItem.Name = "MenuToolStripMenuItem"
        MenuToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        MenuToolStripMenuItem.Text = "Setting"
        '
        'CustomSettingToolStripMenuItem
        '
        CustomSettingToolStripMenuItem.Name = "CustomSettingToolStripMenuItem"
        CustomSettingToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        CustomSettingToolStripMenuItem.Text = "Custom Setting"
        '
        'BackupToolStripMenuItem
        '
        BackupToolStripMenuItem.Name = "BackupToolStripMenuItem"
        BackupToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        BackupToolStripMenuItem.Text = "Backup"
        '
        'MultiBackUpToolStripMenuItem
        '
        MultiBackUpToolStripMenuItem.Name = "MultiBackUpToolStripMenuItem"
        MultiBackUpToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        MultiBackUpToolStripMenuItem.Text = "Multi BackUp"
        '
        'DesktopToolStripMenuItem
        '
        DesktopToolStripMenuItem.Name = "DesktopToolStripMenuItem"
        DesktopToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        DesktopToolStripMenuItem.Text = "Desktop"
        '
        'ReminderToolStripMenuItem
        '
        ReminderToolStripMenuItem.Name = "ReminderToolStripMenuItem"
        ReminderToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        ReminderToolStripMenuItem.Text = "Reminder"
        '
        'NewsToolStripMenuItem
        '
        NewsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {TambahNewsToolStripMenuItem, DataNewsToolStripMenuItem})
        NewsToolStripMenuItem.Name = "NewsToolStripMenuItem"
        NewsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        NewsToolStripMenuItem.Text = "News"
        '
        'TambahNewsToolStripMenuItem
        '
        TambahNewsToolStripMenuItem.Name = "TambahNewsToolStripMenuItem"
        TambahNewsToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        TambahNewsToolStripMenuItem.Text = "Tambah News"
        '
        'DataNewsToolStripMenuItem
        '
        DataNewsToolStripMenuItem.Name = "DataNewsToolStripMenuItem"
        DataNewsToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        DataNewsToolStripMenuItem.Text = "Data News"
        '
        'HelpToolStripMenuItem
        '
        HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {LiveSupportToolStripMenuItem, CheckForUpdatesToolStripMenuItem, TunjukanNotifikasiToolStripMenuItem, AboutToolStripMenuItem})
        HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        HelpToolStripMenuItem.Text = "Help"
        '
        'LiveSupportToolStripMenuItem
        '
        LiveSupportToolStripMenuItem.Name = "LiveSupportToolStripMenuItem"
        LiveSupportToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        LiveSupportToolStripMenuItem.Text = "Live Support"
        '
        'CheckForUpdatesToolStripMenuItem
        '
        CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        CheckForUpdatesToolStripMenuItem.Text = "Check For Updates"
        '
        'TunjukanNotifikasiToolStripMenuItem
        '
        TunjukanNotifikasiToolStripMenuItem.Name = "TunjukanNotifikasiToolStripMenuItem"
        TunjukanNotifikasiToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        TunjukanNotifikasiToolStripMenuItem.Text = "Tunjukan Notifikasi"
        '
        'AboutToolStripMenuItem
        '
        AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        AboutToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        AboutToolStripMenuItem.Text = "About"
        '
        'LogOutToolStripMenuItem
        '
        LogOutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {LogOutToolStripMenuItem1})
        LogOutToolStripMenuItem.Name = "LogOutToolStripMenuItem"
        LogOutToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        LogOutToolStripMenuItem.Text = "Log Out"
        '
        'LogOutToolStripMenuItem1
        '
        LogOutToolStripMenuItem1.Name = "LogOutToolStripMenuItem1"
        LogOutToolStripMenuItem1.Size = New System.Drawing.Size(112, 22)
        LogOutToolStripMenuItem1.Text = "Log Out"
        '
        'ToolStrip1
        '
        ToolStrip1.AutoSize = False
        ToolStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripSeparator4, MasterToolStripDropDownButton, TransaksiToolStripDropDownButton, POSToolStripDropDownButton, ToolStripSeparator1, AssetToolStripDropDownButton, UserToolStripDropDownButton, ToolStripSeparator2, ReportToolStripDropDownButton, SettingToolStripDropDownButton, LogOutToolStripDropDownButton})
        ToolStrip1.Location = New System.Drawing.Point(0, 24)
        ToolStrip1.Name = "ToolStrip1"
        ToolStrip1.Size = New System.Drawing.Size(973, 97)
        ToolStrip1.TabIndex = 8
        ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator4
        '
        ToolStripSeparator4.Name = "ToolStripSeparator4"
        ToolStripSeparator4.Size = New System.Drawing.Size(6, 97)
        '
        'MasterToolStripDropDownButton
        '
        MasterToolStripDropDownButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        MasterToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        MasterToolStripDropDownButton.Name = "MasterToolStripDropDownButton"
        MasterToolStripDropDownButton.Size = New System.Drawing.Size(67, 94)
        MasterToolStripDropDownButton.Text = "Master"
        MasterToolStripDropDownButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'TransaksiToolStripDropDownButton
        '
        TransaksiToolStripDropDownButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        TransaksiToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        TransaksiToolStripDropDownButton.Name = "TransaksiToolStripDropDownButton"
        TransaksiToolStripDropDownButton.Size = New System.Drawing.Size(86, 94)
        TransaksiToolStripDropDownButton.Text = "Transaksi"
        TransaksiToolStripDropDownButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'POSToolStripDropDownButton
        '
        POSToolStripDropDownButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        POSToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        POSToolStripDropDownButton.Name = "POSToolStripDropDownButton"
        POSToolStripDropDownButton.Size = New System.Drawing.Size(100, 94)
        POSToolStripDropDownButton.Text = "Jingga POS"
        POSToolStripDropDownButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New System.Drawing.Size(6, 97)
        '
        'AssetToolStripDropDownButton
        '
        AssetToolStripDropDownButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        AssetToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        AssetToolStripDropDownButton.Name = "AssetToolStripDropDownButton"
        AssetToolStripDropDownButton.Size = New System.Drawing.Size(58, 94)
        AssetToolStripDropDownButton.Text = "Asset"
        AssetToolStripDropDownButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'UserToolStripDropDownButton
        '
        UserToolStripDropDownButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        UserToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        UserToolStripDropDownButton.Name = "UserToolStripDropDownButton"
        UserToolStripDropDownButton.Size = New System.Drawing.Size(53, 94)
        UserToolStripDropDownButton.Text = "User"
        UserToolStripDropDownButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        ToolStripSeparator2.Size = New System.Drawing.Size(6, 97)
        '
        'ReportToolStripDropDownButton
        '
        ReportToolStripDropDownButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        ReportToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        ReportToolStripDropDownButton.Name = "ReportToolStripDropDownButton"
        ReportToolStripDropDownButton.Size = New System.Drawing.Size(66, 94)
        ReportToolStripDropDownButton.Text = "Report"
        ReportToolStripDropDownButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'SettingToolStripDropDownButton
        '
        SettingToolStripDropDownButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        SettingToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        SettingToolStripDropDownButton.Name = "SettingToolStripDropDownButton"
        SettingToolStripDropDownButton.Size = New System.Drawing.Size(66, 94)
        SettingToolStripDropDownButton.Text = "Setting"
        SettingToolStripDropDownButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'LogOutToolStripDropDownButton
        '
        LogOutToolStripDropDownButton.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        LogOutToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        LogOutToolStripDropDownButton.Name = "LogOutToolStripDropDownButton"
        LogOutToolStripDropDownButton.Size = New System.Drawing.Size(65, 94)
        LogOutToolStripDropDownButton.Text = "Log Out"
        LogOutToolStripDropDownButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'txtPutar
        '
        txtPutar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtPutar.Enabled = False
        txtPutar.Font = New System.Drawing.Font("Verdana", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtPutar.Location = New System.Drawing.Point(0, 0)
        txtPutar.Multiline = True
        txtPutar.Name = "txtPutar"
        txtPutar.ReadOnly = True
        txtPutar.Size = New System.Drawing.Size(973, 41)
        txtPutar.TabIndex = 10
        txtPutar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        txtPutar.Visible = False
        '
        'Timer1
        '
        Timer1.Interval = 1000
        '
        'Panel1
        '
        Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Panel1.Controls.Add(Me.TabControl1)
        Panel1.Controls.Add(txtPutar)
        Panel1.Location = New System.Drawing.Point(0, 487)
        Panel1.Name = "Panel1"
        Panel1.Size = New System.Drawing.Size(973, 143)
        Panel1.TabIndex = 11
        Panel1.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.MenuRenderer = Nothing
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedTabPage = Nothing
        Me.TabControl1.Size = New System.Drawing.Size(973, 143)
        Me.TabControl1.TabCloseButtonImage = Nothing
        Me.TabControl1.TabCloseButtonImageDisabled = Nothing
        Me.TabControl1.TabCloseButtonImageHot = Nothing
        Me.TabControl1.TabIndex = 11
        Me.TabControl1.Visible = False
        '
        'Timer2
        '
        Timer2.Interval = 1000
        '
        'WatcherBackgroundWorker
        '
        WatcherBackgroundWorker.WorkerReportsProgress = True
        WatcherBackgroundWorker.WorkerSupportsCancellation = True
        '
        'Timer3
        '
        Timer3.Interval = 1000
        '
        'TambahCustomReportToolStripMenuItem
        '
        TambahCustomReportToolStripMenuItem.Name = "TambahCustomReportToolStripMenuItem"
        TambahCustomReportToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        TambahCustomReportToolStripMenuItem.Text = "Tambah Custom Report"
        '
        'MainForm
        '
        AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        ClientSize = New System.Drawing.Size(973, 652)
        Controls.Add(Panel1)
        Controls.Add(Me.StatusStrip1)
        Controls.Add(Me.ToolStrip1)
        Controls.Add(Me.MenuStrip1)
        MainMenuStrip = Me.MenuStrip1
        Name = "MainForm"
        StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Text = "BIS - Business Integrated System"
        WindowState = System.Windows.Forms.FormWindowState.Maximized
        StatusStrip1.ResumeLayout(False)
        StatusStrip1.PerformLayout()
        MenuStrip1.ResumeLayout(False)
        MenuStrip1.PerformLayout()
        ToolStrip1.ResumeLayout(False)
        ToolStrip1.PerformLayout()
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        ResumeLayout(False)
        PerformLayout()

    End Sub

End Class
