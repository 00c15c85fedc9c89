' Fills the role form from a mixed list of objects that holds one Role and its permission rows. It
' sorts the list by runtime type, copies the Role's flags and filter choices into the header
' controls, and binds each grid. A grid shows the saved rows merged by a SQL.Create...Update call,
' or the full list from the plain SQL.Create... call when the role's filter choice does not
' restrict that grid. Authority limits are not taken from the list but looked up by role number
' through GlobalModule.SQL.GetRoleOtherSettingValue. The close button cancels the dialog, and
' RefreshForm hands off to BISGlobalFunction.RefreshRole.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraEditors
Imports System.Data.SqlClient
Imports BIS.GlobalModule
Imports IxroRel.EXML

Partial Public Class RoleForm
    Inherits XtraForm

    ''' <summary>
    ''' Does nothing when Allobj is Nothing, empty, or holds no Role. In those cases every control
    ''' keeps whatever it showed before. Otherwise each control and grid set below is overwritten,
    ''' except the few noted as conditional.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            ' FirstOrDefault means only the first Role in the list is used. Any further Role
            ' entries are ignored, and all child lists below are bound under this one RoleNo.
            Dim ObjHisRole As Role = Allobj.OfType(Of Role)().FirstOrDefault
            If ObjHisRole Is Nothing Then Exit Sub
            RoleNameMultiTypeTextBox.Text = ObjHisRole.RoleName
            IsAllSMSReportCheckBox.Checked = ObjHisRole.IsAllSMSReport
            IsChatAllUserCheckBox.Checked = ObjHisRole.IsChatAllUser
            ShowAllAdvanceReportCheckBox.Checked = ObjHisRole.ShowAllAdvanceReport
            ' These combo values are the same method numbers that the If blocks below test. The
            ' selected filter mode and the grid contents therefore come from one source and agree
            ' when loading finishes.
            FilterCustomerMultiColumnComboBox.SelectedValue = ObjHisRole.FilterCustomerMethodNo
            FilterSupplierMultiColumnComboBox.SelectedValue = ObjHisRole.FilterSupplierMethodNo
            FilterProdukMultiColumnComboBox.SelectedValue = ObjHisRole.FilterProductMethodNo
            FilterSalesMultiColumnComboBox.SelectedValue = ObjHisRole.FilterSalesMethodNo
            FilterJvMultiColumnComboBox.SelectedValue = ObjHisRole.FilterJVMethodNo
            ReportMultiColumnComboBox.SelectedValue = ObjHisRole.FilterReportMethodNo
            FilterAccountMultiColumnComboBox.SelectedValue = ObjHisRole.FilterAccountMethodNo
            ' With no default warehouse the combo is left untouched, so it can still show a value
            ' from earlier use of the form.
            If Not ObjHisRole.DefaultWarehouseNo Is Nothing Then
                WarehouseDefaultMultiColumnComboBox.SelectedValue = ObjHisRole.DefaultWarehouseNo
            Else
            End If
            ' DefaultAreaNo is nullable, so .Value is read only after the Nothing check; with no
            ' area the combo keeps its prior selection.
            If ObjHisRole.DefaultAreaNo IsNot Nothing Then AreaMultiColumnComboBox.SelectedValue = ObjHisRole.DefaultAreaNo.Value
            ' OfType returns only the elements of the requested type, so each list is empty rather
            ' than Nothing when the snapshot has no rows of that kind.
            Dim RoleModules As List(Of RoleModule) = Allobj.OfType(Of RoleModule)().ToList
            Dim RoleCustomModules As List(Of RoleCustomModule) = Allobj.OfType(Of RoleCustomModule)().ToList
            Dim RoleOtherModules As List(Of RoleOtherModule) = Allobj.OfType(Of RoleOtherModule)().ToList
            Dim RoleCustomOtherModules As List(Of RoleCustomOtherModule) = Allobj.OfType(Of RoleCustomOtherModule)().ToList
            Dim ListRoleAccountVerification As List(Of RoleAccountVerification) = Allobj.OfType(Of RoleAccountVerification)().ToList
            Dim ListRoleAccountAuthorization As List(Of RoleAccountAuthorization) = Allobj.OfType(Of RoleAccountAuthorization)().ToList
            Dim ListReport As List(Of RoleReport) = Allobj.OfType(Of RoleReport)().ToList
            Dim ListCustomReport As List(Of RoleCustomReport) = Allobj.OfType(Of RoleCustomReport)().ToList
            Dim ListReportCategory As List(Of RoleReportCategory) = Allobj.OfType(Of RoleReportCategory)().ToList
            Dim ListSupplier As List(Of RoleSupplier) = Allobj.OfType(Of RoleSupplier)().ToList
            Dim ListSupplierType As List(Of RoleSupplierType) = Allobj.OfType(Of RoleSupplierType)().ToList
            Dim ListCustomerType As List(Of RoleCustomerType) = Allobj.OfType(Of RoleCustomerType)().ToList
            Dim ListCustomer As List(Of RoleCustomer) = Allobj.OfType(Of RoleCustomer)().ToList
            Dim ListProduct As List(Of RoleProduct) = Allobj.OfType(Of RoleProduct)().ToList
            Dim ListCategory As List(Of RoleCategory) = Allobj.OfType(Of RoleCategory)().ToList
            Dim ListChat As List(Of RoleChat) = Allobj.OfType(Of RoleChat)().ToList
            Dim ListAccount As List(Of RoleAccount) = Allobj.OfType(Of RoleAccount)().ToList
            Dim ListAccountType As List(Of RoleAccountType) = Allobj.OfType(Of RoleAccountType)().ToList
            Dim ListReminder As List(Of RoleReminder) = Allobj.OfType(Of RoleReminder)().ToList
            Dim ListKitchen As List(Of RoleKitchenCategory) = Allobj.OfType(Of RoleKitchenCategory)().ToList
            Dim ListAdvanceReport As List(Of RoleAdvanceReport) = Allobj.OfType(Of RoleAdvanceReport)().ToList
            Dim ListBranch As List(Of RoleBranch) = Allobj.OfType(Of RoleBranch)().ToList
            Dim ListAllowedRole As List(Of AllowedRole) = Allobj.OfType(Of AllowedRole)().ToList
            ' Modules are always merged from both the standard and the custom module rows,
            ' whatever the filter settings. ToList hands the grid a new list instead of the one
            ' returned.
            Dim listRoleModule As List(Of RoleModuleInherit) = SQL.CreateRoleModuleUpdate(ObjHisRole.RoleNo, RoleModules, RoleCustomModules)
            VDataGridView1.DataSource = listRoleModule.ToList
            VDataGridView3.DataSource = SQL.CreateRoleOtherModuleUpdate(ObjHisRole.RoleNo, RoleOtherModules, RoleCustomOtherModules)
            VDataGridView12.DataSource = SQL.CreateRoleAccountVerificationUpdate(ObjHisRole.RoleNo, ListRoleAccountVerification)
            VDataGridView13.DataSource = SQL.CreateRoleAccountAuthorizationUpdate(ObjHisRole.RoleNo, ListRoleAccountAuthorization)
            ' With FilterReportMethodNo equal to NoFilter, ListReport, ListCustomReport and
            ' ListReportCategory are not used. Both report grids get the unmerged lists, and any
            ' saved report rows are not shown.
            If ObjHisRole.FilterReportMethodNo = EnumFilterReportMethods.NoFilter Then
                VDataGridView2.DataSource = SQL.CreateRoleReport()
                VDataGridView14.DataSource = SQL.CreateRoleReportCategory()
            Else
                Dim listRoleReportt As List(Of RoleReportInherit) = SQL.CreateRoleReportUpdate(ObjHisRole.RoleNo, ListReport, ListCustomReport)
                VDataGridView2.DataSource = listRoleReportt.ToList
                Dim listRoleReportCategory1 As List(Of RoleReportCategoryInherit) = SQL.CreateRoleReportCategoryUpdate(ObjHisRole.RoleNo, ListReportCategory)
                VDataGridView14.DataSource = listRoleReportCategory1.ToList
            End If
            ' Only the FilterByDetails mode merges the saved supplier rows into the supplier grid.
            ' Any other mode gives that grid the plain list.
            If ObjHisRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByDetails Then
                Dim listRoleSupplier As List(Of RoleSupplierInherit) = SQL.CreateRoleSupplierUpdate(ObjHisRole.RoleNo, ListSupplier)
                VDataGridView4.DataSource = listRoleSupplier.ToList
            Else
                VDataGridView4.DataSource = SQL.CreateRoleSupplier()
            End If
            ' The supplier type grid is merged only under FilterByCategory. Because one method
            ' number drives both tests, at most one of the two supplier grids shows saved rows.
            ' For example, FilterByCategory gives grid 8 the merged types and grid 4 the plain
            ' supplier list.
            If ObjHisRole.FilterSupplierMethodNo = EnumFilterMethods.FilterByCategory Then
                Dim listRoleSupplierType As List(Of RoleSupplierTypeInherit) = SQL.CreateRoleSupplierTypeUpdate(ObjHisRole.RoleNo, ListSupplierType)
                VDataGridView8.DataSource = listRoleSupplierType.ToList
            Else
                VDataGridView8.DataSource = SQL.CreateRoleSupplierType()
            End If
            ' Customers follow the same rule as suppliers: the details grid is merged under
            ' FilterByDetails, the type grid under FilterByCategory, and the other grid gets the
            ' plain list.
            If ObjHisRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByDetails Then
                Dim listRoleCustomer As List(Of RoleCustomerInherit) = SQL.CreateRoleCustomerUpdate(ObjHisRole.RoleNo, ListCustomer)
                VDataGridView5.DataSource = listRoleCustomer.ToList
            Else
                VDataGridView5.DataSource = SQL.CreateRoleCustomer()
            End If
            If ObjHisRole.FilterCustomerMethodNo = EnumFilterMethods.FilterByCategory Then
                Dim listRoleCustomerType As List(Of RoleCustomerTypeInherit) = SQL.CreateRoleCustomerTypeUpdate(ObjHisRole.RoleNo, ListCustomerType)
                VDataGridView9.DataSource = listRoleCustomerType.ToList
            Else
                VDataGridView9.DataSource = SQL.CreateRoleCustomerType()
            End If
            ' Products follow the same split. Under FilterByDetails, ListProduct is merged into
            ' grid 7. Under FilterByCategory, ListCategory is merged into grid 6. Each other case
            ' uses the plain list.
            If ObjHisRole.FilterProductMethodNo = EnumFilterMethods.FilterByDetails Then
                Dim listRoleProduct As List(Of RoleProductInherit) = SQL.CreateRoleProductUpdate(ObjHisRole.RoleNo, ListProduct)
                VDataGridView7.DataSource = listRoleProduct.ToList
            Else
                VDataGridView7.DataSource = SQL.CreateRoleProduct()
            End If
            If ObjHisRole.FilterProductMethodNo = EnumFilterMethods.FilterByCategory Then
                Dim ListRoleProductCategory As List(Of RoleProductCategoryInherit) = SQL.CreateRoleProductCategoryUpdate(ObjHisRole.RoleNo, ListCategory)
                VDataGridView6.DataSource = ListRoleProductCategory.ToList
            Else
                VDataGridView6.DataSource = SQL.CreateRoleProductCategory()
            End If
            ' The test here is reversed compared with the filter blocks: all-users chat shows the
            ' full list, and only a restricted role merges ListChat. CheckBox9 is set only on the
            ' True branch, so on the False branch it keeps its earlier state.
            If ObjHisRole.IsChatAllUser = True Then
                VDataGridView10.DataSource = SQL.CreateRoleChat()
                CheckBox9.Checked = ObjHisRole.IsChatAllUser
            Else
                Dim listRoleChat As List(Of RoleChatInherit) = SQL.CreateRoleChatUpdate(ObjHisRole.RoleNo, ListChat)
                VDataGridView10.DataSource = listRoleChat.ToList
            End If
            ' Unlike suppliers or customers, accounts and account types move together. NoFilter
            ' gives both grids the plain lists, and any other value merges both from the saved
            ' rows.
            If ObjHisRole.FilterAccountMethodNo = EnumFilterAccountMethods.NoFilter Then
                VDataGridView11.DataSource = SQL.CreateRoleAccount()
                VDataGridView16.DataSource = SQL.CreateRoleAccountType
            Else
                Dim listRoleAccount As List(Of RoleAccountInherit) = SQL.CreateRoleAccountUpdate(ObjHisRole.RoleNo, ListAccount)
                Dim listRoleAccountType As List(Of RoleAccountTypeInherit) = SQL.CreateRoleAccountTypeUpdate(ObjHisRole.RoleNo, ListAccountType)
                VDataGridView11.DataSource = listRoleAccount.ToList
                VDataGridView16.DataSource = listRoleAccountType.ToList
            End If
            ' Kitchen categories and reminder types have no filter switch. They are always merged
            ' with the role's saved rows.
            VDataGridView15.DataSource = SQL.CreateRoleKitchenCategoryUpdate(ObjHisRole.RoleNo, ListKitchen).ToList
            ReminderTypeVDataGridView.DataSource = SQL.CreateRoleReminderTypeUpdate(ObjHisRole.RoleNo, ListReminder).ToList
            ' A False ShowAllAdvanceReport merges the saved advance report rows. True shows the
            ' full list and ignores ListAdvanceReport.
            If ObjHisRole.ShowAllAdvanceReport = False Then
                AdvanceReportVDataGridView.DataSource = SQL.CreateRoleAdvanceReportUpdate(ObjHisRole.RoleNo, ListAdvanceReport).ToList
            Else
                AdvanceReportVDataGridView.DataSource = SQL.CreateRoleAdvanceReport.ToList
            End If
            ' The branch grid call receives only the role number, so its contents depend on what
            ' CreateRoleBranchUpdate looks up for that number.
            BranchVDataGridView.DataSource = SQL.CreateRoleBranchUpdate(ObjHisRole.RoleNo).ToList
            ' From here on, values are read by role number through GlobalModule.SQL, not from
            ' Allobj. SettingValue is treated as a one-based position: a stored 2 selects index 1.
            ' With no stored setting the first entry, index 0, is selected.
            Dim ObjHisRoleOtherSetting1 As RoleOtherSetting = GlobalModule.SQL.GetRoleOtherSettingValue(EnumOtherSetting.OverPlafonTypeNo, ObjHisRole.RoleNo)
            If Not ObjHisRoleOtherSetting1 Is Nothing Then
                OverPlafonTypeMultiColumnComboBox.SelectedIndex = CInt(ObjHisRoleOtherSetting1.SettingValue) - 1
            Else
                OverPlafonTypeMultiColumnComboBox.SelectedIndex = 0
            End If
            ' CDec throws if the stored text cannot convert to Decimal. A missing setting clears
            ' the box to Nothing, where the authority pairs below fall back to "0".
            Dim ObjHisRoleOtherSetting2 As RoleOtherSetting = GlobalModule.SQL.GetRoleOtherSettingValue(EnumOtherSetting.MaxPlafonAuthentication, ObjHisRole.RoleNo)
            If Not ObjHisRoleOtherSetting2 Is Nothing Then
                MaximalAutorisasiPlafonMultiTypeTextBox.Text = CDec(ObjHisRoleOtherSetting2.SettingValue).ToString(DecimalFormat)
            Else
                MaximalAutorisasiPlafonMultiTypeTextBox.Text = Nothing
            End If
            ' Each authority setting holds a range: SettingValue is the minimum and SettingValue2
            ' the maximum, both shown with DecimalFormat. For example, SettingValue 1000 with no
            ' SettingValue2 shows 1000 in the formatted style and "0" as the maximum. With no
            ' setting row at all, both boxes show "0".
            Dim ObjHisRoleOtherSetting3 As RoleOtherSetting = GlobalModule.SQL.GetRoleOtherSettingValue(EnumOtherSetting.AuthorityPO, ObjHisRole.RoleNo)
            If Not ObjHisRoleOtherSetting3 Is Nothing Then
                AuthorityPOMinMultiTypeTextBox.Text = CDec(ObjHisRoleOtherSetting3.SettingValue).ToString(DecimalFormat)
                If Not ObjHisRoleOtherSetting3.SettingValue2 Is Nothing Then
                    AuthorityPOMaxMultiTypeTextBox.Text = CDec(ObjHisRoleOtherSetting3.SettingValue2).ToString(DecimalFormat)
                Else
                    AuthorityPOMaxMultiTypeTextBox.Text = "0"
                End If
            Else
                AuthorityPOMinMultiTypeTextBox.Text = "0"
                AuthorityPOMaxMultiTypeTextBox.Text = "0"
            End If
            ' Purchase authority uses the same min/max rule as the purchase order pair above.
            Dim ObjHisRoleOtherSetting4 As RoleOtherSetting = GlobalModule.SQL.GetRoleOtherSettingValue(EnumOtherSetting.AuthorityPurchase, ObjHisRole.RoleNo)
            If Not ObjHisRoleOtherSetting4 Is Nothing Then
                AuthorityPurchaseMinMultiTypeTextBox.Text = CDec(ObjHisRoleOtherSetting4.SettingValue).ToString(DecimalFormat)
                If Not ObjHisRoleOtherSetting4.SettingValue2 Is Nothing Then
                    AuthorityPurchaseMaxMultiTypeTextBox.Text = CDec(ObjHisRoleOtherSetting4.SettingValue2).ToString(DecimalFormat)
                Else
                    AuthorityPurchaseMaxMultiTypeTextBox.Text = "0"
                End If
            Else
                AuthorityPurchaseMinMultiTypeTextBox.Text = "0"
                AuthorityPurchaseMaxMultiTypeTextBox.Text = "0"
            End If
            ' Purchase return authority uses the same min/max rule. Each lookup is independent, so
            ' the numeric suffix on these variable names has no effect on what is read.
            Dim ObjHisRoleOtherSetting5 As RoleOtherSetting = GlobalModule.SQL.GetRoleOtherSettingValue(EnumOtherSetting.AuthorityPurchaseReturn, ObjHisRole.RoleNo)
            If Not ObjHisRoleOtherSetting5 Is Nothing Then
                AuthorityPurchaseReturnMinMultiTypeTextBox.Text = CDec(ObjHisRoleOtherSetting5.SettingValue).ToString(DecimalFormat)
                If Not ObjHisRoleOtherSetting5.SettingValue2 Is Nothing Then
                    AuthorityPurchaseReturnMaxMultiTypeTextBox.Text = CDec(ObjHisRoleOtherSetting5.SettingValue2).ToString(DecimalFormat)
                Else
                    AuthorityPurchaseReturnMaxMultiTypeTextBox.Text = "0"
                End If
            Else
                AuthorityPurchaseReturnMinMultiTypeTextBox.Text = "0"
                AuthorityPurchaseReturnMaxMultiTypeTextBox.Text = "0"
            End If
            ' Sales authority, min/max as above. The suffixes run 8, 7, 6 here, but each variable
            ' is used only inside its own block.
            Dim ObjHisRoleOtherSetting8 As RoleOtherSetting = GlobalModule.SQL.GetRoleOtherSettingValue(EnumOtherSetting.AuthoritySales, ObjHisRole.RoleNo)
            If Not ObjHisRoleOtherSetting8 Is Nothing Then
                AuthoritySalesMinMultiTypeTextBox.Text = CDec(ObjHisRoleOtherSetting8.SettingValue).ToString(DecimalFormat)
                If Not ObjHisRoleOtherSetting8.SettingValue2 Is Nothing Then
                    AuthoritySalesMaxMultiTypeTextBox.Text = CDec(ObjHisRoleOtherSetting8.SettingValue2).ToString(DecimalFormat)
                Else
                    AuthoritySalesMaxMultiTypeTextBox.Text = "0"
                End If
            Else
                AuthoritySalesMinMultiTypeTextBox.Text = "0"
                AuthoritySalesMaxMultiTypeTextBox.Text = "0"
            End If
            ' Sales order authority, min/max as above.
            Dim ObjHisRoleOtherSetting7 As RoleOtherSetting = GlobalModule.SQL.GetRoleOtherSettingValue(EnumOtherSetting.AuthoritySalesOrder, ObjHisRole.RoleNo)
            If Not ObjHisRoleOtherSetting7 Is Nothing Then
                AuthoritySalesOrderMinMultiTypeTextBox.Text = CDec(ObjHisRoleOtherSetting7.SettingValue).ToString(DecimalFormat)
                If Not ObjHisRoleOtherSetting7.SettingValue2 Is Nothing Then
                    AuthoritySalesOrderMaxMultiTypeTextBox.Text = CDec(ObjHisRoleOtherSetting7.SettingValue2).ToString(DecimalFormat)
                Else
                    AuthoritySalesOrderMaxMultiTypeTextBox.Text = "0"
                End If
            Else
                AuthoritySalesOrderMinMultiTypeTextBox.Text = "0"
                AuthoritySalesOrderMaxMultiTypeTextBox.Text = "0"
            End If
            ' Sales quotation authority, min/max as above.
            Dim ObjHisRoleOtherSetting6 As RoleOtherSetting = GlobalModule.SQL.GetRoleOtherSettingValue(EnumOtherSetting.AuthoritySalesQuotation, ObjHisRole.RoleNo)
            If Not ObjHisRoleOtherSetting6 Is Nothing Then
                AuthoritySalesQuotationMinMultiTypeTextBox.Text = CDec(ObjHisRoleOtherSetting6.SettingValue).ToString(DecimalFormat)
                If Not ObjHisRoleOtherSetting6.SettingValue2 Is Nothing Then
                    AuthoritySalesQuotationMaxMultiTypeTextBox.Text = CDec(ObjHisRoleOtherSetting6.SettingValue2).ToString(DecimalFormat)
                Else
                    AuthoritySalesQuotationMaxMultiTypeTextBox.Text = "0"
                End If
            Else
                AuthoritySalesQuotationMinMultiTypeTextBox.Text = "0"
                AuthoritySalesQuotationMaxMultiTypeTextBox.Text = "0"
            End If
            ' Sales return authority, min/max as above; this is the last authority pair loaded.
            Dim ObjHisRoleOtherSetting9 As RoleOtherSetting = GlobalModule.SQL.GetRoleOtherSettingValue(EnumOtherSetting.AuthoritySalesReturn, ObjHisRole.RoleNo)
            If Not ObjHisRoleOtherSetting9 Is Nothing Then
                AuthoritySalesReturnMinMultiTypeTextBox.Text = CDec(ObjHisRoleOtherSetting9.SettingValue).ToString(DecimalFormat)
                If Not ObjHisRoleOtherSetting9.SettingValue2 Is Nothing Then
                    AuthoritySalesReturnMaxMultiTypeTextBox.Text = CDec(ObjHisRoleOtherSetting9.SettingValue2).ToString(DecimalFormat)
                Else
                    AuthoritySalesReturnMaxMultiTypeTextBox.Text = "0"
                End If
            Else
                AuthoritySalesReturnMinMultiTypeTextBox.Text = "0"
                AuthoritySalesReturnMaxMultiTypeTextBox.Text = "0"
            End If
            ' This grid and the checkbox below take the role number and IsAllRole from
            ' the snapshot's Role.
            AllowedRoleVDataGridView.DataSource = SQL.CreateRoleAllowedRoleUpdate(ObjHisRole.RoleNo, ListAllowedRole)
            ' Set after the grid so both reflect the same Role. No test on IsAllRole changes which
            ' rows the grid receives.
            AllRoleCheckBox.Checked = ObjHisRole.IsAllRole
        End If
    End Sub
    ''' <summary>
    ''' DialogResult is set to Cancel before Close, so a caller that opened the form with ShowDialog
    ''' receives Cancel.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Only calls BISGlobalFunction.RefreshRole. No control on this form is reloaded here.
    ''' </summary>
    Private Sub RefreshForm()
        BISGlobalFunction.RefreshRole()
    End Sub
End Class
