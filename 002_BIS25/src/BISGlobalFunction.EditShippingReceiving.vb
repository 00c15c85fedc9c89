' Each shared routine here takes a record as its typed object, a DataRowView or a DataRow, turns
' the row forms into the typed object with SQL.ConvertToObject, and opens that record in its
' matching edit form. Before creating a form, each routine searches the application's open forms
' of that type for one already holding a record with the same key, so an open form is reused
' rather than a second one opened. A reused form is brought forward through the main form's
' TabControl1 when it sits among the tab pages, or by Show and Select otherwise. A new form gets
' Edit status and its record before ShowForm and SelectForm are called. Every routine brackets
' this work with GlobalModule.SetStatusLoading and SetStatusReady, and input of any other type
' leaves the record Nothing, so no form opens.
Imports System.Data.SqlClient
Imports DevExpress.XtraReports.UI
Imports DevExpress.DataAccess.Sql
Imports DevExpress.DataAccess
Imports IxroRel
Imports System.Drawing.Printing
Imports MPS
Imports System.Web
Imports ZENTAVIO


Partial Public Class BISGlobalFunction

    ''' <summary>
    ''' Opens or brings forward the WorkOrderForm for the given record. dr may be a WorkOrder, a
    ''' DataRowView or a DataRow; anything else, including Nothing, does nothing beyond the two
    ''' status calls.
    ''' </summary>
    Public Shared Sub EditWorkOrderForm(dr As Object)
        GlobalModule.SetStatusLoading()

        Dim wo As WorkOrder = Nothing

        ' The typed case is tested first so an existing WorkOrder is used as it is. Assigning from
        ' Object compiles only with Option Strict off, and the TypeOf test just above means the
        ' conversion cannot fail.
        If TypeOf dr Is WorkOrder Then
            wo = dr
        ElseIf TypeOf dr Is DataRowView Then
            ' A DataRowView is unwrapped to its underlying DataRow so both row cases go through
            ' the same conversion.
            wo = SQL.ConvertToObject(Of WorkOrder)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            wo = SQL.ConvertToObject(Of WorkOrder)(DirectCast(dr, DataRow))
        End If

        If wo IsNot Nothing Then
            ' The key is POID plus WorkOrderNo. A form holding POID 5 and WorkOrderNo W1 matches a
            ' request for POID 5 and W1, but not one for POID 6 and W1. Forms with no EditedObject
            ' are skipped before the cast, and the cast throws if a WorkOrderForm holds any other
            ' type.
            Dim wfs = From wf In My.Application.OpenForms.OfType(Of WorkOrderForm)()
                      Where wf.EditedObject IsNot Nothing AndAlso
                            CType(wf.EditedObject, WorkOrder).POID = wo.POID AndAlso
                            CType(wf.EditedObject, WorkOrder).WorkOrderNo = wo.WorkOrderNo
                      Select wf
            ' The query is deferred, so Count and the ToList below each walk the open forms again.
            ' Only the first match is used, even if several windows hold the same record.
            If wfs.Count > 0 Then
                Dim wff = wfs.ToList.Item(0)
                ' Compares by reference whether this very form instance is one of the main form's
                ' tab pages, which decides how it is brought forward.
                Dim tp = From t In My.Forms.MainForm.TabControl1.TabPages
                         Where t Is wff
                         Select t

                If tp.Count > 0 Then
                    ' In the tab case, the tab control selects the page and SelectForm is also
                    ' called, the same call that follows opening a new form.
                    My.Forms.MainForm.TabControl1.SelectForm(wff)
                    SelectForm(wff)
                Else
                    ' Otherwise the form is handled as a separate window and is shown and
                    ' activated directly.
                    wff.Show()
                    wff.Select()
                End If
            Else
                ' No open form holds the record. Status and EditedObject are both assigned before
                ' ShowForm, so the form already carries edit mode and its record when it is passed
                ' on, with Nothing as the second argument.
                Dim wf As New WorkOrderForm
                wf.Status = WorkOrderForm.StatusForm.Edit
                wf.EditedObject = wo
                ShowForm(wf, Nothing)
                SelectForm(wf)
            End If
        End If

        ' Reached on every path that returns normally, including when dr had no supported type and
        ' nothing opened.
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same flow as EditWorkOrderForm, for Production records shown in ProductionForm windows.
    ''' </summary>
    Public Shared Sub EditProductionForm(dr As Object)
        GlobalModule.SetStatusLoading()


        Dim pr As Production = Nothing

        If TypeOf dr Is Production Then
            pr = dr
        ElseIf TypeOf dr Is DataRowView Then
            ' Row input is converted into a new Production, so a form opened from a grid row holds
            ' that converted object rather than the row itself.
            pr = SQL.ConvertToObject(Of Production)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            pr = SQL.ConvertToObject(Of Production)(DirectCast(dr, DataRow))
        End If

        If pr IsNot Nothing Then
            ' Matches on POID and ProductionNo together, so two productions that share a number
            ' under different POIDs open in separate forms.
            Dim prs = From p In My.Application.OpenForms.OfType(Of ProductionForm)()
                      Where p.EditedObject IsNot Nothing AndAlso
                            CType(p.EditedObject, Production).POID = pr.POID AndAlso
                            CType(p.EditedObject, Production).ProductionNo = pr.ProductionNo
                      Select p
            If prs.Count > 0 Then
                ' This prf is the reused form. The new-form branch below declares its own prf in a
                ' separate block, so the two never mix.
                Dim prf = prs.ToList.Item(0)
                Dim tp = From t In My.Forms.MainForm.TabControl1.TabPages
                         Where t Is prf
                         Select t

                If tp.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(prf)
                    SelectForm(prf)
                Else
                    prf.Show()
                    prf.Select()
                End If
            Else
                ' Only reached when no ProductionForm holds a Production with this POID and
                ' ProductionNo.
                Dim prf As New ProductionForm
                prf.Status = ProductionForm.StatusForm.Edit
                prf.EditedObject = pr
                ShowForm(prf, Nothing)
                SelectForm(prf)
            End If
        End If

        ' The status is reset whether a form was reused, created or neither.
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' This follows the same flow for PurchaseOrder. A window matches on PurchaseOrderNo alone, with no parent
    ''' ID in the key.
    ''' </summary>
    Public Shared Sub EditPurchaseOrderForm(dr As Object)
        GlobalModule.SetStatusLoading()


        Dim pr As PurchaseOrder = Nothing

        If TypeOf dr Is PurchaseOrder Then
            pr = dr
        ElseIf TypeOf dr Is DataRowView Then
            ' The same DataRowView-to-DataRow unwrapping as the other routines, producing a
            ' PurchaseOrder for the key comparison below.
            pr = SQL.ConvertToObject(Of PurchaseOrder)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            pr = SQL.ConvertToObject(Of PurchaseOrder)(DirectCast(dr, DataRow))
        End If

        If pr IsNot Nothing Then
            ' With PurchaseOrderNo as the whole key, a request for number 100 reuses any open
            ' PurchaseOrderForm whose record also has number 100.
            Dim prs = From p In My.Application.OpenForms.OfType(Of PurchaseOrderForm)()
                      Where p.EditedObject IsNot Nothing AndAlso
                            CType(p.EditedObject, PurchaseOrder).PurchaseOrderNo = pr.PurchaseOrderNo
                      Select p
            If prs.Count > 0 Then
                Dim prf = prs.ToList.Item(0)
                Dim tp = From t In My.Forms.MainForm.TabControl1.TabPages
                         Where t Is prf
                         Select t

                If tp.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(prf)
                    SelectForm(prf)
                Else
                    prf.Show()
                    prf.Select()
                End If
            Else
                ' A fresh PurchaseOrderForm is built only when that search found nothing. Its
                ' status and record are set before ShowForm, as in the other routines.
                Dim prf As New PurchaseOrderForm
                prf.Status = PurchaseOrderForm.StatusForm.Edit
                prf.EditedObject = pr
                ShowForm(prf, Nothing)
                SelectForm(prf)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same flow for CostCenter records in CostCenterForm windows, keyed on CostCenterNo alone.
    ''' </summary>
    Public Shared Sub EditCostCenterForm(dr As Object)
        GlobalModule.SetStatusLoading()


        Dim cc As CostCenter = Nothing

        If TypeOf dr Is CostCenter Then
            cc = dr
        ElseIf TypeOf dr Is DataRowView Then
            cc = SQL.ConvertToObject(Of CostCenter)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            cc = SQL.ConvertToObject(Of CostCenter)(DirectCast(dr, DataRow))
        End If

        If cc IsNot Nothing Then
            ' A request for cost center C1 reuses any open CostCenterForm holding C1. Forms still
            ' without an EditedObject never match.
            Dim ccs = From c In My.Application.OpenForms.OfType(Of CostCenterForm)()
                      Where c.EditedObject IsNot Nothing AndAlso
                            CType(c.EditedObject, CostCenter).CostCenterNo = cc.CostCenterNo
                      Select c
            If ccs.Count > 0 Then
                ' Only the first matching form is taken; any further forms holding the same cost
                ' center stay as they are.
                Dim ccf = ccs.ToList.Item(0)
                Dim tp = From t In My.Forms.MainForm.TabControl1.TabPages
                         Where t Is ccf
                         Select t

                If tp.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(ccf)
                    SelectForm(ccf)
                Else
                    ccf.Show()
                    ccf.Select()
                End If
            Else
                ' A new CostCenterForm is opened in Edit status with the converted record already
                ' attached.
                Dim ccf As New CostCenterForm
                ccf.Status = CostCenterForm.StatusForm.Edit
                ccf.EditedObject = cc
                ShowForm(ccf, Nothing)
                SelectForm(ccf)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' This follows the same flow for WarehouseTransfer, matched on both WarehouseTransferID and WarehouseTransferNo.
    ''' </summary>
    Public Shared Sub EditWarehouseTransferForm(dr As Object)
        GlobalModule.SetStatusLoading()


        Dim wt As WarehouseTransfer = Nothing

        If TypeOf dr Is WarehouseTransfer Then
            wt = dr
        ElseIf TypeOf dr Is DataRowView Then
            ' Row input becomes a WarehouseTransfer whose ID and number both take part in the
            ' match below.
            wt = SQL.ConvertToObject(Of WarehouseTransfer)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            wt = SQL.ConvertToObject(Of WarehouseTransfer)(DirectCast(dr, DataRow))
        End If

        If wt IsNot Nothing Then
            ' Both fields must be equal. An open form whose transfer has the same number but a
            ' different ID is not reused, so a second form opens.
            Dim wts = From w In My.Application.OpenForms.OfType(Of WarehouseTransferForm)()
                      Where w.EditedObject IsNot Nothing AndAlso
                            CType(w.EditedObject, WarehouseTransfer).WarehouseTransferID = wt.WarehouseTransferID AndAlso
                            CType(w.EditedObject, WarehouseTransfer).WarehouseTransferNo = wt.WarehouseTransferNo
                      Select w
            If wts.Count > 0 Then
                ' The variable name is reused in the new-form branch below, but each lives in its
                ' own block.
                Dim transferForm = wts.ToList.Item(0)
                Dim tp = From t In My.Forms.MainForm.TabControl1.TabPages
                         Where t Is transferForm
                         Select t

                If tp.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(transferForm)
                    SelectForm(transferForm)
                Else
                    transferForm.Show()
                    transferForm.Select()
                End If
            Else
                Dim transferForm As New WarehouseTransferForm
                transferForm.Status = WarehouseTransferForm.StatusForm.Edit
                transferForm.EditedObject = wt
                ShowForm(transferForm, Nothing)
                SelectForm(transferForm)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same flow for ItemTransferOut records in ItemTransferOutForm windows, keyed on
    ''' ItemTransferOutNo alone.
    ''' </summary>
    Public Shared Sub EditItemTransferOutForm(dr As Object)
        GlobalModule.SetStatusLoading()


        Dim itu As ItemTransferOut = Nothing

        If TypeOf dr Is ItemTransferOut Then
            itu = dr
        ElseIf TypeOf dr Is DataRowView Then
            itu = SQL.ConvertToObject(Of ItemTransferOut)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            itu = SQL.ConvertToObject(Of ItemTransferOut)(DirectCast(dr, DataRow))
        End If

        If itu IsNot Nothing Then
            ' Only ItemTransferOutForm windows are searched, so a transfer-in form holding a
            ' similar number never matches here.
            Dim itus = From i In My.Application.OpenForms.OfType(Of ItemTransferOutForm)()
                       Where i.EditedObject IsNot Nothing AndAlso
                            CType(i.EditedObject, ItemTransferOut).ItemTransferOutNo = itu.ItemTransferOutNo
                       Select i
            If itus.Count > 0 Then
                Dim itft = itus.ToList.Item(0)
                Dim tp = From t In My.Forms.MainForm.TabControl1.TabPages
                         Where t Is itft
                         Select t

                If tp.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(itft)
                    SelectForm(itft)
                Else
                    itft.Show()
                    itft.Select()
                End If
            Else
                ' Created only when no open ItemTransferOutForm holds this ItemTransferOutNo.
                Dim itft As New ItemTransferOutForm
                itft.Status = ItemTransferOutForm.StatusForm.Edit
                itft.EditedObject = itu
                ShowForm(itft, Nothing)
                SelectForm(itft)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same flow for ItemTransferIn records in ItemTransferInForm windows, keyed on
    ''' ItemTransferInNo alone.
    ''' </summary>
    Public Shared Sub EditItemTransferInForm(dr As Object)
        GlobalModule.SetStatusLoading()


        Dim iti As ItemTransferIn = Nothing

        If TypeOf dr Is ItemTransferIn Then
            iti = dr
        ElseIf TypeOf dr Is DataRowView Then
            iti = SQL.ConvertToObject(Of ItemTransferIn)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            iti = SQL.ConvertToObject(Of ItemTransferIn)(DirectCast(dr, DataRow))
        End If

        If iti IsNot Nothing Then
            ' A request for transfer-in number 7 reuses the first open ItemTransferInForm whose
            ' record also has number 7.
            Dim itis = From i In My.Application.OpenForms.OfType(Of ItemTransferInForm)()
                       Where i.EditedObject IsNot Nothing AndAlso
                            CType(i.EditedObject, ItemTransferIn).ItemTransferInNo = iti.ItemTransferInNo
                       Select i
            If itis.Count > 0 Then
                Dim itfi = itis.ToList.Item(0)
                Dim tp = From t In My.Forms.MainForm.TabControl1.TabPages
                         Where t Is itfi
                         Select t

                If tp.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(itfi)
                    SelectForm(itfi)
                Else
                    itfi.Show()
                    itfi.Select()
                End If
            Else
                ' The new form gets Edit status and the record before ShowForm, as in the outbound
                ' routine.
                Dim itfi As New ItemTransferInForm
                itfi.Status = ItemTransferInForm.StatusForm.Edit
                itfi.EditedObject = iti
                ShowForm(itfi, Nothing)
                SelectForm(itfi)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same flow for Shipping records in ShippingForm windows, keyed on ShippingNo alone.
    ''' </summary>
    Public Shared Sub EditShippingForm(dr As Object)
        GlobalModule.SetStatusLoading()


        Dim shf As Shipping = Nothing

        If TypeOf dr Is Shipping Then
            shf = dr
        ElseIf TypeOf dr Is DataRowView Then
            shf = SQL.ConvertToObject(Of Shipping)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            shf = SQL.ConvertToObject(Of Shipping)(DirectCast(dr, DataRow))
        End If

        If shf IsNot Nothing Then
            ' Only ShippingForm windows are searched. A ShippingForm2 holding the same ShippingNo
            ' does not count, because it belongs to EditShippingForm2.
            Dim shfs = From i In My.Application.OpenForms.OfType(Of ShippingForm)()
                       Where i.EditedObject IsNot Nothing AndAlso
                            CType(i.EditedObject, Shipping).ShippingNo = shf.ShippingNo
                       Select i
            If shfs.Count > 0 Then
                Dim shff = shfs.ToList.Item(0)
                Dim tp = From t In My.Forms.MainForm.TabControl1.TabPages
                         Where t Is shff
                         Select t

                If tp.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(shff)
                    SelectForm(shff)
                Else
                    shff.Show()
                    shff.Select()
                End If
            Else
                ' Opened only when no ShippingForm holds a Shipping with this ShippingNo.
                Dim shff As New ShippingForm
                shff.Status = ShippingForm.StatusForm.Edit
                shff.EditedObject = shf
                ShowForm(shff, Nothing)
                SelectForm(shff)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same flow for Shippings2 records in ShippingForm2 windows, kept apart from EditShippingForm
    ''' even though both key on ShippingNo.
    ''' </summary>
    Public Shared Sub EditShippingForm2(dr As Object)
        GlobalModule.SetStatusLoading()


        Dim shf As Shippings2 = Nothing

        If TypeOf dr Is Shippings2 Then
            shf = dr
        ElseIf TypeOf dr Is DataRowView Then
            shf = SQL.ConvertToObject(Of Shippings2)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            shf = SQL.ConvertToObject(Of Shippings2)(DirectCast(dr, DataRow))
        End If

        If shf IsNot Nothing Then
            ' The cast targets Shippings2, so each open ShippingForm2 with an EditedObject is
            ' expected to hold that type.
            Dim shfs = From i In My.Application.OpenForms.OfType(Of ShippingForm2)()
                       Where i.EditedObject IsNot Nothing AndAlso
                            CType(i.EditedObject, Shippings2).ShippingNo = shf.ShippingNo
                       Select i
            If shfs.Count > 0 Then
                Dim shff = shfs.ToList.Item(0)
                Dim tp = From t In My.Forms.MainForm.TabControl1.TabPages
                         Where t Is shff
                         Select t

                If tp.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(shff)
                    SelectForm(shff)
                Else
                    shff.Show()
                    shff.Select()
                End If
            Else
                ' Opened only when no ShippingForm2 holds a Shippings2 with this ShippingNo.
                Dim shff As New ShippingForm2
                shff.Status = ShippingForm2.StatusForm.Edit
                shff.EditedObject = shf
                ShowForm(shff, Nothing)
                SelectForm(shff)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same flow for Receiving records in ReceivingForm windows, keyed on ReceivingNo alone.
    ''' </summary>
    Public Shared Sub EditReceivingForm(dr As Object)
        GlobalModule.SetStatusLoading()


        Dim rcf As Receiving = Nothing

        If TypeOf dr Is Receiving Then
            rcf = dr
        ElseIf TypeOf dr Is DataRowView Then
            rcf = SQL.ConvertToObject(Of Receiving)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            rcf = SQL.ConvertToObject(Of Receiving)(DirectCast(dr, DataRow))
        End If

        If rcf IsNot Nothing Then
            ' A request for receiving R5 reuses the first open ReceivingForm whose record is R5;
            ' ReceivingForm2 windows are not searched.
            Dim rcfs = From r In My.Application.OpenForms.OfType(Of ReceivingForm)()
                       Where r.EditedObject IsNot Nothing AndAlso
                            CType(r.EditedObject, Receiving).ReceivingNo = rcf.ReceivingNo
                       Select r
            If rcfs.Count > 0 Then
                Dim rcff = rcfs.ToList.Item(0)
                Dim tp = From t In My.Forms.MainForm.TabControl1.TabPages
                         Where t Is rcff
                         Select t

                If tp.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(rcff)
                    SelectForm(rcff)
                Else
                    rcff.Show()
                    rcff.Select()
                End If
            Else
                ' Created only when no ReceivingForm holds this ReceivingNo.
                Dim rcff As New ReceivingForm
                rcff.Status = ReceivingForm.StatusForm.Edit
                rcff.EditedObject = rcf
                ShowForm(rcff, Nothing)
                SelectForm(rcff)
            End If
        End If

        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Same flow for Receivings2 records in ReceivingForm2 windows, separate from EditReceivingForm
    ''' although both key on ReceivingNo.
    ''' </summary>
    Public Shared Sub EditReceivingForm2(dr As Object)
        GlobalModule.SetStatusLoading()


        Dim rcf As Receivings2 = Nothing

        If TypeOf dr Is Receivings2 Then
            rcf = dr
        ElseIf TypeOf dr Is DataRowView Then
            rcf = SQL.ConvertToObject(Of Receivings2)(CType(dr, DataRowView).Row)
        ElseIf TypeOf dr Is DataRow Then
            rcf = SQL.ConvertToObject(Of Receivings2)(DirectCast(dr, DataRow))
        End If

        If rcf IsNot Nothing Then
            ' Only ReceivingForm2 windows are searched, and each one with an EditedObject must
            ' hold a Receivings2 for the cast to succeed.
            Dim rcfs = From r In My.Application.OpenForms.OfType(Of ReceivingForm2)()
                       Where r.EditedObject IsNot Nothing AndAlso
                            CType(r.EditedObject, Receivings2).ReceivingNo = rcf.ReceivingNo
                       Select r
            If rcfs.Count > 0 Then
                Dim rcff = rcfs.ToList.Item(0)
                Dim tp = From t In My.Forms.MainForm.TabControl1.TabPages
                         Where t Is rcff
                         Select t

                If tp.Count > 0 Then
                    My.Forms.MainForm.TabControl1.SelectForm(rcff)
                    SelectForm(rcff)
                Else
                    rcff.Show()
                    rcff.Select()
                End If
            Else
                ' Created only when no ReceivingForm2 holds this ReceivingNo.
                Dim rcff As New ReceivingForm2
                rcff.Status = ReceivingForm2.StatusForm.Edit
                rcff.EditedObject = rcf
                ShowForm(rcff, Nothing)
                SelectForm(rcff)
            End If
        End If

        ' Reset on every normal exit, matching the SetStatusLoading call at the start of the
        ' routine.
        GlobalModule.SetStatusReady()
    End Sub

End Class
