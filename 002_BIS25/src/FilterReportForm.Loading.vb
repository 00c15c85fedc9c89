' Configures the shared report filter form for the one report that _Report.ReportNo identifies,
' when the form loads. The Load handler brackets its work with the loading and ready status calls,
' applies the icon and button colours, and then runs a single Select Case whose branch toggles the
' date, day-count, status and selection controls for that report. Most branches also bind
' chkCombo's checked list: they name the display and value columns first and then assign a table
' fetched through SQL.SelectTable, or a list projected from SQL.SelectInherit. Only after the
' branch is a popup built around chkCombo, so the popup always wraps the list as the branch left
' it. The handler shares the fields _Report, chkCombo, popup and _PeriodType with the rest of the
' partial class.
Imports Vegatech.ComboxControl2.CheckCombo
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.UI
Imports IxroRel
Imports ZENTAVIO

Imports DevExpress.XtraPrinting

Imports System.Data.SqlClient
Imports DevExpress.Dashboard
Imports System.Management

Partial Public Class FilterReportForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Runs on every Load event in a fixed order: loading status, icon, button colours, the
    ''' per-report branch, the popup, and ready status last. Every query a branch issues runs here,
    ''' inside the Load event, before the form is first shown.
    ''' </summary>
    Private Sub FilterReportForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both status calls sit behind the same IsInitializing test, so outside initialization the
        ' loading status set here is always followed by the ready status at the end.
        If Not Me.IsInitializing Then
            SetStatusLoading()
        End If

        ' Runs before the report branch, so the form gets its icon whichever branch is taken,
        ' including the Case Else fallback.
        SetFormIcon(Me)

        ' No branch below touches button colours; they only change Enabled and Visible, so the
        ' colours applied here hold for every report.
        SetButtonBackColor()

        ' Only the branch that matches _Report.ReportNo runs. A report number with no Case of its
        ' own picks nothing: Select and Check All are off and chkCombo stays unbound. Any property
        ' a branch does not touch keeps its designer value. For example, some branches set
        ' BrowseButton.Enabled explicitly while others only set Visible.
        Select Case _Report.ReportNo
            ' Select Case compares ReportNo against ReportNumber members, ReportTypes members and
            ' bare integers alike, and only the first Case that matches runs. A value listed in an
            ' earlier Case never reaches a later one, so reordering Cases or adding a number that
            ' already appears above changes which setup that report gets. This first branch shows
            ' the day box and the two status combos, and leaves the date check box and pickers at
            ' their designer state.
            Case ReportNumber.BIS26ReportKinerjaTeknisi
                ' The browse button is hidden and both selection controls are disabled, and
                ' chkCombo is never bound here, so this report is filtered only through the day
                ' box and the status combos.
                BrowseButton.Visible = False
                CheckAllCheckBox.Enabled = False
                SelectButton.Enabled = False
                ' Visible, Enabled and ReadOnly are all set, so the day box is usable whatever
                ' state the designer left it in. The text "3" is only a starting value the user
                ' can overwrite.
                DayMultiTypeTextBox.Visible = True
                DayLabel.Visible = True
                DayMultiTypeTextBox.Enabled = True
                DayMultiTypeTextBox.ReadOnly = False
                DayMultiTypeTextBox.Text = "3"

                ' Label3 gets the text "Dari Status" only in this branch and the device branch;
                ' the other branches that show Label3 leave its designer text in place.
                Label3.Visible = True
                KeStatusLabel.Visible = True
                Label3.Text = "Dari Status"
                dariStatusMultiColumnComboBox.Visible = True
                KeStatusMultiColumnComboBox.Visible = True
                ' CheckBox1 is shown only by this branch and the device branch that follows.
                CheckBox1.Visible = True

                ' Both combos are bound through the same helper with the second argument False, so
                ' they offer the same list. The device branch passes True instead, and that
                ' argument is the only difference in how the two branches bind the combos.
                BindServiceWorkOrderStatusToComboBox(dariStatusMultiColumnComboBox, False)
                BindServiceWorkOrderStatusToComboBox(KeStatusMultiColumnComboBox, False)
            ' Same control set as the branch above, with two differences: the date controls are
            ' switched off here, and the status combos are bound with True instead of False.
            Case ReportNumber.BIS25ReportKinerjaDevice
                ' The date check box is disabled as well as unchecked, so the user cannot turn
                ' date filtering back on. Both pickers are disabled as well, which keeps them
                ' consistent with the unchecked box.
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = False
                BrowseButton.Visible = False
                FromDateTimePicker.Enabled = False
                CheckAllCheckBox.Enabled = False
                ToDateTimePicker.Enabled = False
                SelectButton.Enabled = False
                DayMultiTypeTextBox.Visible = True
                DayLabel.Visible = True
                DayMultiTypeTextBox.Enabled = True
                DayMultiTypeTextBox.ReadOnly = False
                DayMultiTypeTextBox.Text = "3"

                Label3.Visible = True
                KeStatusLabel.Visible = True
                Label3.Text = "Dari Status"
                dariStatusMultiColumnComboBox.Visible = True
                KeStatusMultiColumnComboBox.Visible = True
                CheckBox1.Visible = True

                ' True is passed here, where the technician branch above passes False; the two
                ' combos are still bound identically to each other.
                BindServiceWorkOrderStatusToComboBox(dariStatusMultiColumnComboBox, True)
                BindServiceWorkOrderStatusToComboBox(KeStatusMultiColumnComboBox, True)

            ' Shows the day box seeded with "3" but neither status combo. The browse button and
            ' the date controls are left at their designer state.
            Case ReportNumber.BIS27ReportRekap
                CheckAllCheckBox.Enabled = False
                SelectButton.Enabled = False

                DayMultiTypeTextBox.Visible = True
                DayLabel.Visible = True
                DayMultiTypeTextBox.Enabled = True
                DayMultiTypeTextBox.ReadOnly = False
                DayMultiTypeTextBox.Text = "3"

            ' Product list restricted to inventory products. The date check box is unchecked and
            ' disabled, and both pickers are disabled.
            Case ReportNumber.Report_BIS_019_Daftar_Produk
                BrowseButton.Visible = True
                ' Like every binding branch, this one names the display and value columns before
                ' assigning the data source, so both column names are already set when the data
                ' arrives.
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductNo
                ' The product list is limited to rows whose ProductTypeNo equals
                ' EnumProductType.Inventory, passed as a Byte.
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Product)(BISFramework.DbColumns.ProductTypeNo, CObj(CType(EnumProductType.Inventory, Byte)), "")
                ' Unchecking and disabling the date box, together with disabling both pickers,
                ' leaves this report with no usable date range.
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = False
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False
            ' Category list with no filter argument, and the same date shutdown as the product
            ' list above.
            Case ReportNumber.Report_BIS_010_Kategori_Produk
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CategoryName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CategoryNo
                ' Called with no arguments, unlike the product branch above, which passes a column
                ' and value to filter by.
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Category)()
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = False
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False
            ' Payment methods bound with no filter. The date controls keep their designer state.
            Case ReportNumber.Report_BIS_010_Kategori_Metode_Pembayaran
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.PaymentMethodName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.PaymentMethodNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of PaymentMethod)()
            ' These five reports bind nothing and disable Select and Check All. BrowseButton and
            ' the date controls are not changed, so they keep their designer state.
            Case ReportNumber.Report_BIS_003_Kartu_Hutang, ReportNumber.Report_BIS_016_Daftar_Serial_Barang, ReportNumber.Report_BIS_017_Daftar_Asset_Lokasi, ReportNumber.Report_BIS_16_Daftar_Produk_Bin, ReportNumber.BISReportLapPaymentTicket
                SelectButton.Enabled = False
                CheckAllCheckBox.Enabled = False
            ' Lists product serial numbers, showing the serial ID column and carrying the serial
            ' number key as the value.
            Case ReportNumber.Report_BIS_001_Kartu_Piutang
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductSerialNumberID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductSerialNumberNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of ProductSerialNumber)()
            ' Both reports list every account SelectTable returns with no arguments; the
            ' general-ledger branch further down passes an account-type condition instead.
            Case ReportNumber.Report_BIS_004_Kartu_Hutang_Accrued_Detail, ReportNumber.Report_BIS_001_Kartu_Hutang_Accrued
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.AccountName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.AccountNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Account)()
            ' Therapist list, displayed by name and keyed by therapist number.
            Case ReportNumber.LTS_BIS_001_Schedule_Service_Therapyst
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.TherapystName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.TherapystNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Therapyst)()
            ' Room list, displayed by name and keyed by room number.
            Case ReportNumber.LTS_BIS_002_Schedule_Service_Room
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.RoomName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.RoomNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Room)()
            ' Area list, displayed by name and keyed by area number.
            Case ReportNumber.LTS_BIS_004_Schedule_Service_Area_Service
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.AreaName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.AreaNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Area)()
            ' The date box is checked and then disabled, so date filtering is locked on. The
            ' pickers keep their designer Enabled state, and nothing is bound.
            Case ReportNumber.Report_BIS_092_Pemakaian_Kas_Besar, ReportNumber.Report_BIS_096_Kartu_Perintah_Kerja
                SelectButton.Enabled = False
                CheckAllCheckBox.Enabled = False
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = True
            ' A large group that locks date filtering on and explicitly enables both pickers, so a
            ' From–To range is always entered. Selection is off and no list is bound.
            Case ReportNumber.Report_BIS_001_Penerimaan_Barang, ReportNumber.Report_BIS_005_DO_History, ReportNumber.Report_BIS_005_Pemrosesan_SO, ReportNumber.Report_BIS_006_Pemrosesan_Piutang, ReportNumber.Report_BIS_004_Formulir_Pajak_Masukan, ReportNumber.Report_BIS_004_Formulir_Pajak_Keluaran, ReportNumber.Report_BIS_003_LLP_Umum, ReportNumber.Report_BIS_006_Laporan_Pembelian, ReportNumber.Report_BIS_007_Laporan_Pertambahan_Produk, ReportNumber.Report_BIS_005_Laporan_Pengeluaran_Produk, ReportNumber.Report_BIS_004_Penawaran_Harga, ReportNumber.Report_BIS_008_Syarat_Pembayaran, ReportNumber.Report_BIS_017_Mata_Uang_Umum, ReportNumber.Report_BIS_018_Jenis_Usaha_Umum, ReportNumber.Report_BIS_005_Sumber_Pelanggan_Umum, ReportNumber.Report_BIS_006_Proses_Sales_Order, ReportNumber.Report_BIS_007_Pemrosesan_Retur_Barang, ReportNumber.Report_BIS_008_Pemrosesan_Retur_Penjualan, ReportNumber.Report_BIS_010_Daftar_Piutang, ReportNumber.Report_BIS_002_Pelunasan_Piutang, ReportNumber.Report_BIS_009_Pemrosesan_Penjualan, ReportNumber.Report_BIS_003_Laporan_Saldo_Persediaan, ReportNumber.Report_BIS_005_Kartu_Persediaan_Semua_Gudang, ReportNumber.Report_BIS_010_Pemakaian_Kas_Kecil, ReportNumber.Report_BIS_012_Daftar_Aset, ReportNumber.BIS03LP_Audit_Trail, ReportNumber.BIS04LP_LaporanPenggunaan, ReportNumber.Report_BIS_004_Laporan_Pendapatan
                ' The box is disabled before Checked is set to True; the user cannot change the
                ' checked state afterwards, so the range is always applied.
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = True
                FromDateTimePicker.Enabled = True
                ToDateTimePicker.Enabled = True
                SelectButton.Enabled = False
                CheckAllCheckBox.Enabled = False
            ' Fixed asset type list, displayed by type name and keyed by type number.
            Case ReportNumber.Report_BIS_015_Daftar_Aset_Tetap
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.FixedAssetTypeName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.FixedAssetTypeNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of FixedAssetType)()
            ' This long group of customer-filtered reports shares one list: the checked values are
            ' CustomerNo keys and the display is CustomerName. Date controls are untouched.
            Case ReportNumber.Report_BIS_003_Daftar_Customer, ReportNumber.Report_BIS_006_Laporan_Penjualan_Per_Faktur,
                    ReportNumber.Report_BIS_006_Laporan_Pejualan_Per_Pelanggan_dan_Faktur,
                    ReportNumber.Report_BIS_009_Laporan_Pembayaran_Piutang_Per_Faktur,
                    ReportNumber.Report_BIS_009_Laporan_Pembayaran_Piutang_Per_Pelanggan_dan_Faktur,
                    ReportNumber.Report_BIS_014_Jatuh_Tempo_Piutang_per_Pelanggan_Perfaktur,
                    ReportNumber.Report_BIS_011_Laporan_Penjualan_Per_Faktur,
                    ReportNumber.Report_BIS_012_Laporan_Jatuh_Tempo_Hutang_Per_Pemasok_Per_Faktur,
                    ReportNumber.Report_BIS_007_Laporan_Penerimaan_Faktur,
                    ReportNumber.Report_BIS_017_Laporan_Penjualan_Barang_Per_Pelanggan,
                    ReportNumber.Report_BIS_008_Laporan_Pembayaran_Hutang_Per_Faktur,
                    ReportNumber.Report_BIS_008_Laporan_Pembayaran_Hutang_Per_Pemasok_Dan_Faktur,
                     ReportNumber.Report_BIS_013_Laporan_Penjualan_Per_Pelanggan_Per_Faktur,
                    ReportNumber.Report_BIS_044_Upah_Tenaga_Kerja, ReportNumber.Report_BIS_012_Upah_Tenaga_Kerja,
                    ReportNumber.Report_BIS_015_Potongan_Kredit, ReportNumber.Report_BIS_008_Jatuh_Tempo_Hutang_Per_Pemasok_Per_Faktur,
                    ReportNumber.Report_BIS_010_Laporan_Persetujuan_Harga_Releasing,
                    ReportNumber.Report_BIS_008_Pemrosesan_Release,
                    ReportNumber.Report_BIS_100_Fixing_Serial_Number_Detail,
                    ReportNumber.BIS03LP_PiutangSales2

                ' SelectTable is called with no arguments here; the role-based customer-type
                ' condition used elsewhere is not applied to this customer list.
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CustomerName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CustomerNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Customer)()
            ' Same effect as the five-report branch higher up: only the two selection controls
            ' change. Nothing is bound, and the browse and date controls keep their designer
            ' state.
            Case ReportNumber.Report_BIS_002_Kartu_Hutang_Accrued_Detail, ReportNumber.Report_BIS_007_Laporan_Pemakaian_Produk, ReportNumber.Report_BIS_009_Pemrosesan_Enter_Invoice, ReportNumber.Report_BIS_015_Pelunasan_Hutang, ReportNumber.Report_BIS_001_Daftar_Pengguna, ReportNumber.BIS006_Daftar_Role, ReportNumber.Report_BIS_004_Laporan_Stok_Produk, ReportNumber.Report_BIS_002_Laporan_Komisi_Penjualan, ReportNumber.Report_BIS_002_Pemrosesan_Sales_Quotation, ReportNumber.Report_BIS_003_Pemrosesan_Faktur_Penjualan_Komisi, ReportNumber.Report_BIS_004_Daftar_Bank, ReportNumber.Report_BIS_011_Perhitungan_Biaya_Konversi, ReportNumber.Report_BIS_014_Proses_Pengiriman_Produk, ReportNumber.Report_BIS_006_Defects_Per_Satuan, ReportNumber.Report_BIS_006_Defects_Jumlah_Per_Jenis, ReportNumber.BIS11LP_ApprovedUserRole, ReportNumber.BIS11LPI2_ApprovedUserRole
                SelectButton.Enabled = False
                CheckAllCheckBox.Enabled = False
            ' These reports pick salesmen. Their list is keyed by SalesmanNo and shows
            ' SalesmanName, and the date controls are left alone.
            Case ReportNumber.Report_BIS_003_Hutang_Dagang, ReportNumber.Report_BIS_004_Piutang_Dagang, ReportNumber.Report_BIS_004_Pemrosesan_Retur_Pembelian, ReportNumber.Report_BIS_006_Pemrosesan_Penerimaan_Barang, ReportNumber.Report_BIS_005_Pemrosesan_Purchase_Order, ReportNumber.Report_BIS_010_Pemrosesan_Pembayaran_Biaya_Lain, ReportNumber.Report_BIS_012_Pemrosesan_Pembayaran_Kas_Kecil, ReportNumber.Report_BIS_019_Saldo_Bank, ReportNumber.Report_BIS_009_Mutasi_Piutang

                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.SalesmanName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.SalesmanNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Salesman)()
            ' Collector list for the detailed payables mutation report, keyed by CollectorNo.
            Case ReportNumber.Report_BIS_008_Mutasi_Hutang_Detail
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CollectorName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CollectorNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Collector)()
            ' Product list for stock, mutation and profit reports. These reports also force the
            ' browse button enabled, not just visible.
            Case ReportNumber.Report_BIS_053_Stock_Produk_Detail,
                    ReportNumber.Report_BIS_018_Mutasi_Produk,
                    ReportNumber.Report_BIS_019_Laporan_sisa_Hutang_dan_Piutang, ReportNumber.Report_BIS_014_Daftar_Harga_Produk,
                    ReportNumber.Report_BIS_012_Laporan_Laba_Rugi_Per_Produk_Summary,
                    ReportNumber.Report_BIS_011_Laporan_Laba_Rugi_Per_Produk_Detail,
                    ReportNumber.Report_BIS_016_Mutasi_Stok_Produk_Detil_Harian,
                    ReportNumber.Report_BIS_008_Produksi_Aktual,
                    ReportNumber.Report_BIS_029_Kartu_Persediaan_per_Gudang,
                    ReportNumber.BIS05LP_LaporanProduk,
                    ReportNumber.BIS05LP_LaporanProdukRekap,
                    ReportNumber.Report_BIS_101_Fixing_Serial_Number,
                    ReportNumber.Report_BIS_013_Daftar_Ikhtisar_KB
                ' Setting Enabled as well as Visible makes the button usable even if the designer
                ' left it disabled; branches that set only Visible inherit the designer's Enabled
                ' value.
                BrowseButton.Visible = True
                BrowseButton.Enabled = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Product)()
            ' Customer list with date filtering locked on: the box is checked first and then
            ' disabled, so the checked state cannot be changed.
            Case ReportNumber.Report_BIS_008_Pemrosesan_Klaim_Asuransi
                BrowseButton.Visible = True
                BrowseButton.Enabled = True
                DateCheckBox.Checked = True
                DateCheckBox.Enabled = False
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CustomerName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CustomerNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Customer)()
            ' Supplier list shared by these purchase and audit reports; date controls are
            ' untouched.
            Case ReportNumber.Report_BIS_011_Rencana_Barang_Masuk, ReportNumber.Report_BIS_013_User_Per_Gudang,
                    ReportNumber.Report_BIS_006_Laporan_Jadwal_Pemeriksaan_Defects, ReportNumber.Report_BIS_009_Laporan_Penerimaan_Stok_From_MP,
                    ReportNumber.Report_BIS_005_Daftar_Supplier, ReportNumber.Report_BIS_003_Purchase_Order_Recpt, ReportNumber.Report_BIS_033_Purchase_Order_Fulfill, ReportNumber.Report_BIS_044_Purchase_Order_Product, ReportNumber.Report_BIS_002_Log_All_Audit_Tambahan, ReportNumber.BIS04LP_LaporanPembelian, ReportNumber.BIS04LP_LaporanPembelianRekap
                ' The supplier rows bound here are keyed by SupplierNo, so the checked values are
                ' supplier numbers.
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.SupplierName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.SupplierNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Supplier)()
            ' Account reports whose list is restricted to one account type through a condition
            ' string.
            Case ReportNumber.Report_BIS_005_Pemakaian_Kas_Kecil, ReportNumber.Report_BIS_006_Pemakaian_Kas_Besar, ReportNumber.Report_BIS_003_Buku_Besar, ReportNumber.Report_BIS_002_Neraca_Percobaan, ReportNumber.Report_BIS_004_Neraca, ReportNumber.Report_BIS_005_Rugi_Laba, _
                    ReportNumber.Report_BIS_005_Hutang_Dagang, ReportNumber.Report_BIS_006_Piutang_Dagang, ReportNumber.Report_BIS_008_Kartu_Hutang, ReportNumber.Report_BIS_009_Jatuh_Tempo_Hutang_Per_Pemasok_Dan_Faktur
                ' The date controls are not touched in this branch, so the ledger and balance
                ' reports keep the designer's date settings.
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.AccountName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.AccountNo
                ' The condition is built as text: the column name, "=", and the enum converted to
                ' Byte. With a hypothetical enum value of 2, the text would end in "=2". The -1
                ' and empty string fill the remaining arguments of this overload.
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Account)(BISFramework.DbColumns.AccountTypeNo & "=" & CByte(EnumAccountType.Account), -1, "")
            ' Category list for the per-category report, with the date box unchecked and disabled
            ' and both pickers disabled.
            Case ReportNumber.Report_BIS_007_Per_Kategori_Produk
                BrowseButton.Visible = True
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = False
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CategoryName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CategoryNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Category)()
            ' Lists suppliers for this report and switches all date controls off, as the other
            ' no-date branches do.
            Case ReportNumber.BIS05LP_NeracaSaldoBulanan
                BrowseButton.Visible = True
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = False
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.SupplierName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.SupplierNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Supplier)()
            ' Customer-filtered sales reports without date filtering: box unchecked and disabled,
            ' and both pickers disabled.
            Case ReportNumber.Report_BIS_013_Laporan_Transaksi_Penjualan, ReportNumber.Report_BIS_021_Laporan_Penjualan_Produk_Summary, ReportNumber.Report_BIS_022_Laporan_Penjualan_Produk_Detail, ReportNumber.Report_BIS_025_Penjualan_Produk_Per_Wilayah_Summary
                BrowseButton.Visible = True
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = False
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CustomerName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CustomerNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Customer)()
            ' The date box is unchecked but, unlike most no-date branches, left enabled, so the
            ' user can still tick it. The pickers start disabled.
            Case ReportNumber.Report_BIS_023_Laporan_Pembelian_Produk_Summary, ReportNumber.Report_BIS_024_Laporan_Pembelian_Produk_Detail
                BrowseButton.Visible = True
                DateCheckBox.Checked = False
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False

                ' These purchase reports pick warehouses rather than suppliers; the values are
                ' WarehouseNo keys.
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.WarehouseName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.WarehouseNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Warehouse)()

            ' Stock report that forces the browse button enabled and switches every date control
            ' off before binding products.
            Case ReportNumber.Report_BIS_027_Laporan_Stok_Produk
                BrowseButton.Visible = True
                BrowseButton.Enabled = True
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = False
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False

                ' Same product binding as the stock group above; only the date handling differs.
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Product)()
            ' Per-salesman sales report with all date controls off; salesmen are keyed by
            ' SalesmanNo.
            Case ReportNumber.Report_BIS_054_Laporan_Penjualan_Per_Salesman
                BrowseButton.Visible = True
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = False
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.SalesmanName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.SalesmanNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Salesman)()
            ' Per-collector billing report with all date controls off; collectors are keyed by
            ' CollectorNo.
            Case ReportNumber.Report_BIS_055_Laporan_Penagihan_Per_Kolektor
                BrowseButton.Visible = True
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = False
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CollectorName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CollectorNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Collector)()
            ' Warehouse list for receipt, stock, mutation and reconciliation reports. Dates stay
            ' as designed.
            Case ReportNumber.Report_BIS_013_Laporan_Penerimaan_Barang, ReportNumber.Report_BIS_020_Laporan_Stok_Semua_Gudang, ReportNumber.Report_BIS_028_Mutasi_Produk_Per_Transaksi, ReportNumber.BIS05LP_LaporanPenerimaanBarang, ReportNumber.Report_BIS_015_Laporan_Jadwal_Pemeriksaan_Defects, ReportNumber.Report_BIS_014_Stock_Reconciliation_Robusta_Blending, ReportNumber.Report_BIS_016_Stock_Reconciliation
                BrowseButton.Visible = True

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.WarehouseName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.WarehouseNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Warehouse)()
            ' Branch list for the invoice business report, keyed by BranchNo. The date controls
            ' are left alone.
            Case ReportNumber.BIS02LP_LaporanBisnisInvoice
                BrowseButton.Visible = True

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.BranchName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.BranchNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Branch)()
            ' The second invoice report also lists branches, but disables the date box without
            ' setting Checked, so the box keeps whatever checked state the designer gave it.
            Case ReportNumber.BIS02LPI2_LaporanBisnisInvoice
                DateCheckBox.Enabled = False
                BrowseButton.Visible = True

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.BranchName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.BranchNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Branch)()
            ' Audit-log and expiry reports pick warehouses.
            Case ReportNumber.Report_BIS_001_Log_All_Audit_Saldo_Persediaan, ReportNumber.Report_BIS_003_Log_All_Audit_Tambahan_Sp, ReportNumber.Report_BIS_002_Log_All_Audit_Tambahan_Expired_Date, ReportNumber.BIS02LP2_ExpiredDateProduct
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.WarehouseName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.WarehouseNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Warehouse)()
            ' Tax and per-supplier purchase reports pick regions, keyed by RegionNo.
            Case ReportNumber.Report_BIS_012_Pajak_Pajak_Keluaran, ReportNumber.Report_BIS_014_Pajak_Pajak_Masukan, ReportNumber.Report_BIS_002_Laporan_Pembelian_per_Pemasok
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.RegionName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.RegionNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Region)()

            ' Withdrawal, return, profitability and growth reports pick products with no type
            ' filter.
            Case ReportNumber.Report_BIS_006_Pemrosesan_Penarikan_Barang, ReportNumber.Report_BIS_007_Pemrosesan_Pengembalian_Barang, ReportNumber.Report_BIS_010_Profitabilitas_Produk_Per_Customer, ReportNumber.Report_BIS_010_Laporan_Laba_Rugi_Per_Customer, ReportNumber.Report_BIS_004_Growth_Sales, ReportNumber.Report_BIS_005_Growth_Sales_Produk, ReportNumber.Report_BIS_009_Permintaan_Barang_Antar_Cabang
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Product)()

            ' Sales records shown by their SalesID text and keyed by SalesNo.
            Case ReportNumber.Report_BIS_001_Keuntungan_Penjualan_Per_Sales, ReportNumber.Report_BIS_009_Laporan_Laba_Rugi_Per_Sales
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.SalesID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.SalesNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Sales)()
            ' Serial-number report using the same serial ID display and key as the receivables
            ' card branch higher up.
            Case ReportNumber.Report_BIS_100_Serial_Number
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductSerialNumberID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductSerialNumberNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of ProductSerialNumber)()
            ' Brand list for these reports, keyed by BrandNo.
            Case ReportNumber.Report_BIS_005_Pemrosesan_CA_PA, ReportNumber.Report_BIS_007_Mutasi_Stok_Per_Produk, ReportNumber.BIS05LP_LaporanProdukPerMerek
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.BrandName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.BrandNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Brand)()
            ' Customer-type list whose query condition depends on the logged-in role.
            Case ReportNumber.Report_BIS_002_Laporan_Penjualan_Per_Produk, ReportNumber.Report_BIS_002_Mutasi_Stok_Per_Kategori_Produk
                BrowseButton.Visible = True
                ' Variables declared inside a Case block are scoped to that block, which is why
                ' the customer-type branch below can declare its own condSelect.
                Dim condSelect = ""
                ' Only a role whose customer filter method equals FilterByCategory, compared as an
                ' Integer, gets CustomerTypeIn as the condition. Any other role keeps the initial
                ' value.
                If GlobalModule.SQL.LoginRole.FilterCustomerMethodNo = CInt(EnumFilterMethods.FilterByCategory) Then
                    condSelect = GlobalModule.SQL.CustomerTypeIn
                End If

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CustomerTypeName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CustomerTypeNo
                ' The condition string is passed with -1 and an empty string, the same argument
                ' shape as the account-type queries.
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of CustomerType)(condSelect, -1, "")
            ' Receipt, purchase and unit-composition reports pick categories with no filter.
            Case ReportNumber.Report_BIS_006_Laporan_Penerimaan_Barang_Per_Kategori_Produk, ReportNumber.Report_BIS_003_Laporan_Pembelian_Per_Produk, ReportNumber.Report_BIS_005_Komposisi_Satuan_Produk
                BrowseButton.Visible = True

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CategoryName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CategoryNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Category)()
            ' Regional and team sales reports pick sales teams, keyed by SalesTeamNo.
            Case ReportNumber.Report_BIS_007_Laporan_Penjualan_Per_Wilayah_Kerja, ReportNumber.Report_BIS_014_Laporan_Penjualan_Per_Tim_Penjualan
                BrowseButton.Visible = True

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.SalesTeamName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.SalesTeamNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of SalesTeam)()
            ' Brand list for progress and aging reports, with every date control switched off.
            Case ReportNumber.Report_BIS_026_Laporan_Progress_Terima_Barang, ReportNumber.Report_BIS_027_Laporan_Progress_Terima_Barang, ReportNumber.Report_BIS_003_Piutang_Aging_By_Merk, ReportNumber.Report_BIS_004_Mutasi_Piutang_Aging_By_Merk
                BrowseButton.Visible = True
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = False
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.BrandName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.BrandNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Brand)()
            ' Supplier-type list for the return-per-supplier report, with dates switched off.
            Case ReportNumber.Report_BIS_009_Laporan_Retur_Per_Pemasok
                BrowseButton.Visible = True
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = False
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.SupplierTypeName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.SupplierTypeNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of SupplierType)()
            ' Customer types with the same role-dependent condition as the earlier customer-type
            ' branch. Here the members are set before the condition is computed, which has no
            ' effect on the result.
            Case ReportNumber.Report_BIS_010_Laporan_Retur_Per_Pelanggan
                BrowseButton.Visible = True
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = False
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CustomerTypeName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CustomerTypeNo
                ' A separate condSelect from the one in the earlier branch, because each Case
                ' block has its own scope.
                Dim condSelect = ""
                If GlobalModule.SQL.LoginRole.FilterCustomerMethodNo = CInt(EnumFilterMethods.FilterByCategory) Then
                    condSelect = GlobalModule.SQL.CustomerTypeIn
                End If
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of CustomerType)(condSelect, -1, "")

            ' Price movement and contribution ranking reports pick customers, with dates switched
            ' off.
            Case ReportNumber.Report_BIS_005_Price_Movement_Pembelian, ReportNumber.Report_BIS_011_Price_Movement_Penjualan, ReportNumber.Report_BIS_025_Rangking_Kontribusi_Per_Pelanggan
                BrowseButton.Visible = True
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = False
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CustomerName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CustomerNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Customer)()
            ' Goods in/out and due reports pick work orders, shown by title and keyed by
            ' WorkOrderNo.
            Case ReportNumber.Report_BIS_029_Barang_Masuk_Jatuh_Tempo, ReportNumber.Report_BIS_030_Laporan_Penerimaan_Barang_Masuk, ReportNumber.Report_BIS_031_Laporan_Pengeluaran_Barang_Keluar, ReportNumber.Report_BIS_032_Barang_Keluar_Jatuh_Tempo

                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.WorkOrderTitle
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.WorkOrderNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of WorkOrder)()
            ' Production release and goods-out detail reports pick material releases, shown by
            ' title.
            Case ReportNumber.Report_BIS_042_Laporan_Proses_Produksi_Pengeluaran_Detail, ReportNumber.Report_BIS_044_Laporan_Proses_Produksi_Penerimaan_Detail, ReportNumber.Report_BIS_036_Bon_Barang_Keluar_Detail
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.MaterialReleaseTitle
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.MaterialReleaseNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of MaterialRelease)()
            ' Production result and goods-in detail reports pick material results, shown by title.
            Case ReportNumber.Report_BIS_043_Laporan_Proses_Produksi_Hasil_Detail, ReportNumber.Report_BIS_037_Bon_Barang_Masuk_Detail, ReportNumber.Report_BIS_045_Laporan_Proses_Produksi_Receiving_Detail
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.MaterialResultTitle
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.MaterialResultNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of MaterialResult)()
            ' Cost, production and BOM reports pick bills of material, with every date control
            ' switched off.
            Case ReportNumber.Report_BIS_006_Biaya_Produksi, ReportNumber.Report_BIS_048_Laporan_Proses_Produksi, ReportNumber.Report_BIS_051_Daftar_BOM_Barang_Jadi
                BrowseButton.Visible = True
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = False
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.BillOfMaterialTitle
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.BillOfMaterialNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of BillOfMaterial)()

            ' Binds work order statuses without setting BrowseButton.Visible, so the button keeps
            ' its designer visibility here. The numbered branch further down that binds the same
            ' list does show it.
            Case ReportNumber.Report_BIS_038_Daftar_Realisasi_Total_Bahan_Baku
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.WorkOrderStatusName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.WorkOrderStatusNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of WorkOrderStatus)()
            ' Departmental material realisation report picks production departments.
            Case ReportNumber.Report_BIS_039_Daftar_Realisasi_Bahan_Baku_Perdepartemen
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductionDepartmentName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductionDepartmentNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of ProductionDepartment)()
            ' Production detail and material usage reports pick work order detail lines, shown by
            ' their title column.
            Case ReportNumber.Report_BIS_040_Laporan_Proses_Produksi_Pengeluaran_detil, ReportNumber.Report_BIS_046_Laporan_Proses_Produksi_Receiving_Detail, ReportNumber.Report_BIS_049_Laporan_Pemakaian_Bahan
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.WorkOrderDetailTitle
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.WorkOrderDetailNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of WorkOrderDetail)()
            ' Raw material price movement report picks conversion costs, with dates switched off.
            Case ReportNumber.Report_BIS_034_Pergerakan_Harga_Bahan_Baku
                BrowseButton.Visible = True
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = False
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ConvertionCostName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ConvertionCostNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of ConvertionCost)()
            ' Supporting-goods stock list picks production departments, with dates switched off.
            Case ReportNumber.Report_BIS_035_Daftar_Persediaan_Barang_Penunjang
                BrowseButton.Visible = True
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = False
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductionDepartmentName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductionDepartmentNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of ProductionDepartment)()
            ' Products filtered by ProductTypeNo, with the value given as the literal string "1"
            ' rather than the Byte enum conversion the inventory branches pass.
            Case ReportNumber.Report_BIS_029_Stock_Bahan_Baku_Perdepartemen
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Product)(BISFramework.DbColumns.ProductTypeNo, "1", "")
            ' Production plan and realisation reports pick production records, shown by
            ' ProductionID.
            Case ReportNumber.Report_BIS_050_Laporan_Rencana_Produksi, ReportNumber.Report_BIS_050_Laporan_Proses_Produksi_Realisasi_Produksi_Proses_Produksi
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductionID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductionNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Production)()
            ' Shipment reports pick shipments, shown by ShipmentName.
            Case ReportNumber.Report_BIS_052_Laporan_Pengiriman_Barang, ReportNumber.Report_BIS_054_Surat_Jalan
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ShipmentName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ShipmentNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Shipment)()
            ' Manifest and shipping reports pick Shipping records, shown by ShippingID.
            Case ReportNumber.Report_BIS_053_Manifes_Pengiriman_Barang, ReportNumber.Report_BIS_055_Laporan_Pengiriman_Barang
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ShippingID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ShippingNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Shipping)()
            ' Binds Shippings2 rows using the Shipping column names, so Shippings2 rows must
            ' expose ShippingID and ShippingNo for the display and values to resolve.
            Case ReportNumber.Report_BIS_056_Ringkasan_Realisasi_Proses_Produksi, ReportNumber.Report_BIS_057_Laporan_Realisasi_Proses_Produksi
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ShippingID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ShippingNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Shippings2)()
            ' Purchase requisition reports pick requisitions by their ID text, keyed by
            ' PurchaseRequisitionNo.
            Case ReportNumber.Report_BIS_025_Laporan_Permintaan_Pembelian, ReportNumber.Report_BIS_029_Permintaan_Pembelian
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.PurchaseRequisitionID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.PurchaseRequisitionNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of PurchaseRequisition)()
            ' Quotation reports pick sales quotations by ID, keyed by SalesQuotationNo.
            Case ReportNumber.Report_BIS_026_Laporan_Penawaran_Persetujuan_Harga, ReportNumber.Report_BIS_030_Penawaran_Persetujuan_Harga
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.SalesQuotationID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.SalesQuotationNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of SalesQuotation)()

            ' Purchase reports pick purchase orders by ID, keyed by PurchaseOrderNo.
            Case ReportNumber.Report_BIS_027_Laporan_Pembelian, ReportNumber.Report_BIS_031_Purchase_Order
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.PurchaseOrderID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.PurchaseOrderNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of PurchaseOrder)()
            ' Sales reports pick sales orders by ID, keyed by SalesOrderNo.
            Case ReportNumber.Report_BIS_028_Laporan_Penjualan, ReportNumber.Report_BIS_032_Sales_Order
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.SalesOrderID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.SalesOrderNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of SalesOrder)()
            ' This receivables card picks currencies, keyed by CurrencyNo.
            Case ReportNumber.Report_BIS_001_Kartu_Piutang_Makloon
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CurrencyName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CurrencyNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Currency)()

            ' Customer list plus the condition combo and percentage box; Label3 is shown with its
            ' designer text.
            Case ReportNumber.BIS14LP_PiutangSales
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CustomerName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CustomerNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Customer)()

                Label3.Visible = True
                ConditionComboBox.Visible = True
                ConditionComboBox.Enabled = True
                PersenMultiTypeTextBox.Visible = True
                PersenMultiTypeTextBox.Enabled = True
                ' Setting SelectedIndex to 0 throws if the combo has no items, so the designer
                ' must give ConditionComboBox at least one entry. The first entry is always the
                ' starting condition.
                ConditionComboBox.SelectedIndex = 0
            ' Inventory products with the date box disabled but its checked state unchanged. Both
            ' pickers are made visible, the To picker is disabled, and the From picker keeps its
            ' designer Enabled state.
            Case ReportNumber.Report_NO_003_Laporan_Service_Pest_Control
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductNo
                ' The enum goes through CInt and is then narrowed into a Byte, which overflows for
                ' values outside 0–255. Boxing it with CObj passes the same Byte-typed value as
                ' the other inventory-filtered branches.
                Dim x As Byte = CInt(EnumProductType.Inventory)
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Product)(BISFramework.DbColumns.ProductTypeNo, CObj(x), "")

                DateCheckBox.Enabled = False

                FromDateTimePicker.Visible = True
                ToDateTimePicker.Visible = True
                ToDateTimePicker.Enabled = False
            ' Invoice report with selection off and the date box disabled; the box's checked state
            ' and the pickers are left as designed.
            Case ReportNumber.Report_NO_007_Laporan_Invoice_Service_Pest_Control_INVOICE
                SelectButton.Enabled = False
                CheckAllCheckBox.Enabled = False
                DateCheckBox.Enabled = False
            ' Ticket list with the date box disabled but not unchecked, so its designer checked
            ' state remains, while both pickers are disabled.
            Case ReportNumber.Report_NO_002_Jadwal_Pengerjaan
                DateCheckBox.Enabled = False
                BrowseButton.Visible = True
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.TicketID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.TicketNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Ticket)()
            ' Sales orders listed by ID, with the same date handling as the ticket branch above.
            Case ReportNumber.Report_NO_003_Laporan_Service_Pest_Control_PersbnJadwal_Tiket_WorkOrder
                DateCheckBox.Enabled = False
                BrowseButton.Visible = True
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.SalesOrderID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.SalesOrderNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of SalesOrder)()
            ' Products listed with the same date handling as the two branches above.
            Case ReportNumber.Report_NO_004_Laporan_Sales_Orders
                DateCheckBox.Enabled = False
                BrowseButton.Visible = True
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Product)()
            ' The day box is shown and made editable, but unlike the other day-count branches its
            ' text is not seeded, so it starts with the designer text.
            Case ReportNumber.Report_NO_008_SOLSATO_Report_kinerja_CS_Per_Jasa, ReportNumber.Report_NO_010_SOLSATO_Report_kinerja_Sales_Per_jasa
                DateCheckBox.Enabled = False
                BrowseButton.Visible = False
                FromDateTimePicker.Enabled = False
                CheckAllCheckBox.Enabled = False
                ToDateTimePicker.Enabled = False
                SelectButton.Enabled = False

                DayMultiTypeTextBox.Visible = True
                DayLabel.Visible = True
                DayMultiTypeTextBox.Enabled = True
                DayMultiTypeTextBox.ReadOnly = False

            ' Day-count reports that switch off browsing, selection and every date control. The
            ' day box starts at "3".
            Case ReportNumber.Report_NO_005_Produktivitas_Collector, ReportNumber.Report_NO_006_Laporan_Sales_Order, ReportNumber.Report_NO_038_Laporan_Treatment_Per_Wilayah
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = False
                BrowseButton.Visible = False
                FromDateTimePicker.Enabled = False
                CheckAllCheckBox.Enabled = False
                ToDateTimePicker.Enabled = False
                SelectButton.Enabled = False

                DayMultiTypeTextBox.Visible = True
                DayLabel.Visible = True
                DayMultiTypeTextBox.Enabled = True
                DayMultiTypeTextBox.ReadOnly = False
                DayMultiTypeTextBox.Text = "3"

            ' Technician list, keyed by TechnicianNo.
            Case ReportNumber.Report_NO_006_Technician
                BrowseButton.Visible = True

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.TechnicianName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.TechnicianNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Technician)()

            ' Product combinations are read through SelectInherit rather than SelectTable and
            ' projected into ProductCombinationValue objects.
            Case ReportNumber.Report_NO_007_Laporan_Produk_Gabungan, ReportNumber.BIS23LP_LaporanProduk_EVLANO
                BrowseButton.Visible = True
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = False
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CombinationName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CombinationNo

                ' dt is local to this Case block; the numbered combination branch further down
                ' declares its own.
                Dim dt As DataTable
                dt = SQL.SelectInherit(EnumSelectInheritType.ProductCombinationView, "", False)
                ' Each DataTable row becomes one ProductCombinationValue carrying the name and
                ' number columns that the display and value members name. ToList runs the query
                ' once, here, so the list holds a fixed collection rather than a deferred query.
                Dim combinationlist = (From c In dt.AsEnumerable()
                                       Select New ProductCombinationValue() With {.CombinationName = c.Item(BISFramework.DbColumns.CombinationName), .CombinationNo = c.Item(BISFramework.DbColumns.CombinationNo)}).ToList

                chkCombo.VCheckedListBox1.DataSource = combinationlist
            ' Treatment-per-room and room reports pick warehouses, with dates switched off.
            Case ReportNumber.Report_NO_008_Laporan_Treatment_Per_Ruangan, ReportNumber.BIS18LP_LaporanRuangan
                BrowseButton.Visible = True
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = False
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.WarehouseName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.WarehouseNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Warehouse)()
            ' PSC code reports pick products, with dates switched off.
            Case ReportNumber.BIS16LP_PSCCustomer_PSCCode, ReportNumber.Report_NO_009_PSC_Customer_By_PSC_Code
                BrowseButton.Visible = True
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = False
                FromDateTimePicker.Enabled = False
                ToDateTimePicker.Enabled = False

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Product)()
            ' Product list with no date changes.
            Case ReportNumber.Report_NO_010_Laporan_Produk
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Product)()
            ' Sales-order product report picks salesmen.
            Case ReportNumber.Report_NO_011_Laporan_Sales_Order_Product
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.SalesmanName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.SalesmanNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Salesman)()
            ' Purchase summary and branch stock mutation reports pick warehouses.
            Case ReportNumber.Report_NO_011_Ringkasan_Pembelian, ReportNumber.Report_NO_011_Mutasi_Stok_Produk_Per_Cabang
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.WarehouseName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.WarehouseNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Warehouse)()
            ' Per-supplier purchase report picks suppliers.
            Case ReportNumber.Report_NO_011_Laporan_Pembelian_Per_Supplier
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.SupplierName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.SupplierNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Supplier)()
            ' Customer list with date filtering locked on and the reconciled check box shown and
            ' enabled; only this branch touches IsReconciledCheckBox.
            Case ReportNumber.BIS34LP_LaporanSDR
                BrowseButton.Enabled = True
                BrowseButton.Visible = True
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = True

                IsReconciledCheckBox.Enabled = True
                IsReconciledCheckBox.Visible = True

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CustomerName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CustomerNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Customer)()
            ' Doctor schedule reports pick users.
            Case ReportNumber.BIS31LP_ScheduleDoctorLayanan, ReportNumber.BIS31LP_ScheduleDoctorSpecialist,
                 ReportNumber.BIS31LP_ScheduleDoctorLayanan2, ReportNumber.BIS31LP_ScheduleDoctorSpecialist2
                BrowseButton.Visible = True
                BrowseButton.Enabled = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.UserName
                ' UserName serves as both display and value, so the checked values are user names,
                ' not numeric keys.
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.UserName
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of User)()
            ' Product list with date filtering locked on: checked first, then disabled.
            Case ReportNumber.Report_NO_050_Medical_Check_Up
                BrowseButton.Visible = True
                BrowseButton.Enabled = True
                DateCheckBox.Checked = True
                DateCheckBox.Enabled = False

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Product)()
            ' The date box starts checked but stays enabled, so the user can untick it, unlike the
            ' locked-on branches.
            Case ReportNumber.Report_NO_002_LaphutangPerFaktur
                BrowseButton.Visible = True
                BrowseButton.Enabled = True
                DateCheckBox.Checked = True
                DateCheckBox.Enabled = True

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Product)()
            ' Unfiltered accounts, with date filtering locked on and only the To picker disabled;
            ' the From picker keeps its designer state.
            Case ReportNumber.Report_BIS_006_Laporan_Jadwal_Pembayaran
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.AccountName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.AccountNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Account)()

                ToDateTimePicker.Enabled = False
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = True

            ' These reports lock date filtering on with only the From picker enabled, so the To
            ' picker cannot be changed. Selection is off.
            Case ReportNumber.Report_BIS_033_Pembelian_Stok_Komisi, ReportNumber.Report_BIS_001_Penjualan_Konsinyasi,
                    ReportNumber.Report_BIS_002_Laporan_Penjualan_Per_Wilayah, ReportNumber.Report_BIS_001_Laporan_Pembelian_Per_Wilayah,
                    ReportNumber.Report_BIS_005_Laporan_Stok_Per_Wilayah, ReportNumber.Report_BIS_004_Pajak_PPH, ReportNumber.Report_BIS_007_Pemrosesan_Purchase_Invoice
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = True
                FromDateTimePicker.Enabled = True
                ToDateTimePicker.Enabled = False
                SelectButton.Enabled = False
                CheckAllCheckBox.Enabled = False
            ' Product list with no date changes.
            Case ReportNumber.Report_NO_005_Laporan_Penjualan_Produk
                BrowseButton.Visible = True

                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Product)()
            ' Month-based mutation reports: date filtering locked on, with both pickers switched
            ' to a month-and-year display.
            Case ReportNumber.Report_BIS_007_Mutasi_Mutasi_Stok_Tinjauan, ReportNumber.Report_BIS_008_Mutasi_Mutasi_Stok_Detail
                BrowseButton.Visible = False
                SelectButton.Enabled = False
                CheckAllCheckBox.Enabled = False
                DateCheckBox.Enabled = False
                DateCheckBox.Checked = True
                ' DateTimePicker only uses CustomFormat when Format is Custom, so Format has to be
                ' set for the pattern to apply. "MMMM-yyyy" shows the full month name, a hyphen
                ' and a four-digit year, with no day.
                FromDateTimePicker.Format = DateTimePickerFormat.Custom
                FromDateTimePicker.CustomFormat = "MMMM-yyyy"
                ToDateTimePicker.Format = DateTimePickerFormat.Custom
                ToDateTimePicker.CustomFormat = "MMMM-yyyy"
                ' Stores the period kind in a form field, so the month-and-year display set above
                ' is matched by the period type recorded on the form.
                _PeriodType = ReportForm.EnumPeriodType.MonthAndYear
            ' The sales order confirmation takes the condition and percentage GetReportFilename requires, and the
            ' customers its builder reads; it comes before the customer reports, whose list holds its number.
            Case ReportTypes.LaporanKonfirmasiPO
                ' Binds customers exactly as the BIS14LP branch does, and shows the same condition
                ' controls.
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CustomerName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CustomerNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Customer)()
                Label3.Visible = True
                ConditionComboBox.Visible = True
                ConditionComboBox.Enabled = True
                PersenMultiTypeTextBox.Visible = True
                PersenMultiTypeTextBox.Enabled = True
                ' As with the BIS14LP branch, ConditionComboBox needs at least one item for index
                ' 0 to be valid.
                ConditionComboBox.SelectedIndex = 0
            ' The reports numbered as ReportTypes numbers them: each picks the kind of record BrowseButton_Click
            ' browses for its number, and the list holds that kind.
            Case 9, 12, 18, 19, 20, 21, 27, 30, 33, 53, 58, 70, 80, 95, 103, 104, 105, 123, 126, 130, 132, 194, 205, 207, 208, 223, 224, 226, 231, 234, 239, 249, 256, 261, 314, 318, 323, ReportTypes.Product, ReportTypes.ProdukReport
                ' Unfiltered product list shared by every number in this Case.
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Product)()
            ' These numbers pick brands.
            Case 73, 84, 108, 109, 250, 252, 321
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.BrandName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.BrandNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Brand)()
            ' These numbers pick warehouses.
            Case 24, 43, 62, 67, 77, 101, 102, 124, 164, 248, 253, 259, 263, 320, 331, 332, 333, 334
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.WarehouseName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.WarehouseNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Warehouse)()
            ' These numbers pick product serial numbers, shown by serial ID.
            Case 44, 83
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductSerialNumberID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductSerialNumberNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of ProductSerialNumber)()
            ' These numbers pick salesmen.
            Case 5, 8, 54, 72, 82, 197, 228, 235, 254, 258
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.SalesmanName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.SalesmanNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Salesman)()
            ' These numbers pick collectors.
            Case 55, 198
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CollectorName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CollectorNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Collector)()
            ' These numbers pick customers. No role-based condition is applied, unlike the
            ' customer-type branches.
            Case 4, 7, 10, 11, 13, 23, 25, 37, 38, 45, 46, 61, 66, 68, 78, 91, 93, 96, 99, 100, 106, 107, 114, 115, 159, 160, 192, 196, 199, 201, 211, 212, 213, 214, 215, 216, 225, 232, 257, 288, 316, 322,
                 ReportTypes.DPPelangganDetailReport, ReportTypes.DPPelangganReport, ReportTypes.ReturPenjualanDetailReport2
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CustomerName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CustomerNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Customer)()
            ' These numbers pick suppliers.
            Case 14, 15, 16, 17, 22, 26, 31, 32, 35, 36, 47, 48, 60, 90, 92, 94, 97, 191, 233, 262, ReportTypes.ReturPembelianDetailReport2
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.SupplierName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.SupplierNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Supplier)()
            ' These numbers pick accounts with no type condition.
            Case 1, 63, 210
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.AccountName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.AccountNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Account)()
            ' These numbers pick accounts limited to one type through a condition string.
            Case 28, 39, 40, 41, 42, 51, 52
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.AccountName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.AccountNo
                ' Built like the general-ledger condition, but using the KasBank account type; for
                ' example, a value of 5 would make the text end in "=5".
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Account)(BISFramework.DbColumns.AccountTypeNo & "=" & CByte(EnumAccountType.KasBank), -1, "")
            ' These numbers pick bills of material, shown by title.
            Case 119, 125, 229
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.BillOfMaterialTitle
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.BillOfMaterialNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of BillOfMaterial)()
            ' These numbers pick categories.
            Case 75, 86, 89, 98, 317, ReportTypes.ProdukByCategoryReport
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CategoryName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CategoryNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Category)()
            ' These numbers pick work orders, shown by title.
            Case 116, 120, 129, 131, 135, 137, 138, 143, 147, 149, 150
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.WorkOrderTitle
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.WorkOrderNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of WorkOrder)()
            ' Shippings2 rows bound by the Shipping column names, as in the named realisation
            ' branch.
            Case 157, 158
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ShippingID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ShippingNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Shippings2)()
            ' These numbers pick Shipping records.
            Case 154, 155
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ShippingID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ShippingNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Shipping)()
            ' Therapist list for this number.
            Case 221
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.TherapystName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.TherapystNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Therapyst)()
            ' Fixed asset types for this number.
            Case 49
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.FixedAssetTypeName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.FixedAssetTypeNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of FixedAssetType)()
            ' Areas for this number.
            Case 218
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.AreaName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.AreaNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Area)()
            ' These numbers pick branches.
            Case 329, 330, ReportTypes.LabaRugiBranchReport
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.BranchName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.BranchNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Branch)()
            ' These numbers pick sales records, shown by SalesID.
            Case 69, 79
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.SalesID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.SalesNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Sales)()
            ' These numbers pick regions.
            Case 64, 65, 71, 81
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.RegionName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.RegionNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Region)()
            ' Customer types queried with no arguments, so the role-dependent condition used by
            ' the named customer-type branches is not applied here.
            Case 74, 85, 111
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CustomerTypeName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CustomerTypeNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of CustomerType)()
            ' These numbers pick sales teams.
            Case 76, 87, 88
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.SalesTeamName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.SalesTeamNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of SalesTeam)()
            ' Payment methods for this number.
            Case 59
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.PaymentMethodName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.PaymentMethodNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of PaymentMethod)()
            ' Rooms for this number.
            Case 220
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.RoomName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.RoomNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Room)()
            ' Supplier types for this number.
            Case 110
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.SupplierTypeName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.SupplierTypeNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of SupplierType)()
            ' Currencies for this number.
            Case 195
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CurrencyName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CurrencyNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Currency)()
            ' These numbers pick sales orders by ID.
            Case 189, 190, 238
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.SalesOrderID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.SalesOrderNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of SalesOrder)()
            ' These numbers pick sales quotations by ID.
            Case 182, 186
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.SalesQuotationID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.SalesQuotationNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of SalesQuotation)()
            ' These numbers pick purchase orders by ID.
            Case 187, 188
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.PurchaseOrderID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.PurchaseOrderNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of PurchaseOrder)()
            ' These numbers pick purchase requisitions by ID.
            Case 181, 185
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.PurchaseRequisitionID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.PurchaseRequisitionNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of PurchaseRequisition)()
            ' These numbers pick shipments by name.
            Case 153, 156
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ShipmentName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ShipmentNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Shipment)()
            ' Inventory-only products, passing the same Byte-typed filter value as the first
            ' product branch.
            Case 144
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Product)(BISFramework.DbColumns.ProductTypeNo, CObj(CType(EnumProductType.Inventory, Byte)), "")
            ' These numbers pick production records by ID.
            Case 151, 152
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductionID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductionNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Production)()
            ' These numbers pick production departments.
            Case 122, 145
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ProductionDepartmentName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ProductionDepartmentNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of ProductionDepartment)()
            ' These numbers pick work order detail lines.
            Case 136, 142, 230
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.WorkOrderDetailTitle
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.WorkOrderDetailNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of WorkOrderDetail)()
            ' Conversion costs for this number.
            Case 146
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.ConvertionCostName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.ConvertionCostNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of ConvertionCost)()
            ' These numbers pick material results.
            Case 118, 128, 134
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.MaterialResultTitle
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.MaterialResultNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of MaterialResult)()
            ' These numbers pick material releases.
            Case 117, 127, 133
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.MaterialReleaseTitle
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.MaterialReleaseNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of MaterialRelease)()
            ' Work order statuses, this time with the browse button made visible.
            Case 121
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.WorkOrderStatusName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.WorkOrderStatusNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of WorkOrderStatus)()
            ' Tickets, shown by TicketID.
            Case 237
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.TicketID
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.TicketNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Ticket)()
            ' Technicians for this number.
            Case 244
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.TechnicianName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.TechnicianNo
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Technician)()
            ' Product combinations projected from SelectInherit, as in the named combination
            ' branch, but bound straight from the query's ToList.
            Case 247, 319
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.CombinationName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.CombinationNo
                ' A separate dt, scoped to this Case block, so it does not clash with the one
                ' declared in the named combination branch.
                Dim dt As DataTable = SQL.SelectInherit(EnumSelectInheritType.ProductCombinationView, "", False)
                chkCombo.VCheckedListBox1.DataSource = (From c In dt.AsEnumerable()
                                                        Select New ProductCombinationValue() With {.CombinationName = c.Item(BISFramework.DbColumns.CombinationName), .CombinationNo = c.Item(BISFramework.DbColumns.CombinationNo)}).ToList
            ' Users, with UserName as both display and value, as in the doctor schedule branch.
            Case 313, ReportTypes.QueueCurrentReport
                BrowseButton.Visible = True
                chkCombo.VCheckedListBox1.DisplayMember = BISFramework.DbColumns.UserName
                chkCombo.VCheckedListBox1.ValueMember = BISFramework.DbColumns.UserName
                chkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of User)()
            ' These take a day count, as GetReportFilename and PrintOrPreview require for them, and pick nothing.
            Case ReportTypes.LaporanBarangIndentYangAkanSampai, ReportTypes.LaporanBarangIndentYangLewatHari, ReportTypes.LaporanTiketYangLewatHari,
                    ReportTypes.LaporanServiceWorkOrderSelesai, ReportTypes.LaporanServiceWorkOrderYangLewatHari, ReportTypes.CashBank, ReportTypes.ReceivableAging
                ' Only the selection controls and the day box change. Browse and date controls
                ' keep their designer state, and the day box starts at "3".
                SelectButton.Enabled = False
                CheckAllCheckBox.Enabled = False
                DayMultiTypeTextBox.Visible = True
                DayLabel.Visible = True
                DayMultiTypeTextBox.Enabled = True
                DayMultiTypeTextBox.ReadOnly = False
                DayMultiTypeTextBox.Text = "3"
            ' Every other report picks nothing, so there is nothing to select or browse.
            Case Else
                ' Browse and date controls are left at their designer state in this fallback.
                SelectButton.Enabled = False
                CheckAllCheckBox.Enabled = False
        End Select

        ' Built after the Select so the popup wraps chkCombo with whatever binding the branch gave
        ' it. A new instance is assigned to the field on every Load.
        popup = New PopupControl.Popup(chkCombo)

        ' Uses the same test as the opening check, so the ready status is set only when the
        ' loading status was set.
        If Not Me.IsInitializing Then
            SetStatusReady()
        End If
    End Sub
End Class
