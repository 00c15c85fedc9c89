' Opens entry windows for the production-related records (received items, category, conversion
' cost, work order, bill of material, material release, material result, production department and
' payment method), each gated by the user's module and permission checks on GlobalModule.SQL.
' Every routine marks the status as loading, stops with a no-access message when a check fails,
' and otherwise either creates a form in Add status or brings back one already open. Whether a
' second Add form may be opened is decided by MySettings.AllowShowMultipleNewForm. Tabbed forms go
' through ShowForm and SelectForm. The two Dialog variants show their form modally instead.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.FastFunction
Imports ZENTAVIO.AlriVio.Helper
Imports ZENTAVIO.AlriVio.Setting
Imports DevExpress.XtraEditors

Partial Public Class BISGlobalFunction

    ''' <summary>
    ''' Opens a received-items form in Add status, reusing an open one unless multiple new forms are
    ''' allowed; the same layout is repeated by each CreateNew routine below.
    ''' </summary>
    Public Shared Sub CreateNewReceivedItem()
        ' Loading is set first and every exit path below sets the status back to ready, so a
        ' denied or completed call does not leave the status stuck on loading.
        GlobalModule.SetStatusLoading()

        Dim moduleItemTypes = Query.ModuleItemTypes.ReceivedItems

        ' Module availability is checked before the insert right; failing either gives the same
        ' outcome, so the caller cannot tell which check refused.
        If Not GlobalModule.SQL.HasModule(moduleItemTypes, Query.ObjectTypes.None) Then
            ' Status is reset before the message box is shown, so the loading indicator is not
            ' left on while the user reads the refusal.
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return
        End If

        ' Creating a record needs the insert right, not just view access, unlike DataReceivedItem
        ' which only asks CanView.
        If Not GlobalModule.SQL.CanInsert(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return
        End If

        ' Deferred query over the application's open forms, keeping only forms still in Add
        ' status; forms opened for viewing or editing are never reused here. It is evaluated again
        ' by Count and by ToList.
        Dim multiNewForms = From frm As ReceivedItemsForm
                            In My.Application.OpenForms.OfType(Of ReceivedItemsForm)
                            Where frm.Status = ReceivedItemsForm.StatusForm.Add
                            Select frm

        ' A count above zero is what makes Item(0) further down safe to read.
        If multiNewForms.Count > 0 Then
            ' With the setting on, an existing Add form is ignored and another blank one is opened
            ' beside it.
            If MySettings.AllowShowMultipleNewForm Then
                '大于单个窗体的话，直接添加一个
                Dim frm = New ReceivedItemsForm() With {.Status = ReceivedItemsForm.StatusForm.Add}
                ' ShowForm places the form (with no extra argument) and SelectForm then brings it
                ' forward; the select call relies on the form having been shown first.
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                ' Only the first matching form is reused. Example: with two Add forms open and the
                ' setting off, the first one found is activated and no new form is created.
                Dim frm = multiNewForms.ToList().Item(0)
                ' Tests whether the reused form sits directly inside one of the main tab control's
                ' pages, by reference comparison of each page with the form's Parent.
                Dim tabPages = From tp As Object
                               In MainForm.TabControl1.TabPages
                               Where tp Is frm.Parent
                               Select tp

                ' When the form is hosted in a tab page, the tab control switches to it; otherwise
                ' the form is treated as a free window and just shown and focused.
                If tabPages.Count > 0 Then
                    '激活并且选中
                    MainForm.TabControl1.SelectForm(frm)

                    SelectForm(frm)
                Else
                    '激活并且选中
                    frm.Show()
                    frm.Select()
                End If

            End If
        Else
            ' No Add form is open, so a fresh one is created regardless of the multiple-form
            ' setting.
            Dim frm = New ReceivedItemsForm() With {.Status = ReceivedItemsForm.StatusForm.Add}
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        ' Reached by every branch of the form-opening logic, including the reuse branches, so the
        ' status returns to ready in all non-denied cases.
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens the received-items list page, which needs only module and view rights, and keeps a
    ''' single instance of it.
    ''' </summary>
    Public Shared Sub DataReceivedItem()
        GlobalModule.SetStatusLoading()

        Dim moduleItemTypes = Query.ModuleItemTypes.ReceivedItems
        If Not GlobalModule.SQL.HasModule(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return
        End If

        ' Viewing is enough here because the page lists data rather than creating a record.
        If Not GlobalModule.SQL.CanView(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return
        End If

        ' Unlike the CreateNew routines there is no status filter, so any open ReceivedItemTabPage
        ' counts as the existing instance.
        Dim frms = From frm As ReceivedItemTabPage
                   In My.Application.OpenForms.OfType(Of ReceivedItemTabPage)

        ' An existing page is selected in the tab control and then refreshed, so returning to it
        ' shows current data.
        If frms.Count > 0 Then
            Dim frm = frms.ToList().Item(0)
            MainForm.TabControl1.SelectForm(frm)

            SelectForm(frm)
            ' Refresh is called only on the reused page; a newly created page is left to load
            ' itself.
            frm.RefreshData()
        Else
            Dim frm = New ReceivedItemTabPage()
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

#Region "Category"


    ''' <summary>
    ''' Modal variant for creating a category from another screen; it returns Nothing when access is
    ''' denied, otherwise whatever the form holds in EditedObject once the dialog has closed.
    ''' </summary>
    Public Shared Function CreateNewCategoryDialog() As Category
        GlobalModule.SetStatusLoading()

        Dim moduleItemTypes = Query.ModuleItemTypes.Category

        ' Denied access returns Nothing before any form is built, so callers must handle a Nothing
        ' result.
        If Not GlobalModule.SQL.HasModule(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return Nothing
        End If

        If Not GlobalModule.SQL.CanInsert(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return Nothing
        End If

        ' The modal path does not look for an Add form already open; each call builds its own
        ' form.
        Dim frm = New CategoryForm() With {.Status = CategoryForm.StatusForm.Add}
        ' The form's NextButton is turned off only in this modal path; the tabbed
        ' CreateNewCategory leaves it as the form sets it.
        frm.NextButton.Enabled = False

        ' Status is set to ready before ShowDialog, because ShowDialog blocks until the user
        ' closes the form.
        GlobalModule.SetStatusReady()
        ' The dialog result is kept in a local but the function's return value comes from the
        ' form, not from this result.
        Dim result = frm.ShowDialog()
        frm.Dispose()

        ' The caller receives the form's EditedObject.
        Return frm.EditedObject
    End Function

    ''' <summary>
    ''' Non-modal counterpart of CreateNewCategoryDialog, following the same open-or-reuse rules as
    ''' CreateNewReceivedItem for CategoryForm.
    ''' </summary>
    Public Shared Sub CreateNewCategory()
        GlobalModule.SetStatusLoading()

        Dim moduleItemTypes = Query.ModuleItemTypes.Category

        If Not GlobalModule.SQL.HasModule(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return
        End If

        If Not GlobalModule.SQL.CanInsert(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return
        End If

        ' Only category forms still in Add status are candidates for reuse.
        Dim multiNewForms = From frm As CategoryForm
                            In My.Application.OpenForms.OfType(Of CategoryForm)
                            Where frm.Status = CategoryForm.StatusForm.Add
                            Select frm

        If multiNewForms.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                '大于单个窗体的话，直接添加一个
                Dim frm = New CategoryForm() With {.Status = CategoryForm.StatusForm.Add}
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                ' The first Add-status category form found is the one brought back when multiple
                ' new forms are not allowed.
                Dim frm = multiNewForms.ToList().Item(0)
                Dim tabPages = From tp As Object
                               In MainForm.TabControl1.TabPages
                               Where tp Is frm.Parent
                               Select tp

                If tabPages.Count > 0 Then
                    '激活并且选中
                    MainForm.TabControl1.SelectForm(frm)

                    SelectForm(frm)
                Else
                    '激活并且选中
                    frm.Show()
                    frm.Select()
                End If

            End If
        Else
            Dim frm = New CategoryForm() With {.Status = CategoryForm.StatusForm.Add}
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        GlobalModule.SetStatusReady()
    End Sub
#End Region

#Region "Convertion Cost"

    ''' <summary>
    ''' Same access checks and reuse rules, applied to ConvertionCostForm under the ConvertionCost
    ''' module.
    ''' </summary>
    Public Shared Sub CreateNewConvertionCost()
        GlobalModule.SetStatusLoading()

        Dim moduleItemTypes = Query.ModuleItemTypes.ConvertionCost

        If Not GlobalModule.SQL.HasModule(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return
        End If

        If Not GlobalModule.SQL.CanInsert(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return
        End If

        ' Candidates are open ConvertionCostForm instances whose Status is Add.
        Dim multiNewForms = From frm As ConvertionCostForm
                            In My.Application.OpenForms.OfType(Of ConvertionCostForm)
                            Where frm.Status = ConvertionCostForm.StatusForm.Add
                            Select frm

        If multiNewForms.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                '大于单个窗体的话，直接添加一个
                Dim frm = New ConvertionCostForm() With {.Status = ConvertionCostForm.StatusForm.Add}
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                Dim frm = multiNewForms.ToList().Item(0)
                Dim tabPages = From tp As Object
                               In MainForm.TabControl1.TabPages
                               Where tp Is frm.Parent
                               Select tp

                If tabPages.Count > 0 Then
                    '激活并且选中
                    MainForm.TabControl1.SelectForm(frm)

                    SelectForm(frm)
                Else
                    '激活并且选中
                    frm.Show()
                    frm.Select()
                End If

            End If
        Else
            Dim frm = New ConvertionCostForm() With {.Status = ConvertionCostForm.StatusForm.Add}
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Work Order"

    ''' <summary>
    ''' Same access checks and reuse rules, applied to WorkOrderForm under the WorkOrder module.
    ''' </summary>
    Public Shared Sub CreateNewWorkOrder()
        GlobalModule.SetStatusLoading()

        Dim moduleItemTypes = Query.ModuleItemTypes.WorkOrder

        If Not GlobalModule.SQL.HasModule(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return
        End If

        If Not GlobalModule.SQL.CanInsert(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return
        End If

        Dim multiNewForms = From frm As WorkOrderForm
                            In My.Application.OpenForms.OfType(Of WorkOrderForm)
                            Where frm.Status = WorkOrderForm.StatusForm.Add
                            Select frm

        If multiNewForms.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                '大于单个窗体的话，直接添加一个
                Dim frm = New WorkOrderForm() With {.Status = WorkOrderForm.StatusForm.Add}
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                ' Reuse takes the first Add-status work order form found; an earlier-opened tab is
                ' not otherwise preferred.
                Dim frm = multiNewForms.ToList().Item(0)
                Dim tabPages = From tp As Object
                               In MainForm.TabControl1.TabPages
                               Where tp Is frm.Parent
                               Select tp

                If tabPages.Count > 0 Then
                    '激活并且选中
                    MainForm.TabControl1.SelectForm(frm)

                    SelectForm(frm)
                Else
                    '激活并且选中
                    frm.Show()
                    frm.Select()
                End If

            End If
        Else
            Dim frm = New WorkOrderForm() With {.Status = WorkOrderForm.StatusForm.Add}
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Bill Of Material"

    ''' <summary>
    ''' Same access checks and reuse rules, applied to BillofMaterialForm under the BillOfMaterial
    ''' module.
    ''' </summary>
    Public Shared Sub CreateNewBillOfMaterial()
        GlobalModule.SetStatusLoading()

        Dim moduleItemTypes = Query.ModuleItemTypes.BillOfMaterial

        If Not GlobalModule.SQL.HasModule(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return
        End If

        If Not GlobalModule.SQL.CanInsert(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return
        End If

        Dim multiNewForms = From frm As BillofMaterialForm
                            In My.Application.OpenForms.OfType(Of BillofMaterialForm)
                            Where frm.Status = BillofMaterialForm.StatusForm.Add
                            Select frm

        If multiNewForms.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                '大于单个窗体的话，直接添加一个
                Dim frm = New BillofMaterialForm() With {.Status = BillofMaterialForm.StatusForm.Add}
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                Dim frm = multiNewForms.ToList().Item(0)
                Dim tabPages = From tp As Object
                               In MainForm.TabControl1.TabPages
                               Where tp Is frm.Parent
                               Select tp

                ' Zero matching tab pages means the form is not a direct child of a main tab page,
                ' so it is shown as its own window.
                If tabPages.Count > 0 Then
                    '激活并且选中
                    MainForm.TabControl1.SelectForm(frm)

                    SelectForm(frm)
                Else
                    '激活并且选中
                    frm.Show()
                    frm.Select()
                End If

            End If
        Else
            Dim frm = New BillofMaterialForm() With {.Status = BillofMaterialForm.StatusForm.Add}
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Material Release"

    ''' <summary>
    ''' Same access checks and reuse rules, applied to MaterialReleaseForm under the MaterialRelease
    ''' module.
    ''' </summary>
    Public Shared Sub CreateNewMaterialRelease()
        GlobalModule.SetStatusLoading()

        Dim moduleItemTypes = Query.ModuleItemTypes.MaterialRelease

        If Not GlobalModule.SQL.HasModule(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return
        End If

        If Not GlobalModule.SQL.CanInsert(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return
        End If

        Dim multiNewForms = From frm As MaterialReleaseForm
                            In My.Application.OpenForms.OfType(Of MaterialReleaseForm)
                            Where frm.Status = MaterialReleaseForm.StatusForm.Add
                            Select frm

        ' One or more Add-status material release forms already open leads to either a new form or
        ' reuse, depending on the setting.
        If multiNewForms.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                '大于单个窗体的话，直接添加一个
                Dim frm = New MaterialReleaseForm() With {.Status = MaterialReleaseForm.StatusForm.Add}
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                Dim frm = multiNewForms.ToList().Item(0)
                Dim tabPages = From tp As Object
                               In MainForm.TabControl1.TabPages
                               Where tp Is frm.Parent
                               Select tp

                If tabPages.Count > 0 Then
                    '激活并且选中
                    MainForm.TabControl1.SelectForm(frm)

                    SelectForm(frm)
                Else
                    '激活并且选中
                    frm.Show()
                    frm.Select()
                End If

            End If
        Else
            Dim frm = New MaterialReleaseForm() With {.Status = MaterialReleaseForm.StatusForm.Add}
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Material Result"

    ''' <summary>
    ''' Same access checks and reuse rules, applied to MaterialResultForm under the MaterialResult
    ''' module.
    ''' </summary>
    Public Shared Sub CreateNewMaterialResult()
        GlobalModule.SetStatusLoading()

        Dim moduleItemTypes = Query.ModuleItemTypes.MaterialResult

        If Not GlobalModule.SQL.HasModule(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return
        End If

        If Not GlobalModule.SQL.CanInsert(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return
        End If

        Dim multiNewForms = From frm As MaterialResultForm
                            In My.Application.OpenForms.OfType(Of MaterialResultForm)
                            Where frm.Status = MaterialResultForm.StatusForm.Add
                            Select frm

        If multiNewForms.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                '大于单个窗体的话，直接添加一个
                Dim frm = New MaterialResultForm() With {.Status = MaterialResultForm.StatusForm.Add}
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                ' Reuse picks the first matching material result form in the open-forms order.
                Dim frm = multiNewForms.ToList().Item(0)
                Dim tabPages = From tp As Object
                               In MainForm.TabControl1.TabPages
                               Where tp Is frm.Parent
                               Select tp

                If tabPages.Count > 0 Then
                    '激活并且选中
                    MainForm.TabControl1.SelectForm(frm)

                    SelectForm(frm)
                Else
                    '激活并且选中
                    frm.Show()
                    frm.Select()
                End If

            End If
        Else
            Dim frm = New MaterialResultForm() With {.Status = MaterialResultForm.StatusForm.Add}
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Production Department"


    ''' <summary>
    ''' Modal variant for production departments that returns the dialog's own result rather than an
    ''' edited object.
    ''' </summary>
    Public Shared Function CreateNewProductionDepartmentDialog() As DialogResult
        GlobalModule.SetStatusLoading()

        Dim moduleItemTypes = Query.ModuleItemTypes.ProductionDepartment

        If Not GlobalModule.SQL.HasModule(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            ' DialogResult.None is returned when access is denied, before any form exists, so
            ' callers can tell a refusal apart from a dialog that was shown and closed with a
            ' result.
            Return DialogResult.None
        End If

        If Not GlobalModule.SQL.CanInsert(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return DialogResult.None
        End If

        Dim frm = New ProductionDepartmentForm() With {.Status = ProductionDepartmentForm.StatusForm.Add}
        ' As in the category dialog, the modal form has its NextButton turned off.
        frm.NextButton.Enabled = False

        GlobalModule.SetStatusReady()
        ' Blocks until the form closes; the status was already set back to ready so it does not
        ' stay on loading during the dialog.
        Dim result = frm.ShowDialog()
        frm.Dispose()

        ' The result captured before Dispose is what the caller receives.
        Return result
    End Function

    ''' <summary>
    ''' Non-modal counterpart of the dialog above, using the shared open-or-reuse pattern for
    ''' ProductionDepartmentForm.
    ''' </summary>
    Public Shared Sub CreateNewProductionDepartment()
        GlobalModule.SetStatusLoading()

        Dim moduleItemTypes = Query.ModuleItemTypes.ProductionDepartment

        If Not GlobalModule.SQL.HasModule(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return
        End If

        If Not GlobalModule.SQL.CanInsert(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return
        End If

        Dim multiNewForms = From frm As ProductionDepartmentForm
                            In My.Application.OpenForms.OfType(Of ProductionDepartmentForm)
                            Where frm.Status = ProductionDepartmentForm.StatusForm.Add
                            Select frm

        ' The multiple-form setting is read only when an Add-status department form is already
        ' open.
        If multiNewForms.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                '大于单个窗体的话，直接添加一个
                Dim frm = New ProductionDepartmentForm() With {.Status = ProductionDepartmentForm.StatusForm.Add}
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                Dim frm = multiNewForms.ToList().Item(0)
                Dim tabPages = From tp As Object
                               In MainForm.TabControl1.TabPages
                               Where tp Is frm.Parent
                               Select tp

                If tabPages.Count > 0 Then
                    '激活并且选中
                    MainForm.TabControl1.SelectForm(frm)

                    SelectForm(frm)
                Else
                    '激活并且选中
                    frm.Show()
                    frm.Select()
                End If

            End If
        Else
            Dim frm = New ProductionDepartmentForm() With {.Status = ProductionDepartmentForm.StatusForm.Add}
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

#End Region
#Region "Payment Methode"

    ''' <summary>
    ''' Same access checks and reuse rules, applied to PaymentMethodeForm under the PaymentMethode
    ''' module.
    ''' </summary>
    Public Shared Sub CreateNewPaymentMethode()
        GlobalModule.SetStatusLoading()

        Dim moduleItemTypes = Query.ModuleItemTypes.PaymentMethode

        If Not GlobalModule.SQL.HasModule(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return
        End If

        If Not GlobalModule.SQL.CanInsert(moduleItemTypes, Query.ObjectTypes.None) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return
        End If

        Dim multiNewForms = From frm As PaymentMethodeForm
                            In My.Application.OpenForms.OfType(Of PaymentMethodeForm)
                            Where frm.Status = PaymentMethodeForm.StatusForm.Add
                            Select frm

        If multiNewForms.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                '大于单个窗体的话，直接添加一个
                Dim frm = New PaymentMethodeForm() With {.Status = PaymentMethodeForm.StatusForm.Add}
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                Dim frm = multiNewForms.ToList().Item(0)
                Dim tabPages = From tp As Object
                               In MainForm.TabControl1.TabPages
                               Where tp Is frm.Parent
                               Select tp

                ' A reused payment method form is activated through the tab control when it is
                ' hosted in one of its pages, otherwise it is shown directly.
                If tabPages.Count > 0 Then
                    '激活并且选中
                    MainForm.TabControl1.SelectForm(frm)

                    SelectForm(frm)
                Else
                    '激活并且选中
                    frm.Show()
                    frm.Select()
                End If

            End If
        Else
            Dim frm = New PaymentMethodeForm() With {.Status = PaymentMethodeForm.StatusForm.Add}
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If

        ' Status returns to ready once the form has been created or reused.
        GlobalModule.SetStatusReady()
    End Sub

#End Region

End Class
