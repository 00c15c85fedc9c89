' Opens or refocuses tabbed edit forms for several record types, opens user log pages, and
' refreshes open report pages. Each Edit method turns its argument into a typed ZENTAVIO model,
' either as given or converted from a DataRowView or DataRow by ConvertToObject on
' GlobalModule.SQL cast to SQLFramework. It then searches My.Application.OpenForms for a form of
' the matching type in Edit status whose EditedObject carries the same number field. A match is
' brought forward: through MainForm.TabControl1 when it is one of that control's tab pages, by
' Show and Select otherwise. Without a match, a new form gets Status and EditedObject, then goes
' to ShowForm and SelectForm. The Edit and ShowUserLog methods set the loading status first and
' the ready status last; the two Refresh methods leave the status alone.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraRichEdit
Imports IxroRel.AdoNetOOP
Imports BISFramework.Model
Imports DevExpress.XtraPivotGrid
Imports DevExpress.Dashboard
Imports DevExpress.DashboardCommon

Partial Public Class BISGlobalFunction

#Region "Browse Form"
    ''' <summary>
    ''' Opens a supplier for editing in its own tab, or brings forward an open edit form for the
    ''' same key. dr may be a BIS.Supplier, a DataRowView or a DataRow. For Nothing or any other
    ''' type, SuppObj stays Nothing and only the status bar changes.
    ''' </summary>
    Public Shared Sub EditSupplierForm(ByVal dr As Object)
        ' The loading status is set before any conversion or form search, and the ready status at
        ' the end is reached on every path that does not throw, including an argument that yields
        ' no object.
        GlobalModule.SetStatusLoading()
        Dim SuppObj As ZENTAVIO.Supplier = Nothing
        ' Checks run in order. A typed Supplier is used by reference, so an opened form edits that
        ' same instance. A DataRowView is unwrapped to its Row, and a DataRow is converted
        ' directly, so both row kinds produce a new Supplier.
        If TypeOf (dr) Is ZENTAVIO.Supplier Then
            SuppObj = CType(dr, ZENTAVIO.Supplier)
        ElseIf TypeOf (dr) Is DataRowView Then
            ' CType on GlobalModule.SQL throws InvalidCastException if that object is not an
            ' SQLFramework. The conversion then runs only for row inputs, never for a Supplier
            ' passed in directly.
            SuppObj = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Supplier)(CType(dr, DataRowView).Row)
        ElseIf TypeOf (dr) Is DataRow Then
            SuppObj = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Supplier)(CType(dr, DataRow))
        End If
        If Not SuppObj Is Nothing Then
            ' Only forms in Edit status whose EditedObject has the same key count as an open copy
            ' of this record, so a form in any other status is never reused. The query is
            ' deferred, so Count and ToList below each run it again.
            Dim activeFrm = (From frm As SupplierForm In My.Application.OpenForms.OfType(Of SupplierForm)() Where CType(frm, SupplierForm).Status = SupplierForm.StatusForm.Edit AndAlso CType(frm, SupplierForm).EditedObject.SupplierNo = SuppObj.SupplierNo Select frm)
            ' When several open forms match, ToList(0) takes the first in OpenForms order; any
            ' later match is left untouched.
            If activeFrm.Count > 0 Then
                Dim frmSupp As SupplierForm = activeFrm.ToList(0)

                ' This tells a form hosted as a page of MainForm.TabControl1 apart from one open
                ' as a separate window. The test compares references with Is, not keys, so only
                ' this exact form instance counts.
                Dim m = (From t As Object In MainForm.TabControl1.TabPages Where TypeOf (t) Is SupplierForm AndAlso CType(t, SupplierForm) Is frmSupp Select t)
                If m.Count > 0 Then
                    ' For a hosted form, the tab control switches to the page first, and
                    ' SelectForm then runs on the same instance.
                    MainForm.TabControl1.SelectForm(frmSupp)
                    SelectForm(frmSupp)
                Else
                    ' A matched form that is not a tab page is shown and focused as an ordinary
                    ' window, without going through the tab control.
                    frmSupp.Show()
                    frmSupp.Select()
                End If
            Else
                ' This branch runs only when no Edit-status form holds this SupplierNo, so a form
                ' in any other status leads to a second form for the same record.
                Dim frmSupp As New SupplierForm
                ' Status and EditedObject are set before ShowForm and match the Edit/key test
                ' above, so a second call for the same record finds this form instead of opening
                ' another.
                frmSupp.Status = SupplierForm.StatusForm.Edit
                frmSupp.EditedObject = SuppObj
                ' ShowForm receives the form only after Status and EditedObject are set, so any
                ' code it triggers sees the form fully prepared.
                ShowForm(frmSupp, Nothing)
                SelectForm(frmSupp)
            End If
        End If
        ' The ready status is restored after the form is shown or refocused, and also when nothing
        ' was opened.
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same flow as EditSupplierForm for an annual tax return: accepts a BIS.SPT, DataRowView or
    ''' DataRow, and reuses an open SPTTahunanForm in Edit status with the same key.
    ''' </summary>
    Public Shared Sub EditSptTahunan(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        ' ToObj stays Nothing for any argument that is not an SPT, DataRowView or DataRow, and the
        ' method then only toggles the status bar.
        Dim ToObj As ZENTAVIO.SPT = Nothing
        If TypeOf (dr) Is ZENTAVIO.SPT Then
            ToObj = CType(dr, ZENTAVIO.SPT)
        ElseIf TypeOf (dr) Is DataRowView Then
            ToObj = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.SPT)(CType(dr, DataRowView).Row)
        ElseIf TypeOf (dr) Is DataRow Then
            ToObj = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.SPT)(CType(dr, DataRow))
        End If
        If Not ToObj Is Nothing Then
            ' Matching uses SPTNo. Because AndAlso short-circuits, EditedObject is read only on
            ' forms already in Edit status.
            Dim activeFrm = (From frm As SPTTahunanForm In My.Application.OpenForms.OfType(Of SPTTahunanForm)() Where CType(frm, SPTTahunanForm).Status = SPTTahunanForm.StatusForm.Edit AndAlso CType(frm, SPTTahunanForm).EditedObject.SPTNo = ToObj.SPTNo Select frm)
            If activeFrm.Count > 0 Then
                Dim frmSpt As SPTTahunanForm = activeFrm.ToList(0)

                ' Only reference identity with frmSpt counts here, so another SPTTahunanForm
                ' hosted as a tab for a different SPTNo does not affect the result.
                Dim m = (From t As Object In MainForm.TabControl1.TabPages Where TypeOf (t) Is SPTTahunanForm AndAlso CType(t, SPTTahunanForm) Is frmSpt Select t)
                If m.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frmSpt)
                    SelectForm(frmSpt)
                Else
                    frmSpt.Show()
                    frmSpt.Select()
                End If
            Else
                ' The new form is marked Edit and given ToObj before ShowForm, which lets a later
                ' call with the same SPTNo find it through the query above.
                Dim frmSpt As New SPTTahunanForm
                frmSpt.Status = SPTTahunanForm.StatusForm.Edit
                frmSpt.EditedObject = ToObj
                ShowForm(frmSpt, Nothing)
                SelectForm(frmSpt)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Follows the EditSupplierForm flow for a ZENTAVIO.SupplierType and its SupplierTypeForm. An
    ''' existing form is matched on SupplierTypeNo, and any other argument type leaves SuppObj
    ''' Nothing, so only the status changes.
    ''' </summary>
    Public Shared Sub EditSupplierTypeForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim SuppObj As ZENTAVIO.SupplierType = Nothing
        If TypeOf (dr) Is ZENTAVIO.SupplierType Then
            SuppObj = CType(dr, ZENTAVIO.SupplierType)
        ElseIf TypeOf (dr) Is DataRowView Then
            SuppObj = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.SupplierType)(CType(dr, DataRowView).Row)
        ElseIf TypeOf (dr) Is DataRow Then
            SuppObj = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.SupplierType)(CType(dr, DataRow))
        End If
        If Not SuppObj Is Nothing Then
            ' Equality on SupplierTypeNo decides reuse. Two different SupplierType objects with
            ' the same number therefore share one Edit form.
            Dim activeFrm = (From frm As SupplierTypeForm In My.Application.OpenForms.OfType(Of SupplierTypeForm)() Where CType(frm, SupplierTypeForm).Status = SupplierTypeForm.StatusForm.Edit AndAlso CType(frm, SupplierTypeForm).EditedObject.SupplierTypeNo = SuppObj.SupplierTypeNo Select frm)
            If activeFrm.Count > 0 Then
                Dim frmSuppType As SupplierTypeForm = activeFrm.ToList(0)

                Dim m = (From t As Object In MainForm.TabControl1.TabPages Where TypeOf (t) Is SupplierTypeForm AndAlso CType(t, SupplierTypeForm) Is frmSuppType Select t)
                If m.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frmSuppType)
                    SelectForm(frmSuppType)
                Else
                    frmSuppType.Show()
                    frmSuppType.Select()
                End If
            Else
                ' The new form gets the converted or passed object directly, so edits made in the
                ' form act on SuppObj itself.
                Dim frmSupp As New SupplierTypeForm
                frmSupp.Status = SupplierTypeForm.StatusForm.Edit
                frmSupp.EditedObject = SuppObj
                ShowForm(frmSupp, Nothing)
                SelectForm(frmSupp)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same flow for a ZENTAVIO.Tax and a TaxForm, keyed on TaxNo. BrgObj holds the tax object
    ''' despite its name.
    ''' </summary>
    Public Shared Sub EditTaxForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim BrgObj As ZENTAVIO.Tax = Nothing
        If TypeOf (dr) Is ZENTAVIO.Tax Then
            BrgObj = CType(dr, ZENTAVIO.Tax)
        ElseIf TypeOf (dr) Is DataRowView Then
            BrgObj = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Tax)(CType(dr, DataRowView).Row)
        ElseIf TypeOf (dr) Is DataRow Then
            BrgObj = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Tax)(CType(dr, DataRow))
        End If
        If Not BrgObj Is Nothing Then
            ' Only TaxForm instances in Edit status are compared, and EditedObject.TaxNo is read
            ' only after the status test passes.
            Dim activeFrm = (From frm As TaxForm In My.Application.OpenForms.OfType(Of TaxForm)() Where CType(frm, TaxForm).Status = TaxForm.StatusForm.Edit AndAlso CType(frm, TaxForm).EditedObject.TaxNo = BrgObj.TaxNo Select frm)
            If activeFrm.Count > 0 Then
                Dim frm As TaxForm = activeFrm.ToList(0)

                ' When the matched TaxForm is a page of TabControl1, it is selected there.
                ' Otherwise it is shown as a window.
                Dim m = (From t As Object In MainForm.TabControl1.TabPages Where TypeOf (t) Is TaxForm AndAlso CType(t, TaxForm) Is frm Select t)
                If m.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            Else
                ' A new TaxForm is created only when no Edit-status TaxForm has this TaxNo.
                Dim frmTax As New TaxForm
                frmTax.Status = TaxForm.StatusForm.Edit
                frmTax.EditedObject = BrgObj
                ShowForm(frmTax, Nothing)
                SelectForm(frmTax)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same flow for a ZENTAVIO.Term and a TermsForm, keyed on TermNo.
    ''' </summary>
    Public Shared Sub EditTermsForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim BrgObj As ZENTAVIO.Term = Nothing
        If TypeOf (dr) Is ZENTAVIO.Term Then
            BrgObj = CType(dr, ZENTAVIO.Term)
        ElseIf TypeOf (dr) Is DataRowView Then
            BrgObj = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Term)(CType(dr, DataRowView).Row)
        ElseIf TypeOf (dr) Is DataRow Then
            BrgObj = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Term)(CType(dr, DataRow))
        End If
        If Not BrgObj Is Nothing Then
            ' For example, with two open TermsForm instances where one is in Edit status for
            ' TermNo 5 and the other is in a different status, a call for TermNo 5 matches only
            ' the first.
            Dim activeFrm = (From frm As TermsForm In My.Application.OpenForms.OfType(Of TermsForm)() Where CType(frm, TermsForm).Status = TermsForm.StatusForm.Edit AndAlso CType(frm, TermsForm).EditedObject.TermNo = BrgObj.TermNo Select frm)
            If activeFrm.Count > 0 Then
                Dim frm As TermsForm = activeFrm.ToList(0)

                Dim m = (From t As Object In MainForm.TabControl1.TabPages Where TypeOf (t) Is TermsForm AndAlso CType(t, TermsForm) Is frm Select t)
                If m.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            Else
                ' The new TermsForm is registered under Edit status and the term object, so the
                ' query above finds it on a later call.
                Dim frmTerms As New TermsForm
                frmTerms.Status = TermsForm.StatusForm.Edit
                frmTerms.EditedObject = BrgObj
                ShowForm(frmTerms, Nothing)
                SelectForm(frmTerms)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same flow for a ZENTAVIO.Warehouse and a WarehouseForm, keyed on WarehouseNo.
    ''' </summary>
    Public Shared Sub EditWarehouseForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim BrgObj As ZENTAVIO.Warehouse = Nothing
        If TypeOf (dr) Is ZENTAVIO.Warehouse Then
            BrgObj = CType(dr, ZENTAVIO.Warehouse)
        ElseIf TypeOf (dr) Is DataRowView Then
            BrgObj = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Warehouse)(CType(dr, DataRowView).Row)
        ElseIf TypeOf (dr) Is DataRow Then
            BrgObj = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Warehouse)(CType(dr, DataRow))
        End If
        If Not BrgObj Is Nothing Then
            ' Edit status and an equal WarehouseNo together decide reuse of an open WarehouseForm.
            Dim activeFrm = (From frm As WarehouseForm In My.Application.OpenForms.OfType(Of WarehouseForm)() Where CType(frm, WarehouseForm).Status = WarehouseForm.StatusForm.Edit AndAlso CType(frm, WarehouseForm).EditedObject.WarehouseNo = BrgObj.WarehouseNo Select frm)
            If activeFrm.Count > 0 Then
                Dim frm As WarehouseForm = activeFrm.ToList(0)

                Dim m = (From t As Object In MainForm.TabControl1.TabPages Where TypeOf (t) Is WarehouseForm AndAlso CType(t, WarehouseForm) Is frm Select t)
                If m.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            Else
                ' Status and EditedObject are both assigned before ShowForm, in the same order as
                ' the other Edit methods.
                Dim frmWarehouse As New WarehouseForm
                frmWarehouse.Status = WarehouseForm.StatusForm.Edit
                frmWarehouse.EditedObject = BrgObj
                ShowForm(frmWarehouse, Nothing)
                SelectForm(frmWarehouse)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same flow for a ZENTAVIO.SalesTeam and a SalesTeamForm, keyed on SalesTeamNo.
    ''' </summary>
    Public Shared Sub EditSalesTeamForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim BrgObj As ZENTAVIO.SalesTeam = Nothing
        If TypeOf (dr) Is ZENTAVIO.SalesTeam Then
            BrgObj = CType(dr, ZENTAVIO.SalesTeam)
        ElseIf TypeOf (dr) Is DataRowView Then
            BrgObj = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.SalesTeam)(CType(dr, DataRowView).Row)
        ElseIf TypeOf (dr) Is DataRow Then
            BrgObj = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.SalesTeam)(CType(dr, DataRow))
        End If
        If Not BrgObj Is Nothing Then
            ' An open SalesTeamForm in Edit status with an equal SalesTeamNo is reused instead of
            ' a new one being created.
            Dim activeFrm = (From frm As SalesTeamForm In My.Application.OpenForms.OfType(Of SalesTeamForm)() Where CType(frm, SalesTeamForm).Status = SalesTeamForm.StatusForm.Edit AndAlso CType(frm, SalesTeamForm).EditedObject.SalesTeamNo = BrgObj.SalesTeamNo Select frm)
            If activeFrm.Count > 0 Then
                Dim frm As SalesTeamForm = activeFrm.ToList(0)

                Dim m = (From t As Object In MainForm.TabControl1.TabPages Where TypeOf (t) Is SalesTeamForm AndAlso CType(t, SalesTeamForm) Is frm Select t)
                If m.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            Else
                ' A new SalesTeamForm is made only when the query above finds no match.
                Dim frmSalesTeam As New SalesTeamForm
                frmSalesTeam.Status = SalesTeamForm.StatusForm.Edit
                frmSalesTeam.EditedObject = BrgObj
                ShowForm(frmSalesTeam, Nothing)
                SelectForm(frmSalesTeam)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same flow for a ZENTAVIO.TransactionPointType and a TransactionPointTypeForm, keyed on
    ''' TransactionPointTypeNo.
    ''' </summary>
    Public Shared Sub EditTransactionPointTypeForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim BrgObj As ZENTAVIO.TransactionPointType = Nothing
        If TypeOf (dr) Is ZENTAVIO.TransactionPointType Then
            BrgObj = CType(dr, ZENTAVIO.TransactionPointType)
        ElseIf TypeOf (dr) Is DataRowView Then
            BrgObj = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.TransactionPointType)(CType(dr, DataRowView).Row)
        ElseIf TypeOf (dr) Is DataRow Then
            BrgObj = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.TransactionPointType)(CType(dr, DataRow))
        End If
        If Not BrgObj Is Nothing Then
            ' The match uses TransactionPointTypeNo on Edit-status forms only.
            Dim activeFrm = (From frm As TransactionPointTypeForm In My.Application.OpenForms.OfType(Of TransactionPointTypeForm)() Where CType(frm, TransactionPointTypeForm).Status = TransactionPointTypeForm.StatusForm.Edit AndAlso CType(frm, TransactionPointTypeForm).EditedObject.TransactionPointTypeNo = BrgObj.TransactionPointTypeNo Select frm)
            If activeFrm.Count > 0 Then
                Dim frm As TransactionPointTypeForm = activeFrm.ToList(0)

                Dim m = (From t As Object In MainForm.TabControl1.TabPages Where TypeOf (t) Is TransactionPointTypeForm AndAlso CType(t, TransactionPointTypeForm) Is frm Select t)
                If m.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            Else
                ' The new form gets Edit status and the object before ShowForm, so it can be found
                ' again by this method.
                Dim frmTransactionPointTypeForm As New TransactionPointTypeForm
                frmTransactionPointTypeForm.Status = TransactionPointTypeForm.StatusForm.Edit
                frmTransactionPointTypeForm.EditedObject = BrgObj
                ShowForm(frmTransactionPointTypeForm, Nothing)
                SelectForm(frmTransactionPointTypeForm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same flow for the ZENTAVIO.Therapyst model and a TherapystForm, keyed on TherapystNo.
    ''' </summary>
    Public Shared Sub EditTherapistForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim BrgObj As ZENTAVIO.Therapyst = Nothing
        If TypeOf (dr) Is ZENTAVIO.Therapyst Then
            BrgObj = CType(dr, ZENTAVIO.Therapyst)
        ElseIf TypeOf (dr) Is DataRowView Then
            BrgObj = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Therapyst)(CType(dr, DataRowView).Row)
        ElseIf TypeOf (dr) Is DataRow Then
            BrgObj = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Therapyst)(CType(dr, DataRow))
        End If
        If Not BrgObj Is Nothing Then
            ' Open TherapystForm instances are compared by TherapystNo, and only those in Edit
            ' status are considered.
            Dim activeFrm = (From frm As TherapystForm In My.Application.OpenForms.OfType(Of TherapystForm)() Where CType(frm, TherapystForm).Status = TherapystForm.StatusForm.Edit AndAlso CType(frm, TherapystForm).EditedObject.TherapystNo = BrgObj.TherapystNo Select frm)
            If activeFrm.Count > 0 Then
                Dim frm As TherapystForm = activeFrm.ToList(0)

                Dim m = (From t As Object In MainForm.TabControl1.TabPages Where TypeOf (t) Is TherapystForm AndAlso CType(t, TherapystForm) Is frm Select t)
                If m.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            Else
                ' A new TherapystForm is created and prepared only when no existing one matched.
                Dim frmTherapystForm As New TherapystForm
                frmTherapystForm.Status = TherapystForm.StatusForm.Edit
                frmTherapystForm.EditedObject = BrgObj
                ShowForm(frmTherapystForm, Nothing)
                SelectForm(frmTherapystForm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same flow for a ZENTAVIO.ServiceWorkOrder and a ServiceWorkOrderForm, keyed on
    ''' ServiceWorkOrderNo.
    ''' </summary>
    Public Shared Sub EditServiceWorkOrder(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim BrgObj As ZENTAVIO.ServiceWorkOrder = Nothing
        If TypeOf (dr) Is ZENTAVIO.ServiceWorkOrder Then
            BrgObj = CType(dr, ZENTAVIO.ServiceWorkOrder)
        ElseIf TypeOf (dr) Is DataRowView Then
            BrgObj = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.ServiceWorkOrder)(CType(dr, DataRowView).Row)
        ElseIf TypeOf (dr) Is DataRow Then
            BrgObj = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.ServiceWorkOrder)(CType(dr, DataRow))
        End If
        If Not BrgObj Is Nothing Then
            ' Reuse requires Edit status and an equal ServiceWorkOrderNo on the open form's
            ' EditedObject.
            Dim activeFrm = (From frm As ServiceWorkOrderForm In My.Application.OpenForms.OfType(Of ServiceWorkOrderForm)() Where CType(frm, ServiceWorkOrderForm).Status = ServiceWorkOrderForm.StatusForm.Edit AndAlso CType(frm, ServiceWorkOrderForm).EditedObject.ServiceWorkOrderNo = BrgObj.ServiceWorkOrderNo Select frm)
            If activeFrm.Count > 0 Then
                Dim frm As ServiceWorkOrderForm = activeFrm.ToList(0)

                Dim m = (From t As Object In MainForm.TabControl1.TabPages Where TypeOf (t) Is ServiceWorkOrderForm AndAlso CType(t, ServiceWorkOrderForm) Is frm Select t)
                If m.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            Else
                ' The new work order form is prepared before ShowForm, like the other Edit
                ' methods.
                Dim frmServiceWorkOrderForm As New ServiceWorkOrderForm
                frmServiceWorkOrderForm.Status = ServiceWorkOrderForm.StatusForm.Edit
                frmServiceWorkOrderForm.EditedObject = BrgObj
                ShowForm(frmServiceWorkOrderForm, Nothing)
                SelectForm(frmServiceWorkOrderForm)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens the user log page for one user, or brings forward an open page for the same user name.
    ''' </summary>
    Public Shared Sub ShowUserLogHistory(ByVal Usr As ZENTAVIO.User)
        GlobalModule.SetStatusLoading()
        ' Unlike the Edit methods, this check ignores status and Types. Any open page whose Users
        ' is set and has the same UserName is reused. The Users IsNot Nothing test guards the
        ' UserName access, and Usr.UserName is read only when some open page has Users set.
        Dim activeFrm = (From frm As ProductPurchaseHistoryTabPage In My.Application.OpenForms.OfType(Of ProductPurchaseHistoryTabPage)() Where CType(frm, ProductPurchaseHistoryTabPage).Users IsNot Nothing AndAlso CType(frm, ProductPurchaseHistoryTabPage).Users.UserName = Usr.UserName)
        If activeFrm.Count > 0 Then
            Dim frm As ProductPurchaseHistoryTabPage = activeFrm.ToList(0)
            ' The matched page goes straight to TabControl1.SelectForm, with no check that it is a
            ' tab page and no fallback to Show.
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
        Else
            Dim NewForm As New ProductPurchaseHistoryTabPage
            NewForm.Users = Usr
            ' Types is set to UserLog, but reuse above does not test Types, so an open page for
            ' the same user in another browse type is reused instead.
            NewForm.Types = ProductPurchaseHistoryTabPage.BrowseTypes.UserLog
            ShowForm(NewForm, Nothing)
            SelectForm(NewForm)
        End If
        GlobalModule.SetStatusReady()
    End Sub

    Public Shared Sub ShowAllUserLogHistory()
        GlobalModule.SetStatusLoading()
        ' Any open page with IsAll True is reused, whatever its Types value.
        Dim activeFrm = (From frm As ProductPurchaseHistoryTabPage In My.Application.OpenForms.OfType(Of ProductPurchaseHistoryTabPage)() Where frm.IsAll)
        If activeFrm.Count > 0 Then
            Dim frm As ProductPurchaseHistoryTabPage = activeFrm.ToList(0)
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
        Else
            Dim NewForm As New ProductPurchaseHistoryTabPage
            ' IsAll marks this page as the all-users view. This method does not set Users, so the
            ' Users test in ShowUserLogHistory does not pick this page up on that basis.
            NewForm.IsAll = True
            NewForm.Types = ProductPurchaseHistoryTabPage.BrowseTypes.UserLog
            ShowForm(NewForm, Nothing)
            SelectForm(NewForm)
        End If
        GlobalModule.SetStatusReady()
    End Sub

    Public Shared Sub RefreshTechnicianFieldReport()
        ' Runs no status change. It refreshes every open TechnicianFieldReportTabPage whether it
        ' is hosted as a tab or not.
        Dim activeFrm = (From frm As TechnicianFieldReportTabPage In My.Application.OpenForms.OfType(Of TechnicianFieldReportTabPage)())
        ' With no open pages, nothing is refreshed.
        If Not activeFrm.Count = 0 Then
            ' The loop bound is taken from Count once. Each ToList(i) runs the query again, so
            ' index i addresses the open forms as they stand at that iteration. For example, with
            ' two pages open the loop runs for i = 0 and 1, and each page's RefreshData runs once.
            For i As Integer = 0 To activeFrm.Count - 1
                Dim far As TechnicianFieldReportTabPage = activeFrm.ToList(i)
                If Not far Is Nothing Then far.RefreshData()
            Next
        End If
    End Sub
    Public Shared Sub RefreshProductSN()
        ' Same pattern for ProductSerialNumberTabPage: every open instance gets RefreshData, and
        ' the status bar is left unchanged.
        Dim activeFrm = (From frm As ProductSerialNumberTabPage In My.Application.OpenForms.OfType(Of ProductSerialNumberTabPage)())
        If Not activeFrm.Count = 0 Then
            ' As above, the bound is fixed at loop start while ToList(i) rebuilds the list on each
            ' pass.
            For i As Integer = 0 To activeFrm.Count - 1
                Dim far As ProductSerialNumberTabPage = activeFrm.ToList(i)
                If Not far Is Nothing Then far.RefreshData()
            Next
        End If
    End Sub
#End Region
End Class
