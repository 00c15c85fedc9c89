' Opens the edit form for a sales, purchase, order, quotation, bill-of-material or material
' document, or brings forward the editor already showing it. Each shared method accepts the entity
' itself, a DataRowView or a DataRow, and turns a row into the entity through GlobalModule.SQL
' cast to SQLFramework. It then searches My.Application.OpenForms for an editor of the matching
' type whose EditedObject has the same document number. A match is focused either as a page of the
' main form's TabControl1 or as its own window. With no match, a new editor is created in Edit
' status, passed to ShowForm and then SelectForm, all between SetStatusLoading and SetStatusReady.
Imports DevExpress.Dashboard.Native
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports IxroRel.AdoNetOOP
Imports BIS.Core.Utils
Imports DevExpress.XtraCharts
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Imports System.Security.Cryptography
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraBars.Alerter

Partial Public Class BISGlobalFunction


    ''' <summary>
    ''' Accepts a POSSales entity, a DataRowView or a DataRow. Any other argument, including
    ''' Nothing, fails all three TypeOf tests, so posSalesForm stays Nothing, nothing is opened, and
    ''' the status still returns to ready at the end.
    ''' </summary>
    Public Shared Sub EditPOSSalesForm(ByVal dr As Object)
        ' Loading status is set before any work and ready status after it. No branch returns
        ' early, so each call that completes normally pairs the two.
        GlobalModule.SetStatusLoading()
        Dim posSalesForm As ZENTAVIO.POSSales = Nothing

        ' The entity type is tested first, so a caller that already holds an entity skips row
        ' conversion altogether.
        If TypeOf dr Is ZENTAVIO.POSSales Then
            posSalesForm = dr
        ElseIf TypeOf dr Is DataRowView Then
            ' GlobalModule.SQL is cast with CType, which throws if the shared object is not an
            ' SQLFramework. A DataRowView is unwrapped through .Row, so both row branches hand
            ' ConvertToObject a plain DataRow.
            posSalesForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.POSSales)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            posSalesForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.POSSales)(DirectCast(dr, DataRow))
        End If

        ' A conversion that yields Nothing is treated like an unsupported argument: no search is
        ' made and no editor is opened.
        If posSalesForm IsNot Nothing Then

            ' Open editors are matched on the entity key, not on the object reference. An entity
            ' converted fresh from a grid row is a different instance from the one an open editor
            ' holds, yet it still finds that editor.
            Dim tForm = From p In My.Application.OpenForms.OfType(Of POSSalesForm)() Where p.EditedObject IsNot Nothing AndAlso p.EditedObject.SalesNo = posSalesForm.SalesNo Select p
            ' tForm is a deferred query. Count runs it over the open forms, and ToList runs it a
            ' second time, so the editor used is the first match in OpenForms order on that second
            ' pass.
            If tForm.Count > 0 Then
                Dim tmpForm As POSSalesForm = tForm.ToList.Item(0)
                ' An editor counts as tabbed only when its Parent is one of the main form's
                ' TabControl1 pages. The Is test compares references, so q is empty for an editor
                ' shown as its own window.
                Dim q = From p In My.Forms.MainForm.TabControl1.TabPages Where p Is tmpForm.Parent Select p
                If q.Count > 0 Then
                    ' For a tabbed editor, the tab control first switches to the page holding it,
                    ' then SelectForm is called on the form. A new editor gets the same SelectForm
                    ' call after ShowForm.
                    My.Forms.MainForm.TabControl1.SelectForm(tmpForm)
                    SelectForm(tmpForm)
                Else
                    ' An editor outside the tabs is made visible with Show and focused with
                    ' Select. It is not moved into a tab page.
                    tmpForm.Show()
                    tmpForm.Select()
                End If
            Else
                ' With no open match, a fresh editor is built. Status and EditedObject are both
                ' assigned before ShowForm, so anything ShowForm triggers already sees an
                ' edit-mode form that holds the entity.
                Dim posSalesForm1 As New POSSalesForm
                ' VB names ignore case, so the local posSalesForm has the same name as the
                ' POSSalesForm type. In this expression an unqualified POSSalesForm would bind to
                ' the local entity variable; the BIS25 prefix makes it resolve to the form's
                ' nested StatusForm enumeration.
                posSalesForm1.Status = BIS25.POSSalesForm.StatusForm.Edit
                posSalesForm1.EditedObject = posSalesForm
                ' Example: two calls with the same grid row. The first reaches this line and shows
                ' a new editor. The second converts a separate entity, finds this editor through
                ' the key query and only selects it.
                ShowForm(posSalesForm1, Nothing)
                SelectForm(posSalesForm1)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens the purchase editor for a BIS.Purchase, a DataRowView or a DataRow, or brings forward
    ''' the one already open. Open editors are matched on the entity key. Other argument types open
    ''' nothing.
    ''' </summary>
    Public Shared Sub EditPurchaseForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim purchaseForm As ZENTAVIO.Purchase = Nothing

        If TypeOf dr Is ZENTAVIO.Purchase Then
            purchaseForm = dr
        ElseIf TypeOf dr Is DataRowView Then
            ' Same unwrapping as in the other editors: the view's Row is passed, so
            ' ConvertToObject receives a DataRow in both row branches.
            purchaseForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Purchase)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            purchaseForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.Purchase)(DirectCast(dr, DataRow))
        End If

        If purchaseForm IsNot Nothing Then

            ' Matching on the entity key finds an open editor even when the entity here is a new copy
            ' made from a row.
            Dim tForm = From p In My.Application.OpenForms.OfType(Of PurchaseForm)() Where p.EditedObject IsNot Nothing AndAlso p.EditedObject.PurchaseNo = purchaseForm.PurchaseNo Select p
            ' Only the first match is used. If two purchase editors hold the same PurchaseNo, the
            ' others are left untouched.
            If tForm.Count > 0 Then
                Dim tmpForm As PurchaseForm = tForm.ToList.Item(0)
                Dim q = From p In My.Forms.MainForm.TabControl1.TabPages Where p Is tmpForm.Parent Select p
                If q.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(tmpForm)
                    SelectForm(tmpForm)
                Else
                    tmpForm.Show()
                    ' Select moves focus to the standalone editor after Show makes it visible.
                    tmpForm.Select()
                End If
            Else
                Dim purchaseForm1 As New PurchaseForm
                ' The local purchaseForm and the PurchaseForm type share one case-insensitive
                ' name, so an unqualified PurchaseForm.StatusForm here would look for StatusForm
                ' on the entity variable. Each editor method qualifies with BIS25 for the same
                ' reason. Copying this block to another editor means changing both the form type
                ' and this qualifier.
                purchaseForm1.Status = BIS25.PurchaseForm.StatusForm.Edit
                purchaseForm1.EditedObject = purchaseForm
                ' ShowForm receives the fully prepared editor. SelectForm follows it, matching the
                ' tabbed branch above.
                ShowForm(purchaseForm1, Nothing)
                SelectForm(purchaseForm1)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens the purchase return editor for a BIS.PurchaseReturn, a DataRowView or a DataRow, or
    ''' brings forward the open one with the same entity key. Other argument types open
    ''' nothing.
    ''' </summary>
    Public Shared Sub EditPurchaseReturnForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim purchaseReturnForm As ZENTAVIO.PurchaseReturn = Nothing

        If TypeOf dr Is ZENTAVIO.PurchaseReturn Then
            ' The implicit narrowing from Object cannot fail here, because TypeOf has just matched
            ' the entity type.
            purchaseReturnForm = dr
        ElseIf TypeOf dr Is DataRowView Then
            purchaseReturnForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.PurchaseReturn)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            purchaseReturnForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.PurchaseReturn)(DirectCast(dr, DataRow))
        End If

        If purchaseReturnForm IsNot Nothing Then

            ' EditedObject IsNot Nothing is tested first, so AndAlso skips the key comparison for
            ' an open editor that holds no entity. Without that test, reading PurchaseReturnNo
            ' from Nothing would throw.
            Dim tForm = From p In My.Application.OpenForms.OfType(Of PurchaseReturnForm)() Where p.EditedObject IsNot Nothing AndAlso p.EditedObject.PurchaseReturnNo = purchaseReturnForm.PurchaseReturnNo Select p
            If tForm.Count > 0 Then
                Dim tmpForm As PurchaseReturnForm = tForm.ToList.Item(0)
                ' TabPages is queried with LINQ. A page is yielded only when it is the same object
                ' that parents the editor.
                Dim q = From p In My.Forms.MainForm.TabControl1.TabPages Where p Is tmpForm.Parent Select p
                If q.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(tmpForm)
                    SelectForm(tmpForm)
                Else
                    tmpForm.Show()
                    tmpForm.Select()
                End If
            Else
                Dim purchaseReturnForm1 As New PurchaseReturnForm
                ' The BIS25 qualifier keeps StatusForm bound to the form type rather than to the
                ' local purchaseReturnForm, whose name differs only in case.
                purchaseReturnForm1.Status = BIS25.PurchaseReturnForm.StatusForm.Edit
                purchaseReturnForm1.EditedObject = purchaseReturnForm
                ShowForm(purchaseReturnForm1, Nothing)
                SelectForm(purchaseReturnForm1)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens the sales return editor for a BIS.SalesReturn, a DataRowView or a DataRow, or brings
    ''' forward the open one with the same entity key. Other argument types open nothing.
    ''' </summary>
    Public Shared Sub EditSalesReturnForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim salesReturnForm As ZENTAVIO.SalesReturn = Nothing

        ' Assigning the Object argument to the typed variable succeeds because TypeOf has just
        ' confirmed the type.
        If TypeOf dr Is ZENTAVIO.SalesReturn Then
            salesReturnForm = dr
        ElseIf TypeOf dr Is DataRowView Then
            salesReturnForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.SalesReturn)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            salesReturnForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.SalesReturn)(DirectCast(dr, DataRow))
        End If

        If salesReturnForm IsNot Nothing Then

            Dim tForm = From p In My.Application.OpenForms.OfType(Of SalesReturnForm)() Where p.EditedObject IsNot Nothing AndAlso p.EditedObject.SalesReturnNo = salesReturnForm.SalesReturnNo Select p
            ' A count of zero falls through to creating a new SalesReturnForm. Any positive count
            ' reuses the first match.
            If tForm.Count > 0 Then
                Dim tmpForm As SalesReturnForm = tForm.ToList.Item(0)
                Dim q = From p In My.Forms.MainForm.TabControl1.TabPages Where p Is tmpForm.Parent Select p
                ' A positive q count means the editor sits in a main-form tab, so it is selected
                ' through TabControl1 rather than shown as a window.
                If q.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(tmpForm)
                    SelectForm(tmpForm)
                Else
                    tmpForm.Show()
                    tmpForm.Select()
                End If
            Else
                Dim salesReturnForm1 As New SalesReturnForm
                salesReturnForm1.Status = BIS25.SalesReturnForm.StatusForm.Edit
                salesReturnForm1.EditedObject = salesReturnForm
                ' The new editor is shown only after its Status and EditedObject are in place.
                ShowForm(salesReturnForm1, Nothing)
                SelectForm(salesReturnForm1)
            End If

        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens the delivery order editor for a BIS.DeliveryOrder, a DataRowView or a DataRow, or
    ''' brings forward the open one with the same entity key. Other argument types open
    ''' nothing.
    ''' </summary>
    Public Shared Sub EditDeliveryOrderForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim deliveryOrderForm As ZENTAVIO.DeliveryOrder = Nothing

        If TypeOf dr Is ZENTAVIO.DeliveryOrder Then
            deliveryOrderForm = dr
        ElseIf TypeOf dr Is DataRowView Then
            deliveryOrderForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.DeliveryOrder)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            deliveryOrderForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.DeliveryOrder)(DirectCast(dr, DataRow))
        End If

        If deliveryOrderForm IsNot Nothing Then
            ' An editor whose entity has the same DeliveryOrderNo counts as a match, whatever else
            ' differs between the two entities. The found editor keeps its own EditedObject,
            ' because nothing from the argument is assigned to it.
            Dim tForm = From p In My.Application.OpenForms.OfType(Of DeliveryOrderForm)() Where p.EditedObject IsNot Nothing AndAlso p.EditedObject.DeliveryOrderNo = deliveryOrderForm.DeliveryOrderNo Select p
            If tForm.Count > 0 Then
                Dim tmpForm As DeliveryOrderForm = tForm.ToList.Item(0)
                Dim q = From p In My.Forms.MainForm.TabControl1.TabPages Where p Is tmpForm.Parent Select p
                If q.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(tmpForm)
                    SelectForm(tmpForm)
                Else
                    ' An editor found outside the tab control is shown as its own window rather
                    ' than moved into TabControl1.
                    tmpForm.Show()
                    tmpForm.Select()
                End If
            Else
                Dim deliveryOrderForm1 As New DeliveryOrderForm
                ' As in the other methods, BIS25 is needed because the local deliveryOrderForm
                ' shares the type's case-insensitive name.
                deliveryOrderForm1.Status = BIS25.DeliveryOrderForm.StatusForm.Edit
                deliveryOrderForm1.EditedObject = deliveryOrderForm
                ShowForm(deliveryOrderForm1, Nothing)
                SelectForm(deliveryOrderForm1)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens the purchase requisition editor for a BIS.PurchaseRequisition, a DataRowView or a
    ''' DataRow, or brings forward the open one with the same entity key. Other argument
    ''' types open nothing.
    ''' </summary>
    Public Shared Sub EditPurchaseRequisitionForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim purchaseRequisitionForm As ZENTAVIO.PurchaseRequisition = Nothing

        If TypeOf dr Is ZENTAVIO.PurchaseRequisition Then
            purchaseRequisitionForm = dr
        ElseIf TypeOf dr Is DataRowView Then
            ' A DataRowView is reduced to its Row so that the same ConvertToObject overload serves
            ' both row cases.
            purchaseRequisitionForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.PurchaseRequisition)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            purchaseRequisitionForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.PurchaseRequisition)(DirectCast(dr, DataRow))
        End If

        If purchaseRequisitionForm IsNot Nothing Then

            Dim tForm = From p In My.Application.OpenForms.OfType(Of PurchaseRequisitionForm)() Where p.EditedObject IsNot Nothing AndAlso p.EditedObject.PurchaseRequisitionNo = purchaseRequisitionForm.PurchaseRequisitionNo Select p
            ' The match test compares PurchaseRequisitionNo values, not object references, across
            ' every open PurchaseRequisitionForm.
            If tForm.Count > 0 Then
                Dim tmpForm As PurchaseRequisitionForm = tForm.ToList.Item(0)
                Dim q = From p In My.Forms.MainForm.TabControl1.TabPages Where p Is tmpForm.Parent Select p
                If q.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(tmpForm)
                    SelectForm(tmpForm)
                Else
                    tmpForm.Show()
                    tmpForm.Select()
                End If
            Else
                Dim purchaseRequisitionForm1 As New PurchaseRequisitionForm
                ' Status must be qualified with BIS25, since purchaseRequisitionForm, the local
                ' entity, matches the type name when case is ignored.
                purchaseRequisitionForm1.Status = BIS25.PurchaseRequisitionForm.StatusForm.Edit
                purchaseRequisitionForm1.EditedObject = purchaseRequisitionForm
                ShowForm(purchaseRequisitionForm1, Nothing)
                SelectForm(purchaseRequisitionForm1)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens the sales order editor for a BIS.SalesOrder, a DataRowView or a DataRow, or brings
    ''' forward the open one with the same entity key. Other argument types open nothing.
    ''' </summary>
    Public Shared Sub EditSalesOrderForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim salesOrderForm As ZENTAVIO.SalesOrder = Nothing

        If TypeOf dr Is ZENTAVIO.SalesOrder Then
            salesOrderForm = dr
        ElseIf TypeOf dr Is DataRowView Then
            salesOrderForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.SalesOrder)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            salesOrderForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.SalesOrder)(DirectCast(dr, DataRow))
        End If

        If salesOrderForm IsNot Nothing Then

            ' Open SalesOrderForm instances with no EditedObject are skipped by the first
            ' condition, before SalesOrderNo is read.
            Dim tForm = From p In My.Application.OpenForms.OfType(Of SalesOrderForm)() Where p.EditedObject IsNot Nothing AndAlso p.EditedObject.SalesOrderNo = salesOrderForm.SalesOrderNo Select p
            If tForm.Count > 0 Then
                Dim tmpForm As SalesOrderForm = tForm.ToList.Item(0)
                Dim q = From p In My.Forms.MainForm.TabControl1.TabPages Where p Is tmpForm.Parent Select p
                If q.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(tmpForm)
                    SelectForm(tmpForm)
                Else
                    tmpForm.Show()
                    tmpForm.Select()
                End If
            Else
                Dim salesOrderForm1 As New SalesOrderForm
                ' The edit status comes from SalesOrderForm's own StatusForm enumeration. Each
                ' editor type has a separate one, so values are not interchangeable between forms.
                salesOrderForm1.Status = BIS25.SalesOrderForm.StatusForm.Edit
                salesOrderForm1.EditedObject = salesOrderForm
                ShowForm(salesOrderForm1, Nothing)
                SelectForm(salesOrderForm1)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens the sales quotation editor for a BIS.SalesQuotation, a DataRowView or a DataRow, or
    ''' brings forward the open one with the same entity key. Other argument types open
    ''' nothing.
    ''' </summary>
    Public Shared Sub EditSalesQuotationForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim salesQuotationForm As ZENTAVIO.SalesQuotation = Nothing

        If TypeOf dr Is ZENTAVIO.SalesQuotation Then
            salesQuotationForm = dr
        ElseIf TypeOf dr Is DataRowView Then
            salesQuotationForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.SalesQuotation)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            salesQuotationForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.SalesQuotation)(DirectCast(dr, DataRow))
        End If

        If salesQuotationForm IsNot Nothing Then

            ' Matching uses the = operator on SalesQuotationNo. Two quotations with equal numbers
            ' therefore share one editor.
            Dim tForm = From p In My.Application.OpenForms.OfType(Of SalesQuotationForm)() Where p.EditedObject IsNot Nothing AndAlso p.EditedObject.SalesQuotationNo = salesQuotationForm.SalesQuotationNo Select p
            If tForm.Count > 0 Then
                Dim tmpForm As SalesQuotationForm = tForm.ToList.Item(0)
                Dim q = From p In My.Forms.MainForm.TabControl1.TabPages Where p Is tmpForm.Parent Select p
                If q.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(tmpForm)
                    SelectForm(tmpForm)
                Else
                    tmpForm.Show()
                    tmpForm.Select()
                End If
            Else
                Dim salesQuotationForm1 As New SalesQuotationForm
                ' The BIS25 prefix resolves StatusForm on the form type rather than on the local
                ' salesQuotationForm entity variable.
                salesQuotationForm1.Status = BIS25.SalesQuotationForm.StatusForm.Edit
                salesQuotationForm1.EditedObject = salesQuotationForm
                ShowForm(salesQuotationForm1, Nothing)
                SelectForm(salesQuotationForm1)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens the BillofMaterialForm editor for a BIS.BillOfMaterial, a DataRowView or a DataRow, or
    ''' brings forward the open one with the same entity key. Other argument types open
    ''' nothing.
    ''' </summary>
    Public Shared Sub EditBillofMaterial(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim billOfMaterialForm As ZENTAVIO.BillOfMaterial = Nothing

        If TypeOf dr Is ZENTAVIO.BillOfMaterial Then
            billOfMaterialForm = dr
        ElseIf TypeOf dr Is DataRowView Then
            billOfMaterialForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.BillOfMaterial)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            billOfMaterialForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.BillOfMaterial)(DirectCast(dr, DataRow))
        End If

        If billOfMaterialForm IsNot Nothing Then

            ' VB identifiers are case-insensitive, so BillofMaterialForm here and the local
            ' billOfMaterialForm are the same name. In this type argument only types are
            ' considered, so it still names the form.
            Dim tForm = From p In My.Application.OpenForms.OfType(Of BillofMaterialForm)() Where p.EditedObject IsNot Nothing AndAlso p.EditedObject.BillOfMaterialNo = billOfMaterialForm.BillOfMaterialNo Select p
            If tForm.Count > 0 Then
                Dim tmpForm As BillofMaterialForm = tForm.ToList.Item(0)
                Dim q = From p In My.Forms.MainForm.TabControl1.TabPages Where p Is tmpForm.Parent Select p
                If q.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(tmpForm)
                    SelectForm(tmpForm)
                Else
                    tmpForm.Show()
                    tmpForm.Select()
                End If
            Else
                Dim billOfMaterialForm1 As New BillofMaterialForm()
                ' In this expression the unqualified name would bind to the local
                ' billOfMaterialForm entity, so BIS25 is required to reach the form's StatusForm
                ' enumeration.
                billOfMaterialForm1.Status = BIS25.BillofMaterialForm.StatusForm.Edit
                billOfMaterialForm1.EditedObject = billOfMaterialForm
                ShowForm(billOfMaterialForm1, Nothing)
                SelectForm(billOfMaterialForm1)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens the material release editor for a BIS.MaterialRelease, a DataRowView or a DataRow, or
    ''' brings forward the open one with the same entity key. Other argument types open
    ''' nothing.
    ''' </summary>
    Public Shared Sub EditMaterialRelease(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim materialReleaseForm As ZENTAVIO.MaterialRelease = Nothing

        If TypeOf dr Is ZENTAVIO.MaterialRelease Then
            materialReleaseForm = dr
        ElseIf TypeOf dr Is DataRowView Then
            materialReleaseForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.MaterialRelease)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            materialReleaseForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.MaterialRelease)(DirectCast(dr, DataRow))
        End If

        If materialReleaseForm IsNot Nothing Then

            ' Editors are matched on MaterialReleaseNo. A MaterialReleaseForm holding no entity is
            ' ignored by the IsNot Nothing test.
            Dim tForm = From p In My.Application.OpenForms.OfType(Of MaterialReleaseForm)() Where p.EditedObject IsNot Nothing AndAlso p.EditedObject.MaterialReleaseNo = materialReleaseForm.MaterialReleaseNo Select p
            If tForm.Count > 0 Then
                Dim tmpForm As MaterialReleaseForm = tForm.ToList.Item(0)
                Dim q = From p In My.Forms.MainForm.TabControl1.TabPages Where p Is tmpForm.Parent Select p
                If q.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(tmpForm)
                    SelectForm(tmpForm)
                Else
                    tmpForm.Show()
                    tmpForm.Select()
                End If
            Else
                Dim materialReleaseForm1 As New MaterialReleaseForm()
                ' As elsewhere, the BIS25 qualifier separates the form type from the local
                ' materialReleaseForm entity, whose name differs only in case.
                materialReleaseForm1.Status = BIS25.MaterialReleaseForm.StatusForm.Edit
                materialReleaseForm1.EditedObject = materialReleaseForm
                ShowForm(materialReleaseForm1, Nothing)
                SelectForm(materialReleaseForm1)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens the material result editor for a BIS.MaterialResult, a DataRowView or a DataRow, or
    ''' brings forward the open one with the same entity key. Other argument types open
    ''' nothing.
    ''' </summary>
    Public Shared Sub EditMaterialResult(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim materialResultForm As ZENTAVIO.MaterialResult = Nothing

        If TypeOf dr Is ZENTAVIO.MaterialResult Then
            materialResultForm = dr
        ElseIf TypeOf dr Is DataRowView Then
            materialResultForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.MaterialResult)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            materialResultForm = CType(GlobalModule.SQL, SQLFramework).ConvertToObject(Of ZENTAVIO.MaterialResult)(DirectCast(dr, DataRow))
        End If

        If materialResultForm IsNot Nothing Then

            ' Same lookup as the other editors: the first open MaterialResultForm whose entity has
            ' an equal MaterialResultNo is reused.
            Dim tForm = From p In My.Application.OpenForms.OfType(Of MaterialResultForm)() Where p.EditedObject IsNot Nothing AndAlso p.EditedObject.MaterialResultNo = materialResultForm.MaterialResultNo Select p
            If tForm.Count > 0 Then
                Dim tmpForm As MaterialResultForm = tForm.ToList.Item(0)
                Dim q = From p In My.Forms.MainForm.TabControl1.TabPages Where p Is tmpForm.Parent Select p
                If q.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(tmpForm)
                    SelectForm(tmpForm)
                Else
                    tmpForm.Show()
                    tmpForm.Select()
                End If
            Else
                ' A new MaterialResultForm gets Edit status and the entity before ShowForm
                ' displays it.
                Dim materialResultForm1 As New MaterialResultForm()
                materialResultForm1.Status = BIS25.MaterialResultForm.StatusForm.Edit
                materialResultForm1.EditedObject = materialResultForm
                ShowForm(materialResultForm1, Nothing)
                SelectForm(materialResultForm1)
            End If
        End If
        ' Ready status is restored on every completed path: unsupported argument, existing editor
        ' brought forward, or new editor opened.
        GlobalModule.SetStatusReady()
    End Sub

End Class
