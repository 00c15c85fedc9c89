' Opens record forms in view mode for a given UserLog object, and reuses a form that is already
' open on that same object instead of opening a second one. Each method runs the same steps for
' its own form type. It shows the loading status, then searches the application's open forms of
' that type for one whose EditedUserLog is the very same object. If one is found, it brings that
' form forward, either through the main window's tab control or as a plain control. If none is
' found, it builds a new form, sets View status and the record, and passes it to ShowForm and then
' SelectForm. The ready status is set at the end.
Imports DevExpress.XtraReports.UI

Partial Public Class BISGlobalFunction

#Region "Sales"
    ''' <summary>
    ''' Shows the attendance form for one UserLog. A Nothing argument opens nothing and only toggles
    ''' the status bar. A repeated call with the same object focuses the existing form rather than
    ''' creating a duplicate.
    ''' </summary>
    Public Shared Sub ShowViewSalesmanAttendenceForm(ByVal obj As ZENTAVIO.UserLog)
        ' Paired with SetStatusReady at the end of the method, which both the Nothing path and the
        ' non-Nothing path reach.
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            ' The match uses reference identity (Is), not value equality. Two separate UserLog
            ' objects with identical contents therefore get two separate forms. OfType limits the
            ' search to this one form class, so the same record open in a different form class is
            ' not matched. Forms whose EditedUserLog is Nothing are skipped.
            Dim FormList = (From form In My.Application.OpenForms.OfType(Of SalesmanAttendencesForm)() Where form.EditedUserLog IsNot Nothing AndAlso form.EditedUserLog Is obj Select form)
            ' FormList is a deferred query. Count runs it once here, and ToList runs it again on
            ' the next line.
            If FormList.Count > 0 Then
                ' If several open forms hold the same object, the first one in OpenForms order is
                ' used.
                Dim FormEdit As SalesmanAttendencesForm = FormList.ToList(0)

                ' The form's Name must be a numeric string, because Convert.ToInt32 throws on text
                ' like "frmA". A Name of "17" matches a tab page whose Tag is the integer 17. A
                ' Name of Nothing converts to 0. The tab-page enumeration is untyped, so page.Tag
                ' is compared late-bound.
                Dim ActiveTabPages = (From page In My.Forms.MainForm.TabControl1.TabPages Where page.Tag = Convert.ToInt32(FormEdit.Name) Select page)
                ' A tab page carrying the form's number means the form is hosted in the main
                ' window's tab control, so that tab is selected first and then the form itself.
                If ActiveTabPages.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(FormEdit)
                    SelectForm(FormEdit)
                Else
                    ' No hosting tab was found, so the form is treated as a standalone control:
                    ' the cast calls Control.Show and Control.Select to make it visible and give
                    ' it focus.
                    CType(FormEdit, Control).Show()
                    CType(FormEdit, Control).Select()
                End If
            Else
                ' Reached only when no open form of this type holds this exact object.
                Dim frmNew As New SalesmanAttendencesForm
                ' Status and EditedUserLog are both set before ShowForm, so the form already has
                ' its view mode and record when it is shown.
                frmNew.Status = SalesmanAttendencesForm.StatusForm.View
                frmNew.EditedUserLog = obj
                ' The second argument is Nothing for every form opened here. SelectForm runs only
                ' after ShowForm has displayed the new form.
                ShowForm(frmNew, Nothing)
                SelectForm(frmNew)

            End If
        End If
        ' Runs whether an existing form was reused, a new one was opened, or the argument was
        ' Nothing.
        GlobalModule.SetStatusReady()

    End Sub
    ''' <summary>
    ''' Same lookup-or-create flow as the attendance method, applied to RejectReasonForm. Only a
    ''' RejectReasonForm already bound to this exact object is reused.
    ''' </summary>
    Public Shared Sub ShowViewRejectReasonForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            ' Searching by object reference means a record reloaded into a new UserLog instance
            ' opens a fresh form instead of focusing the old one.
            Dim FormList = (From form In My.Application.OpenForms.OfType(Of RejectReasonForm)() Where form.EditedUserLog IsNot Nothing AndAlso form.EditedUserLog Is obj Select form)
            If FormList.Count > 0 Then
                Dim FormEdit As RejectReasonForm = FormList.ToList(0)

                ' Throws if the matched form's Name cannot be parsed as an integer, before any
                ' focusing happens.
                Dim ActiveTabPages = (From page In My.Forms.MainForm.TabControl1.TabPages Where page.Tag = Convert.ToInt32(FormEdit.Name) Select page)
                If ActiveTabPages.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(FormEdit)
                    SelectForm(FormEdit)
                Else
                    CType(FormEdit, Control).Show()
                    CType(FormEdit, Control).Select()
                End If
            Else
                Dim frmNew As New RejectReasonForm
                frmNew.Status = RejectReasonForm.StatusForm.View
                frmNew.EditedUserLog = obj
                ' A new form is shown and then selected, in that order, the same as in the other
                ' methods.
                ShowForm(frmNew, Nothing)
                SelectForm(frmNew)

            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same lookup-or-create flow for SalesmanForm. A Nothing argument leaves every form untouched.
    ''' </summary>
    Public Shared Sub ShowViewSalesmanForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim FormList = (From form In My.Application.OpenForms.OfType(Of SalesmanForm)() Where form.EditedUserLog IsNot Nothing AndAlso form.EditedUserLog Is obj Select form)
            If FormList.Count > 0 Then
                Dim FormEdit As SalesmanForm = FormList.ToList(0)

                ' The tab lookup ties a form to its tab only through the numeric Name and the page
                ' Tag. A form whose Name matches no Tag takes the standalone branch.
                Dim ActiveTabPages = (From page In My.Forms.MainForm.TabControl1.TabPages Where page.Tag = Convert.ToInt32(FormEdit.Name) Select page)
                If ActiveTabPages.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(FormEdit)
                    SelectForm(FormEdit)
                Else
                    CType(FormEdit, Control).Show()
                    CType(FormEdit, Control).Select()
                End If
            Else
                Dim frmNew As New SalesmanForm
                frmNew.Status = SalesmanForm.StatusForm.View
                frmNew.EditedUserLog = obj
                ShowForm(frmNew, Nothing)
                SelectForm(frmNew)

            End If
        End If
        GlobalModule.SetStatusReady()

    End Sub
    ''' <summary>
    ''' Same lookup-or-create flow for AttributeForm. A second call with the same object focuses the
    ''' existing form instead of adding a duplicate.
    ''' </summary>
    Public Shared Sub ShowViewAttributeForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim FormList = (From form In My.Application.OpenForms.OfType(Of AttributeForm)() Where form.EditedUserLog IsNot Nothing AndAlso form.EditedUserLog Is obj Select form)
            If FormList.Count > 0 Then
                Dim FormEdit As AttributeForm = FormList.ToList(0)

                Dim ActiveTabPages = (From page In My.Forms.MainForm.TabControl1.TabPages Where page.Tag = Convert.ToInt32(FormEdit.Name) Select page)
                If ActiveTabPages.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(FormEdit)
                    SelectForm(FormEdit)
                Else
                    ' An open AttributeForm without a matching tab is made visible and focused
                    ' directly.
                    CType(FormEdit, Control).Show()
                    CType(FormEdit, Control).Select()
                End If
            Else
                Dim frmNew As New AttributeForm
                frmNew.Status = AttributeForm.StatusForm.View
                frmNew.EditedUserLog = obj
                ShowForm(frmNew, Nothing)
                SelectForm(frmNew)
            End If
        End If
        GlobalModule.SetStatusReady()

    End Sub
#End Region

#Region "Accounting"
    ''' <summary>
    ''' Same lookup-or-create flow for FixedAssetForm. Reuse depends on the form still appearing in
    ''' OpenForms and still holding the same object.
    ''' </summary>
    Public Shared Sub ShowViewFixedAssetForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim FormList = (From form In My.Application.OpenForms.OfType(Of FixedAssetForm)() Where form.EditedUserLog IsNot Nothing AndAlso form.EditedUserLog Is obj Select form)
            If FormList.Count > 0 Then
                Dim FormEdit As FixedAssetForm = FormList.ToList(0)

                ' Name-to-Tag match as above: "5" pairs with a tab tagged 5, and a Name of Nothing
                ' pairs with a tab tagged 0.
                Dim ActiveTabPages = (From page In My.Forms.MainForm.TabControl1.TabPages Where page.Tag = Convert.ToInt32(FormEdit.Name) Select page)
                If ActiveTabPages.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(FormEdit)
                    SelectForm(FormEdit)
                Else
                    CType(FormEdit, Control).Show()
                    CType(FormEdit, Control).Select()
                End If
            Else
                Dim frmNew As New FixedAssetForm
                ' View status is applied before the record is attached and before the form is
                ' shown.
                frmNew.Status = FixedAssetForm.StatusForm.View
                frmNew.EditedUserLog = obj
                ShowForm(frmNew, Nothing)
                SelectForm(frmNew)

            End If
        End If
        GlobalModule.SetStatusReady()

    End Sub
    ''' <summary>
    ''' Same lookup-or-create flow for FixedAssetTypeForm, with the open-form search restricted to
    ''' that class.
    ''' </summary>
    Public Shared Sub ShowViewFixedAssetTypeForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim FormList = (From form In My.Application.OpenForms.OfType(Of FixedAssetTypeForm)() Where form.EditedUserLog IsNot Nothing AndAlso form.EditedUserLog Is obj Select form)
            If FormList.Count > 0 Then
                Dim FormEdit As FixedAssetTypeForm = FormList.ToList(0)

                Dim ActiveTabPages = (From page In My.Forms.MainForm.TabControl1.TabPages Where page.Tag = Convert.ToInt32(FormEdit.Name) Select page)
                ' Finding one or more tab pages is enough to take the tab branch. The pages
                ' themselves are not otherwise used.
                If ActiveTabPages.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(FormEdit)
                    SelectForm(FormEdit)
                Else
                    CType(FormEdit, Control).Show()
                    CType(FormEdit, Control).Select()
                End If
            Else
                Dim frmNew As New FixedAssetTypeForm
                frmNew.Status = FixedAssetTypeForm.StatusForm.View
                frmNew.EditedUserLog = obj
                ShowForm(frmNew, Nothing)
                SelectForm(frmNew)

            End If
        End If
        GlobalModule.SetStatusReady()

    End Sub
    ''' <summary>
    ''' Same lookup-or-create flow for BudgetForm. Only an open BudgetForm holding this exact
    ''' UserLog object is reused.
    ''' </summary>
    Public Shared Sub ShowViewBudgetForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim FormList = (From form In My.Application.OpenForms.OfType(Of BudgetForm)() Where form.EditedUserLog IsNot Nothing AndAlso form.EditedUserLog Is obj Select form)
            If FormList.Count > 0 Then
                Dim FormEdit As BudgetForm = FormList.ToList(0)

                Dim ActiveTabPages = (From page In My.Forms.MainForm.TabControl1.TabPages Where page.Tag = Convert.ToInt32(FormEdit.Name) Select page)
                If ActiveTabPages.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(FormEdit)
                    SelectForm(FormEdit)
                Else
                    CType(FormEdit, Control).Show()
                    CType(FormEdit, Control).Select()
                End If
            Else
                ' Reached when no open BudgetForm holds this object. The new form is created
                ' without an existing record.
                Dim frmNew As New BudgetForm
                frmNew.Status = BudgetForm.StatusForm.View
                frmNew.EditedUserLog = obj
                ShowForm(frmNew, Nothing)
                SelectForm(frmNew)

            End If
        End If
        GlobalModule.SetStatusReady()

    End Sub
#End Region

#Region "HRIS"

    ''' <summary>
    ''' Same lookup-or-create flow for CollectorForm, under the HRIS grouping.
    ''' </summary>
    Public Shared Sub ShowViewCollectorForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim FormList = (From form In My.Application.OpenForms.OfType(Of CollectorForm)() Where form.EditedUserLog IsNot Nothing AndAlso form.EditedUserLog Is obj Select form)
            If FormList.Count > 0 Then
                Dim FormEdit As CollectorForm = FormList.ToList(0)

                Dim ActiveTabPages = (From page In My.Forms.MainForm.TabControl1.TabPages Where page.Tag = Convert.ToInt32(FormEdit.Name) Select page)
                If ActiveTabPages.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(FormEdit)
                    SelectForm(FormEdit)
                Else
                    ' Standalone branch: the collector form is open but not hosted in a tab.
                    CType(FormEdit, Control).Show()
                    CType(FormEdit, Control).Select()
                End If
            Else
                Dim frmNew As New CollectorForm
                frmNew.Status = CollectorForm.StatusForm.View
                frmNew.EditedUserLog = obj
                ShowForm(frmNew, Nothing)
                SelectForm(frmNew)

            End If
        End If
        GlobalModule.SetStatusReady()

    End Sub

    ''' <summary>
    ''' Same lookup-or-create flow for PointForm. A Nothing argument only toggles the status.
    ''' </summary>
    Public Shared Sub ShowViewPointForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim FormList = (From form In My.Application.OpenForms.OfType(Of PointForm)() Where form.EditedUserLog IsNot Nothing AndAlso form.EditedUserLog Is obj Select form)
            If FormList.Count > 0 Then
                Dim FormEdit As PointForm = FormList.ToList(0)

                Dim ActiveTabPages = (From page In My.Forms.MainForm.TabControl1.TabPages Where page.Tag = Convert.ToInt32(FormEdit.Name) Select page)
                If ActiveTabPages.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(FormEdit)
                    SelectForm(FormEdit)
                Else
                    CType(FormEdit, Control).Show()
                    CType(FormEdit, Control).Select()
                End If
            Else
                ' Creates a new PointForm, which gets View status and the record before ShowForm.
                Dim frmNew As New PointForm
                frmNew.Status = PointForm.StatusForm.View
                frmNew.EditedUserLog = obj
                ShowForm(frmNew, Nothing)
                SelectForm(frmNew)

            End If
        End If
        GlobalModule.SetStatusReady()

    End Sub

#End Region

#Region "Planning"

    ''' <summary>
    ''' Same lookup-or-create flow for SalesTeamForm, under the Planning grouping.
    ''' </summary>
    Public Shared Sub ShowViewSalesTeamForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim FormList = (From form In My.Application.OpenForms.OfType(Of SalesTeamForm)() Where form.EditedUserLog IsNot Nothing AndAlso form.EditedUserLog Is obj Select form)
            If FormList.Count > 0 Then
                Dim FormEdit As SalesTeamForm = FormList.ToList(0)

                ' Throws for a non-numeric Name, as in the other methods, so a SalesTeamForm
                ' opened elsewhere must also have a numeric Name.
                Dim ActiveTabPages = (From page In My.Forms.MainForm.TabControl1.TabPages Where page.Tag = Convert.ToInt32(FormEdit.Name) Select page)
                If ActiveTabPages.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(FormEdit)
                    SelectForm(FormEdit)
                Else
                    CType(FormEdit, Control).Show()
                    CType(FormEdit, Control).Select()
                End If
            Else
                Dim frmNew As New SalesTeamForm
                frmNew.Status = SalesTeamForm.StatusForm.View
                frmNew.EditedUserLog = obj
                ShowForm(frmNew, Nothing)
                SelectForm(frmNew)

            End If
        End If
        GlobalModule.SetStatusReady()

    End Sub

#End Region

#Region "Inventory"
    ''' <summary>
    ''' Same lookup-or-create flow for WarehouseForm. Note that the method name is spelled WareHouse
    ''' while the form class is WarehouseForm.
    ''' </summary>
    Public Shared Sub ShowViewWareHouseForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim FormList = (From form In My.Application.OpenForms.OfType(Of WarehouseForm)() Where form.EditedUserLog IsNot Nothing AndAlso form.EditedUserLog Is obj Select form)
            If FormList.Count > 0 Then
                Dim FormEdit As WarehouseForm = FormList.ToList(0)

                ' The warehouse form is matched to its tab by the numeric Name against the page
                ' Tag.
                Dim ActiveTabPages = (From page In My.Forms.MainForm.TabControl1.TabPages Where page.Tag = Convert.ToInt32(FormEdit.Name) Select page)
                If ActiveTabPages.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(FormEdit)
                    SelectForm(FormEdit)
                Else
                    CType(FormEdit, Control).Show()
                    CType(FormEdit, Control).Select()
                End If
            Else
                Dim frmNew As New WarehouseForm
                frmNew.Status = WarehouseForm.StatusForm.View
                frmNew.EditedUserLog = obj
                ShowForm(frmNew, Nothing)
                SelectForm(frmNew)

            End If
        End If
        GlobalModule.SetStatusReady()

    End Sub

#End Region

#Region "Payable"
    ''' <summary>
    ''' Same lookup-or-create flow for TaxForm, under the Payable grouping.
    ''' </summary>
    Public Shared Sub ShowViewTaxForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim FormList = (From form In My.Application.OpenForms.OfType(Of TaxForm)() Where form.EditedUserLog IsNot Nothing AndAlso form.EditedUserLog Is obj Select form)
            If FormList.Count > 0 Then
                Dim FormEdit As TaxForm = FormList.ToList(0)

                Dim ActiveTabPages = (From page In My.Forms.MainForm.TabControl1.TabPages Where page.Tag = Convert.ToInt32(FormEdit.Name) Select page)
                If ActiveTabPages.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(FormEdit)
                    SelectForm(FormEdit)
                Else
                    CType(FormEdit, Control).Show()
                    CType(FormEdit, Control).Select()
                End If
            Else
                Dim frmNew As New TaxForm
                frmNew.Status = TaxForm.StatusForm.View
                frmNew.EditedUserLog = obj
                ' The new TaxForm is displayed through ShowForm and then focused through
                ' SelectForm.
                ShowForm(frmNew, Nothing)
                SelectForm(frmNew)
            End If
        End If
        GlobalModule.SetStatusReady()

    End Sub
    ''' <summary>
    ''' Same lookup-or-create flow, but the form class searched and created is TermsForm, not a
    ''' class named TermForm.
    ''' </summary>
    Public Shared Sub ShowViewTermForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim FormList = (From form In My.Application.OpenForms.OfType(Of TermsForm)() Where form.EditedUserLog IsNot Nothing AndAlso form.EditedUserLog Is obj Select form)
            If FormList.Count > 0 Then
                Dim FormEdit As TermsForm = FormList.ToList(0)

                Dim ActiveTabPages = (From page In My.Forms.MainForm.TabControl1.TabPages Where page.Tag = Convert.ToInt32(FormEdit.Name) Select page)
                If ActiveTabPages.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(FormEdit)
                    SelectForm(FormEdit)
                Else
                    CType(FormEdit, Control).Show()
                    CType(FormEdit, Control).Select()
                End If
            Else
                Dim frmNew As New TermsForm
                ' View status comes from TermsForm's own StatusForm enumeration.
                frmNew.Status = TermsForm.StatusForm.View
                frmNew.EditedUserLog = obj
                ShowForm(frmNew, Nothing)
                SelectForm(frmNew)

            End If
        End If
        GlobalModule.SetStatusReady()

    End Sub
#End Region

#Region "WM"
    ''' <summary>
    ''' Same lookup-or-create flow for ShipmentForm, under the WM grouping.
    ''' </summary>
    Public Shared Sub ShowViewShipmentForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim FormList = (From form In My.Application.OpenForms.OfType(Of ShipmentForm)() Where form.EditedUserLog IsNot Nothing AndAlso form.EditedUserLog Is obj Select form)
            If FormList.Count > 0 Then
                Dim FormEdit As ShipmentForm = FormList.ToList(0)

                Dim ActiveTabPages = (From page In My.Forms.MainForm.TabControl1.TabPages Where page.Tag = Convert.ToInt32(FormEdit.Name) Select page)
                If ActiveTabPages.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(FormEdit)
                    SelectForm(FormEdit)
                Else
                    CType(FormEdit, Control).Show()
                    CType(FormEdit, Control).Select()
                End If
            Else
                Dim frmNew As New ShipmentForm
                ' Reached only when no open ShipmentForm holds this exact object.
                frmNew.Status = ShipmentForm.StatusForm.View
                frmNew.EditedUserLog = obj
                ShowForm(frmNew, Nothing)
                SelectForm(frmNew)

            End If
        End If
        GlobalModule.SetStatusReady()

    End Sub
#End Region

#Region "CRM"
    ''' <summary>
    ''' Same lookup-or-create flow for CustomerTypeForm, under the CRM grouping. Reuse is by object
    ''' reference, as in every method here.
    ''' </summary>
    Public Shared Sub ShowViewCustomerTypeForm(ByVal obj As ZENTAVIO.UserLog)
        GlobalModule.SetStatusLoading()
        If obj IsNot Nothing Then
            Dim FormList = (From form In My.Application.OpenForms.OfType(Of CustomerTypeForm)() Where form.EditedUserLog IsNot Nothing AndAlso form.EditedUserLog Is obj Select form)
            If FormList.Count > 0 Then
                Dim FormEdit As CustomerTypeForm = FormList.ToList(0)

                Dim ActiveTabPages = (From page In My.Forms.MainForm.TabControl1.TabPages Where page.Tag = Convert.ToInt32(FormEdit.Name) Select page)
                If ActiveTabPages.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(FormEdit)
                    SelectForm(FormEdit)
                Else
                    CType(FormEdit, Control).Show()
                    CType(FormEdit, Control).Select()
                End If
            Else
                Dim frmNew As New CustomerTypeForm
                frmNew.Status = CustomerTypeForm.StatusForm.View
                frmNew.EditedUserLog = obj
                ShowForm(frmNew, Nothing)
                SelectForm(frmNew)

            End If
        End If
        ' Pairs with the SetStatusLoading call at the top of this method on every path that
        ' completes normally.
        GlobalModule.SetStatusReady()

    End Sub

#End Region
End Class
