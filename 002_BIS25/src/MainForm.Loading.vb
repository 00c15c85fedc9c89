' Prepares the main window when it loads. It sets up the licence, the icon and the document
' manager, then builds the per-user Desktop DataSet, either from the XML stored on the logged-in
' user or as an empty table with a fixed schema. It then empties the advance report folder, sets
' up the toolbar, menus and status bar, and starts the news marquee. It checks the database
' version against the application version and finally starts a background thread that fetches
' update information. Every other handler sends one menu click to one shared create or list
' routine. The logout handlers set _IsLogOut to True before Close, after Load has reset it to
' False.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.AdoNetOOP
Imports System.Xml
Imports System.IO
Imports System.Threading

Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Threading"

#End Region


    ''' <summary>
    ''' Runs its steps one after another on the UI thread. Choosing Yes on the update prompt leaves
    ''' through Exit Sub, so the GetUpdateInfo thread and MaintenanceDB do not run on that path. Two
    ''' Try blocks keep a failure in the desktop load or the report cleanup from stopping the rest
    ''' of the setup.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLicense()
        SetFormIcon(Me)
        AddDocumentManager()

        Try
            ' Desktop is replaced by a new, empty DataSet on every load, so nothing from a
            ' previous session's layout survives. If anything below throws, Load goes on with
            ' whatever Desktop holds at that point, which may be no tables at all.
            Desktop = New DataSet
            Dim User As ZENTAVIO.User = SQL.LoginUser
            ' A user with no stored desktop, or no logged-in user at all, takes the Else branch
            ' and gets the fixed empty schema instead.
            If User IsNot Nothing AndAlso User.Desktop IsNot Nothing Then
                ' The stored desktop is wrapped as the content of a new XDocument. This lets
                ' CreateReader supply an XmlReader, which DataSet.ReadXml needs to rebuild the
                ' tables and rows from the XML.
                Dim DesktopX As New XDocument(New Object() {User.Desktop})
                ' The Using block disposes the reader once ReadXml has consumed it.
                Using rxr As XmlReader = DesktopX.CreateReader
                    Desktop.ReadXml(rxr)
                End Using
            Else
                ' Builds the fallback layout table: a Long No, the text columns Name, Text and
                ' FileName, and Integer X and Y positions. Column order matters, because the key
                ' below is picked by index 0.
                Dim FixedDesktopTable As New System.Data.DataTable
                FixedDesktopTable.Columns.Add(DbColumns.No, GetType(Long))
                FixedDesktopTable.Columns.Add(DbColumns.Name, GetType(String))
                FixedDesktopTable.Columns.Add(DbColumns.Text, GetType(String))
                FixedDesktopTable.Columns.Add(DbColumns.FileName, GetType(String))
                FixedDesktopTable.Columns.Add(DbColumns.X, GetType(Integer))
                FixedDesktopTable.Columns.Add(DbColumns.Y, GetType(Integer))

                ' Makes the first column, No, the primary key. Rows.Find can then look a row up by
                ' No, and adding a second row with the same No raises a ConstraintException.
                Dim primaryKeys(0) As System.Data.DataColumn
                primaryKeys(0) = FixedDesktopTable.Columns(0)
                FixedDesktopTable.PrimaryKey = primaryKeys
                primaryKeys = Nothing

                ' The table is added without a name, so the DataSet assigns the default table
                ' name.
                Desktop.Tables.Add(FixedDesktopTable)
            End If
        Catch ex As Exception

        End Try

        Try
            ' Deletes only the files directly inside AdvanceReportFolder. Subfolders and their
            ' contents stay. A missing folder skips the step. An exception on one file ends the
            ' loop, so the remaining files stay until the next load.
            If Directory.Exists(AdvanceReportFolder) Then
                For Each fi As String In Directory.GetFiles(AdvanceReportFolder)
                    ' The Exists check covers a file that disappears between GetFiles and Delete.
                    If File.Exists(fi) Then File.Delete(fi)
                Next
            End If
        Catch ex As Exception
        End Try
        ' CopyGridview is read once here from the module setting for the menu object type. Later
        ' changes to that setting only take effect after the next load.
        CopyGridview = SQL.HasOtherModule(OtherModuleItemTypes.AllowCopyGridview, ObjectTypes.Menu)

        ' Clears any text left in the info and warning labels before the form is shown.
        InfoToolStripStatusLabel.Text = ""
        WarningToolStripStatusLabel.Text = ""

        ' The button colours, input masks, toolbar, toolbar images, menu privileges, menu tags and
        ' custom menu are set up in this fixed sequence before the form is first displayed.
        SetbuttonBackColor()

        SetMask()

        SetToolBar()
        SetToolBarImage()

        SetPrivilegesMenu()

        SetMenuTag()
        SetCustomMenu()

        ' The status bar images are fetched through GetSysImage by their system file names.
        ToolStripDropDownButton1.Image = GetSysImage(SysFileName.DesktopIcon)
        FacebookToolStripDropDownButton.Image = GetSysImage(SysFileName.FacebookIcon)
        TwitterToolStripDropDownButton.Image = GetSysImage(SysFileName.TwitterIcon)
        InstagramToolStripDropDownButton.Image = GetSysImage(SysFileName.InstagramIcon)

        ' Reset here so that a new load always starts as a normal session. Only the logout
        ' handlers set it to True.
        _IsLogOut = False

        ' Shows the local clock's month as a full month name followed by the four-digit year,
        ' using the current culture's month names.
        PeriodeToolStripStatusLabel.Text = "Periode: " & Now.ToString("MMMM yyyy")

        ' Fetches the active news for the logged-in user. The result decides below whether the
        ' marquee is shown at all.
        Dim MyNews As List(Of ZENTAVIO.News) = SQL.SelectActiveNews(SQL.LoginUser)

        ' ServerDate comes from the database server rather than the local clock, and it is read
        ' before Timer3 starts.
        ServerDate = SQL.GetServerDateTime
        Timer3.Start()

        ' Cleared first because the news texts are appended to it below.
        txtPutar.Text = ""

        ' A Nothing list and an empty list are handled the same way. The marquee is hidden, and
        ' TabControl1 is docked to fill the space it would have used.
        If MyNews Is Nothing Then
            txtPutar.Visible = False
            TabControl1.Dock = DockStyle.Fill
        ElseIf MyNews.Count = 0 Then
            txtPutar.Visible = False
            TabControl1.Dock = DockStyle.Fill
        Else
            txtPutar.Visible = True
            For Each n As ZENTAVIO.News In MyNews
                ' Each news text is followed by ". ". For example, items "A" and "B" give "A. B.
                ' ".
                txtPutar.Text += n.NewsInfo & ". "
            Next
            ' Five spaces are appended after the last item, and strText keeps a copy of the full
            ' string as it stands at this point.
            txtPutar.Text &= "     "
            strText = txtPutar.Text

            ' A Windows Forms Timer interval is in milliseconds, so a larger MarqueeVelocity means
            ' fewer ticks. The value must be at least 1, or the setter throws
            ' ArgumentOutOfRangeException.
            Timer1.Interval = MySettings.MarqueeVelocity
            Timer1.Start()
        End If


        ' A blank setting leaves DBtype at its current value. Otherwise the text must convert to a
        ' Byte (0 to 255).
        Dim TypeString As String = SQL.GetSetting(EnumSettings.DBtype)
        If TypeString.Trim <> "" Then DBtype = CByte(TypeString)


        ' Both labels show the logged-in user name and the database name, in the application's
        ' Indonesian wording.
        LoginToolStripStatusLabel.Text = "Login Sebagai " + SQL.LoginUser.UserName
        DatabaseToolStripStatusLabel.Text = "Database " + SQL.Database

        ' Replaces the "@@@" token with MySettings.ProductName, then appends "v" and the full
        ' four-part application version. For example, a path "base/@@@/" with product P and
        ' version a.b.c.d becomes "base/P/va.b.c.d".
        PathServer = PathServer.Replace("@@@", MySettings.ProductName) + "v" & My.Application.Info.Version.ToString

        ' Messages from GarvaRiaClient are handled only when a client exists. Without one,
        ' ReceiveMessage is never attached.
        If GarvaRiaClient IsNot Nothing Then
            AddHandler GarvaRiaClient.AfterReceivingMessage, AddressOf ReceiveMessage
        End If

        If Not ListenThread.IsAlive Then ListenThread.IsBackground = True ' "background" thread. This makes the thread terminates when the main Form is closed.

        ' The whole version check is skipped while the nextUpdateFile marker exists on this
        ' machine.
        If Not My.Computer.FileSystem.FileExists(SysFileName.nextUpdateFile) Then
            ' Reads the single version row whose ID is 1. No row means no comparison and no
            ' prompt.
            Dim MyVersion As ZENTAVIO.Version = SQL.SelectObject(Of ZENTAVIO.Version)("SELECT * FROM [" & DbTable.Version & "] WHERE " & DbColumns.ID & "=1")
            If MyVersion IsNot Nothing Then
                Dim dbVersion As String = MyVersion.Major & "." & MyVersion.Minor & "." & MyVersion.Build & "." & MyVersion.MinorRevision
                ' The user is notified only when the comparer returns Below. Any other result
                ' continues quietly.
                If SQL.CompareDatabaseWithApp(dbVersion, My.Application.Info.Version.ToString) = DatabaseVersionComparerType.Below Then

                    ' Non-blank remarks are shown in the info form. Remarks that are Nothing or
                    ' only whitespace lead to the Yes/No update prompt instead.
                    If Not (MyVersion.Remarks Is Nothing OrElse MyVersion.Remarks.Trim = "") Then
                        Dim fNewVersionInfoForm As New NewVersionInfoForm
                        fNewVersionInfoForm.RichTextBox1.Text = MyVersion.Remarks
                        ' The dialog only displays the remarks. Load carries on whichever button
                        ' closes it.
                        If fNewVersionInfoForm.ShowDialog = Windows.Forms.DialogResult.OK Then

                        End If
                        ' Forms shown with ShowDialog are not disposed when they close, so the
                        ' form is disposed here.
                        fNewVersionInfoForm.Dispose()
                    Else
                        ' Choosing Yes runs CheckUpdate and leaves Load right away. Choosing No
                        ' continues with the steps below.
                        If MsgBox("Masih ada versi terbaru. Apakah ingin melakukan update?", MsgBoxStyle.YesNo, MessageboxTitle) = MsgBoxResult.Yes Then
                            CheckUpdate()
                            Exit Sub
                        End If
                    End If

                End If
            End If
        End If

        ' A new thread is created each time Load runs. It is a background thread, so it does not
        ' keep the process alive after the form closes.
        GetUpdateInfoThread = New System.Threading.Thread(AddressOf GetUpdateInfo)
        GetUpdateInfoThread.IsBackground = True
        GetUpdateInfoThread.Start()

        ' Runs on the UI thread while GetUpdateInfo may already be running on its own thread.
        MaintenanceDB(False)
    End Sub

    ''' <summary>
    ''' From here down, each handler forwards a menu click to one shared routine, usually a
    ''' CreateNew routine that opens an entry form or a Data routine that opens a list.
    ''' </summary>
    Private Sub TipePelangganBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TipePelangganBaruToolStripMenuItem.Click
        CreateNewCustomerType()
    End Sub

    Private Sub DataTipePelangganToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataTipePelangganToolStripMenuItem.Click
        DataCustomerType()
    End Sub

    ''' <summary>
    ''' The flag is set before Close, so it already reads True while the form is closing.
    ''' </summary>
    Private Sub LogOutToolStripDropDownButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogOutToolStripDropDownButton.Click
        _IsLogOut = True
        Close()
    End Sub

    Private Sub TipeSupplierBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TipeSupplierBaruToolStripMenuItem.Click
        CreateNewSupplierType()
    End Sub

    Private Sub DataTipeSupplierToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataTipeSupplierToolStripMenuItem.Click
        DataSupplierType()
    End Sub

    Private Sub AkunBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AkunBaruToolStripMenuItem.Click
        CreateNewAccount()
    End Sub

    Private Sub DataAkunToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataAkunToolStripMenuItem.Click
        DataAkun()
    End Sub

    Private Sub SyaratBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SyaratBaruToolStripMenuItem.Click
        CreateNewTerm()
    End Sub

    Private Sub DataSyaratPembayaranToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataSyaratPembayaranToolStripMenuItem.Click
        DataTerm()
    End Sub

    Private Sub GudangBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GudangBaruToolStripMenuItem.Click
        CreateNewWarehouse()
    End Sub

    Private Sub DataGudangToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGudangToolStripMenuItem.Click
        DataWarehouse()
    End Sub

    Private Sub SalesmanBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesmanBaruToolStripMenuItem.Click
        CreateNewSalesman()
    End Sub

    Private Sub DataSalesmanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataSalesmanToolStripMenuItem.Click
        DataSalesman()
    End Sub

    Private Sub KolektorBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KolektorBaruToolStripMenuItem.Click
        CreateNewCollector()
    End Sub

    Private Sub DataKolektorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataKolektorToolStripMenuItem.Click
        DataCollector()
    End Sub

    Private Sub CostCenterBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CostCenterBaruToolStripMenuItem.Click
        CreateNewCostCenter()
    End Sub

    Private Sub PengirimanBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PengirimanBaruToolStripMenuItem.Click
        CreateNewShipment()
    End Sub

    Private Sub MataUangBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MataUangBaruToolStripMenuItem.Click
        CreateNewCurrency()
    End Sub

    Private Sub DataMataUangToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataMataUangToolStripMenuItem.Click
        DataCurrency()
    End Sub

    Private Sub DataPengirimanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataPengirimanToolStripMenuItem.Click
        DataShipment()
    End Sub

    ''' <summary>
    ''' Inventory, service and non-inventory products all use the same CreateNewProduct routine and
    ''' differ only in the EnumProductType passed in.
    ''' </summary>
    Private Sub PersediaanBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PersediaanBaruToolStripMenuItem.Click
        CreateNewProduct(EnumProductType.Inventory)
    End Sub

    Private Sub PajakBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PajakBaruToolStripMenuItem.Click
        CreateNewTax()
    End Sub

    Private Sub SupplierBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SupplierBaruToolStripMenuItem.Click
        CreateNewSupplier()
    End Sub

    Private Sub DataSupplierToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataSupplierToolStripMenuItem.Click
        DataSupplier()
    End Sub

    Private Sub DataPajakToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataPajakToolStripMenuItem.Click
        DataTax()
    End Sub

    ''' <summary>
    ''' The list is filtered by the same product type enum, here Inventory.
    ''' </summary>
    Private Sub DataPersediaanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataPersediaanToolStripMenuItem.Click
        DataProduct(EnumProductType.Inventory)
    End Sub

    Private Sub JasaBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JasaBaruToolStripMenuItem.Click
        CreateNewProduct(EnumProductType.Service)
    End Sub

    Private Sub NonPersediaanBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NonPersediaanBaruToolStripMenuItem.Click
        CreateNewProduct(EnumProductType.NonInventory)
    End Sub

    Private Sub DataKelompokProductToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataKelompokProductToolStripMenuItem.Click
        DataProductGroup()
    End Sub

    Private Sub KelompokProductToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KelompokProductToolStripMenuItem.Click
        CreateNewProductDetail()
    End Sub

    Private Sub PelangganBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PelangganBaruToolStripMenuItem.Click
        CreateNewCustomer()
    End Sub

    Private Sub DataPelangganToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataPelangganToolStripMenuItem.Click
        DataCustomer()
    End Sub

    Private Sub DaftarCostCenterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaftarCostCenterToolStripMenuItem.Click
        DataCostCenter()
    End Sub

    Private Sub LogOutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogOutToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' Does the same as the toolbar logout button: the flag first, then Close.
    ''' </summary>
    Private Sub LogOutToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogOutToolStripMenuItem1.Click
        _IsLogOut = True


        Close()
    End Sub

    Private Sub PembayaranBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PembayaranBaruToolStripMenuItem.Click
        CreateNewOtherPayment()
    End Sub

    Private Sub DataPembayaranLainnyaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataPembayaranLainnyaToolStripMenuItem.Click
        DataOtherPayment()
    End Sub

    Private Sub PenerimaanBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PenerimaanBaruToolStripMenuItem.Click
        CreateNewOtherDeposit()
    End Sub

    Private Sub DataPenerimaanLainnyaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataPenerimaanLainnyaToolStripMenuItem.Click
        DataOtherDeposit()
    End Sub

    Private Sub JurnalBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JurnalBaruToolStripMenuItem.Click
        CreateNewJournalVoucher()
    End Sub

    Private Sub DataJurnalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataJurnalToolStripMenuItem.Click
        DataJournalVoucher()
    End Sub

    Private Sub JenisAssetBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JenisAssetBaruToolStripMenuItem.Click
        CreateNewFixedAssetType()
    End Sub

    Private Sub DataJenisAssetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataJenisAssetToolStripMenuItem.Click
        DataFixedAssetType()
    End Sub

    Private Sub FakturBeliBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FakturBeliBaruToolStripMenuItem.Click
        ' Nothing is passed as the argument, so the routine is called without a source object.
        CreateNewPurchase(Nothing)
    End Sub

    Private Sub DataFakturBeliToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataFakturBeliToolStripMenuItem.Click
        DataPurchase()
    End Sub

    Private Sub AssetBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AssetBaruToolStripMenuItem.Click
        CreateNewFixedAsset()
    End Sub

    Private Sub DaftarAssetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaftarAssetToolStripMenuItem.Click
        DataFixedAsset()
    End Sub

    Private Sub SalesDPBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesDPBaruToolStripMenuItem.Click
        CreateNewCustomerDownPayment()
    End Sub

    Private Sub SalesDataDPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesDataDPToolStripMenuItem.Click
        DataCustomerDownPayment()
    End Sub

    Private Sub PurchaseDPBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseDPBaruToolStripMenuItem.Click
        CreateNewSupplierDownPayment()
    End Sub

    Private Sub PurchaseDataDPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseDataDPToolStripMenuItem.Click
        DataSupplierDownPayment()
    End Sub

    ''' <summary>
    ''' The loading status stays up while the SettingForm constructor runs. It switches back to
    ''' ready before the modal dialog appears, so the status does not read loading while the user
    ''' works in the dialog.
    ''' </summary>
    Private Sub MenuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuToolStripMenuItem.Click
        SetStatusLoading()
        Dim fSettingForm As New SettingForm
        SetStatusReady()
        fSettingForm.ShowDialog()
        fSettingForm.Dispose()
    End Sub

    Private Sub GantiPasswordToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GantiPasswordToolStripMenuItem.Click
        Dim fChangePassForm As New ChangePassForm
        ' The form edits the logged-in user's own object, so a password change applies to the
        ' current session's user.
        fChangePassForm.EditedObject = SQL.LoginUser
        fChangePassForm.ShowDialog()
        ' Disposed explicitly because a dialog form is not disposed when it closes.
        fChangePassForm.Dispose()
    End Sub

    Private Sub UserListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserListToolStripMenuItem.Click
        DataUser()
    End Sub

    Private Sub NewUsersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewUsersToolStripMenuItem.Click
        CreateNewUser()
    End Sub

    Private Sub DaftarRoleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaftarRoleToolStripMenuItem.Click
        DataRole()
    End Sub

    Private Sub RoleBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RoleBaruToolStripMenuItem.Click
        ' Nothing is passed as the argument, so the role routine is called without a source
        ' object.
        CreateNewRole(Nothing)
    End Sub

    Private Sub POBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles POBaruToolStripMenuItem.Click
        CreateNewPurchaseOrder()
    End Sub

    Private Sub DataPOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataPOToolStripMenuItem.Click
        DataPurchaseOrder()
    End Sub

    Private Sub RecurringBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecurringBaruToolStripMenuItem.Click
        CreateNewRecurring()
    End Sub

    Private Sub DataRecurringToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataRecurringToolStripMenuItem.Click
        DataRecurring()
    End Sub

    Private Sub PenerimaanBarangToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PenerimaanBarangToolStripMenuItem1.Click
        CreateNewReceivedItem()
    End Sub

    Private Sub DataPenerimaanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataPenerimaanToolStripMenuItem.Click
        DataReceivedItem()
    End Sub

    Private Sub PenyesuaianBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PenyesuaianBaruToolStripMenuItem.Click
        CreateNewAdjustment()
    End Sub

    Private Sub DataPenyesuaianToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataPenyesuaianToolStripMenuItem.Click
        DataAdjustment()
    End Sub

    Private Sub ReturBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReturBaruToolStripMenuItem.Click
        CreateNewPurchaseReturn()
    End Sub

    Private Sub DataReturToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataReturToolStripMenuItem.Click
        DataPurchaseReturn()
    End Sub

    Private Sub DOBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DOBaruToolStripMenuItem.Click
        CreateNewDeliveryOrder()
    End Sub

    Private Sub DataDOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataDOToolStripMenuItem.Click
        DataDeliveryOrder()
    End Sub

    ''' <summary>
    ''' Despite the PO name, this second menu item opens a new sales order. Items whose names end in
    ''' 1 are a separate set of menu entries, so their targets must be checked one by one.
    ''' </summary>
    Private Sub POBaruToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles POBaruToolStripMenuItem1.Click
        CreateNewSalesOrder()
    End Sub

    ''' <summary>
    ''' The second Data PO item lists sales orders, not purchase orders.
    ''' </summary>
    Private Sub DataPOToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataPOToolStripMenuItem1.Click
        DataSalesOrder()
    End Sub

    Private Sub DaftarSNToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaftarSNToolStripMenuItem.Click
        DataSN()
    End Sub

    Private Sub FakturPenjualanBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FakturPenjualanBaruToolStripMenuItem.Click
        ' Like the purchase invoice, a new sales invoice is started with Nothing as the argument.
        CreateNewSales(Nothing)
    End Sub

    Private Sub DataFakturJualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataFakturJualToolStripMenuItem.Click
        DataSales()
    End Sub

    ''' <summary>
    ''' The second Retur item opens a sales return, while ReturBaruToolStripMenuItem opens a
    ''' purchase return.
    ''' </summary>
    Private Sub ReturBaruToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReturBaruToolStripMenuItem1.Click
        CreateNewSalesReturn()
    End Sub

    ''' <summary>
    ''' Lists sales returns, the sales-side counterpart of DataReturToolStripMenuItem.
    ''' </summary>
    Private Sub DataReturToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataReturToolStripMenuItem1.Click
        DataSalesReturn()
    End Sub

    Private Sub PembayaranSupplierBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PembayaranSupplierBaruToolStripMenuItem.Click
        CreateNewSupplierPayment()
    End Sub

    Private Sub DataPembayaranSupplierToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataPembayaranSupplierToolStripMenuItem.Click
        DataSupplierPayment()
    End Sub

    Private Sub DaftarReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaftarReportToolStripMenuItem.Click
        ShowReportForm()
    End Sub

    Private Sub PelunasanBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PelunasanBaruToolStripMenuItem.Click
        CreateNewCustomerPayment()
    End Sub

    Private Sub DataPelunasanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataPelunasanToolStripMenuItem.Click
        DataCustomerPayment()
    End Sub

    Private Sub PromoBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PromoBaruToolStripMenuItem.Click
        CreateNewPromo()
    End Sub

    Private Sub DataPromoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataPromoToolStripMenuItem.Click
        DataPromo()
    End Sub

    Private Sub PermintaanBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PermintaanBaruToolStripMenuItem.Click
        CreateNewPurchaseRequisition()
    End Sub

    Private Sub RoomToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RoomToolStripMenuItem.Click

    End Sub

    Private Sub BukuBankToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BukuBankToolStripMenuItem.Click
        DataBankBook()
    End Sub

    Private Sub RekonsiliasiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RekonsiliasiToolStripMenuItem.Click
        CreateNewReconciled()
    End Sub

    Private Sub DataPermintaanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataPermintaanToolStripMenuItem.Click
        DataPurchaseRequisition()
    End Sub

    Private Sub QuotationBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuotationBaruToolStripMenuItem.Click
        CreateNewSalesQuotation()
    End Sub

    Private Sub DataQuotationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataQuotationToolStripMenuItem.Click
        DataSalesQuotation()
    End Sub

    ''' <summary>
    ''' The room, area, therapist and table entries each have a create routine and a list routine,
    ''' following the same pair pattern as the entities above.
    ''' </summary>
    Private Sub TambahRoomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TambahRoomToolStripMenuItem.Click
        CreateNewRooms()
    End Sub

    Private Sub DataRoomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataRoomToolStripMenuItem.Click
        DataRoom()
    End Sub

    Private Sub TambahAreaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TambahAreaToolStripMenuItem.Click
        CreateNewArea()
    End Sub

    Private Sub DataAreaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataAreaToolStripMenuItem.Click
        DataArea()
    End Sub

    Private Sub TambahTherapystToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TambahTherapystToolStripMenuItem.Click
        CreateNewTherapist()
    End Sub

    Private Sub DataTherapystToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataTherapystToolStripMenuItem.Click
        DataTherapist()
    End Sub

    Private Sub TambahTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TambahTableToolStripMenuItem.Click
        CreateNewTable()
    End Sub

    Private Sub DataTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataTableToolStripMenuItem.Click
        ' The call is qualified with BISGlobalFunction so that the name resolves to that routine
        ' and not to the DataTable type this file also uses.
        BISGlobalFunction.DataTable()
    End Sub

    ''' <summary>
    ''' The transfer-in, transfer-out and warehouse transfer items use the suffixed menu names, and
    ''' each forwards to its own create or list routine.
    ''' </summary>
    Private Sub TransferInBaruToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransferInBaruToolStripMenuItem1.Click
        CreateNewItemTransferIn()
    End Sub

    Private Sub DataTransferInToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataTransferInToolStripMenuItem1.Click
        DataItemTransferIn()
    End Sub

    Private Sub TransferOutBaruToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransferOutBaruToolStripMenuItem.Click
        CreateNewItemTransferOut()
    End Sub

    Private Sub DataTransferOutToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataTransferOutToolStripMenuItem1.Click
        DataItemTransferOut()
    End Sub

    Private Sub MutasiBaruToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MutasiBaruToolStripMenuItem1.Click
        CreateNewWarehouseTransfer()
    End Sub

    Private Sub DataMutasiToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataMutasiToolStripMenuItem1.Click
        DataWarehouseTransfer()
    End Sub

    ''' <summary>
    ''' The news entries lead to CreateNewBerita and DataBerita. Active news from these records is
    ''' what Load reads with SelectActiveNews to fill the marquee.
    ''' </summary>
    Private Sub TambahNewsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TambahNewsToolStripMenuItem.Click
        CreateNewBerita()
    End Sub

    Private Sub DataNewsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataNewsToolStripMenuItem.Click
        DataBerita()
    End Sub
End Class
