' Supplies the sync form with its theme colour and with the catalogue of master tables it can
' synchronise, and loads the rows of one chosen table. SetMasterTable builds a list of MasterTable
' entries, each starting unchecked and tagged with an EnumMasterTable value, a
' BISFramework.DbTable name and an alias. GetSyncData takes one of those No values back as an
' Integer and picks a SelectTable call on the shared SQL object, cast to SQLFramework, to load
' that table. The No value is the only link between the two methods, so the list entries and the
' Select Case branches have to use the same enum members.
Imports ZENTAVIO

Partial Public Class SyncForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Gives the four buttons the colour held in MainForm.ThemeColor at the moment of the call; if
    ''' that colour changes later, these buttons only pick it up when this method runs again.
    ''' </summary>
    Private Sub SetButtonBackColor()
        Me.OKButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        Me.SelectDatabaseButton.BackColor = MainForm.ThemeColor
        Me.BrowseMdfButton.BackColor = MainForm.ThemeColor
    End Sub

    ''' <summary>
    ''' Builds new MasterTable objects on every call, so each caller that ticks entries works on its
    ''' own list; the 28 entries are added in a fixed order, but GetSyncData never looks at list
    ''' position, only at No.
    ''' </summary>
    Private Function SetMasterTable() As List(Of MasterTable)
        Dim listTable As New List(Of MasterTable)

        ' Every entry follows the same four steps: start unchecked so nothing is selected by
        ' default, set No to the EnumMasterTable member GetSyncData switches on, take TableName
        ' from BISFramework.DbTable, and give a readable TableAlias. Adding a table means adding
        ' an entry like this one and a matching Case in GetSyncData.
        Dim masterCategory As New MasterTable()
        masterCategory.Checked = False
        masterCategory.No = EnumMasterTable.Kategori
        masterCategory.TableName = BISFramework.DbTable.Category
        masterCategory.TableAlias = "Kategori"
        listTable.Add(masterCategory)

        Dim masterShipment As New MasterTable()
        masterShipment.Checked = False
        masterShipment.No = EnumMasterTable.Pengiriman
        masterShipment.TableName = BISFramework.DbTable.Shipment
        masterShipment.TableAlias = "Pengiriman"
        listTable.Add(masterShipment)

        Dim masterSupplierTypes As New MasterTable()
        masterSupplierTypes.Checked = False
        masterSupplierTypes.No = EnumMasterTable.TipePemasok
        masterSupplierTypes.TableName = BISFramework.DbTable.SupplierTypes
        masterSupplierTypes.TableAlias = "Tipe Supplier"
        listTable.Add(masterSupplierTypes)

        Dim masterCustomerType As New MasterTable()
        masterCustomerType.Checked = False
        masterCustomerType.No = EnumMasterTable.TipePelanggan
        masterCustomerType.TableName = BISFramework.DbTable.CustomerType
        masterCustomerType.TableAlias = "Tipe Pelanggan"
        listTable.Add(masterCustomerType)

        Dim masterTerms As New MasterTable()
        masterTerms.Checked = False
        masterTerms.No = EnumMasterTable.SyaratPembayaran
        masterTerms.TableName = BISFramework.DbTable.Terms
        masterTerms.TableAlias = "Syarat Pembayaran"
        listTable.Add(masterTerms)

        Dim masterTax As New MasterTable()
        masterTax.Checked = False
        masterTax.No = EnumMasterTable.Pajak
        masterTax.TableName = BISFramework.DbTable.Tax
        masterTax.TableAlias = "Pajak"
        listTable.Add(masterTax)

        Dim masterCurrency As New MasterTable()
        masterCurrency.Checked = False
        masterCurrency.No = EnumMasterTable.MataUang
        masterCurrency.TableName = BISFramework.DbTable.Currency
        masterCurrency.TableAlias = "Mata Uang"
        listTable.Add(masterCurrency)

        Dim masterSalesTeam As New MasterTable()
        masterSalesTeam.Checked = False
        masterSalesTeam.No = EnumMasterTable.Team
        masterSalesTeam.TableName = BISFramework.DbTable.SalesTeam
        masterSalesTeam.TableAlias = "Team"
        listTable.Add(masterSalesTeam)

        Dim masterRegion As New MasterTable()
        masterRegion.Checked = False
        masterRegion.No = EnumMasterTable.Wilayah
        masterRegion.TableName = BISFramework.DbTable.Region
        masterRegion.TableAlias = "Wilayah"
        listTable.Add(masterRegion)

        Dim masterBrand As New MasterTable()
        masterBrand.Checked = False
        masterBrand.No = EnumMasterTable.Merek
        masterBrand.TableName = BISFramework.DbTable.Brand
        masterBrand.TableAlias = "Merek"
        listTable.Add(masterBrand)

        Dim masterBranch As New MasterTable()
        masterBranch.Checked = False
        masterBranch.No = EnumMasterTable.Cabang
        masterBranch.TableName = BISFramework.DbTable.Branch
        masterBranch.TableAlias = "Cabang"
        listTable.Add(masterBranch)

        Dim masterCity As New MasterTable()
        masterCity.Checked = False
        masterCity.No = EnumMasterTable.Kota
        masterCity.TableName = BISFramework.DbTable.City
        masterCity.TableAlias = "Kota"
        listTable.Add(masterCity)

        Dim masterProvince As New MasterTable()
        masterProvince.Checked = False
        masterProvince.No = EnumMasterTable.Provinsi
        masterProvince.TableName = BISFramework.DbTable.Province
        masterProvince.TableAlias = "Provinsi"
        listTable.Add(masterProvince)

        Dim masterCountry As New MasterTable()
        masterCountry.Checked = False
        masterCountry.No = EnumMasterTable.Negara
        masterCountry.TableName = BISFramework.DbTable.Country
        masterCountry.TableAlias = "Negara"
        listTable.Add(masterCountry)

        Dim masterAccount As New MasterTable()
        masterAccount.Checked = False
        masterAccount.No = EnumMasterTable.Akun
        masterAccount.TableName = BISFramework.DbTable.Account
        masterAccount.TableAlias = "Akun"
        listTable.Add(masterAccount)

        Dim masterCostCenter As New MasterTable()
        masterCostCenter.Checked = False
        masterCostCenter.No = EnumMasterTable.CostCenter
        masterCostCenter.TableName = BISFramework.DbTable.CostCenter
        masterCostCenter.TableAlias = "Cost Center"
        listTable.Add(masterCostCenter)

        Dim masterCustomer As New MasterTable()
        masterCustomer.Checked = False
        masterCustomer.No = EnumMasterTable.Pelanggan
        masterCustomer.TableName = BISFramework.DbTable.Customer
        masterCustomer.TableAlias = "Pelanggan"
        listTable.Add(masterCustomer)

        Dim masterSupplier As New MasterTable()
        masterSupplier.Checked = False
        masterSupplier.No = EnumMasterTable.Supplier
        masterSupplier.TableName = BISFramework.DbTable.Supplier
        masterSupplier.TableAlias = "Supplier"
        listTable.Add(masterSupplier)

        Dim masterSalesman As New MasterTable()
        masterSalesman.Checked = False
        masterSalesman.No = EnumMasterTable.Salesman
        masterSalesman.TableName = BISFramework.DbTable.Salesman
        masterSalesman.TableAlias = "Salesman"
        listTable.Add(masterSalesman)

        Dim masterCollector As New MasterTable()
        masterCollector.Checked = False
        masterCollector.No = EnumMasterTable.Kolektor
        masterCollector.TableName = BISFramework.DbTable.Collector
        masterCollector.TableAlias = "Kolektor"
        listTable.Add(masterCollector)

        ' The alias names goods, services and product groups, but GetSyncData loads only the
        ' Product type for this No.
        Dim masterProduct As New MasterTable()
        masterProduct.Checked = False
        masterProduct.No = EnumMasterTable.BarangDanJasa
        masterProduct.TableName = BISFramework.DbTable.Product
        masterProduct.TableAlias = "Barang, Jasa & Produk Grup"
        listTable.Add(masterProduct)

        Dim masterWarehouse As New MasterTable()
        masterWarehouse.Checked = False
        masterWarehouse.No = EnumMasterTable.Gudang
        masterWarehouse.TableName = BISFramework.DbTable.Warehouse
        masterWarehouse.TableAlias = "Gudang"
        listTable.Add(masterWarehouse)

        Dim masterProductionDepartment As New MasterTable()
        masterProductionDepartment.Checked = False
        masterProductionDepartment.No = EnumMasterTable.ProductionDepartment
        masterProductionDepartment.TableName = BISFramework.DbTable.ProductionDepartment
        masterProductionDepartment.TableAlias = "Production Department"
        listTable.Add(masterProductionDepartment)

        ' GetSyncData has no Case for CustomerFinger, so passing this entry's No falls through the
        ' Select Case and returns Nothing instead of rows.
        Dim masterCustomerFinger As New MasterTable()
        masterCustomerFinger.Checked = False
        masterCustomerFinger.No = EnumMasterTable.CustomerFinger
        masterCustomerFinger.TableName = BISFramework.DbTable.CustomerFinger
        masterCustomerFinger.TableAlias = "Daftar Jari Pelanggan"
        listTable.Add(masterCustomerFinger)

        Dim masterBillOfMaterial As New MasterTable()
        masterBillOfMaterial.Checked = False
        masterBillOfMaterial.No = EnumMasterTable.BOM
        masterBillOfMaterial.TableName = BISFramework.DbTable.BillOfMaterial
        masterBillOfMaterial.TableAlias = "BOM"
        listTable.Add(masterBillOfMaterial)

        Dim masterPaymentMethods As New MasterTable()
        masterPaymentMethods.Checked = False
        masterPaymentMethods.No = EnumMasterTable.PaymentMethode
        masterPaymentMethods.TableName = BISFramework.DbTable.PaymentMethods
        masterPaymentMethods.TableAlias = "Metode Pembayaran"
        listTable.Add(masterPaymentMethods)

        ' This one entry carries only the Users table name, yet GetSyncData answers its No with
        ' the users and all the role tables together in one list.
        Dim masterUser As New MasterTable()
        masterUser.Checked = False
        masterUser.No = EnumMasterTable.UserAndRole
        masterUser.TableName = BISFramework.DbTable.Users
        masterUser.TableAlias = "User Dan Role"
        listTable.Add(masterUser)

        Dim masterAdvanceReport As New MasterTable()
        masterAdvanceReport.Checked = False
        masterAdvanceReport.No = EnumMasterTable.AdvanceReport
        masterAdvanceReport.TableName = BISFramework.DbTable.AdvanceReport
        masterAdvanceReport.TableAlias = "AdvanceReport"
        listTable.Add(masterAdvanceReport)

        ' Each entry is returned with Checked False; marking which tables to sync is left to
        ' whoever receives the list.
        Return listTable
    End Function

    ''' <summary>
    ''' Loads every record of one master table, chosen by the No value from SetMasterTable, and
    ''' returns the rows. Each Case loads one entity type with a Nothing filter, so the whole table
    ''' comes back, except UserAndRole.
    ''' </summary>
    Private Function GetSyncData(ByVal Type As Integer) As IList
        Dim listSync As IList
        ' Starting from Nothing means any Type that matches no Case, such as an integer outside
        ' EnumMasterTable, comes back as Nothing; callers have to check for that before using the
        ' result.
        listSync = Nothing
        ' Type is an Integer compared with EnumMasterTable members, so the value passed must be a
        ' No stored by SetMasterTable; for example, the Pajak entry's No leads to the Tax load
        ' below.
        Select Case Type
            Case EnumMasterTable.Kategori
                ' DirectCast needs SQL to really be an SQLFramework at run time, otherwise it
                ' throws InvalidCastException; every Case repeats this cast before calling the
                ' generic SelectTable for its own entity type.
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of Category)(Nothing)
            Case EnumMasterTable.Pengiriman
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of Shipment)(Nothing)
            Case EnumMasterTable.TipePemasok
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of SupplierType)(Nothing)
            Case EnumMasterTable.TipePelanggan
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of CustomerType)(Nothing)
            Case EnumMasterTable.SyaratPembayaran
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of Term)(Nothing)
            Case EnumMasterTable.Pajak
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of Tax)(Nothing)
            Case EnumMasterTable.MataUang
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of Currency)(Nothing)
            Case EnumMasterTable.Team
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of SalesTeam)(Nothing)
            Case EnumMasterTable.Wilayah
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of Region)(Nothing)
            Case EnumMasterTable.Merek
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of Brand)(Nothing)
            Case EnumMasterTable.Cabang
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of Branch)(Nothing)
            Case EnumMasterTable.Kota
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of City)(Nothing)
            ' Select Case matches by value, not position, so listing Negara before Provinsi (and Kolektor
            ' before Salesman) changes nothing.
            Case EnumMasterTable.Negara
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of Country)(Nothing)
            Case EnumMasterTable.Provinsi
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of Province)(Nothing)
            Case EnumMasterTable.Akun
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of Account)(Nothing)
            Case EnumMasterTable.CostCenter
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of CostCenter)(Nothing)
            Case EnumMasterTable.Pelanggan
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of Customer)(Nothing)
            Case EnumMasterTable.Supplier
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of Supplier)(Nothing)
            Case EnumMasterTable.Kolektor
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of Collector)(Nothing)
            Case EnumMasterTable.Salesman
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of Salesman)(Nothing)
            Case EnumMasterTable.BarangDanJasa
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of Product)(Nothing)
            Case EnumMasterTable.Gudang
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of Warehouse)(Nothing)
            Case EnumMasterTable.ProductionDepartment
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of ProductionDepartment)(Nothing)
            Case EnumMasterTable.BOM
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of BillOfMaterial)(Nothing)
            Case EnumMasterTable.PaymentMethode
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of PaymentMethod)(Nothing)
            ' Users and roles are spread over 26 entity types, so this branch builds one list from
            ' several multi-type loads instead of a single SelectTable call.
            Case EnumMasterTable.UserAndRole
                Dim ListX As List(Of Object)
                Dim ListY As List(Of Object)
                Dim ListZ As List(Of Object)
                ' The 26 types are split across three calls of nine, ten and seven type
                ' parameters; each call returns a List(Of Object) in which rows of its types sit
                ' side by side.
                ListX = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of User, Role, RoleAccount, RoleAccountAuthorization, RoleAccountType, RoleAccountVerification, RoleAdvanceReport, RoleBranch, RoleCategory)("")
                ListY = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of RoleChat, RoleCustomer, RoleCustomerType, RoleCustomModule, RoleCustomReport, RoleKitchenCategory, RoleModule, RoleOtherModule, RoleOtherSetting, RoleProduct)("")
                ListZ = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of RoleReminder, RoleReport, RoleReportCategory, RoleSMs, RoleSupplier, RoleSupplierType, RoleCustomOtherModule)("")
                ' ListY and ListZ are appended onto ListX itself, so the result holds the first
                ' group's rows, then the second's, then the third's; if ListX were Nothing this
                ' line would throw, and AddRange throws when given Nothing.
                ListX.AddRange(ListY)
                ListX.AddRange(ListZ)
                ' A List(Of Object) implements IList, so the combined list is returned through
                ' listSync as it is, with no copy or conversion.
                listSync = ListX
            Case EnumMasterTable.AdvanceReport
                ' AdvanceReport is loaded like the simple tables, as one type with a Nothing
                ' filter, and does not share the role tables' branch above.
                listSync = DirectCast(SQL, IxroRel.AdoNetOOP.SQLFramework).SelectTable(Of AdvanceReport)(Nothing)
        End Select
        ' The caller gets only an IList, so it has to know from Type which element type to expect;
        ' for UserAndRole the list mixes users with every role type, in the group order set above.
        Return listSync
    End Function
End Class
