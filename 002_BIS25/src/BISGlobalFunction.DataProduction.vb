' Opens list and entry screens in the main window, each only after permission checks against
' GlobalModule.SQL. Every method sets the status to loading first and back to ready on each normal
' exit, including the no-access exits. Most Data methods keep one list tab page per type: they
' search the application's open forms, then reuse and refresh the first match or create a new page
' and pass it to ShowForm and SelectForm. The Create methods open entry forms in Add status and
' reuse an open entry form unless the settings or a copy source ask for a new one. One Create
' variant runs its entry form as a modal dialog instead.
Imports BIS.SQLProvider.BISSQLConnection
Imports BIS.SQLProvider
Imports DevExpress.XtraEditors
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Partial Public Class BISGlobalFunction

	''' <summary>
	''' Opens a Role entry form in Add status, optionally prefilled from CopyObject, which may be a
	''' Role, a DataRowView or a DataRow; any other value, including Nothing, leaves the form empty.
	''' </summary>
	Shared Sub CreateNewRole(Optional CopyObject As Object = Nothing)
		GlobalModule.SetStatusLoading()
		' The query is deferred and only runs at Count and ToList below, so it sees the forms open
		' at that moment. It keeps Role forms in Add or Edit whose EditedObject is not a Role,
		' since TryCast gives Nothing both for an empty EditedObject and for one of another type.
		' Example: an Edit form holding a loaded Role is skipped, while a fresh Add form with no
		' object counts.
		Dim allRoleForm = From o In My.Application.OpenForms.OfType(Of RoleForm)()
						  Where o.Status = RoleForm.StatusForm.Add Or (o.Status = RoleForm.StatusForm.Edit)
						  Where TryCast(o.EditedObject, Role) Is Nothing

		' The module check comes before the insert right, and each failure resets the status to
		' ready before the message so the loading state does not stay on screen.
		If (Not (GlobalModule.SQL.HasModule(ModuleItemTypes.Role, ObjectTypes.Table))) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		If Not GlobalModule.SQL.CanInsert(ModuleItemTypes.Role, ObjectTypes.Table) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If

		Dim copyData As ZENTAVIO.Role = Nothing

		If (TypeOf (CopyObject) Is ZENTAVIO.Role) Then
			copyData = CopyObject
		ElseIf (TypeOf (CopyObject) Is DataRowView) Then
			copyData = GlobalModule.SQL.ConvertToObject(Of ZENTAVIO.Role)(CType(CopyObject, DataRowView).Row)
		ElseIf (TypeOf (CopyObject) Is DataRow) Then
			copyData = GlobalModule.SQL.ConvertToObject(Of ZENTAVIO.Role)(CType(CopyObject, DataRow))
		End If

		If allRoleForm.Count > 0 Then
			' A copy source always forces a new form, even when the setting forbids several new
			' forms, because the reuse branch below never passes copyData on and would drop the
			' copied values.
			If (MySettings.AllowShowMultipleNewForm Or copyData IsNot Nothing) Then
				'langsung di tambah tab form meskipun sudah ada form yang dibuka sebelumnya
				Dim frm As New RoleForm
				frm.Status = RoleForm.StatusForm.Add
				frm.EditedObject = copyData
				ShowForm(frm)
				SelectForm(frm)
			Else
				' The first matching form is reused. The tab page test compares by reference, so a
				' form hosted in a TabControl1 page is selected as a tab, while one not hosted
				' there is shown and focused as a separate window.
				Dim frm As RoleForm = allRoleForm.ToList(0)
				Dim allTabPagesOfForm = From o In MainForm.TabControl1.TabPages
										Where o Is frm

				If allTabPagesOfForm.Count > 0 Then
					MainForm.TabControl1.SelectForm(frm)
					SelectForm(frm)
				Else
					frm.Show()
					frm.Select()
				End If
			End If
		Else
			' No matching entry form is open, so a new Add form is created whatever the setting
			' says.
			Dim frm As New RoleForm
			frm.Status = RoleForm.StatusForm.Add
			frm.EditedObject = copyData
			ShowForm(frm)
			SelectForm(frm)
		End If
		GlobalModule.SetStatusReady()
	End Sub
	''' <summary>
	''' Opens the category list page. The same steps, with a view right instead of an insert right,
	''' repeat in most Data methods below.
	''' </summary>
	Shared Sub DataCategory()
		GlobalModule.SetStatusLoading()

		If (Not (GlobalModule.SQL.HasModule(ModuleItemTypes.Category, ObjectTypes.Table))) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		If Not GlobalModule.SQL.CanView(ModuleItemTypes.Category, ObjectTypes.Table) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		' OfType both filters and casts the open forms, so only pages of this type or a subclass
		' are found.
		Dim allCategoryTabPage = From o In My.Application.OpenForms.OfType(Of CategoryTabPage)()

		If allCategoryTabPage.Count > 0 Then
			Dim frm As CategoryTabPage = allCategoryTabPage.ToList(0)
			' An existing page is brought to the front and then reloaded through RefreshData, so
			' it shows changes made since it first opened; a newly created page gets no
			' RefreshData call here.
			MainForm.TabControl1.SelectForm(frm)
			SelectForm(frm)
			frm.RefreshData()
		Else
			Dim frm As New CategoryTabPage
			ShowForm(frm)
			SelectForm(frm)

		End If

		GlobalModule.SetStatusReady()
	End Sub
	''' <summary>
	''' Work order list page, using the same single-instance steps: module and view checks, then
	''' reuse and refresh the first open page or create one.
	''' </summary>
	Shared Sub DataWorkOrder()
		GlobalModule.SetStatusLoading()

		If (Not (GlobalModule.SQL.HasModule(ModuleItemTypes.WorkOrder, ObjectTypes.Table))) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		If Not GlobalModule.SQL.CanView(ModuleItemTypes.WorkOrder, ObjectTypes.Table) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		Dim allWorkOrderTabPage = From o In My.Application.OpenForms.OfType(Of WorkOrderTabPage)()

		If allWorkOrderTabPage.Count > 0 Then
			Dim frm As WorkOrderTabPage = allWorkOrderTabPage.ToList(0)
			MainForm.TabControl1.SelectForm(frm)
			SelectForm(frm)
			frm.RefreshData()
		Else
			Dim frm As New WorkOrderTabPage
			ShowForm(frm)
			SelectForm(frm)

		End If

		GlobalModule.SetStatusReady()

	End Sub
	''' <summary>
	''' Bill of material list page with the same reuse and refresh steps as the category page.
	''' </summary>
	Shared Sub DataBillOfMaterial()
		GlobalModule.SetStatusLoading()

		If (Not (GlobalModule.SQL.HasModule(ModuleItemTypes.BillOfMaterial, ObjectTypes.Table))) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		If Not GlobalModule.SQL.CanView(ModuleItemTypes.BillOfMaterial, ObjectTypes.Table) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		Dim allBillofMaterialTabPage = From o In My.Application.OpenForms.OfType(Of BillofMaterialTabPage)()

		If allBillofMaterialTabPage.Count > 0 Then
			Dim frm As BillofMaterialTabPage = allBillofMaterialTabPage.ToList(0)
			MainForm.TabControl1.SelectForm(frm)
			SelectForm(frm)
			frm.RefreshData()
		Else
			Dim frm As New BillofMaterialTabPage
			ShowForm(frm)
			SelectForm(frm)

		End If

		GlobalModule.SetStatusReady()

	End Sub
	''' <summary>
	''' Material result list page; an existing page is refreshed, a new one is only shown and
	''' selected.
	''' </summary>
	Shared Sub DataMaterialResult()
		GlobalModule.SetStatusLoading()

		If (Not (GlobalModule.SQL.HasModule(ModuleItemTypes.MaterialResult, ObjectTypes.Table))) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		If Not GlobalModule.SQL.CanView(ModuleItemTypes.MaterialResult, ObjectTypes.Table) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		Dim allMaterialResultTabPage = From o In My.Application.OpenForms.OfType(Of MaterialResultTabPage)()

		If allMaterialResultTabPage.Count > 0 Then
			Dim frm As MaterialResultTabPage = allMaterialResultTabPage.ToList(0)
			MainForm.TabControl1.SelectForm(frm)
			SelectForm(frm)
			frm.RefreshData()
		Else
			Dim frm As New MaterialResultTabPage
			ShowForm(frm)
			SelectForm(frm)

		End If

		GlobalModule.SetStatusReady()

	End Sub
	''' <summary>
	''' Material release list page with the same permission order, module first and view right
	''' second.
	''' </summary>
	Shared Sub DataMaterialRelease()
		GlobalModule.SetStatusLoading()

		If (Not (GlobalModule.SQL.HasModule(ModuleItemTypes.MaterialRelease, ObjectTypes.Table))) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		If Not GlobalModule.SQL.CanView(ModuleItemTypes.MaterialRelease, ObjectTypes.Table) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		Dim allMaterialReleaseTabPage = From o In My.Application.OpenForms.OfType(Of MaterialReleaseTabPage)()

		If allMaterialReleaseTabPage.Count > 0 Then
			Dim frm As MaterialReleaseTabPage = allMaterialReleaseTabPage.ToList(0)
			MainForm.TabControl1.SelectForm(frm)
			SelectForm(frm)
			frm.RefreshData()
		Else
			Dim frm As New MaterialReleaseTabPage
			ShowForm(frm)
			SelectForm(frm)

		End If

		GlobalModule.SetStatusReady()

	End Sub
	''' <summary>
	''' Conversion cost list page; the module item and the page type must match, or the check guards
	''' a different screen.
	''' </summary>
	Shared Sub DataConvertionCost()
		GlobalModule.SetStatusLoading()

		If (Not (GlobalModule.SQL.HasModule(ModuleItemTypes.ConvertionCost, ObjectTypes.Table))) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		If Not GlobalModule.SQL.CanView(ModuleItemTypes.ConvertionCost, ObjectTypes.Table) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		Dim allConvertionCostTabPage = From o In My.Application.OpenForms.OfType(Of ConvertionCostTabPage)()

		If allConvertionCostTabPage.Count > 0 Then
			Dim frm As ConvertionCostTabPage = allConvertionCostTabPage.ToList(0)
			MainForm.TabControl1.SelectForm(frm)
			SelectForm(frm)
			frm.RefreshData()
		Else
			Dim frm As New ConvertionCostTabPage
			ShowForm(frm)
			SelectForm(frm)

		End If

		GlobalModule.SetStatusReady()

	End Sub
	''' <summary>
	''' Production department list page with the same single-instance steps.
	''' </summary>
	Shared Sub DataProductionDepartment()
		GlobalModule.SetStatusLoading()

		If (Not (GlobalModule.SQL.HasModule(ModuleItemTypes.ProductionDepartment, ObjectTypes.Table))) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		If Not GlobalModule.SQL.CanView(ModuleItemTypes.ProductionDepartment, ObjectTypes.Table) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		Dim allProductionDepartmentTabPage = From o In My.Application.OpenForms.OfType(Of ProductionDepartmentTabPage)()

		If allProductionDepartmentTabPage.Count > 0 Then
			Dim frm As ProductionDepartmentTabPage = allProductionDepartmentTabPage.ToList(0)
			MainForm.TabControl1.SelectForm(frm)
			SelectForm(frm)
			frm.RefreshData()
		Else
			Dim frm As New ProductionDepartmentTabPage
			ShowForm(frm)
			SelectForm(frm)

		End If

		GlobalModule.SetStatusReady()

	End Sub
	''' <summary>
	''' Promo list page with the same single-instance steps.
	''' </summary>
	Shared Sub DataPromo()
		GlobalModule.SetStatusLoading()

		If (Not (GlobalModule.SQL.HasModule(ModuleItemTypes.Promo, ObjectTypes.Table))) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		If Not GlobalModule.SQL.CanView(ModuleItemTypes.Promo, ObjectTypes.Table) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		Dim allPromoTabPage = From o In My.Application.OpenForms.OfType(Of PromoTabPage)()

		If allPromoTabPage.Count > 0 Then
			Dim frm As PromoTabPage = allPromoTabPage.ToList(0)
			MainForm.TabControl1.SelectForm(frm)
			SelectForm(frm)
			frm.RefreshData()
		Else
			Dim frm As New PromoTabPage
			ShowForm(frm)
			SelectForm(frm)

		End If

		GlobalModule.SetStatusReady()

	End Sub
	Shared Sub DataBankBook()
		GlobalModule.SetStatusLoading()

		' Unlike the other Data methods, this one only checks HasOtherModule with the other-module
		' enum and has no view-right check. It also creates a new BankBookTabPage on every call,
		' so repeated calls open several pages.
		If (Not (GlobalModule.SQL.HasOtherModule(OtherModuleItemTypes.BukuBank, ObjectTypes.Table))) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		Dim frm As New BankBookTabPage
		ShowForm(frm)
		SelectForm(frm)
		GlobalModule.SetStatusReady()
	End Sub
	''' <summary>
	''' Role list page; the Role entry form is opened separately through CreateNewRole.
	''' </summary>
	Shared Sub DataRole()
		GlobalModule.SetStatusLoading()

		If (Not (GlobalModule.SQL.HasModule(ModuleItemTypes.Role, ObjectTypes.Table))) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		If Not GlobalModule.SQL.CanView(ModuleItemTypes.Role, ObjectTypes.Table) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		Dim allRoleTabPage = From o In My.Application.OpenForms.OfType(Of RoleTabPage)()

		If allRoleTabPage.Count > 0 Then
			Dim frm As RoleTabPage = allRoleTabPage.ToList(0)
			MainForm.TabControl1.SelectForm(frm)
			SelectForm(frm)
			frm.RefreshData()
		Else
			Dim frm As New RoleTabPage
			ShowForm(frm)
			SelectForm(frm)

		End If

		GlobalModule.SetStatusReady()

	End Sub
	'Supplier
	Shared Function CreateNewSupplierDialog() As ZENTAVIO.Supplier
		' Runs a Supplier entry form modally and returns the edited Supplier when the dialog ends
		' with OK. On cancel or denied access it returns Nothing, so callers must handle Nothing.
		GlobalModule.SetStatusLoading()

		If (Not (GlobalModule.SQL.HasModule(ModuleItemTypes.Supplier, ObjectTypes.Table))) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Return Nothing
		End If
		If Not GlobalModule.SQL.CanInsert(ModuleItemTypes.Supplier, ObjectTypes.Table) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Return Nothing
		End If

		Dim frm As New SupplierForm()
		frm.Status = SupplierForm.StatusForm.Add
		frm.IsDialog = True
		' The status goes back to ready before ShowDialog because that call blocks until the user
		' closes the dialog.
		GlobalModule.SetStatusReady()
		If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
			' A form shown with ShowDialog is hidden, not disposed, when it closes, so both
			' branches dispose it. EditedObject is read after Dispose on the OK branch.
			frm.Dispose()
			Return frm.EditedObject
		Else
			frm.Dispose()
			Return Nothing
		End If

	End Function
	''' <summary>
	''' Uses the same reuse rules as CreateNewRole but has no copy source, and any Supplier form in
	''' Add or Edit counts, whatever it holds. Example: with one Supplier form open in Edit and
	''' AllowShowMultipleNewForm off, that edit form is brought forward instead of opening a new Add
	''' form.
	''' </summary>
	Shared Sub CreateNewSupplier()
		GlobalModule.SetStatusLoading()

		If (Not (GlobalModule.SQL.HasModule(ModuleItemTypes.Supplier, ObjectTypes.Table))) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		If Not GlobalModule.SQL.CanInsert(ModuleItemTypes.Supplier, ObjectTypes.Table) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		Dim allSupplierForm = From o In My.Application.OpenForms.OfType(Of SupplierForm)()
							  Where o.Status = SupplierForm.StatusForm.Add Or (o.Status = SupplierForm.StatusForm.Edit)

		If allSupplierForm.Count > 0 Then
			If MySettings.AllowShowMultipleNewForm Then
				'langsung di tambah tab form meskipun sudah ada form yang dibuka sebelumnya
				Dim frm As New SupplierForm
				frm.Status = SupplierForm.StatusForm.Add
				ShowForm(frm)
				SelectForm(frm)
			Else
				Dim frm As SupplierForm = allSupplierForm.ToList(0)
				' The reference comparison decides between tab selection and plain Show for the
				' reused form, the same as in CreateNewRole.
				Dim allTabPagesOfForm = From o In MainForm.TabControl1.TabPages
										Where o Is frm

				If allTabPagesOfForm.Count > 0 Then
					MainForm.TabControl1.SelectForm(frm)
					SelectForm(frm)
				Else
					frm.Show()
					frm.Select()
				End If
			End If
		Else
			Dim frm As New SupplierForm
			frm.Status = SupplierForm.StatusForm.Add
			ShowForm(frm)
			SelectForm(frm)
		End If
		GlobalModule.SetStatusReady()
	End Sub
	Shared Sub DataSupplier()
		GlobalModule.SetStatusLoading()

		If (Not (GlobalModule.SQL.HasModule(ModuleItemTypes.Supplier, ObjectTypes.Table))) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		If Not GlobalModule.SQL.CanView(ModuleItemTypes.Supplier, ObjectTypes.Table) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		Dim allSupplierTabPage = From o In My.Application.OpenForms.OfType(Of SupplierTabPage)()

		If allSupplierTabPage.Count > 0 Then
			Dim frm As SupplierTabPage = allSupplierTabPage.ToList(0)
			' Unlike the other list pages, a reused Supplier page is only selected and not
			' refreshed, so it keeps the data it last loaded.
			MainForm.TabControl1.SelectForm(frm)
			SelectForm(frm)
		Else
			Dim frm As New SupplierTabPage
			ShowForm(frm)
			SelectForm(frm)

		End If

		GlobalModule.SetStatusReady()

	End Sub

	''' <summary>
	''' Other payment list page with the same module, view and reuse steps.
	''' </summary>
	Shared Sub DataOtherPayment()
		GlobalModule.SetStatusLoading()

		If (Not (GlobalModule.SQL.HasModule(ModuleItemTypes.OtherPayment, ObjectTypes.Table))) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		If Not GlobalModule.SQL.CanView(ModuleItemTypes.OtherPayment, ObjectTypes.Table) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		Dim allOtherPaymentTabPage = From o In My.Application.OpenForms.OfType(Of OtherPaymentTabPage)()

		If allOtherPaymentTabPage.Count > 0 Then
			Dim frm As OtherPaymentTabPage = allOtherPaymentTabPage.ToList(0)
			MainForm.TabControl1.SelectForm(frm)
			SelectForm(frm)
			frm.RefreshData()
		Else
			Dim frm As New OtherPaymentTabPage
			ShowForm(frm)
			SelectForm(frm)

		End If

		GlobalModule.SetStatusReady()

	End Sub
	''' <summary>
	''' Other deposit list page; an existing page is refreshed after it is selected.
	''' </summary>
	Shared Sub DataOtherDeposit()
		GlobalModule.SetStatusLoading()

		If (Not (GlobalModule.SQL.HasModule(ModuleItemTypes.OtherDeposit, ObjectTypes.Table))) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		If Not GlobalModule.SQL.CanView(ModuleItemTypes.OtherDeposit, ObjectTypes.Table) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		Dim allOtherDepositTabPage = From o In My.Application.OpenForms.OfType(Of OtherDepositTabPage)()

		If allOtherDepositTabPage.Count > 0 Then
			Dim frm As OtherDepositTabPage = allOtherDepositTabPage.ToList(0)
			MainForm.TabControl1.SelectForm(frm)
			SelectForm(frm)
			frm.RefreshData()
		Else
			Dim frm As New OtherDepositTabPage
			ShowForm(frm)
			SelectForm(frm)

		End If

		GlobalModule.SetStatusReady()

	End Sub

	''' <summary>
	''' Journal voucher list page with the same single-instance steps.
	''' </summary>
	Shared Sub DataJournalVoucher()
		GlobalModule.SetStatusLoading()

		If (Not (GlobalModule.SQL.HasModule(ModuleItemTypes.JournalVoucher, ObjectTypes.Table))) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		If Not GlobalModule.SQL.CanView(ModuleItemTypes.JournalVoucher, ObjectTypes.Table) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		Dim allJournalVoucherTabPage = From o In My.Application.OpenForms.OfType(Of JournalVoucherTabPage)()

		If allJournalVoucherTabPage.Count > 0 Then
			Dim frm As JournalVoucherTabPage = allJournalVoucherTabPage.ToList(0)
			MainForm.TabControl1.SelectForm(frm)
			SelectForm(frm)
			frm.RefreshData()
		Else
			Dim frm As New JournalVoucherTabPage
			ShowForm(frm)
			SelectForm(frm)

		End If

		GlobalModule.SetStatusReady()

	End Sub
	Shared Sub DataEFaktur()
		GlobalModule.SetStatusLoading()

		' The rights are checked on the EFakturPajak module item, while the page reused or created
		' is EFakturTabPage.
		If (Not (GlobalModule.SQL.HasModule(ModuleItemTypes.EFakturPajak, ObjectTypes.Table))) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		If Not GlobalModule.SQL.CanView(ModuleItemTypes.EFakturPajak, ObjectTypes.Table) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		Dim allEFakturTabPage = From o In My.Application.OpenForms.OfType(Of EFakturTabPage)()

		If allEFakturTabPage.Count > 0 Then
			Dim frm As EFakturTabPage = allEFakturTabPage.ToList(0)
			MainForm.TabControl1.SelectForm(frm)
			SelectForm(frm)
			frm.RefreshData()
		Else
			Dim frm As New EFakturTabPage
			ShowForm(frm)
			SelectForm(frm)

		End If

		GlobalModule.SetStatusReady()

	End Sub

	'Jurnal Template
	Shared Sub DataJournalTemplate()
		' Journal template list page, following the same order: loading status, module check, view
		' check, then reuse with refresh or create, and ready status at the end.
		GlobalModule.SetStatusLoading()

		If (Not (GlobalModule.SQL.HasModule(ModuleItemTypes.JournalTemplate, ObjectTypes.Table))) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		If Not GlobalModule.SQL.CanView(ModuleItemTypes.JournalTemplate, ObjectTypes.Table) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
			Exit Sub
		End If
		Dim allJournalTemplateTabPage = From o In My.Application.OpenForms.OfType(Of JournalTemplateTabPage)()

		If allJournalTemplateTabPage.Count > 0 Then
			Dim frm As JournalTemplateTabPage = allJournalTemplateTabPage.ToList(0)
			MainForm.TabControl1.SelectForm(frm)
			SelectForm(frm)
			frm.RefreshData()
		Else
			Dim frm As New JournalTemplateTabPage
			ShowForm(frm)
			SelectForm(frm)

		End If

		GlobalModule.SetStatusReady()

	End Sub

End Class
