' These shared routines open forms for adding new master records: brands, countries, provinces,
' branches, cities, queue departments, and table, room, therapist and locker statuses. Each one
' first checks the current user through GlobalModule.SQL, testing module access and then insert
' rights, and shows the no-access message if either check fails. The Dialog variants show a modal
' form, dispose it and return its DialogResult. The other variants open a non-modal form through
' ShowForm and SelectForm. If a form for the same entity is already open in Add status, they reuse
' it unless MySettings.AllowShowMultipleNewForm permits another. Every path sets the status bar to
' loading on entry and back to ready before it finishes.
Imports DevExpress.Data.Helpers
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid
Imports DevExpress.XtraReports.UI
Imports System.Windows.Forms.Screen
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Global

Partial Public Class BISGlobalFunction

	''' <summary>
	''' Opens a modal add form for a brand and returns how the user closed it. If either permission
	''' check fails, the function reaches End Function without a Return, so the caller gets the
	''' default DialogResult, None, and no form is created.
	''' </summary>
	Public Shared Function CreateNewBrandDialog() As DialogResult
		' The loading status is set before the permission queries run. Each branch below sets it
		' back to ready, so the status bar never stays in the loading state.
		GlobalModule.SetStatusLoading()
		' Module access is tested before insert rights. Both failures show the same no-access
		' message, so the user cannot tell which check refused them.
		If Not GlobalModule.SQL.HasModule(ZENTAVIO.AlriVio.Query.ModuleItemTypes.Brand, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			' The status is reset before the message box appears, because the message box blocks
			' and the status would otherwise read loading while it is open.
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		ElseIf Not GlobalModule.SQL.CanInsert(ZENTAVIO.AlriVio.Query.ModuleItemTypes.Brand, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		Else


			Dim newForm As New BrandForm
			newForm.Status = BrandForm.StatusForm.Add
			' Unlike the other dialog variants, the brand form does not get IsDialog. Its
			' NextButton is disabled instead.
			newForm.NextButton.Enabled = False

			'Open Form Data
			GlobalModule.SetStatusReady()
			' ShowDialog blocks until the user closes the form. The status was set to ready just
			' before, so it reads ready while the user edits.
			Dim result As DialogResult = newForm.ShowDialog
			' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
			' The result is captured first so that it remains available after disposal.
			newForm.Dispose()
			Return result
		End If
	End Function


	''' <summary>
	''' This is the same modal flow as the brand dialog, for countries, and it returns None when
	''' access is refused.
	''' </summary>
	Public Shared Function CreateNewCountryDialog() As DialogResult
		GlobalModule.SetStatusLoading()
		If Not GlobalModule.SQL.HasModule(ZENTAVIO.AlriVio.Query.ModuleItemTypes.Country, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		ElseIf Not GlobalModule.SQL.CanInsert(ZENTAVIO.AlriVio.Query.ModuleItemTypes.Country, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		Else


			Dim newForm As New CountryForm
			newForm.Status = CountryForm.StatusForm.Add
			' The modal variant sets IsDialog to True. The non-modal CreateNewCountry leaves this
			' property at the form's default.
			newForm.IsDialog = True

			'Open Form Data
			GlobalModule.SetStatusReady()
			Dim result As DialogResult = newForm.ShowDialog
			newForm.Dispose()
			Return result
		End If
	End Function


	''' <summary>
	''' This is the modal add flow for provinces: permission checks, then ShowDialog, Dispose and
	''' return of the result.
	''' </summary>
	Public Shared Function CreateNewProvinceDialog() As DialogResult
		GlobalModule.SetStatusLoading()
		If Not GlobalModule.SQL.HasModule(ZENTAVIO.AlriVio.Query.ModuleItemTypes.Province, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		ElseIf Not GlobalModule.SQL.CanInsert(ZENTAVIO.AlriVio.Query.ModuleItemTypes.Province, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		Else


			Dim newForm As New ProvinceForm
			newForm.Status = ProvinceForm.StatusForm.Add
			newForm.IsDialog = True

			'Open Form Data
			GlobalModule.SetStatusReady()
			Dim result As DialogResult = newForm.ShowDialog
			newForm.Dispose()
			Return result
		End If
	End Function


	''' <summary>
	''' This is the modal add flow for branches. CreateNewBranch below is its non-modal counterpart.
	''' </summary>
	Public Shared Function CreateNewBranchDialog() As DialogResult
		GlobalModule.SetStatusLoading()
		If Not GlobalModule.SQL.HasModule(ZENTAVIO.AlriVio.Query.ModuleItemTypes.Branch, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		ElseIf Not GlobalModule.SQL.CanInsert(ZENTAVIO.AlriVio.Query.ModuleItemTypes.Branch, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		Else


			Dim newForm As New BranchForm
			newForm.Status = BranchForm.StatusForm.Add
			newForm.IsDialog = True

			'Open Form Data
			GlobalModule.SetStatusReady()
			Dim result As DialogResult = newForm.ShowDialog
			newForm.Dispose()
			Return result
		End If
	End Function
	''' <summary>
	''' This is the modal add flow for cities. It always creates a fresh CityForm and never reuses
	''' one that is already open, unlike CreateNewCity.
	''' </summary>
	Public Shared Function CreateNewCityDialog() As DialogResult
		GlobalModule.SetStatusLoading()
		If Not GlobalModule.SQL.HasModule(ZENTAVIO.AlriVio.Query.ModuleItemTypes.City, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		ElseIf Not GlobalModule.SQL.CanInsert(ZENTAVIO.AlriVio.Query.ModuleItemTypes.City, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		Else


			Dim newForm As New CityForm
			newForm.Status = CityForm.StatusForm.Add
			newForm.IsDialog = True

			'Open Form Data
			GlobalModule.SetStatusReady()
			Dim result As DialogResult = newForm.ShowDialog
			newForm.Dispose()
			Return result
		End If
	End Function
	''' <summary>
	''' Opens a non-modal city add form, with the same permission checks as the dialog variants.
	''' Example: two CityForms are already open in Add status and AllowShowMultipleNewForm is False,
	''' so the first of them is brought forward and no form is created. If the setting is True, a
	''' third form is opened.
	''' </summary>
	Public Shared Sub CreateNewCity()
		GlobalModule.SetStatusLoading()
		If Not GlobalModule.SQL.HasModule(ZENTAVIO.AlriVio.Query.ModuleItemTypes.City, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		ElseIf Not GlobalModule.SQL.CanInsert(ZENTAVIO.AlriVio.Query.ModuleItemTypes.City, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		Else


			' Only open CityForms whose Status is Add count as a match. City forms opened for
			' other statuses are ignored, so they never block a new add form.
			Dim findForm = (From frms As CityForm In Application.OpenForms.OfType(Of CityForm)() Where frms.Status = CityForm.StatusForm.Add).AsEnumerable()
			' AsEnumerable leaves the query deferred, so Count here and ToList below each
			' enumerate Application.OpenForms again.
			If findForm.Count > 0 Then
				' When multiple add forms are allowed, an existing one is not reused. A new form
				' is opened next to it.
				If MySettings.AllowShowMultipleNewForm Then

					Dim newForm As New CityForm
					newForm.Status = CityForm.StatusForm.Add
					ShowForm(newForm, Nothing)
					SelectForm(newForm)
				Else

					' The first matching form, in Application.OpenForms order, is the one that
					' gets reused.
					Dim childForm As CityForm = findForm.ToList()(0)
					' Checks whether the existing form is still hosted by one of the main
					' tab control's pages.
					Dim findTab = (From TabPageActive In BIS25.MainForm.TabControl1.TabPages.OfType(Of Object)() Where CType(TabPageActive, TabPage).Form Is childForm).AsEnumerable()
					' If the form is hosted in a tab of the main form, both the tab and the form
					' are selected so that it comes to the front.
					If findTab.Count > 0 Then
						BIS25.MainForm.TabControl1.SelectForm(childForm)
						SelectForm(childForm)
					Else
						' The form is open but not on any main tab page, so it is shown (in case
						' it is hidden) and activated directly.
						childForm.Show()
						childForm.Select()
					End If
				End If
			Else

				' With no city add form open, a new one is always created, whatever
				' AllowShowMultipleNewForm says.
				Dim newForm As New CityForm
				newForm.Status = CityForm.StatusForm.Add
				ShowForm(newForm, Nothing)
				SelectForm(newForm)
			End If
			' This runs after whichever branch above was taken. It is reached only when both
			' permission checks passed, since the refusal branches reset the status themselves.
			GlobalModule.SetStatusReady()

		End If
	End Sub
	''' <summary>
	''' This is the non-modal add flow for queue departments, with the same reuse rules as
	''' CreateNewCity.
	''' </summary>
	Public Shared Sub CreateNewQueueDepartment()
		GlobalModule.SetStatusLoading()
		If Not GlobalModule.SQL.HasModule(ZENTAVIO.AlriVio.Query.ModuleItemTypes.QueueDepartment, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		ElseIf Not GlobalModule.SQL.CanInsert(ZENTAVIO.AlriVio.Query.ModuleItemTypes.QueueDepartment, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		Else


			' The search matches only QueueDepartmentForm instances that are in Add status.
			Dim findForm = (From frms As QueueDepartmentForm In Application.OpenForms.OfType(Of QueueDepartmentForm)() Where frms.Status = QueueDepartmentForm.StatusForm.Add).AsEnumerable()
			If findForm.Count > 0 Then
				If MySettings.AllowShowMultipleNewForm Then

					Dim newForm As New QueueDepartmentForm
					newForm.Status = QueueDepartmentForm.StatusForm.Add
					ShowForm(newForm, Nothing)
					SelectForm(newForm)
				Else

					' When multiple add forms are not allowed, the first open queue department add
					' form is reused.
					Dim childForm As QueueDepartmentForm = findForm.ToList()(0)
					Dim findTab = (From TabPageActive In BIS25.MainForm.TabControl1.TabPages.OfType(Of Object)() Where CType(TabPageActive, TabPage).Form Is childForm).AsEnumerable()
					If findTab.Count > 0 Then
						BIS25.MainForm.TabControl1.SelectForm(childForm)
						SelectForm(childForm)
					Else
						childForm.Show()
						childForm.Select()
					End If
				End If
			Else

				Dim newForm As New QueueDepartmentForm
				newForm.Status = QueueDepartmentForm.StatusForm.Add
				ShowForm(newForm, Nothing)
				SelectForm(newForm)
			End If
			GlobalModule.SetStatusReady()

		End If
	End Sub
	''' <summary>
	''' This is the non-modal add flow for table statuses, following the same
	''' check-then-reuse-or-create order as CreateNewCity.
	''' </summary>
	Public Shared Sub CreateNewTableStatus()
		GlobalModule.SetStatusLoading()
		If Not GlobalModule.SQL.HasModule(ZENTAVIO.AlriVio.Query.ModuleItemTypes.TableStatus, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		ElseIf Not GlobalModule.SQL.CanInsert(ZENTAVIO.AlriVio.Query.ModuleItemTypes.TableStatus, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		Else


			Dim findForm = (From frms As TableStatusForm In Application.OpenForms.OfType(Of TableStatusForm)() Where frms.Status = TableStatusForm.StatusForm.Add).AsEnumerable()
			If findForm.Count > 0 Then
				If MySettings.AllowShowMultipleNewForm Then

					Dim newForm As New TableStatusForm
					newForm.Status = TableStatusForm.StatusForm.Add
					ShowForm(newForm, Nothing)
					SelectForm(newForm)
				Else

					' The existing table status add form is focused instead of a second one being
					' opened.
					Dim childForm As TableStatusForm = findForm.ToList()(0)
					Dim findTab = (From TabPageActive In BIS25.MainForm.TabControl1.TabPages.OfType(Of Object)() Where CType(TabPageActive, TabPage).Form Is childForm).AsEnumerable()
					If findTab.Count > 0 Then
						BIS25.MainForm.TabControl1.SelectForm(childForm)
						SelectForm(childForm)
					Else
						childForm.Show()
						childForm.Select()
					End If
				End If
			Else

				Dim newForm As New TableStatusForm
				newForm.Status = TableStatusForm.StatusForm.Add
				ShowForm(newForm, Nothing)
				SelectForm(newForm)
			End If
			GlobalModule.SetStatusReady()

		End If
	End Sub
	''' <summary>
	''' This is the non-modal add flow for countries. Unlike CreateNewCountryDialog, it does not set
	''' IsDialog.
	''' </summary>
	Public Shared Sub CreateNewCountry()
		GlobalModule.SetStatusLoading()
		If Not GlobalModule.SQL.HasModule(ZENTAVIO.AlriVio.Query.ModuleItemTypes.Country, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		ElseIf Not GlobalModule.SQL.CanInsert(ZENTAVIO.AlriVio.Query.ModuleItemTypes.Country, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		Else


			Dim findForm = (From frms As CountryForm In Application.OpenForms.OfType(Of CountryForm)() Where frms.Status = CountryForm.StatusForm.Add).AsEnumerable()
			If findForm.Count > 0 Then
				If MySettings.AllowShowMultipleNewForm Then

					Dim newForm As New CountryForm
					newForm.Status = CountryForm.StatusForm.Add
					ShowForm(newForm, Nothing)
					SelectForm(newForm)
				Else

					' The first open country add form is reused when a second one is not allowed.
					Dim childForm As CountryForm = findForm.ToList()(0)
					Dim findTab = (From TabPageActive In BIS25.MainForm.TabControl1.TabPages.OfType(Of Object)() Where CType(TabPageActive, TabPage).Form Is childForm).AsEnumerable()
					If findTab.Count > 0 Then
						BIS25.MainForm.TabControl1.SelectForm(childForm)
						SelectForm(childForm)
					Else
						childForm.Show()
						childForm.Select()
					End If
				End If
			Else

				Dim newForm As New CountryForm
				newForm.Status = CountryForm.StatusForm.Add
				ShowForm(newForm, Nothing)
				SelectForm(newForm)
			End If
			GlobalModule.SetStatusReady()

		End If
	End Sub
	''' <summary>
	''' This is the non-modal add flow for provinces, with the same reuse rules as CreateNewCity.
	''' </summary>
	Public Shared Sub CreateNewProvince()
		GlobalModule.SetStatusLoading()
		If Not GlobalModule.SQL.HasModule(ZENTAVIO.AlriVio.Query.ModuleItemTypes.Province, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		ElseIf Not GlobalModule.SQL.CanInsert(ZENTAVIO.AlriVio.Query.ModuleItemTypes.Province, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		Else


			Dim findForm = (From frms As ProvinceForm In Application.OpenForms.OfType(Of ProvinceForm)() Where frms.Status = ProvinceForm.StatusForm.Add).AsEnumerable()
			If findForm.Count > 0 Then
				If MySettings.AllowShowMultipleNewForm Then

					Dim newForm As New ProvinceForm
					newForm.Status = ProvinceForm.StatusForm.Add
					ShowForm(newForm, Nothing)
					SelectForm(newForm)
				Else

					' The reuse branch selects the existing province add form on its tab, or shows
					' it directly if no tab hosts it.
					Dim childForm As ProvinceForm = findForm.ToList()(0)
					Dim findTab = (From TabPageActive In BIS25.MainForm.TabControl1.TabPages.OfType(Of Object)() Where CType(TabPageActive, TabPage).Form Is childForm).AsEnumerable()
					If findTab.Count > 0 Then
						BIS25.MainForm.TabControl1.SelectForm(childForm)
						SelectForm(childForm)
					Else
						childForm.Show()
						childForm.Select()
					End If
				End If
			Else

				Dim newForm As New ProvinceForm
				newForm.Status = ProvinceForm.StatusForm.Add
				ShowForm(newForm, Nothing)
				SelectForm(newForm)
			End If
			GlobalModule.SetStatusReady()

		End If
	End Sub
	''' <summary>
	''' This is the non-modal add flow for branches, with the same reuse rules as CreateNewCity.
	''' </summary>
	Public Shared Sub CreateNewBranch()
		GlobalModule.SetStatusLoading()
		If Not GlobalModule.SQL.HasModule(ZENTAVIO.AlriVio.Query.ModuleItemTypes.Branch, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		ElseIf Not GlobalModule.SQL.CanInsert(ZENTAVIO.AlriVio.Query.ModuleItemTypes.Branch, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		Else


			Dim findForm = (From frms As BranchForm In Application.OpenForms.OfType(Of BranchForm)() Where frms.Status = BranchForm.StatusForm.Add).AsEnumerable()
			If findForm.Count > 0 Then
				If MySettings.AllowShowMultipleNewForm Then

					Dim newForm As New BranchForm
					newForm.Status = BranchForm.StatusForm.Add
					' In the multiple-forms branch, IsDialog is explicitly set to False before the
					' form is shown. The no-match branch below leaves it at the form's default.
					newForm.IsDialog = False
					ShowForm(newForm, Nothing)
					SelectForm(newForm)
				Else

					' The first branch add form found is reused when multiple add forms are not
					' allowed.
					Dim childForm As BranchForm = findForm.ToList()(0)
					Dim findTab = (From TabPageActive In BIS25.MainForm.TabControl1.TabPages.OfType(Of Object)() Where CType(TabPageActive, TabPage).Form Is childForm).AsEnumerable()
					If findTab.Count > 0 Then
						BIS25.MainForm.TabControl1.SelectForm(childForm)
						SelectForm(childForm)
					Else
						childForm.Show()
						childForm.Select()
					End If
				End If
			Else

				Dim newForm As New BranchForm
				newForm.Status = BranchForm.StatusForm.Add
				ShowForm(newForm, Nothing)
				SelectForm(newForm)
			End If
			GlobalModule.SetStatusReady()

		End If
	End Sub
	''' <summary>
	''' This is the non-modal add flow for room statuses, with the same reuse rules as
	''' CreateNewCity.
	''' </summary>
	Public Shared Sub CreateNewRoomStatus()
		GlobalModule.SetStatusLoading()
		If Not GlobalModule.SQL.HasModule(ZENTAVIO.AlriVio.Query.ModuleItemTypes.RoomStatus, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		ElseIf Not GlobalModule.SQL.CanInsert(ZENTAVIO.AlriVio.Query.ModuleItemTypes.RoomStatus, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		Else

			Dim findForm = (From frms As RoomStatusForm In Application.OpenForms.OfType(Of RoomStatusForm)() Where frms.Status = RoomStatusForm.StatusForm.Add).AsEnumerable()
			If findForm.Count > 0 Then
				If MySettings.AllowShowMultipleNewForm Then

					Dim newForm As New RoomStatusForm
					newForm.Status = RoomStatusForm.StatusForm.Add
					ShowForm(newForm, Nothing)
					SelectForm(newForm)
				Else

					' The first room status add form found is brought forward instead of a new one
					' being created.
					Dim childForm As RoomStatusForm = findForm.ToList()(0)
					Dim findTab = (From TabPageActive In BIS25.MainForm.TabControl1.TabPages.OfType(Of Object)() Where CType(TabPageActive, TabPage).Form Is childForm).AsEnumerable()
					If findTab.Count > 0 Then
						BIS25.MainForm.TabControl1.SelectForm(childForm)
						SelectForm(childForm)
					Else
						childForm.Show()
						childForm.Select()
					End If
				End If
			Else

				Dim newForm As New RoomStatusForm
				newForm.Status = RoomStatusForm.StatusForm.Add
				ShowForm(newForm, Nothing)
				SelectForm(newForm)
			End If
			GlobalModule.SetStatusReady()

		End If
	End Sub
	''' <summary>
	''' This is the non-modal add flow for the TherapystStatus module, using TherapystStatusForm.
	''' </summary>
	Public Shared Sub CreateNewTherapystStatus()
		GlobalModule.SetStatusLoading()
		If Not GlobalModule.SQL.HasModule(ZENTAVIO.AlriVio.Query.ModuleItemTypes.TherapystStatus, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		ElseIf Not GlobalModule.SQL.CanInsert(ZENTAVIO.AlriVio.Query.ModuleItemTypes.TherapystStatus, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		Else


			Dim findForm = (From frms As TherapystStatusForm In Application.OpenForms.OfType(Of TherapystStatusForm)() Where frms.Status = TherapystStatusForm.StatusForm.Add).AsEnumerable()
			If findForm.Count > 0 Then
				If MySettings.AllowShowMultipleNewForm Then

					Dim newForm As New TherapystStatusForm
					newForm.Status = TherapystStatusForm.StatusForm.Add
					ShowForm(newForm, Nothing)
					SelectForm(newForm)
				Else

					' The existing TherapystStatusForm in Add status is reused when a second one
					' is not allowed.
					Dim childForm As TherapystStatusForm = findForm.ToList()(0)
					Dim findTab = (From TabPageActive In BIS25.MainForm.TabControl1.TabPages.OfType(Of Object)() Where CType(TabPageActive, TabPage).Form Is childForm).AsEnumerable()
					If findTab.Count > 0 Then
						BIS25.MainForm.TabControl1.SelectForm(childForm)
						SelectForm(childForm)
					Else
						childForm.Show()
						childForm.Select()
					End If
				End If
			Else

				Dim newForm As New TherapystStatusForm
				newForm.Status = TherapystStatusForm.StatusForm.Add
				ShowForm(newForm, Nothing)
				SelectForm(newForm)
			End If
			GlobalModule.SetStatusReady()

		End If
	End Sub
	''' <summary>
	''' This is the non-modal add flow for locker statuses. It checks permissions against the
	''' LockerStatus module type and opens LockerStatusForm.
	''' </summary>
	Public Shared Sub CreateNewLokerStatus()
		GlobalModule.SetStatusLoading()
		If Not GlobalModule.SQL.HasModule(ZENTAVIO.AlriVio.Query.ModuleItemTypes.LockerStatus, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		ElseIf Not GlobalModule.SQL.CanInsert(ZENTAVIO.AlriVio.Query.ModuleItemTypes.LockerStatus, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then
			GlobalModule.SetStatusReady()
			MessageBox.ShowNoAccess()
		Else


			Dim findForm = (From frms As LockerStatusForm In Application.OpenForms.OfType(Of LockerStatusForm)() Where frms.Status = LockerStatusForm.StatusForm.Add).AsEnumerable()
			If findForm.Count > 0 Then
				If MySettings.AllowShowMultipleNewForm Then

					Dim newForm As New LockerStatusForm
					newForm.Status = LockerStatusForm.StatusForm.Add
					ShowForm(newForm, Nothing)
					SelectForm(newForm)
				Else

					' The first open locker status add form is reused when
					' AllowShowMultipleNewForm is False.
					Dim childForm As LockerStatusForm = findForm.ToList()(0)
					Dim findTab = (From TabPageActive In BIS25.MainForm.TabControl1.TabPages.OfType(Of Object)() Where CType(TabPageActive, TabPage).Form Is childForm).AsEnumerable()
					If findTab.Count > 0 Then
						BIS25.MainForm.TabControl1.SelectForm(childForm)
						SelectForm(childForm)
					Else
						childForm.Show()
						childForm.Select()
					End If
				End If
			Else

				Dim newForm As New LockerStatusForm
				newForm.Status = LockerStatusForm.StatusForm.Add
				ShowForm(newForm, Nothing)
				SelectForm(newForm)
			End If
			' The status is reset only on the path where both permission checks passed; the
			' refusal branches above reset it before their messages.
			GlobalModule.SetStatusReady()

		End If
	End Sub
End Class
