' Opens an edit form for one record of a given entity kind, or brings forward a form that is
' already editing that record. Each Edit…Form method accepts the entity object itself, a
' DataRowView or a DataRow, and converts rows through the shared SQL object cast to SQLFramework.
' It then scans the application's open forms of the matching form class for one whose EditedObject
' has the same key. A match is focused through the main form's tab control when a tab page carries
' the form's name, and is otherwise shown directly; without a match a new form is created in edit
' status and passed to ShowForm and SelectForm. Every method brackets this work with
' SetStatusLoading and SetStatusReady.
Imports BIS.SysConfig
Imports BIS.PosConfig
Imports BIS.Log
Imports IxroRel
Imports IxroRel.TypeHelper
Imports System.Management
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting.Native
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO
Imports DevExpress.BarCodes
Imports Microsoft.VisualBasic.CallType

Partial Public Class BISGlobalFunction

    ''' <summary>
    ''' Entry point for editing a template. Any value of dr other than a ZENTAVIO.Template, a
    ''' DataRowView or a DataRow, including Nothing, leaves item unset, so no form is opened or
    ''' selected.
    ''' </summary>
    Public Shared Sub EditTemplateForm(ByVal dr As Object)
        ' Raised before any conversion or form lookup. SetStatusReady at the end of the method is
        ' reached on the found path, the new-form path and the path where dr had an unsupported
        ' type.
        SetStatusLoading()

        Dim item As ZENTAVIO.Template = Nothing

        ' The entity check comes first, so an object already of the right type is assigned as it
        ' is and never goes through the row converter.
        If TypeOf (dr) Is ZENTAVIO.Template Then
            item = dr
        ElseIf TypeOf (dr) Is DataRowView Then
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Template)(CType(dr, DataRowView).Row)
        ElseIf TypeOf (dr) Is DataRow Then
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Template)(CType(dr, DataRow))
        End If

        If Not item Is Nothing Then
            ' A form counts as a duplicate only when both forms hold the same key. The key must
            ' therefore identify a template on its own: two templates sharing a key would share
            ' one edit form. Forms with no EditedObject are skipped before the key is read.
            Dim listForm = From form As BIS25.TemplateForm In My.Application.OpenForms.OfType(Of BIS25.TemplateForm) Where form.EditedObject IsNot Nothing AndAlso form.EditedObject.TemplateID = item.TemplateID Select form
            If listForm.Count > 0 Then

                ' Indexing element 0 relies on the Count check just above. If several open forms
                ' matched, only the first one is brought forward.
                Dim editedForm = listForm.ToList()(0)

                ' Tab pages are read late-bound as Object, so UcName is resolved at run time. A
                ' page matches when its UcName equals the form's Name, which is how the code tells
                ' that the form is hosted inside the main tab control.
                Dim Ts = (From tss As Object In MainForm.TabControl1.TabPages.Cast(Of Object)() Where tss.UcName = editedForm.Name Select tss)

                ' Example: a template form already open in a tab yields one matching page, so that
                ' tab is brought to the front and SelectForm runs on the form. A matching form
                ' with no tab page is instead shown and selected as a standalone window.
                If Ts.Count > 0 Then
                    MainForm.TabControl1.SelectForm(editedForm)
                    SelectForm(editedForm)
                Else
                    editedForm.Show()
                    editedForm.Select()
                End If
            Else
                ' No open form edits this key, so a new one is built. Status and EditedObject are
                ' assigned before ShowForm, so both are already set when the form is handed on for
                ' display.
                Dim viewForm As New BIS25.TemplateForm()
                viewForm.Status = TemplateForm.StatusForm.Edit
                viewForm.EditedObject = item

                ShowForm(viewForm, Nothing)
                SelectForm(viewForm)
            End If
        End If

        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same flow as EditTemplateForm, for BIS.Product. Matching uses Product's key and
    ''' ProductDetailForm instances.
    ''' </summary>
    Public Shared Sub EditProductDetailForm(ByVal dr As Object)
        SetStatusLoading()

        Dim item As ZENTAVIO.Product = Nothing

        If TypeOf (dr) Is ZENTAVIO.Product Then
            item = dr
        ElseIf TypeOf (dr) Is DataRowView Then
            ' Both row branches end with a DataRow passed to ConvertToObject(Of ZENTAVIO.Product),
            ' so a DataRowView and its underlying row produce a product the same way.
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Product)(CType(dr, DataRowView).Row)
        ElseIf TypeOf (dr) Is DataRow Then
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Product)(CType(dr, DataRow))
        End If

        If Not item Is Nothing Then
            ' The key must be unique per product for this duplicate check to find the right form.
            Dim listForm = From form As BIS25.ProductDetailForm In My.Application.OpenForms.OfType(Of BIS25.ProductDetailForm) Where form.EditedObject IsNot Nothing AndAlso form.EditedObject.ProductNo = item.ProductNo Select form
            If listForm.Count > 0 Then

                Dim editedForm = listForm.ToList()(0)

                ' Example: if product 7 is open in a ProductDetailForm and a tab page's UcName
                ' equals that form's Name, Ts holds one page and that tab is selected. If no page
                ' matches, the form is shown on its own.
                Dim Ts = (From tss As Object In MainForm.TabControl1.TabPages.Cast(Of Object)() Where tss.UcName = editedForm.Name Select tss)

                If Ts.Count > 0 Then
                    MainForm.TabControl1.SelectForm(editedForm)
                    SelectForm(editedForm)
                Else
                    editedForm.Show()
                    editedForm.Select()
                End If
            Else
                ' The new form is put in ProductDetailForm.StatusForm.Edit. Each method reaches
                ' the Edit value through its own form class, so every form type uses its own
                ' StatusForm values.
                Dim viewForm As New BIS25.ProductDetailForm()
                viewForm.Status = ProductDetailForm.StatusForm.Edit
                viewForm.EditedObject = item

                ShowForm(viewForm, Nothing)
                SelectForm(viewForm)
            End If
        End If

        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same flow as EditTemplateForm, for BIS.Service. Matching uses Service's key and ServicesForm
    ''' instances.
    ''' </summary>
    Public Shared Sub EditServicesForm(ByVal dr As Object)
        SetStatusLoading()

        Dim item As ZENTAVIO.Service = Nothing

        ' When dr is already a ZENTAVIO.Service, the same instance is assigned, so on the new-form
        ' path that very object becomes the form's EditedObject.
        If TypeOf (dr) Is ZENTAVIO.Service Then
            item = dr
        ElseIf TypeOf (dr) Is DataRowView Then
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Service)(CType(dr, DataRowView).Row)
        ElseIf TypeOf (dr) Is DataRow Then
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Service)(CType(dr, DataRow))
        End If

        If Not item Is Nothing Then
            ' Reopening a service whose ServiceNo is already being edited returns that form rather
            ' than creating a second one. Services with different ServiceNo values each get their
            ' own form.
            Dim listForm = From form As BIS25.ServicesForm In My.Application.OpenForms.OfType(Of BIS25.ServicesForm) Where form.EditedObject IsNot Nothing AndAlso form.EditedObject.ServiceNo = item.ServiceNo Select form
            If listForm.Count > 0 Then

                Dim editedForm = listForm.ToList()(0)

                Dim Ts = (From tss As Object In MainForm.TabControl1.TabPages.Cast(Of Object)() Where tss.UcName = editedForm.Name Select tss)

                If Ts.Count > 0 Then
                    MainForm.TabControl1.SelectForm(editedForm)
                    SelectForm(editedForm)
                Else
                    editedForm.Show()
                    editedForm.Select()
                End If
            Else
                ' A ServicesForm is created only when the lookup above found nothing, so at most
                ' one form per ServiceNo is opened through this method.
                Dim viewForm As New BIS25.ServicesForm()
                viewForm.Status = ServicesForm.StatusForm.Edit
                viewForm.EditedObject = item

                ShowForm(viewForm, Nothing)
                SelectForm(viewForm)
            End If
        End If

        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same flow as EditTemplateForm, for BIS.ServiceHistory. Matching uses ServiceHistory's key and
    ''' ServiceHistoryForm instances.
    ''' </summary>
    Public Shared Sub EditServiceHistoryForm(ByVal dr As Object)
        SetStatusLoading()

        Dim item As ZENTAVIO.ServiceHistory = Nothing

        If TypeOf (dr) Is ZENTAVIO.ServiceHistory Then
            item = dr
        ElseIf TypeOf (dr) Is DataRowView Then
            ' The converter is asked for a ZENTAVIO.ServiceHistory. If the row cannot be converted
            ' into one, the failure comes from ConvertToObject itself.
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.ServiceHistory)(CType(dr, DataRowView).Row)
        ElseIf TypeOf (dr) Is DataRow Then
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.ServiceHistory)(CType(dr, DataRow))
        End If

        If Not item Is Nothing Then
            ' Two history entries with the same key would reuse one form, so the key must differ per
            ' entry.
            Dim listForm = From form As BIS25.ServiceHistoryForm In My.Application.OpenForms.OfType(Of BIS25.ServiceHistoryForm) Where form.EditedObject IsNot Nothing AndAlso form.EditedObject.ServiceHistoryNo = item.ServiceHistoryNo Select form
            If listForm.Count > 0 Then

                ' This line is reached only when at least one open ServiceHistoryForm has the same
                ' ServiceHistoryNo. With no match, control goes to the new-form branch instead.
                Dim editedForm = listForm.ToList()(0)

                Dim Ts = (From tss As Object In MainForm.TabControl1.TabPages.Cast(Of Object)() Where tss.UcName = editedForm.Name Select tss)

                If Ts.Count > 0 Then
                    MainForm.TabControl1.SelectForm(editedForm)
                    SelectForm(editedForm)
                Else
                    editedForm.Show()
                    editedForm.Select()
                End If
            Else
                ' The new history form gets Edit status and the resolved entry, then ShowForm and
                ' SelectForm run in that order, so the form is displayed before it is selected.
                Dim viewForm As New BIS25.ServiceHistoryForm()
                viewForm.Status = ServiceHistoryForm.StatusForm.Edit
                viewForm.EditedObject = item

                ShowForm(viewForm, Nothing)
                SelectForm(viewForm)
            End If
        End If

        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same flow as EditTemplateForm, for BIS.Table. Matching uses Table's key and TableForm
    ''' instances.
    ''' </summary>
    Public Shared Sub EditTableForm(ByVal dr As Object)
        SetStatusLoading()

        Dim item As ZENTAVIO.Table = Nothing

        If TypeOf (dr) Is ZENTAVIO.Table Then
            item = dr
        ElseIf TypeOf (dr) Is DataRowView Then
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Table)(CType(dr, DataRowView).Row)
        ElseIf TypeOf (dr) Is DataRow Then
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Table)(CType(dr, DataRow))
        End If

        If Not item Is Nothing Then
            ' Open TableForm instances are matched on TableNo. Example: editing table 12 twice
            ' selects the form from the first call, while editing table 13 opens a second
            ' TableForm.
            Dim listForm = From form As BIS25.TableForm In My.Application.OpenForms.OfType(Of BIS25.TableForm) Where form.EditedObject IsNot Nothing AndAlso form.EditedObject.TableNo = item.TableNo Select form
            If listForm.Count > 0 Then

                Dim editedForm = listForm.ToList()(0)

                Dim Ts = (From tss As Object In MainForm.TabControl1.TabPages.Cast(Of Object)() Where tss.UcName = editedForm.Name Select tss)

                ' The tab route calls both the tab control's SelectForm and the shared SelectForm
                ' helper, the same pair used for newly shown forms.
                If Ts.Count > 0 Then
                    MainForm.TabControl1.SelectForm(editedForm)
                    SelectForm(editedForm)
                Else
                    editedForm.Show()
                    editedForm.Select()
                End If
            Else
                Dim viewForm As New BIS25.TableForm()
                viewForm.Status = TableForm.StatusForm.Edit
                viewForm.EditedObject = item

                ShowForm(viewForm, Nothing)
                SelectForm(viewForm)
            End If
        End If

        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same flow as EditTemplateForm, for BIS.TableStatus. Matching uses TableStatus's key and
    ''' TableStatusForm instances.
    ''' </summary>
    Public Shared Sub EditTableStatusForm(ByVal dr As Object)
        SetStatusLoading()

        Dim item As ZENTAVIO.TableStatus = Nothing

        If TypeOf (dr) Is ZENTAVIO.TableStatus Then
            item = dr
        ElseIf TypeOf (dr) Is DataRowView Then
            ' Rows are converted into ZENTAVIO.TableStatus, the type the TableStatusNo comparison
            ' below reads its key from.
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.TableStatus)(CType(dr, DataRowView).Row)
        ElseIf TypeOf (dr) Is DataRow Then
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.TableStatus)(CType(dr, DataRow))
        End If

        If Not item Is Nothing Then
            ' Table statuses are matched on TableStatusNo. A second request for the same number
            ' reuses the open form and keeps whatever edits it already holds.
            Dim listForm = From form As BIS25.TableStatusForm In My.Application.OpenForms.OfType(Of BIS25.TableStatusForm) Where form.EditedObject IsNot Nothing AndAlso form.EditedObject.TableStatusNo = item.TableStatusNo Select form
            If listForm.Count > 0 Then

                Dim editedForm = listForm.ToList()(0)

                Dim Ts = (From tss As Object In MainForm.TabControl1.TabPages.Cast(Of Object)() Where tss.UcName = editedForm.Name Select tss)

                If Ts.Count > 0 Then
                    MainForm.TabControl1.SelectForm(editedForm)
                    SelectForm(editedForm)
                Else
                    editedForm.Show()
                    editedForm.Select()
                End If
            Else
                ' TableStatusForm.StatusForm.Edit marks the new form as editing an existing status
                ' rather than creating one.
                Dim viewForm As New BIS25.TableStatusForm()
                viewForm.Status = TableStatusForm.StatusForm.Edit
                viewForm.EditedObject = item

                ShowForm(viewForm, Nothing)
                SelectForm(viewForm)
            End If
        End If

        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same flow as EditTemplateForm, for BIS.Promo. Matching uses Promo's key and PromoForm
    ''' instances.
    ''' </summary>
    Public Shared Sub EditPromoForm(ByVal dr As Object)
        SetStatusLoading()

        Dim item As ZENTAVIO.Promo = Nothing

        If TypeOf (dr) Is ZENTAVIO.Promo Then
            item = dr
        ElseIf TypeOf (dr) Is DataRowView Then
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Promo)(CType(dr, DataRowView).Row)
        ElseIf TypeOf (dr) Is DataRow Then
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Promo)(CType(dr, DataRow))
        End If

        If Not item Is Nothing Then
            ' Open PromoForm instances are matched on PromoNo. Only forms of exactly this query's
            ' type are considered, so forms of other kinds that happen to share the number never
            ' match.
            Dim listForm = From form As BIS25.PromoForm In My.Application.OpenForms.OfType(Of BIS25.PromoForm) Where form.EditedObject IsNot Nothing AndAlso form.EditedObject.PromoNo = item.PromoNo Select form
            If listForm.Count > 0 Then

                Dim editedForm = listForm.ToList()(0)

                Dim Ts = (From tss As Object In MainForm.TabControl1.TabPages.Cast(Of Object)() Where tss.UcName = editedForm.Name Select tss)

                If Ts.Count > 0 Then
                    MainForm.TabControl1.SelectForm(editedForm)
                    SelectForm(editedForm)
                Else
                    ' Reached when the form is open but no tab page carries its name. Show
                    ' followed by Select makes the window visible and gives it focus.
                    editedForm.Show()
                    editedForm.Select()
                End If
            Else
                Dim viewForm As New BIS25.PromoForm()
                viewForm.Status = PromoForm.StatusForm.Edit
                viewForm.EditedObject = item

                ShowForm(viewForm, Nothing)
                SelectForm(viewForm)
            End If
        End If

        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same flow as EditTemplateForm, for BIS.User. Matching uses User's key and UserForm instances.
    ''' </summary>
    Public Shared Sub EditUserForm(ByVal dr As Object)
        SetStatusLoading()

        ' The item stays Nothing unless one of the three type checks succeeds, and the block below
        ' runs only for a resolved user.
        Dim item As ZENTAVIO.User = Nothing

        If TypeOf (dr) Is ZENTAVIO.User Then
            item = dr
        ElseIf TypeOf (dr) Is DataRowView Then
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.User)(CType(dr, DataRowView).Row)
        ElseIf TypeOf (dr) Is DataRow Then
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.User)(CType(dr, DataRow))
        End If

        If Not item Is Nothing Then
            ' Users are matched on UserName rather than on a number, so two users with the same
            ' UserName value would share one edit form.
            Dim listForm = From form As BIS25.UserForm In My.Application.OpenForms.OfType(Of BIS25.UserForm) Where form.EditedObject IsNot Nothing AndAlso form.EditedObject.UserName = item.UserName Select form
            If listForm.Count > 0 Then

                Dim editedForm = listForm.ToList()(0)

                Dim Ts = (From tss As Object In MainForm.TabControl1.TabPages.Cast(Of Object)() Where tss.UcName = editedForm.Name Select tss)

                If Ts.Count > 0 Then
                    MainForm.TabControl1.SelectForm(editedForm)
                    SelectForm(editedForm)
                Else
                    editedForm.Show()
                    editedForm.Select()
                End If
            Else
                ' A fresh UserForm is opened in edit status with the resolved user as its
                ' EditedObject.
                Dim viewForm As New BIS25.UserForm()
                viewForm.Status = UserForm.StatusForm.Edit
                viewForm.EditedObject = item

                ShowForm(viewForm, Nothing)
                SelectForm(viewForm)
            End If
        End If

        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same flow as EditTemplateForm, for BIS.Role. Matching uses Role's key and RoleForm instances.
    ''' </summary>
    Public Shared Sub EditRoleForm(ByVal dr As Object)
        SetStatusLoading()

        Dim item As ZENTAVIO.Role = Nothing

        If TypeOf (dr) Is ZENTAVIO.Role Then
            item = dr
        ElseIf TypeOf (dr) Is DataRowView Then
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Role)(CType(dr, DataRowView).Row)
        ElseIf TypeOf (dr) Is DataRow Then
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Role)(CType(dr, DataRow))
        End If

        If Not item Is Nothing Then
            ' Open RoleForm instances are matched on RoleNo. Example: with role 2 already open in
            ' a tab, a second edit request for role 2 just selects that tab.
            Dim listForm = From form As BIS25.RoleForm In My.Application.OpenForms.OfType(Of BIS25.RoleForm) Where form.EditedObject IsNot Nothing AndAlso form.EditedObject.RoleNo = item.RoleNo Select form
            If listForm.Count > 0 Then

                Dim editedForm = listForm.ToList()(0)

                Dim Ts = (From tss As Object In MainForm.TabControl1.TabPages.Cast(Of Object)() Where tss.UcName = editedForm.Name Select tss)

                If Ts.Count > 0 Then
                    MainForm.TabControl1.SelectForm(editedForm)
                    SelectForm(editedForm)
                Else
                    editedForm.Show()
                    editedForm.Select()
                End If
            Else
                ' The new RoleForm is configured before ShowForm, so its status and role are in
                ' place when it is shown.
                Dim viewForm As New BIS25.RoleForm()
                viewForm.Status = RoleForm.StatusForm.Edit
                viewForm.EditedObject = item

                ShowForm(viewForm, Nothing)
                SelectForm(viewForm)
            End If
        End If

        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same flow as EditTemplateForm, for BIS.FixedAssetType. Matching uses FixedAssetType's key and
    ''' FixedAssetTypeForm instances.
    ''' </summary>
    Public Shared Sub EditFixedAssetTypeForm(ByVal dr As Object)
        SetStatusLoading()

        Dim item As ZENTAVIO.FixedAssetType = Nothing

        If TypeOf (dr) Is ZENTAVIO.FixedAssetType Then
            item = dr
        ElseIf TypeOf (dr) Is DataRowView Then
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.FixedAssetType)(CType(dr, DataRowView).Row)
        ElseIf TypeOf (dr) Is DataRow Then
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.FixedAssetType)(CType(dr, DataRow))
        End If

        If Not item Is Nothing Then
            ' Fixed asset types are matched on FixedAssetTypeNo against every open
            ' FixedAssetTypeForm that has an EditedObject.
            Dim listForm = From form As BIS25.FixedAssetTypeForm In My.Application.OpenForms.OfType(Of BIS25.FixedAssetTypeForm) Where form.EditedObject IsNot Nothing AndAlso form.EditedObject.FixedAssetTypeNo = item.FixedAssetTypeNo Select form
            If listForm.Count > 0 Then

                Dim editedForm = listForm.ToList()(0)

                Dim Ts = (From tss As Object In MainForm.TabControl1.TabPages.Cast(Of Object)() Where tss.UcName = editedForm.Name Select tss)

                If Ts.Count > 0 Then
                    MainForm.TabControl1.SelectForm(editedForm)
                    SelectForm(editedForm)
                Else
                    editedForm.Show()
                    editedForm.Select()
                End If
            Else
                Dim viewForm As New BIS25.FixedAssetTypeForm()
                viewForm.Status = FixedAssetTypeForm.StatusForm.Edit
                viewForm.EditedObject = item

                ShowForm(viewForm, Nothing)
                SelectForm(viewForm)
            End If
        End If

        ' Runs whether the existing form was focused, a new form was opened, or dr could not be
        ' resolved to a fixed asset type.
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same flow as EditTemplateForm, for BIS.Currency. Matching uses Currency's key and
    ''' CurrencyForm instances.
    ''' </summary>
    Public Shared Sub EditCurrencyForm(ByVal dr As Object)
        SetStatusLoading()

        Dim item As ZENTAVIO.Currency = Nothing

        If TypeOf (dr) Is ZENTAVIO.Currency Then
            item = dr
        ElseIf TypeOf (dr) Is DataRowView Then
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Currency)(CType(dr, DataRowView).Row)
        ElseIf TypeOf (dr) Is DataRow Then
            item = CType(SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Currency)(CType(dr, DataRow))
        End If

        If Not item Is Nothing Then
            ' Currencies are matched on CurrencyNo. Example: for currency 3 already open, the
            ' existing CurrencyForm is focused, while currency 4 opens a new one.
            Dim listForm = From form As BIS25.CurrencyForm In My.Application.OpenForms.OfType(Of BIS25.CurrencyForm) Where form.EditedObject IsNot Nothing AndAlso form.EditedObject.CurrencyNo = item.CurrencyNo Select form
            If listForm.Count > 0 Then

                Dim editedForm = listForm.ToList()(0)

                Dim Ts = (From tss As Object In MainForm.TabControl1.TabPages.Cast(Of Object)() Where tss.UcName = editedForm.Name Select tss)

                ' A positive count means the open CurrencyForm is hosted in a tab, so it is
                ' selected through the tab control rather than shown as a separate window.
                If Ts.Count > 0 Then
                    MainForm.TabControl1.SelectForm(editedForm)
                    SelectForm(editedForm)
                Else
                    editedForm.Show()
                    editedForm.Select()
                End If
            Else
                Dim viewForm As New BIS25.CurrencyForm()
                viewForm.Status = CurrencyForm.StatusForm.Edit
                viewForm.EditedObject = item

                ShowForm(viewForm, Nothing)
                SelectForm(viewForm)
            End If
        End If

        ' Closes the loading state raised at the start of the method, after the form was either
        ' focused or newly shown.
        SetStatusReady()
    End Sub


End Class
