' Opens a single-record editor for one of several business entities, reusing an editor that
' already shows the same record. Each public Shared Sub accepts a typed entity, a DataRowView or a
' DataRow, and turns rows into the entity with SQL.ConvertToObject. It then searches the open
' forms of the matching form class for one in Edit or View status holding a record with the same
' number. A match is brought forward, through the main form's tab control when it sits on a tab
' page or as a standalone window. Otherwise a new form is created in Edit status and passed to
' ShowForm and SelectForm, all between GlobalModule.SetStatusLoading and SetStatusReady.
Imports ZENTAVIO
Imports DevExpress.XtraEditors
Imports BISFramework
Imports IxroRel
Imports System.Drawing.Printing
Imports System.Web.UI
Partial Public Class BISGlobalFunction

#Region "Edit Function"

    ''' <summary>
    ''' Opens or focuses the customer payment editor for dr; the other methods here repeat this
    ''' pattern for their own entity and key. No Try/Finally surrounds the body, so an exception
    ''' from any step skips the SetStatusReady call at the end.
    ''' </summary>
    Public Shared Sub EditCustomerPaymentForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim o As ZENTAVIO.CustomerPayment = Nothing
        ' Three input shapes are accepted; a DataRowView is unwrapped to its Row so both row kinds
        ' go through the same conversion. Any other type, or Nothing, matches no branch and leaves
        ' o as Nothing.
        If TypeOf dr Is ZENTAVIO.CustomerPayment Then
            o = DirectCast(dr, ZENTAVIO.CustomerPayment)
        ElseIf TypeOf dr Is DataRowView Then
            o = SQL.ConvertToObject(Of ZENTAVIO.CustomerPayment)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            o = SQL.ConvertToObject(Of ZENTAVIO.CustomerPayment)(DirectCast(dr, DataRow))
        End If
        ' When o is Nothing no form is opened or selected, and the method only moves the status
        ' from loading to ready.
        If o IsNot Nothing Then
            ' A form counts as showing the same record only if its status is Edit or View, its
            ' EditedObject has exactly the runtime type of o (GetType Is, so a subclass instance
            ' would not match), and the payment numbers are equal. A form in any other status
            ' never matches, so opening the same number again beside it creates a second form.
            Dim forms = From f In My.Application.OpenForms.OfType(Of CustomerPaymentForm)()
            Where _
                (f.Status = CustomerPaymentForm.StatusForm.Edit OrElse f.Status = CustomerPaymentForm.StatusForm.View) AndAlso
                f.EditedObject.GetType Is o.GetType AndAlso DirectCast(f.EditedObject, ZENTAVIO.CustomerPayment).CustomerPaymentNo = o.CustomerPaymentNo
            Select f

            ' The query is deferred, so Count enumerates OpenForms once and ToList enumerates it
            ' again; only the first match is used when several forms hold the same number.
            If forms.Count > 0 Then
                Dim f = forms.ToList()(0)
                ' TabPages yields untyped items, hence the DirectCast to TabPage. Controls(0)
                ' assumes every tab page holds at least one control; a page with none makes the
                ' indexer throw. The test compares references, so it finds the page hosting this
                ' exact form instance.
                Dim viewForm = From Page In My.Forms.MainForm.TabControl1.TabPages
                Where DirectCast(Page, TabPage).Controls(0) Is f
                Select Page

                ' A form hosted on a tab page is activated through the main form's tab control and
                ' then SelectForm; a form that is not on any tab page is treated as a standalone
                ' window and shown and focused directly.
                If viewForm.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(f)
                    SelectForm(f)
                Else
                    f.Show()
                    f.Select()
                End If
            Else
                Dim f As New CustomerPaymentForm

                ' Status and EditedObject are set before ShowForm, so the new form is already in
                ' Edit status with its record when it is displayed.
                f.Status = CustomerPaymentForm.StatusForm.Edit
                f.EditedObject = o

                ShowForm(f, Nothing)
                SelectForm(f)
            End If
        End If
        ' Reached on every path that returns normally, including the case where dr could not be
        ' turned into a payment.
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens or focuses the salesman editor; matching uses SalesmanNo with the same Edit or View
    ''' status and exact-type test as the customer payment method.
    ''' </summary>
    Public Shared Sub EditSalesmanForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim o As ZENTAVIO.Salesman = Nothing
        If TypeOf dr Is ZENTAVIO.Salesman Then
            o = DirectCast(dr, ZENTAVIO.Salesman)
        ElseIf TypeOf dr Is DataRowView Then
            o = SQL.ConvertToObject(Of ZENTAVIO.Salesman)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            o = SQL.ConvertToObject(Of ZENTAVIO.Salesman)(DirectCast(dr, DataRow))
        End If
        If o IsNot Nothing Then
            ' Example: if a SalesmanForm in View status already holds a salesman with the same
            ' SalesmanNo as o, that form is brought forward and no new SalesmanForm is created.
            Dim forms = From f In My.Application.OpenForms.OfType(Of SalesmanForm)()
            Where _
                (f.Status = SalesmanForm.StatusForm.Edit OrElse f.Status = SalesmanForm.StatusForm.View) AndAlso
                f.EditedObject.GetType Is o.GetType AndAlso DirectCast(f.EditedObject, ZENTAVIO.Salesman).SalesmanNo = o.SalesmanNo
            Select f

            If forms.Count > 0 Then
                Dim f = forms.ToList()(0)
                Dim viewForm = From Page In My.Forms.MainForm.TabControl1.TabPages
                Where DirectCast(Page, TabPage).Controls(0) Is f
                Select Page

                If viewForm.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(f)
                    SelectForm(f)
                Else
                    f.Show()
                    f.Select()
                End If
            Else
                ' No existing editor matched, so a fresh SalesmanForm is opened in Edit status for
                ' o.
                Dim f As New SalesmanForm

                f.Status = SalesmanForm.StatusForm.Edit
                f.EditedObject = o

                ShowForm(f, Nothing)
                SelectForm(f)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens or focuses the technician editor, keyed on TechnicianNo.
    ''' </summary>
    Public Shared Sub EditTechnicianForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim o As ZENTAVIO.Technician = Nothing
        If TypeOf dr Is ZENTAVIO.Technician Then
            o = DirectCast(dr, ZENTAVIO.Technician)
        ElseIf TypeOf dr Is DataRowView Then
            o = SQL.ConvertToObject(Of ZENTAVIO.Technician)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            o = SQL.ConvertToObject(Of ZENTAVIO.Technician)(DirectCast(dr, DataRow))
        End If
        If o IsNot Nothing Then
            ' The IsNot Nothing test on EditedObject comes before GetType, and AndAlso
            ' short-circuits, so an open TechnicianForm with no record is skipped rather than
            ' causing a null dereference inside the query.
            Dim forms = From f In My.Application.OpenForms.OfType(Of TechnicianForm)()
            Where _
                (f.Status = TechnicianForm.StatusForm.Edit OrElse f.Status = TechnicianForm.StatusForm.View) AndAlso
                f.EditedObject IsNot Nothing AndAlso f.EditedObject.GetType Is o.GetType AndAlso DirectCast(f.EditedObject, ZENTAVIO.Technician).TechnicianNo = o.TechnicianNo
            Select f

            If forms.Count > 0 Then
                Dim f = forms.ToList()(0)
                Dim viewForm = From Page In My.Forms.MainForm.TabControl1.TabPages
                Where DirectCast(Page, TabPage).Controls(0) Is f
                Select Page

                ' Same split as elsewhere: tab-hosted forms go through the main form's tab
                ' control, other forms are shown and focused as windows.
                If viewForm.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(f)
                    SelectForm(f)
                Else
                    f.Show()
                    f.Select()
                End If
            Else
                Dim f As New TechnicianForm

                f.Status = TechnicianForm.StatusForm.Edit
                f.EditedObject = o

                ShowForm(f, Nothing)
                SelectForm(f)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens or focuses the customer down payment editor, keyed on CustomerDownPaymentNo.
    ''' </summary>
    Public Shared Sub EditCustomerDownPaymentForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim o As ZENTAVIO.CustomerDownPayment = Nothing
        If TypeOf dr Is ZENTAVIO.CustomerDownPayment Then
            o = DirectCast(dr, ZENTAVIO.CustomerDownPayment)
        ElseIf TypeOf dr Is DataRowView Then
            o = SQL.ConvertToObject(Of ZENTAVIO.CustomerDownPayment)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            o = SQL.ConvertToObject(Of ZENTAVIO.CustomerDownPayment)(DirectCast(dr, DataRow))
        End If
        If o IsNot Nothing Then
            ' The DirectCast to CustomerDownPayment only runs after the exact-type test has
            ' passed, because AndAlso stops at the first false condition.
            Dim forms = From f In My.Application.OpenForms.OfType(Of CustomerDownPaymentForm)()
            Where _
                (f.Status = CustomerDownPaymentForm.StatusForm.Edit OrElse f.Status = CustomerDownPaymentForm.StatusForm.View) AndAlso
                f.EditedObject.GetType Is o.GetType AndAlso DirectCast(f.EditedObject, ZENTAVIO.CustomerDownPayment).CustomerDownPaymentNo = o.CustomerDownPaymentNo
            Select f

            If forms.Count > 0 Then
                Dim f = forms.ToList()(0)
                Dim viewForm = From Page In My.Forms.MainForm.TabControl1.TabPages
                Where DirectCast(Page, TabPage).Controls(0) Is f
                Select Page

                If viewForm.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(f)
                    SelectForm(f)
                Else
                    f.Show()
                    f.Select()
                End If
            Else
                ' A new CustomerDownPaymentForm starts in Edit status holding o.
                Dim f As New CustomerDownPaymentForm

                f.Status = CustomerDownPaymentForm.StatusForm.Edit
                f.EditedObject = o

                ShowForm(f, Nothing)
                SelectForm(f)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens or focuses the supplier down payment editor, keyed on SupplierDownPaymentNo;
    ''' conversion, matching and tab handling follow the customer payment method.
    ''' </summary>
    Public Shared Sub EditSupplierDownPaymentForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim o As ZENTAVIO.SupplierDownPayment = Nothing
        If TypeOf dr Is ZENTAVIO.SupplierDownPayment Then
            o = DirectCast(dr, ZENTAVIO.SupplierDownPayment)
        ElseIf TypeOf dr Is DataRowView Then
            o = SQL.ConvertToObject(Of ZENTAVIO.SupplierDownPayment)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            o = SQL.ConvertToObject(Of ZENTAVIO.SupplierDownPayment)(DirectCast(dr, DataRow))
        End If
        If o IsNot Nothing Then
            ' Only SupplierDownPaymentForm instances are searched, so an editor of another class
            ' holding an equal number is never reused here.
            Dim forms = From f In My.Application.OpenForms.OfType(Of SupplierDownPaymentForm)()
            Where _
                (f.Status = SupplierDownPaymentForm.StatusForm.Edit OrElse f.Status = SupplierDownPaymentForm.StatusForm.View) AndAlso
                f.EditedObject.GetType Is o.GetType AndAlso DirectCast(f.EditedObject, ZENTAVIO.SupplierDownPayment).SupplierDownPaymentNo = o.SupplierDownPaymentNo
            Select f

            If forms.Count > 0 Then
                Dim f = forms.ToList()(0)
                Dim viewForm = From Page In My.Forms.MainForm.TabControl1.TabPages
                Where DirectCast(Page, TabPage).Controls(0) Is f
                Select Page

                If viewForm.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(f)
                    SelectForm(f)
                Else
                    f.Show()
                    f.Select()
                End If
            Else
                Dim f As New SupplierDownPaymentForm

                f.Status = SupplierDownPaymentForm.StatusForm.Edit
                f.EditedObject = o

                ShowForm(f, Nothing)
                SelectForm(f)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens or focuses the other payment editor, keyed on OtherPaymentNo.
    ''' </summary>
    Public Shared Sub EditOtherPaymentForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim o As ZENTAVIO.OtherPayment = Nothing
        If TypeOf dr Is ZENTAVIO.OtherPayment Then
            o = DirectCast(dr, ZENTAVIO.OtherPayment)
        ElseIf TypeOf dr Is DataRowView Then
            o = SQL.ConvertToObject(Of ZENTAVIO.OtherPayment)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            o = SQL.ConvertToObject(Of ZENTAVIO.OtherPayment)(DirectCast(dr, DataRow))
        End If
        If o IsNot Nothing Then
            ' As in the technician method, forms whose EditedObject is Nothing are filtered out
            ' before GetType and the cast are evaluated.
            Dim forms = From f In My.Application.OpenForms.OfType(Of OtherPaymentForm)()
            Where _
                (f.Status = OtherPaymentForm.StatusForm.Edit OrElse f.Status = OtherPaymentForm.StatusForm.View) AndAlso
                f.EditedObject IsNot Nothing AndAlso f.EditedObject.GetType Is o.GetType AndAlso DirectCast(f.EditedObject, ZENTAVIO.OtherPayment).OtherPaymentNo = o.OtherPaymentNo
            Select f

            If forms.Count > 0 Then
                Dim f = forms.ToList()(0)
                Dim viewForm = From Page In My.Forms.MainForm.TabControl1.TabPages
                Where DirectCast(Page, TabPage).Controls(0) Is f
                Select Page

                If viewForm.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(f)
                    SelectForm(f)
                Else
                    f.Show()
                    f.Select()
                End If
            Else
                Dim f As New OtherPaymentForm

                f.Status = OtherPaymentForm.StatusForm.Edit
                f.EditedObject = o

                ShowForm(f, Nothing)
                SelectForm(f)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens or focuses the fixed asset editor, keyed on FixedAssetNo.
    ''' </summary>
    Public Shared Sub EditFixedAssetForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim o As ZENTAVIO.FixedAsset = Nothing
        If TypeOf dr Is ZENTAVIO.FixedAsset Then
            o = DirectCast(dr, ZENTAVIO.FixedAsset)
        ElseIf TypeOf dr Is DataRowView Then
            o = SQL.ConvertToObject(Of ZENTAVIO.FixedAsset)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            o = SQL.ConvertToObject(Of ZENTAVIO.FixedAsset)(DirectCast(dr, DataRow))
        End If
        If o IsNot Nothing Then
            ' Example: a FixedAssetForm in Edit status holding the same FixedAssetNo as o is
            ' reused; if none exists, the query is empty, Count is 0 and a new form is built.
            Dim forms = From f In My.Application.OpenForms.OfType(Of FixedAssetForm)()
            Where _
                (f.Status = FixedAssetForm.StatusForm.Edit OrElse f.Status = FixedAssetForm.StatusForm.View) AndAlso
                f.EditedObject.GetType Is o.GetType AndAlso DirectCast(f.EditedObject, ZENTAVIO.FixedAsset).FixedAssetNo = o.FixedAssetNo
            Select f

            If forms.Count > 0 Then
                Dim f = forms.ToList()(0)
                Dim viewForm = From Page In My.Forms.MainForm.TabControl1.TabPages
                Where DirectCast(Page, TabPage).Controls(0) Is f
                Select Page

                If viewForm.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(f)
                    SelectForm(f)
                Else
                    f.Show()
                    f.Select()
                End If
            Else
                Dim f As New FixedAssetForm

                f.Status = FixedAssetForm.StatusForm.Edit
                f.EditedObject = o

                ShowForm(f, Nothing)
                SelectForm(f)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens or focuses the other deposit editor, keyed on OtherDepositNo; dr may be an
    ''' OtherDeposit, a DataRowView or a DataRow.
    ''' </summary>
    Public Shared Sub EditOtherDepopsitForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim o As ZENTAVIO.OtherDeposit = Nothing
        If TypeOf dr Is ZENTAVIO.OtherDeposit Then
            o = DirectCast(dr, ZENTAVIO.OtherDeposit)
        ElseIf TypeOf dr Is DataRowView Then
            o = SQL.ConvertToObject(Of ZENTAVIO.OtherDeposit)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            o = SQL.ConvertToObject(Of ZENTAVIO.OtherDeposit)(DirectCast(dr, DataRow))
        End If
        If o IsNot Nothing Then
            ' Matches OtherDepositForm instances in Edit or View status whose record has exactly
            ' the OtherDeposit type and the same OtherDepositNo.
            Dim forms = From f In My.Application.OpenForms.OfType(Of OtherDepositForm)()
            Where _
                (f.Status = OtherDepositForm.StatusForm.Edit OrElse f.Status = OtherDepositForm.StatusForm.View) AndAlso
                f.EditedObject.GetType Is o.GetType AndAlso DirectCast(f.EditedObject, ZENTAVIO.OtherDeposit).OtherDepositNo = o.OtherDepositNo
            Select f

            If forms.Count > 0 Then
                Dim f = forms.ToList()(0)
                Dim viewForm = From Page In My.Forms.MainForm.TabControl1.TabPages
                Where DirectCast(Page, TabPage).Controls(0) Is f
                Select Page

                If viewForm.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(f)
                    SelectForm(f)
                Else
                    f.Show()
                    f.Select()
                End If
            Else
                Dim f As New OtherDepositForm

                f.Status = OtherDepositForm.StatusForm.Edit
                f.EditedObject = o

                ShowForm(f, Nothing)
                SelectForm(f)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Opens or focuses the journal voucher editor, keyed on JournalVoucherNo.
    ''' </summary>
    Public Shared Sub EditJournalVoucherForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim o As ZENTAVIO.JournalVoucher = Nothing
        If TypeOf dr Is ZENTAVIO.JournalVoucher Then
            o = DirectCast(dr, ZENTAVIO.JournalVoucher)
        ElseIf TypeOf dr Is DataRowView Then
            o = SQL.ConvertToObject(Of ZENTAVIO.JournalVoucher)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            o = SQL.ConvertToObject(Of ZENTAVIO.JournalVoucher)(DirectCast(dr, DataRow))
        End If
        If o IsNot Nothing Then
            ' Forms whose EditedObject is Nothing are excluded first, so only journal voucher
            ' editors that already hold a record are candidates for reuse.
            Dim forms = From f In My.Application.OpenForms.OfType(Of JournalVoucherForm)()
            Where _
                (f.Status = JournalVoucherForm.StatusForm.Edit OrElse f.Status = JournalVoucherForm.StatusForm.View) AndAlso
                f.EditedObject IsNot Nothing AndAlso f.EditedObject.GetType Is o.GetType AndAlso DirectCast(f.EditedObject, ZENTAVIO.JournalVoucher).JournalVoucherNo = o.JournalVoucherNo
            Select f

            If forms.Count > 0 Then
                Dim f = forms.ToList()(0)
                Dim viewForm = From Page In My.Forms.MainForm.TabControl1.TabPages
                Where DirectCast(Page, TabPage).Controls(0) Is f
                Select Page

                ' The first matching JournalVoucherForm is activated on its tab if it is hosted in
                ' one, otherwise shown and focused as a window.
                If viewForm.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(f)
                    SelectForm(f)
                Else
                    f.Show()
                    f.Select()
                End If
            Else
                Dim f As New JournalVoucherForm

                f.Status = JournalVoucherForm.StatusForm.Edit
                f.EditedObject = o

                ShowForm(f, Nothing)
                SelectForm(f)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens or focuses the collector editor, keyed on CollectorNo.
    ''' </summary>
    Public Shared Sub EditCollectorForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim o As ZENTAVIO.Collector = Nothing
        If TypeOf dr Is ZENTAVIO.Collector Then
            o = DirectCast(dr, ZENTAVIO.Collector)
        ElseIf TypeOf dr Is DataRowView Then
            o = SQL.ConvertToObject(Of ZENTAVIO.Collector)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            o = SQL.ConvertToObject(Of ZENTAVIO.Collector)(DirectCast(dr, DataRow))
        End If
        If o IsNot Nothing Then
            ' Example: if two CollectorForms in View status hold the same CollectorNo, the one
            ' OpenForms lists first is the one brought forward.
            Dim forms = From f In My.Application.OpenForms.OfType(Of CollectorForm)()
            Where _
                (f.Status = CollectorForm.StatusForm.Edit OrElse f.Status = CollectorForm.StatusForm.View) AndAlso
                f.EditedObject.GetType Is o.GetType AndAlso DirectCast(f.EditedObject, ZENTAVIO.Collector).CollectorNo = o.CollectorNo
            Select f

            If forms.Count > 0 Then
                Dim f = forms.ToList()(0)
                Dim viewForm = From Page In My.Forms.MainForm.TabControl1.TabPages
                Where DirectCast(Page, TabPage).Controls(0) Is f
                Select Page

                If viewForm.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(f)
                    SelectForm(f)
                Else
                    f.Show()
                    f.Select()
                End If
            Else
                Dim f As New CollectorForm

                f.Status = CollectorForm.StatusForm.Edit
                f.EditedObject = o

                ShowForm(f, Nothing)
                SelectForm(f)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub
    ''' <summary>
    ''' Opens or focuses the shipment editor, keyed on ShipmentNo; when dr cannot be read as a
    ''' Shipment, only the status calls run.
    ''' </summary>
    Public Shared Sub EditShipmentForm(ByVal dr As Object)
        GlobalModule.SetStatusLoading()
        Dim o As ZENTAVIO.Shipment = Nothing
        If TypeOf dr Is ZENTAVIO.Shipment Then
            o = DirectCast(dr, ZENTAVIO.Shipment)
        ElseIf TypeOf dr Is DataRowView Then
            o = SQL.ConvertToObject(Of ZENTAVIO.Shipment)(DirectCast(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            o = SQL.ConvertToObject(Of ZENTAVIO.Shipment)(DirectCast(dr, DataRow))
        End If
        If o IsNot Nothing Then
            ' Matching needs Edit or View status, an EditedObject of exactly the Shipment type and
            ' an equal ShipmentNo.
            Dim forms = From f In My.Application.OpenForms.OfType(Of ShipmentForm)()
            Where _
                (f.Status = ShipmentForm.StatusForm.Edit OrElse f.Status = ShipmentForm.StatusForm.View) AndAlso
                f.EditedObject.GetType Is o.GetType AndAlso DirectCast(f.EditedObject, ZENTAVIO.Shipment).ShipmentNo = o.ShipmentNo
            Select f

            If forms.Count > 0 Then
                Dim f = forms.ToList()(0)
                Dim viewForm = From Page In My.Forms.MainForm.TabControl1.TabPages
                Where DirectCast(Page, TabPage).Controls(0) Is f
                Select Page

                If viewForm.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(f)
                    SelectForm(f)
                Else
                    f.Show()
                    f.Select()
                End If
            Else
                ' No open ShipmentForm holds this record, so a new one is opened in Edit status
                ' and then selected.
                Dim f As New ShipmentForm

                f.Status = ShipmentForm.StatusForm.Edit
                f.EditedObject = o

                ShowForm(f, Nothing)
                SelectForm(f)
            End If
        End If
        GlobalModule.SetStatusReady()
    End Sub

#End Region

End Class
