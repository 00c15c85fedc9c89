' Opens an editor for one record of a given entity type, reusing an already-open editor when one
' is editing the same instance. Each method accepts an entity, a DataRowView or a DataRow, and
' turns rows into the entity through SQL.ConvertToObject. It then scans My.Application.OpenForms
' for a form of the matching type whose EditedObject is that exact instance. A found form is
' brought forward, through MainForm.TabControl1 when a tab page hosts it, otherwise by Show and
' Select. Failing that, a new form in Edit status goes to ShowForm and SelectForm, and the history
' point editor also matches and passes a customer.
Partial Public Class BISGlobalFunction

#Region "Technician Field Reports"


    ''' <summary>
    ''' Accepts a ZENTAVIO.TechnicianFieldReport, a DataRowView or a DataRow; any other value,
    ''' including Nothing, fails every TypeOf test, so editObj stays Nothing and the method only
    ''' toggles the status and returns.
    ''' </summary>
    Public Shared Sub EditTechnicianFieldReportForm(dr As Object)
        Dim editObj As ZENTAVIO.TechnicianFieldReport
        ' Signals loading before any conversion or form work; the matching SetStatusReady at the
        ' end is not in a Finally block, so it runs only if nothing in between throws.
        GlobalModule.SetStatusLoading()
        editObj = Nothing
        If TypeOf dr Is ZENTAVIO.TechnicianFieldReport Then
            ' Implicit conversion from Object; the TypeOf test just above guarantees it succeeds,
            ' and the entity keeps its identity for the form lookup below.
            editObj = dr
        ElseIf TypeOf dr Is DataRowView Then
            ' A DataRowView is unwrapped to its underlying DataRow so both row kinds go through
            ' the same ConvertToObject call.
            editObj = SQL.ConvertToObject(Of ZENTAVIO.TechnicianFieldReport)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            editObj = SQL.ConvertToObject(Of ZENTAVIO.TechnicianFieldReport)(CType(dr, DataRow))
        End If
        ' Nothing here means the input was unsupported or the conversion gave Nothing; no form is
        ' opened or focused.
        If Not editObj Is Nothing Then
            ' Matching uses Is, so a form is reused only when its EditedObject is this very
            ' instance, not merely an equal record; for row inputs a match therefore depends on
            ' whether ConvertToObject returns an instance some open form already holds.
            Dim forms As IEnumerable(Of TechnicianFieldReportForm) = From f As TechnicianFieldReportForm In My.Application.OpenForms.OfType(Of TechnicianFieldReportForm)()
                                                         Where f.EditedObject Is editObj
                                                         Select f
            ' The query is deferred, so Count runs it once over OpenForms and ToList below runs it
            ' again.
            If forms.Count > 0 Then
                ' If several forms match, the first one in OpenForms order is taken.
                Dim selectForm As TechnicianFieldReportForm = forms.ToList(0)
                ' DirectCast throws InvalidCastException if any page in TabControl1 is not a
                ' LANNEVEL.Core.WindowsUI.TabPage, so every page added to that control must be of
                ' that type.
                Dim tabPages = From t In MainForm.TabControl1.TabPages
                  Where DirectCast(t, TabPage).Form Is selectForm
                  Select t
                ' A non-empty result means the form lives inside a main-window tab page: that tab
                ' is activated first, then the shared SelectForm gives the form focus.
                If tabPages.Count > 0 Then
                    MainForm.TabControl1.SelectForm(selectForm)
                    BISGlobalFunction.SelectForm(selectForm)
                Else
                    ' The form is open but not hosted in a tab, so it is treated as a separate
                    ' window; Show makes sure it is visible before Select focuses it.
                    selectForm.Show()
                    selectForm.Select()
                End If
            Else
                ' No editor for this instance is open, so a new one is built.
                Dim frm As New TechnicianFieldReportForm
                ' Status and EditedObject are both set before ShowForm, so the form already has
                ' them when displayed; EditedObject is also what lets the lookup above find this
                ' form on later calls.
                frm.Status = TechnicianFieldReportForm.StatusForm.Edit
                frm.EditedObject = editObj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        ' Reached on both the reuse and the create paths, and also when the input was unsupported.
        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Job Types"


    ''' <summary>
    ''' Same flow as the technician field report editor, pairing ZENTAVIO.JobType with JobTypeForm.
    ''' </summary>
    Public Shared Sub EditJobTypeForm(dr As Object)
        Dim editObj As ZENTAVIO.JobType
        GlobalModule.SetStatusLoading()
        editObj = Nothing
        If TypeOf dr Is ZENTAVIO.JobType Then
            editObj = dr
        ElseIf TypeOf dr Is DataRowView Then
            editObj = SQL.ConvertToObject(Of ZENTAVIO.JobType)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            editObj = SQL.ConvertToObject(Of ZENTAVIO.JobType)(CType(dr, DataRow))
        End If
        If Not editObj Is Nothing Then
            ' Example: with three JobTypeForms open, one editing instance A and two editing other
            ' instances, passing A yields one match and that form is focused; passing a fourth
            ' instance yields zero and a new form is created.
            Dim forms As IEnumerable(Of JobTypeForm) = From f As JobTypeForm In My.Application.OpenForms.OfType(Of JobTypeForm)()
                                                         Where f.EditedObject Is editObj
                                                         Select f
            If forms.Count > 0 Then
                Dim selectForm As JobTypeForm = forms.ToList(0)
                ' Each tab page is cast to TabPage to read its hosted Form, under the same
                ' page-type rule stated for the technician report editor.
                Dim tabPages = From t In MainForm.TabControl1.TabPages
                  Where DirectCast(t, TabPage).Form Is selectForm
                  Select t
                If tabPages.Count > 0 Then
                    MainForm.TabControl1.SelectForm(selectForm)
                    BISGlobalFunction.SelectForm(selectForm)
                Else
                    selectForm.Show()
                    selectForm.Select()
                End If
            Else
                Dim frm As New JobTypeForm
                frm.Status = JobTypeForm.StatusForm.Edit
                frm.EditedObject = editObj
                ' The new form is shown before SelectForm focuses it, the same order used when
                ' reusing a tabbed form.
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Brands"


    ''' <summary>
    ''' Same flow for ZENTAVIO.Brand and BrandForm.
    ''' </summary>
    Public Shared Sub EditBrandForm(dr As Object)
        Dim editObj As ZENTAVIO.Brand
        GlobalModule.SetStatusLoading()
        editObj = Nothing
        If TypeOf dr Is ZENTAVIO.Brand Then
            editObj = dr
        ElseIf TypeOf dr Is DataRowView Then
            ' The converted Brand is what the open-form scan compares by reference, so the row
            ' itself never reaches the form.
            editObj = SQL.ConvertToObject(Of ZENTAVIO.Brand)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            editObj = SQL.ConvertToObject(Of ZENTAVIO.Brand)(CType(dr, DataRow))
        End If
        If Not editObj Is Nothing Then
            Dim forms As IEnumerable(Of BrandForm) = From f As BrandForm In My.Application.OpenForms.OfType(Of BrandForm)()
                                                         Where f.EditedObject Is editObj
                                                         Select f
            If forms.Count > 0 Then
                Dim selectForm As BrandForm = forms.ToList(0)
                Dim tabPages = From t In MainForm.TabControl1.TabPages
                  Where DirectCast(t, TabPage).Form Is selectForm
                  Select t
                ' Tab hosting decides how focus is given: through the tab control when hosted,
                ' otherwise directly on the form.
                If tabPages.Count > 0 Then
                    MainForm.TabControl1.SelectForm(selectForm)
                    BISGlobalFunction.SelectForm(selectForm)
                Else
                    selectForm.Show()
                    selectForm.Select()
                End If
            Else
                ' Only reached when no BrandForm holds this instance, so at most one new editor is
                ' created per call.
                Dim frm As New BrandForm
                frm.Status = BrandForm.StatusForm.Edit
                frm.EditedObject = editObj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Reservasi Nomor Meja"


    ''' <summary>
    ''' Same flow for ZENTAVIO.TableReservation and TableReservationForm.
    ''' </summary>
    Public Shared Sub EditTableReservationForm(dr As Object)
        Dim editObj As ZENTAVIO.TableReservation
        GlobalModule.SetStatusLoading()
        editObj = Nothing
        If TypeOf dr Is ZENTAVIO.TableReservation Then
            editObj = dr
        ElseIf TypeOf dr Is DataRowView Then
            editObj = SQL.ConvertToObject(Of ZENTAVIO.TableReservation)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            editObj = SQL.ConvertToObject(Of ZENTAVIO.TableReservation)(CType(dr, DataRow))
        End If
        If Not editObj Is Nothing Then
            ' A TableReservationForm editing another reservation never matches, so different
            ' reservations each get their own editor.
            Dim forms As IEnumerable(Of TableReservationForm) = From f As TableReservationForm In My.Application.OpenForms.OfType(Of TableReservationForm)()
                                                         Where f.EditedObject Is editObj
                                                         Select f
            If forms.Count > 0 Then
                Dim selectForm As TableReservationForm = forms.ToList(0)
                Dim tabPages = From t In MainForm.TabControl1.TabPages
                  Where DirectCast(t, TabPage).Form Is selectForm
                  Select t
                ' An empty result means the matching form is not inside any MainForm tab page.
                If tabPages.Count > 0 Then
                    MainForm.TabControl1.SelectForm(selectForm)
                    BISGlobalFunction.SelectForm(selectForm)
                Else
                    selectForm.Show()
                    selectForm.Select()
                End If
            Else
                Dim frm As New TableReservationForm
                ' Edit status is set explicitly; the form's default status is not relied on.
                frm.Status = TableReservationForm.StatusForm.Edit
                frm.EditedObject = editObj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Reservasi Kamar Hotel"


    ''' <summary>
    ''' Same flow for ZENTAVIO.RoomReservation and RoomReservationForm.
    ''' </summary>
    Public Shared Sub EditRoomReservationForm(dr As Object)
        Dim editObj As ZENTAVIO.RoomReservation
        GlobalModule.SetStatusLoading()
        editObj = Nothing
        If TypeOf dr Is ZENTAVIO.RoomReservation Then
            editObj = dr
        ElseIf TypeOf dr Is DataRowView Then
            editObj = SQL.ConvertToObject(Of ZENTAVIO.RoomReservation)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            ' A plain DataRow goes to ConvertToObject directly, with no unwrapping needed.
            editObj = SQL.ConvertToObject(Of ZENTAVIO.RoomReservation)(CType(dr, DataRow))
        End If
        If Not editObj Is Nothing Then
            Dim forms As IEnumerable(Of RoomReservationForm) = From f As RoomReservationForm In My.Application.OpenForms.OfType(Of RoomReservationForm)()
                                                         Where f.EditedObject Is editObj
                                                         Select f
            ' Zero matches leads to the create branch; one or more leads to reuse of the first.
            If forms.Count > 0 Then
                Dim selectForm As RoomReservationForm = forms.ToList(0)
                Dim tabPages = From t In MainForm.TabControl1.TabPages
                  Where DirectCast(t, TabPage).Form Is selectForm
                  Select t
                If tabPages.Count > 0 Then
                    MainForm.TabControl1.SelectForm(selectForm)
                    BISGlobalFunction.SelectForm(selectForm)
                Else
                    selectForm.Show()
                    selectForm.Select()
                End If
            Else
                Dim frm As New RoomReservationForm
                frm.Status = RoomReservationForm.StatusForm.Edit
                frm.EditedObject = editObj
                ' ShowForm receives Nothing as its second argument, as in every editor here.
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Permintaan Informasi"


    ''' <summary>
    ''' Same flow, pairing the entity ZENTAVIO.POSRequestInfo with RequestInfoForm; the pairing is
    ''' fixed in this method.
    ''' </summary>
    Public Shared Sub EditRequestInfoForm(dr As Object)
        Dim editObj As ZENTAVIO.POSRequestInfo
        GlobalModule.SetStatusLoading()
        editObj = Nothing
        If TypeOf dr Is ZENTAVIO.POSRequestInfo Then
            editObj = dr
        ElseIf TypeOf dr Is DataRowView Then
            editObj = SQL.ConvertToObject(Of ZENTAVIO.POSRequestInfo)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            editObj = SQL.ConvertToObject(Of ZENTAVIO.POSRequestInfo)(CType(dr, DataRow))
        End If
        If Not editObj Is Nothing Then
            ' Only RequestInfoForm instances are scanned, since OfType filters OpenForms by form
            ' type before the reference test.
            Dim forms As IEnumerable(Of RequestInfoForm) = From f As RequestInfoForm In My.Application.OpenForms.OfType(Of RequestInfoForm)()
                                                         Where f.EditedObject Is editObj
                                                         Select f
            If forms.Count > 0 Then
                Dim selectForm As RequestInfoForm = forms.ToList(0)
                Dim tabPages = From t In MainForm.TabControl1.TabPages
                  Where DirectCast(t, TabPage).Form Is selectForm
                  Select t
                If tabPages.Count > 0 Then
                    ' Tab activation comes before the shared SelectForm so the tab is already
                    ' current when the form gets focus.
                    MainForm.TabControl1.SelectForm(selectForm)
                    BISGlobalFunction.SelectForm(selectForm)
                Else
                    selectForm.Show()
                    selectForm.Select()
                End If
            Else
                Dim frm As New RequestInfoForm
                frm.Status = RequestInfoForm.StatusForm.Edit
                ' Setting EditedObject to the same instance used in the scan lets a repeat call
                ' with this entity reuse the form instead of opening another.
                frm.EditedObject = editObj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Anggaran Umum"


    ''' <summary>
    ''' Same flow for ZENTAVIO.Budget and BudgetForm.
    ''' </summary>
    Public Shared Sub EditBudgetForm(dr As Object)
        Dim editObj As ZENTAVIO.Budget
        GlobalModule.SetStatusLoading()
        editObj = Nothing
        If TypeOf dr Is ZENTAVIO.Budget Then
            editObj = dr
        ElseIf TypeOf dr Is DataRowView Then
            editObj = SQL.ConvertToObject(Of ZENTAVIO.Budget)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            editObj = SQL.ConvertToObject(Of ZENTAVIO.Budget)(CType(dr, DataRow))
        End If
        If Not editObj Is Nothing Then
            Dim forms As IEnumerable(Of BudgetForm) = From f As BudgetForm In My.Application.OpenForms.OfType(Of BudgetForm)()
                                                         Where f.EditedObject Is editObj
                                                         Select f
            ' Example: a call with the Budget instance a BudgetForm already edits finds Count 1
            ' and focuses that form; a second call with the same instance does the same, so no
            ' duplicate editor appears.
            If forms.Count > 0 Then
                Dim selectForm As BudgetForm = forms.ToList(0)
                Dim tabPages = From t In MainForm.TabControl1.TabPages
                  Where DirectCast(t, TabPage).Form Is selectForm
                  Select t
                If tabPages.Count > 0 Then
                    MainForm.TabControl1.SelectForm(selectForm)
                    BISGlobalFunction.SelectForm(selectForm)
                Else
                    selectForm.Show()
                    selectForm.Select()
                End If
            Else
                ' Reached when the Budget instance is held by no open BudgetForm.
                Dim frm As New BudgetForm
                frm.Status = BudgetForm.StatusForm.Edit
                frm.EditedObject = editObj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Points"


    ''' <summary>
    ''' Like the other editors, but the optional cust narrows reuse to forms whose Customer is that
    ''' same instance and is handed to a newly created PointForm.
    ''' </summary>
    Public Shared Sub EditHistoryPointForm(dr As Object, Optional cust As ZENTAVIO.Customer = Nothing)
        Dim editObj As ZENTAVIO.HistoryPoint
        GlobalModule.SetStatusLoading()
        editObj = Nothing
        If TypeOf dr Is ZENTAVIO.HistoryPoint Then
            editObj = dr
        ElseIf TypeOf dr Is DataRowView Then
            editObj = SQL.ConvertToObject(Of ZENTAVIO.HistoryPoint)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            editObj = SQL.ConvertToObject(Of ZENTAVIO.HistoryPoint)(CType(dr, DataRow))
        End If
        If Not editObj Is Nothing Then
            ' Without a customer, any PointForm editing this instance matches, whatever its
            ' Customer is.
            Dim forms As IEnumerable(Of PointForm) = From f As PointForm In My.Application.OpenForms.OfType(Of PointForm)()
                                                         Where f.EditedObject Is editObj
                                                         Select f
            ' With a customer, the query is replaced by one that also requires f.Customer Is cust.
            ' Example: a form is open for point P with customer C1; a call with P and C2 finds
            ' zero matches and opens a second PointForm for P with C2.
            If Not cust Is Nothing Then
                forms = From f As PointForm In My.Application.OpenForms.OfType(Of PointForm)()
                                                        Where (f.EditedObject Is editObj) AndAlso (f.Customer Is cust)
                                                        Select f
            End If
            If forms.Count > 0 Then
                ' The first match is taken from whichever of the two queries was chosen above.
                Dim selectForm As PointForm = forms.ToList(0)
                Dim tabPages = From t In MainForm.TabControl1.TabPages
                  Where DirectCast(t, TabPage).Form Is selectForm
                  Select t
                If tabPages.Count > 0 Then
                    MainForm.TabControl1.SelectForm(selectForm)
                    BISGlobalFunction.SelectForm(selectForm)
                Else
                    selectForm.Show()
                    selectForm.Select()
                End If
            Else
                Dim frm As New PointForm
                frm.Status = PointForm.StatusForm.Edit
                frm.EditedObject = editObj
                ' cust may be Nothing here; such a form is then never matched by a later call that
                ' passes a customer, because Nothing Is cust is False for a non-Nothing cust.
                frm.Customer = cust
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Category"


    ''' <summary>
    ''' Same flow for ZENTAVIO.Category and CategoryForm.
    ''' </summary>
    Public Shared Sub EditCategoryForm(dr As Object)
        Dim editObj As ZENTAVIO.Category
        GlobalModule.SetStatusLoading()
        editObj = Nothing
        If TypeOf dr Is ZENTAVIO.Category Then
            editObj = dr
        ElseIf TypeOf dr Is DataRowView Then
            editObj = SQL.ConvertToObject(Of ZENTAVIO.Category)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            editObj = SQL.ConvertToObject(Of ZENTAVIO.Category)(CType(dr, DataRow))
        End If
        If Not editObj Is Nothing Then
            Dim forms As IEnumerable(Of CategoryForm) = From f As CategoryForm In My.Application.OpenForms.OfType(Of CategoryForm)()
                                                         Where f.EditedObject Is editObj
                                                         Select f
            ' Example: with three CategoryForms open and none holding this instance, Count is 0
            ' and a fourth form is created below.
            If forms.Count > 0 Then
                Dim selectForm As CategoryForm = forms.ToList(0)
                Dim tabPages = From t In MainForm.TabControl1.TabPages
                  Where DirectCast(t, TabPage).Form Is selectForm
                  Select t
                If tabPages.Count > 0 Then
                    MainForm.TabControl1.SelectForm(selectForm)
                    BISGlobalFunction.SelectForm(selectForm)
                Else
                    selectForm.Show()
                    selectForm.Select()
                End If
            Else
                ' The new CategoryForm joins OpenForms once shown, so later calls can find it.
                Dim frm As New CategoryForm
                frm.Status = CategoryForm.StatusForm.Edit
                frm.EditedObject = editObj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Convertion Cost"


    ''' <summary>
    ''' Same flow for ZENTAVIO.ConvertionCost and ConvertionCostForm.
    ''' </summary>
    Public Shared Sub EditConvertionCostForm(dr As Object)
        Dim editObj As ZENTAVIO.ConvertionCost
        GlobalModule.SetStatusLoading()
        editObj = Nothing
        If TypeOf dr Is ZENTAVIO.ConvertionCost Then
            editObj = dr
        ElseIf TypeOf dr Is DataRowView Then
            editObj = SQL.ConvertToObject(Of ZENTAVIO.ConvertionCost)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            editObj = SQL.ConvertToObject(Of ZENTAVIO.ConvertionCost)(CType(dr, DataRow))
        End If
        ' Unsupported input skips the whole block; only the status calls run.
        If Not editObj Is Nothing Then
            Dim forms As IEnumerable(Of ConvertionCostForm) = From f As ConvertionCostForm In My.Application.OpenForms.OfType(Of ConvertionCostForm)()
                                                         Where f.EditedObject Is editObj
                                                         Select f
            If forms.Count > 0 Then
                Dim selectForm As ConvertionCostForm = forms.ToList(0)
                Dim tabPages = From t In MainForm.TabControl1.TabPages
                  Where DirectCast(t, TabPage).Form Is selectForm
                  Select t
                ' Hosted forms are focused through the tab control, and unhosted ones are shown
                ' and focused directly.
                If tabPages.Count > 0 Then
                    MainForm.TabControl1.SelectForm(selectForm)
                    BISGlobalFunction.SelectForm(selectForm)
                Else
                    selectForm.Show()
                    selectForm.Select()
                End If
            Else
                Dim frm As New ConvertionCostForm
                frm.Status = ConvertionCostForm.StatusForm.Edit
                frm.EditedObject = editObj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Production"


    ''' <summary>
    ''' Same flow for ZENTAVIO.ProductionDepartment and ProductionDepartmentForm.
    ''' </summary>
    Public Shared Sub EditProductionDepartmentForm(dr As Object)
        Dim editObj As ZENTAVIO.ProductionDepartment
        GlobalModule.SetStatusLoading()
        editObj = Nothing
        If TypeOf dr Is ZENTAVIO.ProductionDepartment Then
            editObj = dr
        ElseIf TypeOf dr Is DataRowView Then
            editObj = SQL.ConvertToObject(Of ZENTAVIO.ProductionDepartment)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            editObj = SQL.ConvertToObject(Of ZENTAVIO.ProductionDepartment)(CType(dr, DataRow))
        End If
        If Not editObj Is Nothing Then
            ' Matching is by instance, as in every editor here, so an equal ProductionDepartment
            ' built from a different row object does not reuse an open form.
            Dim forms As IEnumerable(Of ProductionDepartmentForm) = From f As ProductionDepartmentForm In My.Application.OpenForms.OfType(Of ProductionDepartmentForm)()
                                                         Where f.EditedObject Is editObj
                                                         Select f
            If forms.Count > 0 Then
                Dim selectForm As ProductionDepartmentForm = forms.ToList(0)
                Dim tabPages = From t In MainForm.TabControl1.TabPages
                  Where DirectCast(t, TabPage).Form Is selectForm
                  Select t
                ' A non-empty result selects the hosting tab before the shared SelectForm focuses
                ' the form.
                If tabPages.Count > 0 Then
                    MainForm.TabControl1.SelectForm(selectForm)
                    BISGlobalFunction.SelectForm(selectForm)
                Else
                    selectForm.Show()
                    selectForm.Select()
                End If
            Else
                ' Built only when no ProductionDepartmentForm holds this instance; Status and
                ' EditedObject are assigned before it is shown.
                Dim frm As New ProductionDepartmentForm
                frm.Status = ProductionDepartmentForm.StatusForm.Edit
                frm.EditedObject = editObj
                ShowForm(frm, Nothing)
                SelectForm(frm)
            End If
        End If
        ' Clears the loading state set at the start; an exception earlier propagates without
        ' reaching this call.
        GlobalModule.SetStatusReady()
    End Sub

#End Region

End Class
