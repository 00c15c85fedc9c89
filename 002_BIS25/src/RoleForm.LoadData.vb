' Reloads the role being edited from the database by its RoleNo and copies it into the form: name
' and flag check boxes, the filter-method combo boxes, about sixteen grids, and the authority
' limit text boxes. For most grids, a role setting picks between a list built for this role (the
' Create...Update calls) and a full list that takes no role number. Plafon and authority values
' come from per-role other-setting rows, and missing rows fall back to fixed defaults.
' _EditedObject must already hold a role before the call, because its RoleNo is read to build the
' query.
Imports IxroRel.Control
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Partial Public Class RoleForm
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub LoadData()
        ' The field is replaced by the freshly selected row, so any values changed on the old
        ' object in memory are lost. If _EditedObject is Nothing on entry, reading RoleNo here
        ' throws.
        _EditedObject = SQL.SelectObject(Of Role)(DbColumns.RoleNo, _EditedObject.RoleNo, "")

        ' When no row comes back, the field stays Nothing and every control keeps whatever it
        ' showed before.
        If _EditedObject Is Nothing Then Exit Sub

        RoleNameMultiTypeTextBox.Text = _EditedObject.RoleName
        IsAllSMSReportCheckBox.Checked = _EditedObject.IsAllSMSReport
        IsChatAllUserCheckBox.Checked = _EditedObject.IsChatAllUser
        ShowAllAdvanceReportCheckBox.Checked = _EditedObject.ShowAllAdvanceReport

        ' These combo values come from the same method numbers that the branches below test. The
        ' selection shown and the grid contents therefore agree when loading, though changing a
        ' combo later does not rebind the grids here.
        FilterCustomerMultiColumnComboBox.SelectedValue = _EditedObject.FilterCustomerMethodNo
        FilterSupplierMultiColumnComboBox.SelectedValue = _EditedObject.FilterSupplierMethodNo
        FilterProdukMultiColumnComboBox.SelectedValue = _EditedObject.FilterProductMethodNo
        FilterSalesMultiColumnComboBox.SelectedValue = _EditedObject.FilterSalesMethodNo
        FilterJvMultiColumnComboBox.SelectedValue = _EditedObject.FilterJVMethodNo
        ReportMultiColumnComboBox.SelectedValue = _EditedObject.FilterReportMethodNo
        FilterAccountMultiColumnComboBox.SelectedValue = _EditedObject.FilterAccountMethodNo

        ' A role with no default warehouse leaves the combo's current selection in place instead
        ' of clearing it.
        If _EditedObject.DefaultWarehouseNo IsNot Nothing Then
            WarehouseDefaultMultiColumnComboBox.SelectedValue = _EditedObject.DefaultWarehouseNo
        End If

        ' DefaultAreaNo is unwrapped with .Value, so the combo gets the plain number, not the
        ' nullable wrapper.
        If _EditedObject.DefaultAreaNo IsNot Nothing Then
            AreaMultiColumnComboBox.SelectedValue = _EditedObject.DefaultAreaNo.Value
        End If

        ' Module rights and the other-module, verification and authorization grids are always
        ' built for this role, whatever its filter settings.
        Dim roleModuleList = GlobalModule.SQL.CreateRoleModuleUpdate(_EditedObject.RoleNo)
        VDataGridView1.DataSource = roleModuleList.ToList

        VDataGridView3.DataSource = GlobalModule.SQL.CreateRoleOtherModuleUpdate(_EditedObject.RoleNo)
        VDataGridView12.DataSource = GlobalModule.SQL.CreateRoleAccountVerificationUpdate(_EditedObject.RoleNo)
        VDataGridView13.DataSource = GlobalModule.SQL.CreateRoleAccountAuthorizationUpdate(_EditedObject.RoleNo)
        ' With NoFilter, both report grids get the full unfiltered lists. With any other report
        ' filter, the report list is rebuilt from this role's RoleReport and RoleCustomReport
        ' rows, and the category list from the role.
        If _EditedObject.FilterReportMethodNo = EnumFilterReportMethods.NoFilter Then
            VDataGridView2.DataSource = GlobalModule.SQL.CreateRoleReport()
            VDataGridView14.DataSource = GlobalModule.SQL.CreateRoleReportCategory()
        Else
            Dim roleReportList = GlobalModule.SQL.CreateRoleReportUpdate(_EditedObject.RoleNo, GlobalModule.SQL.SelectTable(Of RoleReport)(DbColumns.RoleNo, CObj(_EditedObject.RoleNo), ""), GlobalModule.SQL.SelectTable(Of RoleCustomReport)(DbColumns.RoleNo, CObj(_EditedObject.RoleNo), ""))
            VDataGridView2.DataSource = roleReportList.ToList

            Dim roleReportCategoryList = GlobalModule.SQL.CreateRoleReportCategoryUpdate(_EditedObject.RoleNo)
            VDataGridView14.DataSource = roleReportCategoryList.ToList
        End If

        ' The details grid and the category grid are decided separately. FilterByDetails gives a
        ' per-role supplier list and a full type list, FilterByCategory gives the reverse, and any
        ' other method gives full lists in both.
        If _EditedObject.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
            Dim roleSupplierList = GlobalModule.SQL.CreateRoleSupplierUpdate(_EditedObject.RoleNo)
            VDataGridView4.DataSource = roleSupplierList.ToList
        Else
            VDataGridView4.DataSource = GlobalModule.SQL.CreateRoleSupplier()
        End If
        If _EditedObject.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
            Dim roleSupplierTypeList = GlobalModule.SQL.CreateRoleSupplierTypeUpdate(_EditedObject.RoleNo)
            VDataGridView8.DataSource = roleSupplierTypeList.ToList
        Else
            VDataGridView8.DataSource = GlobalModule.SQL.CreateRoleSupplierType()

        End If
        ' Customers follow the same pairing as suppliers: the detail grid is per-role only for
        ' FilterByDetails, and the type grid only for FilterByCategory.
        If _EditedObject.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then

            Dim roleCustomerList = GlobalModule.SQL.CreateRoleCustomerUpdate(_EditedObject.RoleNo)
            VDataGridView5.DataSource = roleCustomerList.ToList
        Else
            VDataGridView5.DataSource = GlobalModule.SQL.CreateRoleCustomer()
        End If
        If _EditedObject.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
            Dim roleCustomerTypeList = GlobalModule.SQL.CreateRoleCustomerTypeUpdate(_EditedObject.RoleNo)
            VDataGridView9.DataSource = roleCustomerTypeList.ToList
        Else
            VDataGridView9.DataSource = GlobalModule.SQL.CreateRoleCustomerType()
        End If
        ' Products use the same rule, with VDataGridView7 for items and VDataGridView6 for
        ' categories.
        If _EditedObject.FilterProductMethodNo = EnumFilterMethods.FilterByDetails Then
            Dim roleProductList = GlobalModule.SQL.CreateRoleProductUpdate(_EditedObject.RoleNo)
            VDataGridView7.DataSource = roleProductList.ToList
        Else
            VDataGridView7.DataSource = GlobalModule.SQL.CreateRoleProduct()
        End If
        If _EditedObject.FilterProductMethodNo = EnumFilterMethods.FilterByCategory Then
            Dim roleProductCategoryList = GlobalModule.SQL.CreateRoleProductCategoryUpdate(_EditedObject.RoleNo)
            VDataGridView6.DataSource = roleProductCategoryList.ToList
        Else
            VDataGridView6.DataSource = GlobalModule.SQL.CreateRoleProductCategory()
        End If

        ' When the role may chat with all users, the grid shows the full chat list and CheckBox9
        ' is ticked. CheckBox9 is not touched in the other branch, so there it keeps its earlier
        ' state.
        If _EditedObject.IsChatAllUser Then
            VDataGridView10.DataSource = GlobalModule.SQL.CreateRoleChat()
            CheckBox9.Checked = _EditedObject.IsChatAllUser
        Else
            Dim roleChatList = GlobalModule.SQL.CreateRoleChatUpdate(_EditedObject.RoleNo)
            VDataGridView10.DataSource = roleChatList.ToList
        End If

        ' Accounts and account types switch together. NoFilter binds both full lists, and any
        ' other account method binds both per-role lists.
        If _EditedObject.FilterAccountMethodNo = EnumFilterAccountMethods.NoFilter Then
            VDataGridView11.DataSource = GlobalModule.SQL.CreateRoleAccount()
            VDataGridView16.DataSource = GlobalModule.SQL.CreateRoleAccountType()
        Else

            Dim roleAccountList = GlobalModule.SQL.CreateRoleAccountUpdate(_EditedObject.RoleNo)
            Dim roleAccountTypeList = GlobalModule.SQL.CreateRoleAccountTypeUpdate(_EditedObject.RoleNo)
            VDataGridView11.DataSource = roleAccountList.ToList
            VDataGridView16.DataSource = roleAccountTypeList.ToList
        End If

        'bagian kitchen / bagian produksi ====================================================================
        Dim roleKitcenList = GlobalModule.SQL.CreateRoleKitchenCategoryUpdate(_EditedObject.RoleNo)
        ' Kitchen categories, reminder types and branches are always loaded per-role, with no
        ' filter switch.
        VDataGridView15.DataSource = roleKitcenList.ToList()

        Dim reminderTypeList = GlobalModule.SQL.CreateRoleReminderTypeUpdate(_EditedObject.RoleNo)
        ReminderTypeVDataGridView.DataSource = reminderTypeList.ToList
        ' The advance report grid is per-role only when ShowAllAdvanceReport is False. Otherwise
        ' it shows the full list.
        If _EditedObject.ShowAllAdvanceReport = False Then
            Dim roleAdvanceReportList = GlobalModule.SQL.CreateRoleAdvanceReportUpdate(_EditedObject.RoleNo)
            AdvanceReportVDataGridView.DataSource = roleAdvanceReportList.ToList
        Else
            AdvanceReportVDataGridView.DataSource = GlobalModule.SQL.CreateRoleAdvanceReport.ToList
        End If
        Dim roleBranchList = GlobalModule.SQL.CreateRoleBranchUpdate(_EditedObject.RoleNo)
        BranchVDataGridView.DataSource = roleBranchList.ToList

        ' The stored over-plafon type is one-based and the combo index is zero-based. A stored
        ' value of 2 selects index 1, and a missing setting selects index 0, the same as a stored
        ' 1.
        Dim setting = GlobalModule.SQL.GetRoleOtherSettingValue(EnumOtherSetting.OverPlafonTypeNo, _EditedObject.RoleNo)
        If setting IsNot Nothing Then
            OverPlafonTypeMultiColumnComboBox.SelectedIndex = CInt(setting.SettingValue) - 1
        Else
            OverPlafonTypeMultiColumnComboBox.SelectedIndex = 0
        End If

        ' The maximum plafon authorization is shown in GlobalModule.DecimalFormat. With no setting
        ' row, the box is emptied instead of showing zero.
        setting = GlobalModule.SQL.GetRoleOtherSettingValue(EnumOtherSetting.MaxPlafonAuthentication, _EditedObject.RoleNo)
        If setting IsNot Nothing Then
            MaximalAutorisasiPlafonMultiTypeTextBox.Text = CDec(setting.SettingValue).ToString(GlobalModule.DecimalFormat)
        Else
            MaximalAutorisasiPlafonMultiTypeTextBox.Text = Nothing
        End If

        ' Each authority setting holds a range: SettingValue is the minimum and SettingValue2 the
        ' maximum. A missing maximum shows "0", and a missing row shows "0" in both boxes. The
        ' same steps repeat for every authority below.
        setting = GlobalModule.SQL.GetRoleOtherSettingValue(EnumOtherSetting.AuthorityPO, _EditedObject.RoleNo)
        If setting IsNot Nothing Then
            AuthorityPOMinMultiTypeTextBox.Text = CDec(setting.SettingValue).ToString(GlobalModule.DecimalFormat)
            If setting.SettingValue2 IsNot Nothing Then
                AuthorityPOMaxMultiTypeTextBox.Text = CDec(setting.SettingValue2).ToString(GlobalModule.DecimalFormat)
            Else
                AuthorityPOMaxMultiTypeTextBox.Text = "0"
            End If
        Else
            AuthorityPOMinMultiTypeTextBox.Text = "0"
            AuthorityPOMaxMultiTypeTextBox.Text = "0"
        End If

        ' Purchase authority follows the same min/max rule as PO authority.
        setting = GlobalModule.SQL.GetRoleOtherSettingValue(EnumOtherSetting.AuthorityPurchase, _EditedObject.RoleNo)
        If setting IsNot Nothing Then
            AuthorityPurchaseMinMultiTypeTextBox.Text = CDec(setting.SettingValue).ToString(GlobalModule.DecimalFormat)
            If setting.SettingValue2 IsNot Nothing Then
                AuthorityPurchaseMaxMultiTypeTextBox.Text = CDec(setting.SettingValue2).ToString(GlobalModule.DecimalFormat)
            Else
                AuthorityPurchaseMaxMultiTypeTextBox.Text = "0"
            End If
        Else
            AuthorityPurchaseMinMultiTypeTextBox.Text = "0"
            AuthorityPurchaseMaxMultiTypeTextBox.Text = "0"
        End If

        ' Purchase return authority uses the same min/max rule.
        setting = GlobalModule.SQL.GetRoleOtherSettingValue(EnumOtherSetting.AuthorityPurchaseReturn, _EditedObject.RoleNo)
        If setting IsNot Nothing Then
            AuthorityPurchaseReturnMinMultiTypeTextBox.Text = CDec(setting.SettingValue).ToString(GlobalModule.DecimalFormat)
            If setting.SettingValue2 IsNot Nothing Then
                AuthorityPurchaseReturnMaxMultiTypeTextBox.Text = CDec(setting.SettingValue2).ToString(GlobalModule.DecimalFormat)
            Else
                AuthorityPurchaseReturnMaxMultiTypeTextBox.Text = "0"
            End If
        Else
            AuthorityPurchaseReturnMinMultiTypeTextBox.Text = "0"
            AuthorityPurchaseReturnMaxMultiTypeTextBox.Text = "0"
        End If

        ' Sales authority uses the same min/max rule, converting each stored value with CDec
        ' before formatting.
        setting = GlobalModule.SQL.GetRoleOtherSettingValue(EnumOtherSetting.AuthoritySales, _EditedObject.RoleNo)
        If setting IsNot Nothing Then
            AuthoritySalesMinMultiTypeTextBox.Text = CDec(setting.SettingValue).ToString(GlobalModule.DecimalFormat)
            If setting.SettingValue2 IsNot Nothing Then
                AuthoritySalesMaxMultiTypeTextBox.Text = CDec(setting.SettingValue2).ToString(GlobalModule.DecimalFormat)
            Else
                AuthoritySalesMaxMultiTypeTextBox.Text = "0"
            End If
        Else
            AuthoritySalesMinMultiTypeTextBox.Text = "0"
            AuthoritySalesMaxMultiTypeTextBox.Text = "0"
        End If

        ' Sales order authority uses the same min/max rule.
        setting = GlobalModule.SQL.GetRoleOtherSettingValue(EnumOtherSetting.AuthoritySalesOrder, _EditedObject.RoleNo)
        If setting IsNot Nothing Then
            AuthoritySalesOrderMinMultiTypeTextBox.Text = CDec(setting.SettingValue).ToString(GlobalModule.DecimalFormat)
            If setting.SettingValue2 IsNot Nothing Then
                AuthoritySalesOrderMaxMultiTypeTextBox.Text = CDec(setting.SettingValue2).ToString(GlobalModule.DecimalFormat)
            Else
                AuthoritySalesOrderMaxMultiTypeTextBox.Text = "0"
            End If
        Else
            AuthoritySalesOrderMinMultiTypeTextBox.Text = "0"
            AuthoritySalesOrderMaxMultiTypeTextBox.Text = "0"
        End If

        ' Sales quotation authority uses the same min/max rule.
        setting = GlobalModule.SQL.GetRoleOtherSettingValue(EnumOtherSetting.AuthoritySalesQuotation, _EditedObject.RoleNo)
        If setting IsNot Nothing Then
            AuthoritySalesQuotationMinMultiTypeTextBox.Text = CDec(setting.SettingValue).ToString(GlobalModule.DecimalFormat)
            If setting.SettingValue2 IsNot Nothing Then
                AuthoritySalesQuotationMaxMultiTypeTextBox.Text = CDec(setting.SettingValue2).ToString(GlobalModule.DecimalFormat)
            Else
                AuthoritySalesQuotationMaxMultiTypeTextBox.Text = "0"
            End If
        Else
            AuthoritySalesQuotationMinMultiTypeTextBox.Text = "0"
            AuthoritySalesQuotationMaxMultiTypeTextBox.Text = "0"
        End If

        ' Sales return authority uses the same min/max rule, and it is the last of the authority
        ' pairs.
        setting = GlobalModule.SQL.GetRoleOtherSettingValue(EnumOtherSetting.AuthoritySalesReturn, _EditedObject.RoleNo)
        If setting IsNot Nothing Then
            AuthoritySalesReturnMinMultiTypeTextBox.Text = CDec(setting.SettingValue).ToString(GlobalModule.DecimalFormat)
            If setting.SettingValue2 IsNot Nothing Then
                AuthoritySalesReturnMaxMultiTypeTextBox.Text = CDec(setting.SettingValue2).ToString(GlobalModule.DecimalFormat)
            Else
                AuthoritySalesReturnMaxMultiTypeTextBox.Text = "0"
            End If
        Else
            AuthoritySalesReturnMinMultiTypeTextBox.Text = "0"
            AuthoritySalesReturnMaxMultiTypeTextBox.Text = "0"
        End If

        'Allowed Role
        AllowedRoleVDataGridView.DataSource = GlobalModule.SQL.CreateRoleAllowedRoleUpdate(_EditedObject.RoleNo)
        ' The allowed-role grid above is always the per-role list. This check box only mirrors
        ' IsAllRole and does not change what the grid was bound to.
        AllRoleCheckBox.Checked = _EditedObject.IsAllRole

    End Sub


End Class
