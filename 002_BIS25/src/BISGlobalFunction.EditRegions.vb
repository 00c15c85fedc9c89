' Opens reference-data tabs and edit forms (branch, city, queue department, consolidation,
' country, province, attribute, room status, therapist status) inside MainForm.TabControl1. Each
' Data method checks access through SQL, then reuses the first open tab page of its type and
' refreshes it, or creates a new page and passes it to ShowForm and SelectForm. Each Edit method
' turns its argument (a model object, a DataRowView or a DataRow) into a model through
' SQL.ConvertToObject. It then brings forward an open form already editing the record with the
' same number, or opens a new form in Edit status. Every method starts with SetStatusLoading and
' ends with SetStatusReady, and every early exit restores the ready status before showing the
' no-access message.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors

Partial Public Class BISGlobalFunction

    ''' <summary>
    ''' Opens the branch list tab after two checks on ModuleItemTypes.Branch, both asked for
    ''' ObjectTypes.Form: the user must have the module and must be allowed to view it. DataCity,
    ''' DataQueueDepartment, DataCountry and DataProvince repeat these steps with their own module
    ''' value and tab page type.
    ''' </summary>
    Public Shared Sub DataBranch()
        ' Loading status is set before the checks, so each exit below must call SetStatusReady
        ' itself, or the status bar would stay in the loading state after a refused request.
        SetStatusLoading()

        Dim moduleid As ModuleItemTypes = ModuleItemTypes.Branch

        ' HasModule is asked first and CanView second. Failing either one gives the same no-access
        ' message, so the user cannot tell which check refused them.
        If Not SQL.HasModule(moduleid, ObjectTypes.Form) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not SQL.CanView(moduleid, ObjectTypes.Form) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' At most one branch tab is reused. If several BranchTabPage forms are open, only the
        ' first one in OpenForms order is selected and refreshed.
        Dim forms = My.Application.OpenForms.OfType(Of BranchTabPage)
        If forms.Count > 0 Then
            Dim frmX As BranchTabPage = forms.ToList()(0)
            ' The page is selected in the tab control and then passed to SelectForm. RefreshData
            ' then reloads it, so reopening from the menu shows current data rather than what was
            ' loaded when the tab was first built.
            MainForm.TabControl1.SelectForm(frmX)
            SelectForm(frmX)
            frmX.RefreshData()
        Else
            ' A new page goes through ShowForm with Nothing as its second argument, then
            ' SelectForm makes it the active page. No refresh call is made here, unlike the reuse
            ' branch.
            Dim frm As New BranchTabPage()
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        ' Reached from both the reuse branch and the create branch, so the ready status is
        ' restored whichever path ran.
        SetStatusReady()

    End Sub
    ''' <summary>
    ''' Same access-check, reuse and create steps as DataBranch, keyed on ModuleItemTypes.City and
    ''' CityTabPage.
    ''' </summary>
    Public Shared Sub DataCity()
        SetStatusLoading()

        Dim moduleid As ModuleItemTypes = ModuleItemTypes.City

        If Not SQL.HasModule(moduleid, ObjectTypes.Form) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not SQL.CanView(moduleid, ObjectTypes.Form) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim forms = My.Application.OpenForms.OfType(Of CityTabPage)
        If forms.Count > 0 Then
            ' The list is taken only to read its first element; forms.Count has already shown that
            ' it is not empty.
            Dim frmX As CityTabPage = forms.ToList()(0)
            MainForm.TabControl1.SelectForm(frmX)
            SelectForm(frmX)
            frmX.RefreshData()
        Else
            Dim frm As New CityTabPage()
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        SetStatusReady()

    End Sub
    ''' <summary>
    ''' Same steps as DataBranch for ModuleItemTypes.QueueDepartment. A reused
    ''' QueueDepartmentTabPage is refreshed before the status returns to ready.
    ''' </summary>
    Public Shared Sub DataQueueDepartment()
        SetStatusLoading()

        Dim moduleid As ModuleItemTypes = ModuleItemTypes.QueueDepartment

        If Not SQL.HasModule(moduleid, ObjectTypes.Form) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not SQL.CanView(moduleid, ObjectTypes.Form) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim forms = My.Application.OpenForms.OfType(Of QueueDepartmentTabPage)
        If forms.Count > 0 Then
            Dim frmX As QueueDepartmentTabPage = forms.ToList()(0)
            MainForm.TabControl1.SelectForm(frmX)
            SelectForm(frmX)
            frmX.RefreshData()
        Else
            Dim frm As New QueueDepartmentTabPage()
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        SetStatusReady()

    End Sub
    ''' <summary>
    ''' Opens the consolidation tab. Access depends on one HasOtherModule check against
    ''' OtherModuleItemTypes.Konsolidasi. There is no CanView step as in the other Data methods, so
    ''' changing that module value changes who can open this tab.
    ''' </summary>
    Public Shared Sub DataKonolidasi()
        SetStatusLoading()

        Dim moduleid As OtherModuleItemTypes = OtherModuleItemTypes.Konsolidasi

        If Not SQL.HasOtherModule(moduleid, ObjectTypes.Form) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' Past the single access check, reuse and creation follow the same path as the other Data
        ' methods: the first ConsolidateTabPage found is selected and refreshed, or a new one is
        ' shown.
        Dim forms = My.Application.OpenForms.OfType(Of ConsolidateTabPage)
        If forms.Count > 0 Then
            Dim frmX As ConsolidateTabPage = forms.ToList()(0)
            MainForm.TabControl1.SelectForm(frmX)
            SelectForm(frmX)
            frmX.RefreshData()
        Else
            Dim frm As New ConsolidateTabPage()
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        SetStatusReady()

    End Sub
    ''' <summary>
    ''' Same steps as DataBranch, using ModuleItemTypes.Country and CountryTabPage.
    ''' </summary>
    Public Shared Sub DataCountry()
        SetStatusLoading()

        Dim moduleid As ModuleItemTypes = ModuleItemTypes.Country

        If Not SQL.HasModule(moduleid, ObjectTypes.Form) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not SQL.CanView(moduleid, ObjectTypes.Form) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim forms = My.Application.OpenForms.OfType(Of CountryTabPage)
        If forms.Count > 0 Then
            Dim frmX As CountryTabPage = forms.ToList()(0)
            MainForm.TabControl1.SelectForm(frmX)
            SelectForm(frmX)
            frmX.RefreshData()
        Else
            Dim frm As New CountryTabPage()
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        SetStatusReady()

    End Sub
    ''' <summary>
    ''' Same steps as DataBranch, using ModuleItemTypes.Province and ProvinceTabPage.
    ''' </summary>
    Public Shared Sub DataProvince()
        SetStatusLoading()

        Dim moduleid As ModuleItemTypes = ModuleItemTypes.Province

        If Not SQL.HasModule(moduleid, ObjectTypes.Form) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not SQL.CanView(moduleid, ObjectTypes.Form) Then
            SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim forms = My.Application.OpenForms.OfType(Of ProvinceTabPage)
        If forms.Count > 0 Then
            Dim frmX As ProvinceTabPage = forms.ToList()(0)
            MainForm.TabControl1.SelectForm(frmX)
            SelectForm(frmX)
            frmX.RefreshData()
        Else
            Dim frm As New ProvinceTabPage()
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        SetStatusReady()

    End Sub

    ''' <summary>
    ''' Opens or focuses the edit form for one city. dr may be a City, a DataRowView or a DataRow.
    ''' Any other value, Nothing included, leaves m as Nothing, so the method only switches the
    ''' status to loading and back.
    ''' </summary>
    Public Shared Sub EditCityForm(ByVal dr As Object)
        SetStatusLoading()
        Dim m As City = Nothing
        If TypeOf dr Is ZENTAVIO.City Then
            m = dr
        ElseIf TypeOf dr Is DataRowView Then
            ' dr is declared As Object, so dr.Row is resolved at run time. The TypeOf test just
            ' above guarantees that the member exists.
            m = SQL.ConvertToObject(Of ZENTAVIO.City)(dr.Row)
        ElseIf TypeOf dr Is DataRow Then
            m = SQL.ConvertToObject(Of ZENTAVIO.City)(dr)
        End If
        If Not m Is Nothing Then
            ' Open forms are matched by CityNo, not by reference. A grid row and a City object for
            ' the same record therefore find the same form. For example, if a CityForm is editing
            ' CityNo 5 and dr is a row with CityNo 5, forms1 holds that form and no second editor
            ' is created. Forms whose EditedObject is Nothing are skipped before the number is
            ' read.
            Dim forms1 = My.Application.OpenForms.OfType(Of CityForm).Where(Function(frm As CityForm) frm.EditedObject IsNot Nothing AndAlso frm.EditedObject.CityNo = m.CityNo).Select(Function(frm) frm)
            If forms1.Count > 0 Then
                Dim frmX = forms1.ToList()(0)
                ' A tab counts as hosting the form when its Tag is set and its Text equals the
                ' form's caption; the match is by text only. Cast(Of Object) makes Tag and Text
                ' late-bound lookups on each tab page.
                Dim canselect = MainForm.TabControl1.TabPages.Cast(Of Object)().Where(Function(id) id.Tag IsNot Nothing AndAlso id.Text = frmX.Text).Select(Function(id) id)
                If canselect.Count > 0 Then
                    ' The form is hosted in a tab, so the tab is selected and SelectForm is called
                    ' on the form, the same pair of calls the Data methods use.
                    MainForm.TabControl1.SelectForm(frmX)
                    SelectForm(frmX)
                Else
                    ' No hosting tab was found, so the form is shown and focused as an ordinary
                    ' window instead.
                    frmX.Show()
                    frmX.Select()
                End If
            Else
                ' The object initializer sets Status to Edit and EditedObject to the converted
                ' record before ShowForm runs. Any code in ShowForm that reads the form therefore
                ' already sees both values.
                Dim frm As New CityForm With {.Status = CityForm.StatusForm.Edit, .EditedObject = m}
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same steps as EditCityForm for QueueDepartment. Open forms are matched on QueueDepartmentNo,
    ''' and a new QueueDepartmentForm opens in Edit status.
    ''' </summary>
    Public Shared Sub EditQueueDepartmentForm(ByVal dr As Object)
        SetStatusLoading()
        Dim m As QueueDepartment = Nothing
        If TypeOf dr Is ZENTAVIO.QueueDepartment Then
            m = dr
        ElseIf TypeOf dr Is DataRowView Then
            m = SQL.ConvertToObject(Of ZENTAVIO.QueueDepartment)(dr.Row)
        ElseIf TypeOf dr Is DataRow Then
            m = SQL.ConvertToObject(Of ZENTAVIO.QueueDepartment)(dr)
        End If
        If Not m Is Nothing Then
            ' An open QueueDepartmentForm with no EditedObject never matches, so it is not reused
            ' for a record edit.
            Dim forms1 = My.Application.OpenForms.OfType(Of QueueDepartmentForm).Where(Function(frm As QueueDepartmentForm) frm.EditedObject IsNot Nothing AndAlso frm.EditedObject.QueueDepartmentNo = m.QueueDepartmentNo).Select(Function(frm) frm)
            If forms1.Count > 0 Then
                Dim frmX = forms1.ToList()(0)
                Dim canselect = MainForm.TabControl1.TabPages.Cast(Of Object)().Where(Function(id) id.Tag IsNot Nothing AndAlso id.Text = frmX.Text).Select(Function(id) id)
                If canselect.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frmX)
                    SelectForm(frmX)
                Else
                    frmX.Show()
                    frmX.Select()
                End If
            Else
                Dim frm As New QueueDepartmentForm With {.Status = QueueDepartmentForm.StatusForm.Edit, .EditedObject = m}
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same steps as EditCityForm for Country. Open forms are matched on CountryNo, and a new
    ''' CountryForm opens in Edit status.
    ''' </summary>
    Public Shared Sub EditCountryForm(ByVal dr As Object)
        SetStatusLoading()
        Dim m As Country = Nothing
        If TypeOf dr Is ZENTAVIO.Country Then
            m = dr
        ElseIf TypeOf dr Is DataRowView Then
            m = SQL.ConvertToObject(Of ZENTAVIO.Country)(dr.Row)
        ElseIf TypeOf dr Is DataRow Then
            m = SQL.ConvertToObject(Of ZENTAVIO.Country)(dr)
        End If
        If Not m Is Nothing Then
            Dim forms1 = My.Application.OpenForms.OfType(Of CountryForm).Where(Function(frm As CountryForm) frm.EditedObject IsNot Nothing AndAlso frm.EditedObject.CountryNo = m.CountryNo).Select(Function(frm) frm)
            If forms1.Count > 0 Then
                Dim frmX = forms1.ToList()(0)
                Dim canselect = MainForm.TabControl1.TabPages.Cast(Of Object)().Where(Function(id) id.Tag IsNot Nothing AndAlso id.Text = frmX.Text).Select(Function(id) id)
                If canselect.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frmX)
                    SelectForm(frmX)
                Else
                    frmX.Show()
                    frmX.Select()
                End If
            Else
                Dim frm As New CountryForm With {.Status = CountryForm.StatusForm.Edit, .EditedObject = m}
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same steps as EditCityForm for Province. Open forms are matched on ProvinceNo, and a new
    ''' ProvinceForm opens in Edit status.
    ''' </summary>
    Public Shared Sub EditProvinceForm(ByVal dr As Object)
        SetStatusLoading()
        Dim m As Province = Nothing
        If TypeOf dr Is ZENTAVIO.Province Then
            m = dr
        ElseIf TypeOf dr Is DataRowView Then
            m = SQL.ConvertToObject(Of ZENTAVIO.Province)(dr.Row)
        ElseIf TypeOf dr Is DataRow Then
            m = SQL.ConvertToObject(Of ZENTAVIO.Province)(dr)
        End If
        If Not m Is Nothing Then
            ' Only the first matching ProvinceForm is used below. If two forms edit the same
            ' ProvinceNo, the second is left as it is.
            Dim forms1 = My.Application.OpenForms.OfType(Of ProvinceForm).Where(Function(frm As ProvinceForm) frm.EditedObject IsNot Nothing AndAlso frm.EditedObject.ProvinceNo = m.ProvinceNo).Select(Function(frm) frm)
            If forms1.Count > 0 Then
                Dim frmX = forms1.ToList()(0)
                Dim canselect = MainForm.TabControl1.TabPages.Cast(Of Object)().Where(Function(id) id.Tag IsNot Nothing AndAlso id.Text = frmX.Text).Select(Function(id) id)
                If canselect.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frmX)
                    SelectForm(frmX)
                Else
                    frmX.Show()
                    frmX.Select()
                End If
            Else
                Dim frm As New ProvinceForm With {.Status = ProvinceForm.StatusForm.Edit, .EditedObject = m}
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same steps as EditCityForm for attributes. Open forms are matched on AttributeNo, and a new
    ''' AttributeForm opens in Edit status.
    ''' </summary>
    Public Shared Sub EditAttributeForm(ByVal dr As Object)
        SetStatusLoading()
        ' The type is written as ZENTAVIO.Attribute throughout, because the bare name Attribute
        ' can also refer to System.Attribute.
        Dim m As ZENTAVIO.Attribute = Nothing
        If TypeOf dr Is ZENTAVIO.Attribute Then
            m = dr
        ElseIf TypeOf dr Is DataRowView Then
            m = SQL.ConvertToObject(Of ZENTAVIO.Attribute)(dr.Row)
        ElseIf TypeOf dr Is DataRow Then
            m = SQL.ConvertToObject(Of ZENTAVIO.Attribute)(dr)
        End If
        If Not m Is Nothing Then
            Dim forms1 = My.Application.OpenForms.OfType(Of AttributeForm).Where(Function(frm As AttributeForm) frm.EditedObject IsNot Nothing AndAlso frm.EditedObject.AttributeNo = m.AttributeNo).Select(Function(frm) frm)
            If forms1.Count > 0 Then
                Dim frmX = forms1.ToList()(0)
                Dim canselect = MainForm.TabControl1.TabPages.Cast(Of Object)().Where(Function(id) id.Tag IsNot Nothing AndAlso id.Text = frmX.Text).Select(Function(id) id)
                If canselect.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frmX)
                    SelectForm(frmX)
                Else
                    frmX.Show()
                    frmX.Select()
                End If
            Else
                Dim frm As New AttributeForm With {.Status = AttributeForm.StatusForm.Edit, .EditedObject = m}
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same steps as EditCityForm for Branch. Open forms are matched on BranchNo, and a new
    ''' BranchForm opens in Edit status.
    ''' </summary>
    Public Shared Sub EditBranchForm(ByVal dr As Object)
        SetStatusLoading()
        Dim m As Branch = Nothing
        If TypeOf dr Is ZENTAVIO.Branch Then
            m = dr
        ElseIf TypeOf dr Is DataRowView Then
            ' Both row forms go through the same generic conversion; a DataRowView contributes its
            ' underlying DataRow.
            m = SQL.ConvertToObject(Of ZENTAVIO.Branch)(dr.Row)
        ElseIf TypeOf dr Is DataRow Then
            m = SQL.ConvertToObject(Of ZENTAVIO.Branch)(dr)
        End If
        If Not m Is Nothing Then
            Dim forms1 = My.Application.OpenForms.OfType(Of BranchForm).Where(Function(frm As BranchForm) frm.EditedObject IsNot Nothing AndAlso frm.EditedObject.BranchNo = m.BranchNo).Select(Function(frm) frm)
            If forms1.Count > 0 Then
                Dim frmX = forms1.ToList()(0)
                Dim canselect = MainForm.TabControl1.TabPages.Cast(Of Object)().Where(Function(id) id.Tag IsNot Nothing AndAlso id.Text = frmX.Text).Select(Function(id) id)
                If canselect.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frmX)
                    SelectForm(frmX)
                Else
                    frmX.Show()
                    frmX.Select()
                End If
            Else
                Dim frm As New BranchForm With {.Status = BranchForm.StatusForm.Edit, .EditedObject = m}
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same steps as EditCityForm for RoomStatus. Open forms are matched on RoomStatusNo, and a new
    ''' RoomStatusForm opens in Edit status.
    ''' </summary>
    Public Shared Sub EditRoomStatusForm(ByVal dr As Object)
        SetStatusLoading()
        Dim m As RoomStatus = Nothing
        If TypeOf dr Is ZENTAVIO.RoomStatus Then
            m = dr
        ElseIf TypeOf dr Is DataRowView Then
            m = SQL.ConvertToObject(Of ZENTAVIO.RoomStatus)(dr.Row)
        ElseIf TypeOf dr Is DataRow Then
            m = SQL.ConvertToObject(Of ZENTAVIO.RoomStatus)(dr)
        End If
        If Not m Is Nothing Then
            Dim forms1 = My.Application.OpenForms.OfType(Of RoomStatusForm).Where(Function(frm As RoomStatusForm) frm.EditedObject IsNot Nothing AndAlso frm.EditedObject.RoomStatusNo = m.RoomStatusNo).Select(Function(frm) frm)
            If forms1.Count > 0 Then
                Dim frmX = forms1.ToList()(0)
                Dim canselect = MainForm.TabControl1.TabPages.Cast(Of Object)().Where(Function(id) id.Tag IsNot Nothing AndAlso id.Text = frmX.Text).Select(Function(id) id)
                If canselect.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frmX)
                    SelectForm(frmX)
                Else
                    frmX.Show()
                    frmX.Select()
                End If
            Else
                Dim frm As New RoomStatusForm With {.Status = RoomStatusForm.StatusForm.Edit, .EditedObject = m}
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same steps as EditCityForm for TherapystStatus. Open forms are matched on TherapystStatusNo,
    ''' and a new TherapystStatusForm opens in Edit status.
    ''' </summary>
    Public Shared Sub EditTherapystStatusForm(ByVal dr As Object)
        SetStatusLoading()
        Dim m As TherapystStatus = Nothing
        If TypeOf dr Is ZENTAVIO.TherapystStatus Then
            m = dr
        ElseIf TypeOf dr Is DataRowView Then
            m = SQL.ConvertToObject(Of ZENTAVIO.TherapystStatus)(dr.Row)
        ElseIf TypeOf dr Is DataRow Then
            m = SQL.ConvertToObject(Of ZENTAVIO.TherapystStatus)(dr)
        End If
        If Not m Is Nothing Then
            Dim forms1 = My.Application.OpenForms.OfType(Of TherapystStatusForm).Where(Function(frm As TherapystStatusForm) frm.EditedObject IsNot Nothing AndAlso frm.EditedObject.TherapystStatusNo = m.TherapystStatusNo).Select(Function(frm) frm)
            If forms1.Count > 0 Then
                Dim frmX = forms1.ToList()(0)
                Dim canselect = MainForm.TabControl1.TabPages.Cast(Of Object)().Where(Function(id) id.Tag IsNot Nothing AndAlso id.Text = frmX.Text).Select(Function(id) id)
                If canselect.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frmX)
                    SelectForm(frmX)
                Else
                    frmX.Show()
                    frmX.Select()
                End If
            Else
                Dim frm As New TherapystStatusForm With {.Status = TherapystStatusForm.StatusForm.Edit, .EditedObject = m}
                ' A new form is shown and selected in one pass; there is no tab caption check
                ' here, since that check only applies to forms that were already open.
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        ' Runs on every path, including when dr could not be turned into a TherapystStatus and no
        ' form was touched.
        SetStatusReady()
    End Sub

End Class
