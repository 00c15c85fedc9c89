' Shared helpers that open or bring forward the application's work screens for service work
' orders, products, product groups, technician field reports, cost centers and purchase orders.
' The methods follow one pattern: set the status to loading, check module rights through
' GlobalModule.SQL (HasModule first, then CanInsert for entry forms or CanView for list pages),
' and on a denial reset the status and show the no-access message. Otherwise they search
' My.Application.OpenForms for a matching form. If one is found, they select it in
' MainForm.TabControl1 and pass it to SelectForm. If not, they build a new one, hand it to
' ShowForm and then SelectForm, and finally set the status back to ready.
Imports DevExpress.Utils
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraSplashScreen
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraCharts
Imports ZENTAVIO.AlriVio.Reports
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports System.Runtime.CompilerServices
Imports System.Linq.Expressions
Imports GarvaRia
Imports System.Reflection
Imports ZENTAVIO.AlriVio.Entities
Imports BIS.WindowsUI
Imports ZENTAVIO.AlriVio.Dashboard
Imports DevExpress.XtraReports.Parameters
Imports DevExpress.Dashboard.Model

Partial Public Class BISGlobalFunction

#Region "Service"

    ''' <summary>
    ''' Keeps one ServiceWorkOrderDataTabPage open by reusing the first one found among open forms.
    ''' Unlike the product and cost center openers, no HasModule or CanView check runs before the
    ''' page is shown.
    ''' </summary>
    Public Shared Sub DataServiceWorkOrder()
        GlobalModule.SetStatusLoading()

        ' OfType is evaluated lazily, so Count and each ToList call walk the open form collection
        ' again. All of them see the same forms because nothing is opened or closed in between.
        Dim lst = My.Application.OpenForms.OfType(Of ServiceWorkOrderDataTabPage)
        If lst.Count > 0 Then
            With lst.ToList()(0)
                ' The reused page is first made the active tab in the main tab control and then
                ' passed to the class-level SelectForm. The same two calls, in this order, follow
                ' ShowForm for new pages.
                My.Forms.MainForm.TabControl1.SelectForm(lst.ToList()(0))
                Global.BIS25.BISGlobalFunction.SelectForm(lst.ToList()(0))
            End With
        Else
            Dim NewForm As New ServiceWorkOrderDataTabPage()
            ' ShowForm receives Nothing as its second argument in every opener here, and
            ' SelectForm is always called right after it on the same instance.
            ShowForm(NewForm, Nothing)
            SelectForm(NewForm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same single-instance logic as DataServiceWorkOrder, but for ServiceWorkOrderTabPage. It also
    ''' runs without a permission check.
    ''' </summary>
    Public Shared Sub DataServiceWorkOrderProcess()
        GlobalModule.SetStatusLoading()

        Dim lst = My.Application.OpenForms.OfType(Of ServiceWorkOrderTabPage)
        If lst.Count > 0 Then
            With lst.ToList()(0)
                My.Forms.MainForm.TabControl1.SelectForm(lst.ToList()(0))
                Global.BIS25.BISGlobalFunction.SelectForm(lst.ToList()(0))
            End With
        Else
            Dim NewForm As New ServiceWorkOrderTabPage()
            ShowForm(NewForm, Nothing)
            SelectForm(NewForm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same single-instance logic for ServiceWorkOrderStatusTabpage, again without a permission
    ''' check.
    ''' </summary>
    Public Shared Sub DataServiceWorkOrderStatus()
        GlobalModule.SetStatusLoading()

        Dim lst = My.Application.OpenForms.OfType(Of ServiceWorkOrderStatusTabpage)
        If lst.Count > 0 Then
            With lst.ToList()(0)
                My.Forms.MainForm.TabControl1.SelectForm(lst.ToList()(0))
                Global.BIS25.BISGlobalFunction.SelectForm(lst.ToList()(0))
            End With
        Else
            Dim NewForm As New ServiceWorkOrderStatusTabpage()
            ShowForm(NewForm, Nothing)
            SelectForm(NewForm)
        End If

        GlobalModule.SetStatusReady()
    End Sub


#End Region


#Region "Product"



    ''' <summary>
    ''' Opens a ProductDetailForm in Add status. The caller needs both the ProductDetail module and
    ''' insert rights. If either check fails, the status is reset before the no-access message
    ''' appears, and no form is created.
    ''' </summary>
    Public Shared Sub CreateNewProductDetail()
        GlobalModule.SetStatusLoading()
        Dim nform As ProductDetailForm

        If GlobalModule.SQL.HasModule(ModuleItemTypes.ProductDetail, ObjectTypes.Module) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf GlobalModule.SQL.CanInsert(ModuleItemTypes.ProductDetail, ObjectTypes.Module) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            ' Only forms already opened in Add status count as existing, so open forms in any
            ' other status never block or satisfy a new-entry request.
            Dim lst = From a As ProductDetailForm In My.Application.OpenForms.OfType(Of ProductDetailForm)
                      Where a.Status = ProductDetailForm.StatusForm.Add
            If lst.Count > 0 Then
                ' When AllowShowMultipleNewForm is True, a further Add form is created even though
                ' one exists. When it is False, the first existing Add form is reused instead.
                If MySettings.AllowShowMultipleNewForm = True Then
                    nform = New ProductDetailForm()
                    nform.Status = ProductDetailForm.StatusForm.Add
                    ShowForm(nform, Nothing)
                    SelectForm(nform)
                Else
                    nform = lst.ToList()(0)
                    ' Checks whether the reused form is hosted as one of TabControl1's pages. If
                    ' it is, the tab is selected. If it is not, the form is shown and activated as
                    ' its own window through Show and Select.
                    Dim tops = From a In My.Forms.MainForm.TabControl1.TabPages Where a Is nform

                    If tops.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(nform)
                        SelectForm(nform)
                    Else
                        nform.Show()
                        nform.Select()
                    End If
                End If
            Else
                nform = New ProductDetailForm()
                nform.Status = ProductDetailForm.StatusForm.Add
                ShowForm(nform, Nothing)
                SelectForm(nform)
            End If
            ' Reached only after a form was created or reused; the denial branches reset the
            ' status themselves.
            GlobalModule.SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Creates a ProductForm in Add status and shows it modally, returning the DialogResult it
    ''' closed with. ProductType is compared with EnumProductType (1 Inventory, 2 NonInventory, 3
    ''' Service). Each type has its own module and insert check. On a denial, Exit Function returns
    ''' the function's default value, DialogResult.None, because no result was assigned. A
    ''' ProductType outside these three values skips every check and leaves FormType unassigned.
    ''' </summary>
    Public Shared Function CreateNewProductDialog(ByVal ProductType As Byte, Optional ByVal IsFromBoM As Boolean = False) As DialogResult
        GlobalModule.SetStatusLoading()

        ' Type = 1 : Inventory
        ' Type = 2 : Non Inventory
        ' Type = 3 : Service
        If ProductType = EnumProductType.Inventory Then
            If GlobalModule.SQL.HasModule(ModuleItemTypes.Inventory, ObjectTypes.Module) = False Then
                GlobalModule.SetStatusReady()
                MessageBox.ShowNoAccess()
                Exit Function
            ElseIf GlobalModule.SQL.CanInsert(ModuleItemTypes.Inventory, ObjectTypes.Module) = False Then
                GlobalModule.SetStatusReady()
                MessageBox.ShowNoAccess()
                Exit Function
            End If
        ElseIf ProductType = EnumProductType.NonInventory Then
            If GlobalModule.SQL.HasModule(ModuleItemTypes.NonInventory, ObjectTypes.Module) = False Then
                GlobalModule.SetStatusReady()
                MessageBox.ShowNoAccess()
                Exit Function
            ElseIf GlobalModule.SQL.CanInsert(ModuleItemTypes.NonInventory, ObjectTypes.Module) = False Then
                GlobalModule.SetStatusReady()
                MessageBox.ShowNoAccess()
                Exit Function
            End If
        ElseIf ProductType = EnumProductType.Service Then
            If GlobalModule.SQL.HasModule(ModuleItemTypes.Service, ObjectTypes.Module) = False Then
                GlobalModule.SetStatusReady()
                MessageBox.ShowNoAccess()
                Exit Function
            ElseIf GlobalModule.SQL.CanInsert(ModuleItemTypes.Service, ObjectTypes.Module) = False Then
                GlobalModule.SetStatusReady()
                MessageBox.ShowNoAccess()
                Exit Function
            End If
        End If

        ' The form is only created after the permission branch above has passed, or has been
        ' skipped for an unmatched type.
        Dim NewForm As New ProductForm()

        NewForm.Status = ProductForm.StatusForm.Add
        If ProductType = EnumProductType.Inventory Then
            NewForm.FormType = ProductForm.ProductTypes.Inventory
            ' IsFromBoM is passed only for Inventory products. For Service and NonInventory the
            ' optional argument is ignored.
            NewForm.IsFromBoM = IsFromBoM
        ElseIf ProductType = EnumProductType.Service Then
            NewForm.FormType = ProductForm.ProductTypes.Services
        ElseIf ProductType = EnumProductType.NonInventory Then
            NewForm.FormType = ProductForm.ProductTypes.NonInventory
        End If
        ' The Next button is disabled in this modal path, so the dialog closes on its own result
        ' instead of moving on to another entry.
        NewForm.NextButton.Enabled = False
        ' Status is reset before ShowDialog because ShowDialog blocks until the user closes the
        ' form. Resetting after it would leave the status at loading for the whole dialog.
        GlobalModule.SetStatusReady()
        Dim Result As DialogResult = NewForm.ShowDialog
        ' The result is read before Dispose, and only then is the form released. This order lets
        ' the caller receive, for example, DialogResult.OK after the form is gone.
        NewForm.Dispose()
        CreateNewProductDialog = Result
    End Function

    ''' <summary>
    ''' Non-modal counterpart of CreateNewProductDialog. It performs the same per-type module and
    ''' insert checks, then opens or reuses an Add-status ProductForm of the requested type inside
    ''' the tab interface.
    ''' </summary>
    Public Shared Sub CreateNewProduct(ByVal ProductType As Byte)
        GlobalModule.SetStatusLoading()

        ' Type = 1 : Inventory
        ' Type = 2 : Non Inventory
        ' Type = 3 : Service
        If ProductType = EnumProductType.Inventory Then
            If GlobalModule.SQL.HasModule(ModuleItemTypes.Inventory, ObjectTypes.Module) = False Then
                GlobalModule.SetStatusReady()
                MessageBox.ShowNoAccess()
                Exit Sub
            ElseIf GlobalModule.SQL.CanInsert(ModuleItemTypes.Inventory, ObjectTypes.Module) = False Then
                GlobalModule.SetStatusReady()
                MessageBox.ShowNoAccess()
                Exit Sub
            End If
        ElseIf ProductType = EnumProductType.NonInventory Then
            If GlobalModule.SQL.HasModule(ModuleItemTypes.NonInventory, ObjectTypes.Module) = False Then
                GlobalModule.SetStatusReady()
                MessageBox.ShowNoAccess()
                Exit Sub
            ElseIf GlobalModule.SQL.CanInsert(ModuleItemTypes.NonInventory, ObjectTypes.Module) = False Then
                GlobalModule.SetStatusReady()
                MessageBox.ShowNoAccess()
                Exit Sub
            End If
        ElseIf ProductType = EnumProductType.Service Then
            If GlobalModule.SQL.HasModule(ModuleItemTypes.Service, ObjectTypes.Module) = False Then
                GlobalModule.SetStatusReady()
                MessageBox.ShowNoAccess()
                Exit Sub
            ElseIf GlobalModule.SQL.CanInsert(ModuleItemTypes.Service, ObjectTypes.Module) = False Then
                GlobalModule.SetStatusReady()
                MessageBox.ShowNoAccess()
                Exit Sub
            End If
        End If

        Dim NewForm As ProductForm
        ' Starts as an empty list so that, for a ProductType outside 1 to 3, lst.Count is 0 and a
        ' new form is created without a FormType being set.
        Dim lst As New List(Of ProductForm)
        If ProductType = EnumProductType.Inventory Then
            ' Matching requires both the same FormType and Add status, so new-entry forms of
            ' different types do not interfere. Example: with an Inventory Add form open, a
            ' request for type 3 finds no match and opens a new Service form.
            lst = (From a As ProductForm In My.Application.OpenForms.OfType(Of ProductForm)
                   Where a.FormType = ProductForm.ProductTypes.Inventory And a.Status = ProductForm.StatusForm.Add).ToList
        ElseIf ProductType = EnumProductType.NonInventory Then
            lst = (From a As ProductForm In My.Application.OpenForms.OfType(Of ProductForm)
                   Where a.FormType = ProductForm.ProductTypes.NonInventory And a.Status = ProductForm.StatusForm.Add).ToList
        ElseIf ProductType = EnumProductType.Service Then
            lst = (From a As ProductForm In My.Application.OpenForms.OfType(Of ProductForm)
                   Where a.FormType = ProductForm.ProductTypes.Services And a.Status = ProductForm.StatusForm.Add).ToList
        End If

        If lst.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm = True Then
                NewForm = New ProductForm()

                ' FormType must be set before ShowForm, matching the order used for a first-time
                ' form in the Else branch below.
                If ProductType = EnumProductType.Inventory Then
                    NewForm.FormType = ProductForm.ProductTypes.Inventory
                ElseIf ProductType = EnumProductType.Service Then
                    NewForm.FormType = ProductForm.ProductTypes.Services
                ElseIf ProductType = EnumProductType.NonInventory Then
                    NewForm.FormType = ProductForm.ProductTypes.NonInventory
                End If

                NewForm.Status = ProductForm.StatusForm.Add
                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            Else
                ' lst is already a List, so ToList makes a copy and index 0 is the first matching
                ' form.
                NewForm = lst.ToList()(0)
                Dim tops = From a In My.Forms.MainForm.TabControl1.TabPages Where a Is NewForm

                ' Tab-hosted forms are selected through the tab control. Forms outside the tab
                ' pages are shown and activated directly, as in CreateNewProductDetail.
                If tops.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(NewForm)
                    SelectForm(NewForm)
                Else
                    NewForm.Show()
                    NewForm.Select()
                End If
            End If
        Else
            NewForm = New ProductForm()

            If ProductType = EnumProductType.Inventory Then
                NewForm.FormType = ProductForm.ProductTypes.Inventory
            ElseIf ProductType = EnumProductType.Service Then
                NewForm.FormType = ProductForm.ProductTypes.Services
            ElseIf ProductType = EnumProductType.NonInventory Then
                NewForm.FormType = ProductForm.ProductTypes.NonInventory
            End If

            NewForm.Status = ProductForm.StatusForm.Add
            ShowForm(NewForm, Nothing)
            SelectForm(NewForm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "TechnicianFieldReport"

    ''' <summary>
    ''' Opens the technician field report list page, keeping a single instance. List pages need view
    ''' rights, so CanView is checked here rather than CanInsert.
    ''' </summary>
    Public Shared Sub DataTechnicianFieldReport()
        GlobalModule.SetStatusLoading()

        If GlobalModule.SQL.HasModule(ModuleItemTypes.TechnicianFieldReport, ObjectTypes.Module) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        ElseIf GlobalModule.SQL.CanView(ModuleItemTypes.TechnicianFieldReport, ObjectTypes.Module) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' Any open TechnicianFieldReportTabPage is reused; there is no per-instance filter.
        Dim lst = My.Application.OpenForms.OfType(Of TechnicianFieldReportTabPage)
        If lst.Count > 0 Then
            With lst.ToList()(0)
                My.Forms.MainForm.TabControl1.SelectForm(lst.ToList()(0))
                Global.BIS25.BISGlobalFunction.SelectForm(lst.ToList()(0))
            End With
        Else
            Dim NewForm As New TechnicianFieldReportTabPage()
            ShowForm(NewForm, Nothing)
            SelectForm(NewForm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Product Group"

    ''' <summary>
    ''' Opens the ProductDetailTabPage list, keeping a single instance. Access is checked against
    ''' the ProductDetail module with CanView, the same module CreateNewProductDetail checks for
    ''' inserts.
    ''' </summary>
    Public Shared Sub DataProductGroup()
        GlobalModule.SetStatusLoading()

        If GlobalModule.SQL.HasModule(ModuleItemTypes.ProductDetail, ObjectTypes.Module) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        ElseIf GlobalModule.SQL.CanView(ModuleItemTypes.ProductDetail, ObjectTypes.Module) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim lst = My.Application.OpenForms.OfType(Of ProductDetailTabPage)
        If lst.Count > 0 Then
            With lst.ToList()(0)
                My.Forms.MainForm.TabControl1.SelectForm(lst.ToList()(0))
                Global.BIS25.BISGlobalFunction.SelectForm(lst.ToList()(0))
            End With
        Else
            Dim NewForm As New ProductDetailTabPage()
            ShowForm(NewForm, Nothing)
            SelectForm(NewForm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Product"

    ''' <summary>
    ''' Opens the product list page for the requested type. This method keeps one ProductTabPage per
    ''' FormType, so the Inventory, NonInventory and Service lists each get their own tab. Each
    ''' branch checks module and view rights for its own type before searching. A ProductType
    ''' outside 1 to 3 opens nothing and only resets the status.
    ''' </summary>
    Public Shared Sub DataProduct(ByVal ProductType As Byte)
        GlobalModule.SetStatusLoading()

        ' Type = 1 : Inventory
        ' Type = 2 : Non Inventory
        ' Type = 3 : Service
        If ProductType = EnumProductType.Inventory Then
            If GlobalModule.SQL.HasModule(ModuleItemTypes.Inventory, ObjectTypes.Module) = False Then
                GlobalModule.SetStatusReady()
                MessageBox.ShowNoAccess()
                Exit Sub
            ElseIf GlobalModule.SQL.CanView(ModuleItemTypes.Inventory, ObjectTypes.Module) = False Then
                GlobalModule.SetStatusReady()
                MessageBox.ShowNoAccess()
                Exit Sub
            End If
            ' Existing pages are matched by FormType only. Example: if the Inventory list is open
            ' and type 2 is requested, this query in the NonInventory branch returns nothing and a
            ' NonInventory page is created.
            Dim lst = (From a As ProductTabPage In My.Application.OpenForms.OfType(Of ProductTabPage)
                       Where a.FormType = ProductTabPage.ProductTypes.Inventory)

            If lst.Count > 0 Then
                With lst.ToList()(0)
                    My.Forms.MainForm.TabControl1.SelectForm(lst.ToList()(0))
                    Global.BIS25.BISGlobalFunction.SelectForm(lst.ToList()(0))
                End With
            Else
                Dim NewForm As New ProductTabPage()
                ' FormType is assigned before ShowForm, so the page already knows which product
                ' type it lists when it is shown.
                NewForm.FormType = ProductTabPage.ProductTypes.Inventory
                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            End If
        ElseIf ProductType = EnumProductType.NonInventory Then
            If GlobalModule.SQL.HasModule(ModuleItemTypes.NonInventory, ObjectTypes.Module) = False Then
                GlobalModule.SetStatusReady()
                MessageBox.ShowNoAccess()
                Exit Sub
            ElseIf GlobalModule.SQL.CanView(ModuleItemTypes.NonInventory, ObjectTypes.Module) = False Then
                GlobalModule.SetStatusReady()
                MessageBox.ShowNoAccess()
                Exit Sub
            End If
            Dim lst = (From a As ProductTabPage In My.Application.OpenForms.OfType(Of ProductTabPage)
                       Where a.FormType = ProductTabPage.ProductTypes.NonInventory)

            If lst.Count > 0 Then
                With lst.ToList()(0)
                    My.Forms.MainForm.TabControl1.SelectForm(lst.ToList()(0))
                    Global.BIS25.BISGlobalFunction.SelectForm(lst.ToList()(0))
                End With
            Else
                Dim NewForm As New ProductTabPage()
                ' Same reuse-or-create step as the Inventory branch, filtered on the NonInventory
                ' form type.
                NewForm.FormType = ProductTabPage.ProductTypes.NonInventory
                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            End If
        ElseIf ProductType = EnumProductType.Service Then
            If GlobalModule.SQL.HasModule(ModuleItemTypes.Service, ObjectTypes.Module) = False Then
                GlobalModule.SetStatusReady()
                MessageBox.ShowNoAccess()
                Exit Sub
            ElseIf GlobalModule.SQL.CanView(ModuleItemTypes.Service, ObjectTypes.Module) = False Then
                GlobalModule.SetStatusReady()
                MessageBox.ShowNoAccess()
                Exit Sub
            End If
            Dim lst = (From a As ProductTabPage In My.Application.OpenForms.OfType(Of ProductTabPage)
                       Where a.FormType = ProductTabPage.ProductTypes.Services)

            If lst.Count > 0 Then
                With lst.ToList()(0)
                    My.Forms.MainForm.TabControl1.SelectForm(lst.ToList()(0))
                    Global.BIS25.BISGlobalFunction.SelectForm(lst.ToList()(0))
                End With
            Else
                Dim NewForm As New ProductTabPage()
                ' Same reuse-or-create step, filtered on the Services form type.
                NewForm.FormType = ProductTabPage.ProductTypes.Services
                ShowForm(NewForm, Nothing)
                SelectForm(NewForm)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Cost Center"


    ''' <summary>
    ''' Opens a CostCenterForm in Add status. Access checks and reuse rules follow
    ''' CreateNewProductDetail: module and insert rights are required, and AllowShowMultipleNewForm
    ''' decides between a further Add form and reusing the first one.
    ''' </summary>
    Public Shared Sub CreateNewCostCenter()
        GlobalModule.SetStatusLoading()
        Dim nform As CostCenterForm

        If GlobalModule.SQL.HasModule(ModuleItemTypes.CostCenter, ObjectTypes.Module) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf GlobalModule.SQL.CanInsert(ModuleItemTypes.CostCenter, ObjectTypes.Module) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            Dim lst = From a As CostCenterForm In My.Application.OpenForms.OfType(Of CostCenterForm)
                      Where a.Status = CostCenterForm.StatusForm.Add
            If lst.Count > 0 Then
                If MySettings.AllowShowMultipleNewForm = True Then
                    nform = New CostCenterForm()
                    nform.Status = CostCenterForm.StatusForm.Add
                    ShowForm(nform, Nothing)
                    SelectForm(nform)
                Else
                    nform = lst.ToList()(0)
                    ' The reused form is selected as a tab only if it is one of TabControl1's
                    ' pages. Otherwise it is shown and activated as a separate window.
                    Dim tops = From a In My.Forms.MainForm.TabControl1.TabPages Where a Is nform

                    If tops.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(nform)
                        SelectForm(nform)
                    Else
                        nform.Show()
                        nform.Select()
                    End If
                End If
            Else
                nform = New CostCenterForm()
                nform.Status = CostCenterForm.StatusForm.Add
                ShowForm(nform, Nothing)
                SelectForm(nform)
            End If
            GlobalModule.SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Opens the cost center list page, keeping a single instance. It requires the CostCenter
    ''' module and view rights.
    ''' </summary>
    Public Shared Sub DataCostCenter()
        GlobalModule.SetStatusLoading()

        If GlobalModule.SQL.HasModule(ModuleItemTypes.CostCenter, ObjectTypes.Module) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        ElseIf GlobalModule.SQL.CanView(ModuleItemTypes.CostCenter, ObjectTypes.Module) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim lst = My.Application.OpenForms.OfType(Of CostCenterTabPage)
        If lst.Count > 0 Then
            With lst.ToList()(0)
                My.Forms.MainForm.TabControl1.SelectForm(lst.ToList()(0))
                Global.BIS25.BISGlobalFunction.SelectForm(lst.ToList()(0))
            End With
        Else
            Dim NewForm As New CostCenterTabPage()
            ShowForm(NewForm, Nothing)
            SelectForm(NewForm)
        End If

        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Purchase Order"


    ''' <summary>
    ''' Opens a PurchaseOrderForm in Add status. It requires the PurchaseOrder module and insert
    ''' rights, and uses the same rules as the other Create methods for reusing or adding new-entry
    ''' forms.
    ''' </summary>
    Public Shared Sub CreateNewPurchaseOrder()
        GlobalModule.SetStatusLoading()
        Dim nform As PurchaseOrderForm

        If GlobalModule.SQL.HasModule(ModuleItemTypes.PurchaseOrder, ObjectTypes.Module) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        ElseIf GlobalModule.SQL.CanInsert(ModuleItemTypes.PurchaseOrder, ObjectTypes.Module) = False Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
        Else
            Dim lst = From a As PurchaseOrderForm In My.Application.OpenForms.OfType(Of PurchaseOrderForm)
                      Where a.Status = PurchaseOrderForm.StatusForm.Add
            If lst.Count > 0 Then
                If MySettings.AllowShowMultipleNewForm = True Then
                    nform = New PurchaseOrderForm()
                    nform.Status = PurchaseOrderForm.StatusForm.Add
                    ShowForm(nform, Nothing)
                    SelectForm(nform)
                Else
                    nform = lst.ToList()(0)
                    ' Same tab-membership test as the other Create methods, deciding between tab
                    ' selection and Show plus Select.
                    Dim tops = From a In My.Forms.MainForm.TabControl1.TabPages Where a Is nform

                    If tops.Count > 0 Then
                        My.Forms.MainForm.TabControl1.SelectForm(nform)
                        SelectForm(nform)
                    Else
                        nform.Show()
                        nform.Select()
                    End If
                End If
            Else
                nform = New PurchaseOrderForm()
                nform.Status = PurchaseOrderForm.StatusForm.Add
                ShowForm(nform, Nothing)
                SelectForm(nform)
            End If
            GlobalModule.SetStatusReady()
        End If
    End Sub


    ''' <summary>
    ''' Opens or reuses a ListTypeTabPage that shows item history for one purchase order. No module
    ''' or view check runs here. A page matches only if its PurchaseOrder is the very same object as
    ''' PO, compared by reference with Is, and its Types is POItemHistory. A different object for
    ''' the same order therefore opens a second history page.
    ''' </summary>
    Public Shared Sub DataPurchaseOrderHistory(ByVal PO As ZENTAVIO.PurchaseOrder)
        GlobalModule.SetStatusLoading()

        ' Filtering on Types keeps this lookup from reusing ListTypeTabPage instances opened for
        ' other list kinds.
        Dim lst = (From a As ListTypeTabPage In My.Application.OpenForms.OfType(Of ListTypeTabPage)
                   Where a.PurchaseOrder Is PO And a.Types = ListTypeTabPage.ListType.POItemHistory)

        If lst.Count > 0 Then
            With lst.ToList()(0)
                My.Forms.MainForm.TabControl1.SelectForm(lst.ToList()(0))
                Global.BIS25.BISGlobalFunction.SelectForm(lst.ToList()(0))
                ' Inside the With block this calls RefreshData on the reused page, which was
                ' evaluated once at the With statement. A reused history page reloads its data,
                ' while a new page is only shown and selected.
                .RefreshData()
            End With
        Else
            Dim NewForm As New ListTypeTabPage()
            ' PurchaseOrder and Types are set before ShowForm, so the new page has both values
            ' when it is first shown.
            NewForm.PurchaseOrder = PO
            NewForm.Types = ListTypeTabPage.ListType.POItemHistory
            ShowForm(NewForm, Nothing)
            SelectForm(NewForm)

        End If

        GlobalModule.SetStatusReady()
    End Sub

#End Region

End Class
