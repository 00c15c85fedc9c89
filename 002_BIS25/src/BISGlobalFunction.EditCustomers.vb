' Opens an edit window for a single business record, reusing any window already editing that
' record. Each method accepts the record as its entity object, a DataRowView or a DataRow. It
' turns a row into the entity with SQL.ConvertToObject. It then searches My.Application.OpenForms
' for an editor of the matching form type whose EditedObject has the same key. A match is brought
' forward through MainForm.TabControl1 when a tab has the same caption, or through Show and Select
' when none does. Without a match, a new editor is created in Edit status, given the record, and
' passed to ShowForm and SelectForm. The whole sequence runs between SetStatusLoading and
' SetStatusReady.
Imports ZENTAVIO
Imports BIS.SQLProvider.BISProvider.SQL
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.Commands
Imports DevExpress.XtraTab
Imports System.Drawing.Printing
Imports System.Management
Imports System.Security.Cryptography
Imports System.Runtime.Remoting.Messaging
Imports IxroRel.AdoNetOOP
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraReports.UI
Imports BIS.SQLProvider
Imports DevExpress.DashboardCommon
Imports System.Drawing.Imaging

Partial Public Class BISGlobalFunction

#Region "Form"

    ''' <summary>
    ''' Accepts a Customer, a DataRowView or a DataRow. Any other value, including Nothing, leaves
    ''' custToEdit as Nothing, so the method only switches the status to loading and back to ready
    ''' and opens no window.
    ''' </summary>
    Public Shared Sub EditCustomerForm(dr As Object)
        Dim custToEdit As Customer = Nothing
        SetStatusLoading()
        If TypeOf dr Is Customer Then
            ' The TypeOf test above guarantees that this late-bound assignment from Object to
            ' Customer succeeds.
            custToEdit = dr
        ElseIf TypeOf dr Is DataRowView Then
            ' A DataRowView is unwrapped to its underlying Row, so both row shapes go through the
            ' same SQL.ConvertToObject mapping into a Customer.
            custToEdit = SQL.ConvertToObject(Of Customer)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            custToEdit = SQL.ConvertToObject(Of Customer)(CType(dr, DataRow))
        End If
        If custToEdit IsNot Nothing Then
            ' Editors whose EditedObject is still Nothing are filtered out before the CustomerNo
            ' comparison, so no key is read from a missing object. If several editors match, only
            ' the first one is used below.
            Dim xforms = From frm In My.Application.OpenForms.OfType(Of CustomerForm)() Where frm.EditedObject IsNot Nothing AndAlso frm.EditedObject.CustomerNo = custToEdit.CustomerNo Select frm
            ' xforms is a deferred LINQ query, so this Count and the ToList on the next line each
            ' enumerate OpenForms again.
            If xforms.Count > 0 Then
                Dim xform = xforms.ToList()(0)
                ' The hosting tab is found by caption: any tab page whose Text equals the form's
                ' Text counts. For example, one such page gives Count 1 and the tab route is
                ' taken. No such page gives 0, and the form is raised directly instead.
                Dim xtps = From frm In MainForm.TabControl1.TabPages Where CType(frm, TabPage).Text = xform.Text Select frm
                If xtps.Count > 0 Then
                    ' Both the tab control's SelectForm and the class's shared SelectForm are
                    ' called, in this order, for an editor that already has a tab.
                    MainForm.TabControl1.SelectForm(xform)
                    SelectForm(xform)
                Else
                    ' Show followed by Select brings forward an open editor that no tab page
                    ' carries by caption.
                    xform.Show()
                    xform.Select()
                End If
            Else
                ' No open editor holds this customer, so a new one is built. Status and
                ' EditedObject are assigned before ShowForm, so the form already carries both when
                ' it is displayed.
                Dim xform As New CustomerForm
                xform.Status = CustomerForm.StatusForm.Edit
                xform.EditedObject = custToEdit
                ShowForm(xform, Nothing)
                SelectForm(xform)
            End If
        End If

        ' Pairs with SetStatusLoading above and runs whether or not a window was opened. There is
        ' no Try/Finally, so an exception between the two calls leaves the status at loading.
        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Follows the same flow as EditCustomerForm for a ProspectiveCustomer, with
    ''' ProspectiveCustomerForm as the editor type.
    ''' </summary>
    Public Shared Sub EditProspectiveCustomerForm(dr As Object)
        Dim custToEdit As ProspectiveCustomer = Nothing
        SetStatusLoading()
        If TypeOf dr Is ProspectiveCustomer Then
            custToEdit = dr
        ElseIf TypeOf dr Is DataRowView Then
            custToEdit = SQL.ConvertToObject(Of ProspectiveCustomer)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            custToEdit = SQL.ConvertToObject(Of ProspectiveCustomer)(CType(dr, DataRow))
        End If
        If custToEdit IsNot Nothing Then
            ' An open editor is reused only when its EditedObject has the same
            ' ProspectiveCustomerNo as the record being opened.
            Dim xforms = From frm In My.Application.OpenForms.OfType(Of ProspectiveCustomerForm)() Where frm.EditedObject IsNot Nothing AndAlso frm.EditedObject.ProspectiveCustomerNo = custToEdit.ProspectiveCustomerNo Select frm
            If xforms.Count > 0 Then
                Dim xform = xforms.ToList()(0)
                Dim xtps = From frm In MainForm.TabControl1.TabPages Where CType(frm, TabPage).Text = xform.Text Select frm
                If xtps.Count > 0 Then
                    MainForm.TabControl1.SelectForm(xform)
                    SelectForm(xform)
                Else
                    xform.Show()
                    xform.Select()
                End If
            Else
                ' A fresh ProspectiveCustomerForm is created only when no open editor matched the
                ' key above.
                Dim xform As New ProspectiveCustomerForm
                xform.Status = ProspectiveCustomerForm.StatusForm.Edit
                xform.EditedObject = custToEdit
                ShowForm(xform, Nothing)
                SelectForm(xform)
            End If
        End If

        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same pattern as EditCustomerForm, keyed on the attendance No.
    ''' </summary>
    Public Shared Sub EditSalesmanAttendencesForm(dr As Object)
        Dim SalesmanAttToEdit As SalesmanAttendence = Nothing
        SetStatusLoading()
        If TypeOf dr Is SalesmanAttendence Then
            SalesmanAttToEdit = dr
        ElseIf TypeOf dr Is DataRowView Then
            SalesmanAttToEdit = SQL.ConvertToObject(Of SalesmanAttendence)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            SalesmanAttToEdit = SQL.ConvertToObject(Of SalesmanAttendence)(CType(dr, DataRow))
        End If
        ' An argument that is not a SalesmanAttendence, DataRowView or DataRow leaves
        ' SalesmanAttToEdit as Nothing, and only the two status calls take effect.
        If SalesmanAttToEdit IsNot Nothing Then
            Dim xforms = From frm In My.Application.OpenForms.OfType(Of SalesmanAttendencesForm)() Where frm.EditedObject IsNot Nothing AndAlso frm.EditedObject.No = SalesmanAttToEdit.No Select frm
            If xforms.Count > 0 Then
                Dim xform = xforms.ToList()(0)
                Dim xtps = From frm In MainForm.TabControl1.TabPages Where CType(frm, TabPage).Text = xform.Text Select frm
                If xtps.Count > 0 Then
                    MainForm.TabControl1.SelectForm(xform)
                    SelectForm(xform)
                Else
                    xform.Show()
                    xform.Select()
                End If
            Else
                ' The new editor gets its Edit status and record before ShowForm, in the same
                ' order as the other methods.
                Dim xform As New SalesmanAttendencesForm
                xform.Status = SalesmanAttendencesForm.StatusForm.Edit
                xform.EditedObject = SalesmanAttToEdit
                ShowForm(xform, Nothing)
                SelectForm(xform)
            End If
        End If

        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Follows the same flow as EditCustomerForm for a Loker, with LokerForm as the editor type.
    ''' </summary>
    Public Shared Sub EditLokerForm(dr As Object)
        Dim lokerToEdit As Loker = Nothing
        SetStatusLoading()
        If TypeOf dr Is Loker Then
            lokerToEdit = dr
        ElseIf TypeOf dr Is DataRowView Then
            lokerToEdit = SQL.ConvertToObject(Of Loker)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            lokerToEdit = SQL.ConvertToObject(Of Loker)(CType(dr, DataRow))
        End If
        If lokerToEdit IsNot Nothing Then
            ' Open LokerForm editors are matched on LokerNo, after skipping any editor whose
            ' EditedObject is Nothing.
            Dim xforms = From frm In My.Application.OpenForms.OfType(Of LokerForm)() Where frm.EditedObject IsNot Nothing AndAlso frm.EditedObject.LokerNo = lokerToEdit.LokerNo Select frm
            If xforms.Count > 0 Then
                Dim xform = xforms.ToList()(0)
                Dim xtps = From frm In MainForm.TabControl1.TabPages Where CType(frm, TabPage).Text = xform.Text Select frm
                If xtps.Count > 0 Then
                    MainForm.TabControl1.SelectForm(xform)
                    SelectForm(xform)
                Else
                    xform.Show()
                    xform.Select()
                End If
            Else
                Dim xform As New LokerForm
                xform.Status = LokerForm.StatusForm.Edit
                xform.EditedObject = lokerToEdit
                ShowForm(xform, Nothing)
                SelectForm(xform)
            End If
        End If

        ' Resets the status set at the start of the method, even when the argument could not be
        ' turned into a Loker.
        SetStatusReady()
    End Sub
    ''' <summary>
    ''' Same pattern as EditCustomerForm, keyed on SPTNo. The argument is tested against
    ''' EFaktur, while the open editors are of type eFakturForm.
    ''' </summary>
    Public Shared Sub EditEFakturForm(dr As Object)
        Dim efakturToEdit As EFaktur = Nothing
        SetStatusLoading()
        ' The EFaktur test comes first, so an entity instance is used as it is and is never passed
        ' through SQL.ConvertToObject.
        If TypeOf dr Is EFaktur Then
            efakturToEdit = dr
        ElseIf TypeOf dr Is DataRowView Then
            efakturToEdit = SQL.ConvertToObject(Of EFaktur)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            efakturToEdit = SQL.ConvertToObject(Of EFaktur)(CType(dr, DataRow))
        End If
        If efakturToEdit IsNot Nothing Then
            Dim xforms = From frm In My.Application.OpenForms.OfType(Of eFakturForm)() Where frm.EditedObject IsNot Nothing AndAlso frm.EditedObject.SPTNo = efakturToEdit.SPTNo Select frm
            If xforms.Count > 0 Then
                Dim xform = xforms.ToList()(0)
                Dim xtps = From frm In MainForm.TabControl1.TabPages Where CType(frm, TabPage).Text = xform.Text Select frm
                If xtps.Count > 0 Then
                    MainForm.TabControl1.SelectForm(xform)
                    SelectForm(xform)
                Else
                    xform.Show()
                    xform.Select()
                End If
            Else
                ' The new editor is an eFakturForm, and its Edit status comes from that form's own
                ' StatusForm enumeration.
                Dim xform As New eFakturForm
                xform.Status = eFakturForm.StatusForm.Edit
                xform.EditedObject = efakturToEdit
                ShowForm(xform, Nothing)
                SelectForm(xform)
            End If
        End If

        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Follows the same flow as EditCustomerForm for a Feedback, with FeedbackForm as the editor
    ''' type.
    ''' </summary>
    Public Shared Sub EditFeedbackForm(dr As Object)
        Dim FeedbackToEdit As Feedback = Nothing
        SetStatusLoading()
        If TypeOf dr Is Feedback Then
            FeedbackToEdit = dr
        ElseIf TypeOf dr Is DataRowView Then
            FeedbackToEdit = SQL.ConvertToObject(Of Feedback)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            FeedbackToEdit = SQL.ConvertToObject(Of Feedback)(CType(dr, DataRow))
        End If
        If FeedbackToEdit IsNot Nothing Then
            ' Open FeedbackForm editors are matched on FeedbackNo, so a second request for the
            ' same feedback reuses the open window rather than creating another.
            Dim xforms = From frm In My.Application.OpenForms.OfType(Of FeedbackForm)() Where frm.EditedObject IsNot Nothing AndAlso frm.EditedObject.FeedbackNo = FeedbackToEdit.FeedbackNo Select frm
            If xforms.Count > 0 Then
                Dim xform = xforms.ToList()(0)
                Dim xtps = From frm In MainForm.TabControl1.TabPages Where CType(frm, TabPage).Text = xform.Text Select frm
                If xtps.Count > 0 Then
                    MainForm.TabControl1.SelectForm(xform)
                    SelectForm(xform)
                Else
                    xform.Show()
                    xform.Select()
                End If
            Else
                Dim xform As New FeedbackForm
                xform.Status = FeedbackForm.StatusForm.Edit
                xform.EditedObject = FeedbackToEdit
                ShowForm(xform, Nothing)
                SelectForm(xform)
            End If
        End If

        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Follows the same flow as EditCustomerForm for a Recurring, with RecurringForm as the editor
    ''' type.
    ''' </summary>
    Public Shared Sub EditRecurringForm(dr As Object)
        Dim RecurringToEdit As Recurring = Nothing
        SetStatusLoading()
        If TypeOf dr Is Recurring Then
            RecurringToEdit = dr
        ElseIf TypeOf dr Is DataRowView Then
            RecurringToEdit = SQL.ConvertToObject(Of Recurring)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            RecurringToEdit = SQL.ConvertToObject(Of Recurring)(CType(dr, DataRow))
        End If
        If RecurringToEdit IsNot Nothing Then
            ' Open RecurringForm editors are matched on RecurringNo, and only the first match is
            ' brought forward.
            Dim xforms = From frm In My.Application.OpenForms.OfType(Of RecurringForm)() Where frm.EditedObject IsNot Nothing AndAlso frm.EditedObject.RecurringNo = RecurringToEdit.RecurringNo Select frm
            If xforms.Count > 0 Then
                Dim xform = xforms.ToList()(0)
                Dim xtps = From frm In MainForm.TabControl1.TabPages Where CType(frm, TabPage).Text = xform.Text Select frm
                If xtps.Count > 0 Then
                    MainForm.TabControl1.SelectForm(xform)
                    SelectForm(xform)
                Else
                    xform.Show()
                    xform.Select()
                End If
            Else
                Dim xform As New RecurringForm
                xform.Status = RecurringForm.StatusForm.Edit
                xform.EditedObject = RecurringToEdit
                ShowForm(xform, Nothing)
                SelectForm(xform)
            End If
        End If

        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Follows the same flow as EditCustomerForm for a CustomerType, with CustomerTypeForm as the
    ''' editor type.
    ''' </summary>
    Public Shared Sub EditCustomerTypeForm(dr As Object)
        Dim CustomerTypeToEdit As CustomerType = Nothing
        SetStatusLoading()
        If TypeOf dr Is CustomerType Then
            CustomerTypeToEdit = dr
        ElseIf TypeOf dr Is DataRowView Then
            CustomerTypeToEdit = SQL.ConvertToObject(Of CustomerType)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            CustomerTypeToEdit = SQL.ConvertToObject(Of CustomerType)(CType(dr, DataRow))
        End If
        If CustomerTypeToEdit IsNot Nothing Then
            ' Open CustomerTypeForm editors are matched on CustomerTypeNo.
            Dim xforms = From frm In My.Application.OpenForms.OfType(Of CustomerTypeForm)() Where frm.EditedObject IsNot Nothing AndAlso frm.EditedObject.CustomerTypeNo = CustomerTypeToEdit.CustomerTypeNo Select frm
            If xforms.Count > 0 Then
                Dim xform = xforms.ToList()(0)
                Dim xtps = From frm In MainForm.TabControl1.TabPages Where CType(frm, TabPage).Text = xform.Text Select frm
                If xtps.Count > 0 Then
                    MainForm.TabControl1.SelectForm(xform)
                    SelectForm(xform)
                Else
                    xform.Show()
                    xform.Select()
                End If
            Else
                Dim xform As New CustomerTypeForm
                xform.Status = CustomerTypeForm.StatusForm.Edit
                xform.EditedObject = CustomerTypeToEdit
                ShowForm(xform, Nothing)
                SelectForm(xform)
            End If
        End If

        SetStatusReady()
    End Sub

    ''' <summary>
    ''' The argument is tested and converted as PaymentMethod, while the editor searched for and
    ''' created is PaymentMethodeForm.
    ''' </summary>
    Public Shared Sub EditPaymentMethodeForm(dr As Object)
        Dim PaymentMethodeToEdit As PaymentMethod = Nothing
        SetStatusLoading()
        If TypeOf dr Is PaymentMethod Then
            PaymentMethodeToEdit = dr
        ElseIf TypeOf dr Is DataRowView Then
            PaymentMethodeToEdit = SQL.ConvertToObject(Of PaymentMethod)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            PaymentMethodeToEdit = SQL.ConvertToObject(Of PaymentMethod)(CType(dr, DataRow))
        End If
        If PaymentMethodeToEdit IsNot Nothing Then
            ' Open PaymentMethodeForm editors are matched on PaymentMethodNo.
            Dim xforms = From frm In My.Application.OpenForms.OfType(Of PaymentMethodeForm)() Where frm.EditedObject IsNot Nothing AndAlso frm.EditedObject.PaymentMethodNo = PaymentMethodeToEdit.PaymentMethodNo Select frm
            If xforms.Count > 0 Then
                Dim xform = xforms.ToList()(0)
                Dim xtps = From frm In MainForm.TabControl1.TabPages Where CType(frm, TabPage).Text = xform.Text Select frm
                If xtps.Count > 0 Then
                    MainForm.TabControl1.SelectForm(xform)
                    SelectForm(xform)
                Else
                    xform.Show()
                    xform.Select()
                End If
            Else
                Dim xform As New PaymentMethodeForm
                xform.Status = PaymentMethodeForm.StatusForm.Edit
                xform.EditedObject = PaymentMethodeToEdit
                ShowForm(xform, Nothing)
                SelectForm(xform)
            End If
        End If

        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Follows the same lookup as the other methods, but a new editor's FormType depends on the
    ''' product's ProductTypeNo.
    ''' </summary>
    Public Shared Sub EditProductForm(dr As Object)
        Dim ProductToEdit As Product = Nothing
        SetStatusLoading()
        If TypeOf dr Is Product Then
            ProductToEdit = dr
        ElseIf TypeOf dr Is DataRowView Then
            ProductToEdit = SQL.ConvertToObject(Of Product)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            ProductToEdit = SQL.ConvertToObject(Of Product)(CType(dr, DataRow))
        End If
        If ProductToEdit IsNot Nothing Then
            ' The lookup matches on ProductNo alone, so an open editor is reused whatever FormType
            ' it was opened with.
            Dim xforms = From frm In My.Application.OpenForms.OfType(Of ProductForm)() Where frm.EditedObject IsNot Nothing AndAlso frm.EditedObject.ProductNo = ProductToEdit.ProductNo Select frm
            If xforms.Count > 0 Then
                Dim xform = xforms.ToList()(0)
                Dim xtps = From frm In MainForm.TabControl1.TabPages Where CType(frm, TabPage).Text = xform.Text Select frm
                If xtps.Count > 0 Then
                    ' In this branch only the tab control's SelectForm is called. The shared
                    ' SelectForm that the other methods call after it is not invoked here.
                    MainForm.TabControl1.SelectForm(xform)
                Else
                    xform.Show()
                    xform.Select()
                End If
            Else
                ' The three branches build the same ProductForm and differ only in FormType.
                ' Inventory maps to Inventory, NonInventory to NonInventory, and Service to
                ' Services. For example, a product whose ProductTypeNo equals
                ' EnumProductType.Service opens with FormType Services. A ProductTypeNo that
                ' equals none of the three values opens no window, though the status still returns
                ' to ready below.
                If ProductToEdit.ProductTypeNo = EnumProductType.Inventory Then
                    Dim xform As New ProductForm
                    xform.FormType = ProductForm.ProductTypes.Inventory
                    xform.Status = ProductForm.StatusForm.Edit
                    xform.EditedObject = ProductToEdit
                    ShowForm(xform, Nothing)
                    SelectForm(xform)
                ElseIf ProductToEdit.ProductTypeNo = EnumProductType.NonInventory Then
                    Dim xform As New ProductForm
                    xform.FormType = ProductForm.ProductTypes.NonInventory
                    xform.Status = ProductForm.StatusForm.Edit
                    xform.EditedObject = ProductToEdit
                    ShowForm(xform, Nothing)
                    SelectForm(xform)
                ElseIf ProductToEdit.ProductTypeNo = EnumProductType.Service Then
                    Dim xform As New ProductForm
                    xform.FormType = ProductForm.ProductTypes.Services
                    xform.Status = ProductForm.StatusForm.Edit
                    xform.EditedObject = ProductToEdit
                    ShowForm(xform, Nothing)
                    SelectForm(xform)
                End If

            End If
        End If

        ' Runs after the type dispatch whether or not any branch created a form.
        SetStatusReady()
    End Sub

    ''' <summary>
    ''' Follows the same flow as EditCustomerForm for a SupplierPayment, with SupplierPaymentForm as
    ''' the editor type.
    ''' </summary>
    Public Shared Sub EditSupplierPaymentForm(dr As Object)
        Dim SupplierPaymentToEdit As SupplierPayment = Nothing
        SetStatusLoading()
        If TypeOf dr Is SupplierPayment Then
            SupplierPaymentToEdit = dr
        ElseIf TypeOf dr Is DataRowView Then
            SupplierPaymentToEdit = SQL.ConvertToObject(Of SupplierPayment)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            SupplierPaymentToEdit = SQL.ConvertToObject(Of SupplierPayment)(CType(dr, DataRow))
        End If
        If SupplierPaymentToEdit IsNot Nothing Then
            ' Open SupplierPaymentForm editors are matched on SupplierPaymentNo, and editors
            ' without an EditedObject are ignored.
            Dim xforms = From frm In My.Application.OpenForms.OfType(Of SupplierPaymentForm)() Where frm.EditedObject IsNot Nothing AndAlso frm.EditedObject.SupplierPaymentNo = SupplierPaymentToEdit.SupplierPaymentNo Select frm
            If xforms.Count > 0 Then
                Dim xform = xforms.ToList()(0)
                Dim xtps = From frm In MainForm.TabControl1.TabPages Where CType(frm, TabPage).Text = xform.Text Select frm
                If xtps.Count > 0 Then
                    MainForm.TabControl1.SelectForm(xform)
                    SelectForm(xform)
                Else
                    xform.Show()
                    xform.Select()
                End If
            Else
                ' A fresh SupplierPaymentForm is created and shown only when no open editor holds
                ' this payment.
                Dim xform As New SupplierPaymentForm
                xform.Status = SupplierPaymentForm.StatusForm.Edit
                xform.EditedObject = SupplierPaymentToEdit
                ShowForm(xform, Nothing)
                SelectForm(xform)
            End If
        End If

        ' Returns the status to ready after the lookup or creation. As in the other methods, an
        ' exception thrown earlier would skip this call.
        SetStatusReady()
    End Sub
#End Region

End Class
