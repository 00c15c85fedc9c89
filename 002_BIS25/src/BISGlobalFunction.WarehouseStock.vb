' Opens or focuses the stock-related windows: adjustment and warehouse transfer entry forms and
' list pages, and serial-number and warehouse-item pages for a product or warehouse item. Each
' method brackets its work between GlobalModule.SetStatusLoading and SetStatusReady, and every
' early exit resets the status before returning. Reuse is decided by querying
' My.Application.OpenForms for an open instance of the target type. A match is brought forward and
' refreshed; otherwise a new one is built, configured and passed to ShowForm and then SelectForm.
' The adjustment and transfer methods first test module access, then the insert or view right.
Partial Public Class BISGlobalFunction

#Region "Adjustment"

    Public Shared Sub CreateNewAdjustment()
        GlobalModule.SetStatusLoading()

        ' A new entry needs both the module and the insert right. Either failure restores the
        ' ready status before the no-access message, because the loading status was already set
        ' above.
        If Not GlobalModule.SQL.HasModule(ModuleItemTypes.Adjustment, ObjectTypes.TransactionOrder) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        ElseIf Not GlobalModule.SQL.CanInsert(ModuleItemTypes.Adjustment, ObjectTypes.TransactionOrder) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' This query is deferred, so Count and ToList each enumerate the forms open at that
        ' moment. Only forms still in Add status count, so forms showing saved adjustments never
        ' block a new one.
        Dim AllCurrentInstances = From t In My.Application.OpenForms.OfType(Of AdjustmentForm)()
                                  Where t.Status = AdjustmentForm.StatusForm.Add _
                                  Select t

        If AllCurrentInstances.Count > 0 Then
            ' With this setting on, another blank form opens beside the existing ones; with it
            ' off, the first existing blank form is reused instead.
            If MySettings.AllowShowMultipleNewForm Then
                Dim F As New AdjustmentForm
                F.Status = AdjustmentForm.StatusForm.Add
                ShowForm(F, Nothing)
                SelectForm(F)
            Else
                Dim F = AllCurrentInstances.ToList(0)

                ' The form is compared by reference with the main tab pages. A match means it is
                ' docked, so its tab is selected; otherwise it is a separate window and is shown
                ' and focused directly.
                Dim opened = From t In MainForm.TabControl1.TabPages Where t Is F Select t
                If opened.Count > 0 Then
                    MainForm.TabControl1.SelectForm(F)
                    SelectForm(F)
                Else
                    F.Show()
                    F.Select()
                End If
            End If
        Else
            Dim F As New AdjustmentForm
            F.Status = AdjustmentForm.StatusForm.Add
            ShowForm(F, Nothing)
            SelectForm(F)
        End If
        GlobalModule.SetStatusReady()
    End Sub

    Public Shared Sub DataAdjustment()
        GlobalModule.SetStatusLoading()
        ' Listing needs the view right rather than the insert right.
        If Not GlobalModule.SQL.HasModule(ModuleItemTypes.Adjustment, ObjectTypes.TransactionOrder) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        ElseIf Not GlobalModule.SQL.CanView(ModuleItemTypes.Adjustment, ObjectTypes.TransactionOrder) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim AllCurrentInstances = From t In My.Application.OpenForms.OfType(Of AdjustmentTabPage)()
        ' Only the first open list page is reused. It is selected and then reloaded through
        ' RefreshData, so it reflects changes made since it was opened.
        If AllCurrentInstances.Count > 0 Then
            Dim F = AllCurrentInstances.ToList(0)
            MainForm.TabControl1.SelectForm(F)
            SelectForm(F)
            F.RefreshData()
        Else
            Dim F As New AdjustmentTabPage
            ShowForm(F, Nothing)
            SelectForm(F)
        End If

        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "Warehouse Transfer"

    ''' <summary>
    ''' Follows the same access checks and reuse rules as CreateNewAdjustment, applied to warehouse
    ''' transfer forms in Add status.
    ''' </summary>
    Public Shared Sub CreateNewWarehouseTransfer()
        GlobalModule.SetStatusLoading()

        If Not GlobalModule.SQL.HasModule(ModuleItemTypes.WarehouseTransfer, ObjectTypes.TransactionOrder) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        ElseIf Not GlobalModule.SQL.CanInsert(ModuleItemTypes.WarehouseTransfer, ObjectTypes.TransactionOrder) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If


        Dim AllCurrentInstances = From t In My.Application.OpenForms.OfType(Of WarehouseTransferForm)()
                                  Where t.Status = WarehouseTransferForm.StatusForm.Add _
                                  Select t

        If AllCurrentInstances.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim F As New WarehouseTransferForm
                F.Status = WarehouseTransferForm.StatusForm.Add
                ShowForm(F, Nothing)
                SelectForm(F)
            Else
                Dim F = AllCurrentInstances.ToList(0)

                Dim opened = From t In MainForm.TabControl1.TabPages Where t Is F Select t
                If opened.Count > 0 Then
                    MainForm.TabControl1.SelectForm(F)
                    SelectForm(F)
                Else
                    F.Show()
                    F.Select()
                End If
            End If
        Else
            Dim F As New WarehouseTransferForm
            F.Status = WarehouseTransferForm.StatusForm.Add
            ShowForm(F, Nothing)
            SelectForm(F)
        End If
        GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Follows the same steps as DataAdjustment, for the warehouse transfer list page.
    ''' </summary>
    Public Shared Sub DataWarehouseTransfer()
        GlobalModule.SetStatusLoading()
        If Not GlobalModule.SQL.HasModule(ModuleItemTypes.WarehouseTransfer, ObjectTypes.TransactionOrder) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        ElseIf Not GlobalModule.SQL.CanView(ModuleItemTypes.WarehouseTransfer, ObjectTypes.TransactionOrder) Then
            GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        Dim AllCurrentInstances = From t In My.Application.OpenForms.OfType(Of WarehouseTransferTabPage)()
        If AllCurrentInstances.Count > 0 Then
            Dim F = AllCurrentInstances.ToList(0)
            MainForm.TabControl1.SelectForm(F)
            SelectForm(F)
            F.RefreshData()
        Else
            Dim F As New WarehouseTransferTabPage
            ShowForm(F, Nothing)
            SelectForm(F)
        End If

        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "ProductSerialNumberWarehouse"

    Public Shared Sub DataProductByNoSerial(product As Product)
        GlobalModule.SetStatusLoading()
        ' Only pages not tied to a warehouse item qualify, and among them a page with no product
        ' matches as well as one with the same ProductNo. Example: with pages A (warehouse item
        ' set), B (product P1) and C (no product), a call for P2 reuses C. A call for P1 matches
        ' both B and C and takes whichever comes first in OpenForms.
        Dim AllCurrentInstances = From t In My.Application.OpenForms.OfType(Of ProductSerialNumberWarehouseTabPage)()
                                  Where TypeOf (t.WarehouseItem) IsNot WarehouseItem AndAlso (TypeOf (t.Product) IsNot Product OrElse TypeOf (t.Product) Is Product AndAlso CType(t.Product, Product).ProductNo = product.ProductNo)


        If AllCurrentInstances.Count > 0 Then
            Dim F = AllCurrentInstances.ToList(0)
            ' Assigning the product before RefreshData turns a reused blank page into this
            ' product's page.
            F.Product = product
            MainForm.TabControl1.SelectForm(F)
            SelectForm(F)
            F.RefreshData()
        Else
            Dim F As New ProductSerialNumberWarehouseTabPage
            F.Product = product
            ShowForm(F, Nothing)
            SelectForm(F)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    Public Shared Sub DataSNByWarehouse(WI As WarehouseItem)
        GlobalModule.SetStatusLoading()

        ' Pages are keyed by ProductNo and WarehouseNo, so the same item in two warehouses gets
        ' two pages. Pages opened by product alone never match. WI must not be Nothing once any
        ' page holds a warehouse item.
        Dim AllCurrentInstances = From t In My.Application.OpenForms.OfType(Of ProductSerialNumberWarehouseTabPage)()
                                  Where TypeOf (t.WarehouseItem) Is WarehouseItem AndAlso CType(t.WarehouseItem, WarehouseItem).ProductNo = WI.ProductNo AndAlso CType(t.WarehouseItem, WarehouseItem).WarehouseNo = WI.WarehouseNo


        If AllCurrentInstances.Count > 0 Then
            Dim F = AllCurrentInstances.ToList(0)
            ' The passed item replaces the stored one even though both share ProductNo and
            ' WarehouseNo, so the refresh works from the caller's object.
            F.WarehouseItem = WI
            MainForm.TabControl1.SelectForm(F)
            SelectForm(F)
            F.RefreshData()
        Else
            Dim F As New ProductSerialNumberWarehouseTabPage
            F.WarehouseItem = WI
            ShowForm(F, Nothing)
            SelectForm(F)
        End If

        GlobalModule.SetStatusReady()
    End Sub

#End Region

#Region "WarehouseItem"

    Public Shared Sub DataProductKombinasiByWarehouse(product As Product)
        GlobalModule.SetStatusLoading()

        ' AndAlso binds tighter than OrElse, so a page without a Product matches whatever its
        ' Type. A page with a Product must have the same ProductNo and Kombinasi type.
        Dim AllCurrentInstances = From t In My.Application.OpenForms.OfType(Of WarehouseItemTabPage)()
                                  Where TypeOf (t.Product) IsNot Product OrElse TypeOf (t.Product) Is Product AndAlso CType(t.Product, Product).ProductNo = product.ProductNo AndAlso t.Type = WarehouseItemTabPage.EnumType.Kombinasi

        If AllCurrentInstances.Count > 0 Then
            Dim F = AllCurrentInstances.ToList(0)
            F.Product = product
            ' Type is set again because a reused page may have matched through the no-product
            ' branch while holding another Type.
            F.Type = WarehouseItemTabPage.EnumType.Kombinasi
            MainForm.TabControl1.SelectForm(F)
            SelectForm(F)
            F.RefreshData()
        Else
            Dim F As New WarehouseItemTabPage
            F.Product = product
            F.Type = WarehouseItemTabPage.EnumType.Kombinasi
            ShowForm(F, Nothing)
            SelectForm(F)
        End If

        GlobalModule.SetStatusReady()
    End Sub

    Public Shared Sub DataProductByWarehouse(product As Product)
        GlobalModule.SetStatusLoading()

        ' As in DataProductKombinasiByWarehouse, a page for the same product is reused only if it
        ' is already Normal, so a Kombinasi page of that product gets a Normal page beside it.
        Dim AllCurrentInstances = From t In My.Application.OpenForms.OfType(Of WarehouseItemTabPage)()
                                  Where TypeOf (t.Product) IsNot Product OrElse TypeOf (t.Product) Is Product AndAlso CType(t.Product, Product).ProductNo = product.ProductNo AndAlso t.Type = WarehouseItemTabPage.EnumType.Normal

        ' On reuse only Product is reassigned before the refresh; the page's Type is left as
        ' found.
        If AllCurrentInstances.Count > 0 Then
            Dim F = AllCurrentInstances.ToList(0)
            F.Product = product
            MainForm.TabControl1.SelectForm(F)
            SelectForm(F)
            F.RefreshData()
        Else
            ' No Type is assigned here, so a new page keeps the Type that WarehouseItemTabPage
            ' starts with.
            Dim F As New WarehouseItemTabPage
            F.Product = product
            ShowForm(F, Nothing)
            SelectForm(F)
        End If

        GlobalModule.SetStatusReady()
    End Sub

#End Region

End Class
