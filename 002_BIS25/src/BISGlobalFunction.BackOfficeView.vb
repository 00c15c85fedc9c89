' Each View method brings up one editor for a given record inside the back-office MDI main form,
' reusing an editor that is already open. It runs a LINQ query over that record type's form
' collection for an entry whose EditedObject carries the same key number. If one exists,
' ShowFormInTab brings it forward. Otherwise a new form is built from the record and the refresh
' flag, parented to BISBackOfficeMainForm and shown with ShowContent. ViewUser follows the same
' find-or-create steps, but over the main form's history tab pages, keyed by user name.
Imports ZENTAVIO.AlriVio
Imports BIS.Common
Imports ZENTAVIO.AlriVio.Windows.Forms
Imports System.Windows.Forms
Partial Public Class BISGlobalFunction


    ''' <summary>
    ''' NeedRefresh reaches only the constructor of a new CollectorForm. When a matching form is
    ''' already open, the flag is ignored and that form is shown as it stands.
    ''' </summary>
    Public Shared Sub ViewCollector(ByVal xx As ZENTAVIO.Collector, ByVal NeedRefresh As Boolean)
        With xx
            ' The query is deferred, so it is evaluated once by Count and again by First. Entries
            ' whose EditedObject is Nothing are skipped before CollectorNo is read, because
            ' AndAlso stops at the first false test.
            Dim p = From o In CollectorForms Where Not o.EditedObject Is Nothing AndAlso o.EditedObject.CollectorNo = .CollectorNo
            If p.Count > 0 Then
                ' If several open forms match the same CollectorNo, only the first in collection
                ' order is brought forward.
                BISBackOfficeMainForm.Form.ShowFormInTab(p.First, True)
            Else

                ' Reached when nothing matches, including when CollectorForms is empty. The record
                ' xx itself is handed to the form, and MdiParent is set before ShowContent so the
                ' form is already a child of the main window when shown.
                Dim MDIC As New CollectorForm(xx, NeedRefresh)
                MDIC.MdiParent = BISBackOfficeMainForm
                MDIC.ShowContent()
            End If
        End With
    End Sub


    Public Shared Sub ViewShipment(ByVal xx As ZENTAVIO.Shipment, ByVal NeedRefresh As Boolean)
        With xx
            ' Matching is by ShipmentNo, not by object identity. A different Shipment instance
            ' with the same ShipmentNo therefore brings forward the older form instead of opening
            ' a second one.
            Dim p = From o In ShipmentForms Where Not o.EditedObject Is Nothing AndAlso o.EditedObject.ShipmentNo = .ShipmentNo
            If p.Count > 0 Then
                BISBackOfficeMainForm.Form.ShowFormInTab(p.First, True)
            Else

                Dim MDIC As New ShipmentForm(xx, NeedRefresh)
                MDIC.MdiParent = BISBackOfficeMainForm
                MDIC.ShowContent()
            End If
        End With
    End Sub


    Public Shared Sub ViewSupplier(ByVal xx As ZENTAVIO.Supplier, ByVal NeedRefresh As Boolean)
        With xx
            Dim p = From o In SupplierForms Where Not o.EditedObject Is Nothing AndAlso o.EditedObject.SupplierNo = .SupplierNo
            If p.Count > 0 Then
                BISBackOfficeMainForm.Form.ShowFormInTab(p.First, True)
            Else

                Dim MDIC As New SupplierForm(xx, NeedRefresh)
                MDIC.MdiParent = BISBackOfficeMainForm
                MDIC.ShowContent()
            End If
        End With
    End Sub
    Public Shared Sub ViewSPTTahunan(ByVal xx As ZENTAVIO.SPT, ByVal NeedRefresh As Boolean)
        With xx
            ' Same find-or-create steps as ViewCollector, keyed on SPTNo and searched in
            ' SPTTahunanForms.
            Dim p = From o In SPTTahunanForms Where Not o.EditedObject Is Nothing AndAlso o.EditedObject.SPTNo = .SPTNo
            If p.Count > 0 Then
                BISBackOfficeMainForm.Form.ShowFormInTab(p.First, True)
            Else

                Dim MDIC As New SPTTahunanForm(xx, NeedRefresh)
                MDIC.MdiParent = BISBackOfficeMainForm
                MDIC.ShowContent()
            End If
        End With
    End Sub
    Public Shared Sub ViewSupplierType(ByVal xx As ZENTAVIO.SupplierType, ByVal NeedRefresh As Boolean)
        With xx
            Dim p = From o In SupplierTypeForms Where Not o.EditedObject Is Nothing AndAlso o.EditedObject.SupplierTypeNo = .SupplierTypeNo
            If p.Count > 0 Then
                BISBackOfficeMainForm.Form.ShowFormInTab(p.First, True)
            Else

                Dim MDIC As New SupplierTypeForm(xx, NeedRefresh)
                MDIC.MdiParent = BISBackOfficeMainForm
                MDIC.ShowContent()
            End If
        End With
    End Sub
    Public Shared Sub ViewTax(ByVal xx As ZENTAVIO.Tax, ByVal NeedRefresh As Boolean)
        With xx
            Dim p = From o In TaxForms Where Not o.EditedObject Is Nothing AndAlso o.EditedObject.TaxNo = .TaxNo

            If p.Count > 0 Then
                BISBackOfficeMainForm.Form.ShowFormInTab(p.First, True)


            Else
                Dim MDIC As New TaxForm(xx, NeedRefresh)
                MDIC.MdiParent = BISBackOfficeMainForm
                MDIC.ShowContent()
            End If
        End With
    End Sub
    Public Shared Sub ViewTerm(ByVal xx As ZENTAVIO.Term, ByVal NeedRefresh As Boolean)
        With xx
            Dim p = From o In TermForms Where Not o.EditedObject Is Nothing AndAlso o.EditedObject.TermNo = .TermNo
            If p.Count > 0 Then
                BISBackOfficeMainForm.Form.ShowFormInTab(p.First, True)
            Else

                Dim MDIC As New TermsForm(xx, NeedRefresh)
                MDIC.MdiParent = BISBackOfficeMainForm
                MDIC.ShowContent()
            End If
        End With
    End Sub

    Public Shared Sub ViewWarehouse(ByVal xx As ZENTAVIO.Warehouse, ByVal NeedRefresh As Boolean)
        With xx
            Dim p = From o In WarehouseForms Where Not o.EditedObject Is Nothing AndAlso o.EditedObject.WarehouseNo = .WarehouseNo
            If p.Count > 0 Then
                BISBackOfficeMainForm.Form.ShowFormInTab(p.First, True)
            Else

                Dim MDIC As New WarehouseForm(xx, NeedRefresh)
                MDIC.MdiParent = BISBackOfficeMainForm
                MDIC.ShowContent()
            End If
        End With
    End Sub
    Public Shared Sub ViewSalesTeam(ByVal xx As ZENTAVIO.SalesTeam, ByVal NeedRefresh As Boolean)
        With xx
            ' Keyed on SalesTeamNo. As in every View method here, a record whose form is already
            ' open is not passed to that form again.
            Dim p = From o In SalesTeamForms Where Not o.EditedObject Is Nothing AndAlso o.EditedObject.SalesTeamNo = .SalesTeamNo
            If p.Count > 0 Then
                BISBackOfficeMainForm.Form.ShowFormInTab(p.First, True)
            Else

                Dim MDIC As New SalesTeamForm(xx, NeedRefresh)
                MDIC.MdiParent = BISBackOfficeMainForm
                MDIC.ShowContent()
            End If

        End With
    End Sub
    Public Shared Sub ViewTransactionPointType(ByVal xx As ZENTAVIO.TransactionPointType, ByVal NeedRefresh As Boolean)
        With xx
            Dim p = From o In TransactionPointTypeForms Where Not o.EditedObject Is Nothing AndAlso o.EditedObject.TransactionPointTypeNo = .TransactionPointTypeNo
            If p.Count > 0 Then
                BISBackOfficeMainForm.Form.ShowFormInTab(p.First, True)
            Else

                Dim MDIC As New TransactionPointTypeForm(xx, NeedRefresh)
                MDIC.MdiParent = BISBackOfficeMainForm
                MDIC.ShowContent()
            End If
        End With
    End Sub

    Public Shared Sub ViewTherapyst(ByVal xx As ZENTAVIO.Therapyst, ByVal NeedRefresh As Boolean)
        With xx
            Dim p = From o In TherapystForms Where Not o.EditedObject Is Nothing AndAlso o.EditedObject.TherapystNo = .TherapystNo
            If p.Count > 0 Then
                BISBackOfficeMainForm.Form.ShowFormInTab(p.First, True)
            Else

                Dim MDIC As New TherapystForm(xx, NeedRefresh)
                MDIC.MdiParent = BISBackOfficeMainForm
                MDIC.ShowContent()
            End If
        End With
    End Sub

    Public Shared Sub ViewServiceWorkOrder(ByVal xx As ZENTAVIO.ServiceWorkOrder, ByVal NeedRefresh As Boolean)
        With xx
            ' Keyed on ServiceWorkOrderNo; the null check on EditedObject guards this comparison
            ' as in the other methods.
            Dim p = From o In ServiceWorkOrderForms Where Not o.EditedObject Is Nothing AndAlso o.EditedObject.ServiceWorkOrderNo = .ServiceWorkOrderNo
            If p.Count > 0 Then
                BISBackOfficeMainForm.Form.ShowFormInTab(p.First, True)
            Else

                Dim MDIC As New ServiceWorkOrderForm(xx, NeedRefresh)
                MDIC.MdiParent = BISBackOfficeMainForm
                MDIC.ShowContent()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Takes no refresh flag and works on the main form's history tabs rather than on an MDI child
    ''' form.
    ''' </summary>
    Public Shared Sub ViewUser(ByVal xx As ZENTAVIO.User)
        With xx
            ' The typed range variable casts every page in tabHistory.TabPages to
            ' ProductPurchaseHistoryTabPage, so a page of any other type makes the query throw. A
            ' page matches only when its Types is UserLog, its Users is set and the user names are
            ' equal.
            Dim p = (From x As ProductPurchaseHistoryTabPage In BISBackOfficeMainForm.Form.tabHistory.TabPages Where x.Types = ProductPurchaseHistoryTabPage.BrowseTypes.UserLog AndAlso Not x.Users Is Nothing AndAlso x.Users.UserName = xx.UserName)
            If p.Count > 0 Then
                BISBackOfficeMainForm.Form.ShowTabPageHistory(p.First)
            Else
                ' With no matching page, GetTabHistory(xx) supplies a page for this user, which
                ' goes to the same ShowTabPageHistory call used for an existing page.
                BISBackOfficeMainForm.Form.ShowTabPageHistory(BISBackOfficeMainForm.Form.GetTabHistory(xx))
            End If
        End With
    End Sub

End Class
