' Opens list screens and new-entry forms for a range of modules, each behind the same permission
' gate. Every method first calls GlobalModule.SetStatusLoading, then requires HasModule plus a
' second check for its ModuleItemTypes value: CanView for list screens and CanInsert for entry
' forms. A failed check resets the status to ready, shows the no-access message and stops. List
' screens stay single instance, so an open one found through Application.OpenForms is brought
' forward, otherwise a new one goes through ShowForm and SelectForm. Entry forms reuse an open
' form in Add status unless MySettings.AllowShowMultipleNewForm is set, and the two dialog
' functions return the edited object only on an OK result.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query

Partial Public Class BISGlobalFunction
    ''' <summary>
    ''' Brings the daily room status page forward, creating it only if no instance is open.
    ''' </summary>
    Public Shared Sub DataStatusRoom()
    ' The loading status is set before any check, so every exit path below must call
    ' SetStatusReady first; a new early exit without that call would leave the loading status in
    ' place.
    Call GlobalModule.SetStatusLoading()
    Dim id As ModuleItemTypes = ModuleItemTypes.StatusRoomDaily
    ' Two checks run in order: the module must be available through HasModule, and the user must
    ' also pass CanView. Both failures show the same message, so the user cannot tell which check
    ' failed.
    If Not GlobalModule.SQL.HasModule(id, ObjectTypes.Undefined) Then
        Call GlobalModule.SetStatusReady()
        MessageBox.ShowNoAccess()
        Exit Sub
    End If
    If Not GlobalModule.SQL.CanView(id, ObjectTypes.Undefined) Then
        Call GlobalModule.SetStatusReady()
        MessageBox.ShowNoAccess()
        Exit Sub
    End If
    ' The query is deferred, so q.Count and q.ToList each enumerate Application.OpenForms again.
    ' With one or more RoomStatusTabpage instances open, the first one found is reused and no
    ' second page is created.
    Dim q = From frm In Application.OpenForms.OfType(Of RoomStatusTabpage)
    If q.Count > 0 Then
        Dim frm As RoomStatusTabpage = q.ToList(0)
        ' The reused page gets both the tab control's SelectForm and the shared SelectForm, which
        ' is the same pair a new page reaches after ShowForm.
        MainForm.TabControl1.SelectForm(frm)
        SelectForm(frm)
    Else
        Dim frm As New RoomStatusTabpage

        ' ShowForm receives Nothing as its second argument here and in every other call in this
        ' file.
        ShowForm(frm, Nothing)
        SelectForm(frm)
    End If
    Call GlobalModule.SetStatusReady()
End Sub

    ''' <summary>
    ''' Follows the same gate-then-reuse pattern as DataStatusRoom, keyed on StatusTherapystDaily
    ''' and TherapystStatusTabpage.
    ''' </summary>
    Public Shared Sub DataStatusTherapyst()
        Call GlobalModule.SetStatusLoading()
        Dim id As ModuleItemTypes = ModuleItemTypes.StatusTherapystDaily
        If Not GlobalModule.SQL.HasModule(id, ObjectTypes.Undefined) Then
            Call GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(id, ObjectTypes.Undefined) Then
            Call GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim q = From frm In Application.OpenForms.OfType(Of TherapystStatusTabpage)
        If q.Count > 0 Then
            Dim frm As TherapystStatusTabpage = q.ToList(0)
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
        Else
            Dim frm As New TherapystStatusTabpage


            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If
        Call GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Follows the same single-instance pattern for the table reservation list, gated on the
    ''' TableReservation module and CanView.
    ''' </summary>
    Public Shared Sub DataTableReservation()
        Call GlobalModule.SetStatusLoading()

        Dim id As ModuleItemTypes = ModuleItemTypes.TableReservation
        If Not GlobalModule.SQL.HasModule(id, ObjectTypes.Undefined) Then
            Call GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(id, ObjectTypes.Undefined) Then
            Call GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim q = From frm In Application.OpenForms.OfType(Of TableReservationTabPage)
        If q.Count > 0 Then
            Dim frm As TableReservationTabPage = q.ToList(0)
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
        Else
            Dim frm As New TableReservationTabPage


            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If
        Call GlobalModule.SetStatusReady()
    End Sub


    ''' <summary>
    ''' Follows the same single-instance pattern for the room reservation list, gated on the
    ''' RoomReservation module.
    ''' </summary>
    Public Shared Sub DataRoomReservation()
        Call GlobalModule.SetStatusLoading()

        Dim id As ModuleItemTypes = ModuleItemTypes.RoomReservation
        If Not GlobalModule.SQL.HasModule(id, ObjectTypes.Undefined) Then
            Call GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(id, ObjectTypes.Undefined) Then
            Call GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim q = From frm In Application.OpenForms.OfType(Of RoomReservationTabPage)
        If q.Count > 0 Then
            Dim frm As RoomReservationTabPage = q.ToList(0)
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
        Else
            Dim frm As New RoomReservationTabPage


            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If
        Call GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Follows the same single-instance pattern for the daily table status page.
    ''' </summary>
    Public Shared Sub DataStatusTable()
        Call GlobalModule.SetStatusLoading()
        Dim id As ModuleItemTypes = ModuleItemTypes.StatusTableDaily
        If Not GlobalModule.SQL.HasModule(id, ObjectTypes.Undefined) Then
            Call GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanView(id, ObjectTypes.Undefined) Then
            Call GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim q = From frm In Application.OpenForms.OfType(Of TableStatusTabpage)
        If q.Count > 0 Then
            Dim frm As TableStatusTabpage = q.ToList(0)
            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
        Else
            Dim frm As New TableStatusTabpage


            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If
        Call GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Follows the same single-instance pattern for the brand list, gated on the Brand module and
    ''' CanView.
    ''' </summary>
    Public Shared Sub DataBrand()
        Call GlobalModule.SetStatusLoading()
    Dim id As ModuleItemTypes = ModuleItemTypes.Brand
    If Not GlobalModule.SQL.HasModule(id, ObjectTypes.Undefined) Then
        Call GlobalModule.SetStatusReady()
        MessageBox.ShowNoAccess()
        Exit Sub
    End If
    If Not GlobalModule.SQL.CanView(id, ObjectTypes.Undefined) Then
        Call GlobalModule.SetStatusReady()
        MessageBox.ShowNoAccess()
        Exit Sub
    End If
    Dim q = From frm In Application.OpenForms.OfType(Of BrandTabPage)
    If q.Count > 0 Then
        Dim frm As BrandTabPage = q.ToList(0)
        MainForm.TabControl1.SelectForm(frm)
        SelectForm(frm)
    Else
        Dim frm As New BrandTabPage

        ShowForm(frm, Nothing)
        SelectForm(frm)
    End If
    Call GlobalModule.SetStatusReady()
End Sub

    ''' <summary>
    ''' Follows the same single-instance pattern for the budget list, gated on the Budget module.
    ''' </summary>
    Public Shared Sub DataBudget()
        Call GlobalModule.SetStatusLoading()
    Dim id As ModuleItemTypes = ModuleItemTypes.Budget
    If Not GlobalModule.SQL.HasModule(id, ObjectTypes.Undefined) Then
        Call GlobalModule.SetStatusReady()
        MessageBox.ShowNoAccess()
        Exit Sub
    End If
    If Not GlobalModule.SQL.CanView(id, ObjectTypes.Undefined) Then
        Call GlobalModule.SetStatusReady()
        MessageBox.ShowNoAccess()
        Exit Sub
    End If
    Dim q = From frm In Application.OpenForms.OfType(Of BudgetTabPage)
    If q.Count > 0 Then
        Dim frm As BudgetTabPage = q.ToList(0)
        MainForm.TabControl1.SelectForm(frm)
        SelectForm(frm)
    Else
        Dim frm As New BudgetTabPage

        ShowForm(frm, Nothing)
        SelectForm(frm)
    End If
    Call GlobalModule.SetStatusReady()
End Sub

    ''' <summary>
    ''' Opens a form for entering a new other deposit, reusing or adding a form according to the
    ''' user setting.
    ''' </summary>
    Public Shared Sub CreateNewOtherDeposit()
    Call GlobalModule.SetStatusLoading()
    Dim id As ModuleItemTypes = ModuleItemTypes.OtherDeposit
    If Not GlobalModule.SQL.HasModule(id, ObjectTypes.Undefined) Then
        Call GlobalModule.SetStatusReady()
        MessageBox.ShowNoAccess()
        Exit Sub
    End If
    ' Entry forms require CanInsert rather than CanView, so a user who may view deposits but not
    ' create them is stopped here.
    If Not GlobalModule.SQL.CanInsert(id, ObjectTypes.Undefined) Then
        Call GlobalModule.SetStatusReady()
        MessageBox.ShowNoAccess()
        Exit Sub
    End If

    ' Only open OtherDepositForm instances whose Status is Add count as candidates for
    ' reuse. Forms in any other status are ignored, and a new form is created when none match.
    Dim q = From frm In Application.OpenForms.OfType(Of OtherDepositForm) Where frm.Status = OtherDepositForm.StatusForm.Add Select frm
    If q.Count > 0 Then
        ' When AllowShowMultipleNewForm is on, an open Add form never blocks a new one. For
        ' example, with two Add forms open, the setting on yields a third form, while the setting
        ' off reuses the first of the two.
        If MySettings.AllowShowMultipleNewForm Then
            Dim frm As New OtherDepositForm
            frm.Status = OtherDepositForm.StatusForm.Add
            ShowForm(frm, Nothing)
            SelectForm(frm)
        Else
            Dim frm As OtherDepositForm = q.ToList(0)
            ' The reused form may be hosted as a tab page or shown on its own. This query compares
            ' references against MainForm.TabControl1.TabPages to decide how to bring it forward.
            Dim ExistingTab = From TPG In MainForm.TabControl1.TabPages Where TPG Is frm Select TPG
            If ExistingTab.Count > 0 Then
                MainForm.TabControl1.SelectForm(frm)
                SelectForm(frm)
            Else
                ' The form is not hosted in the tab control, so it is shown and selected as a
                ' window instead.
                frm.Show()
                frm.Select()
            End If
        End If
    Else
        ' With no Add form open, a new one is created with Status set to Add before ShowForm.
        ' Because of that status, it becomes the reuse candidate on the next call.
        Dim frm As New OtherDepositForm
        frm.Status = OtherDepositForm.StatusForm.Add
        ShowForm(frm, Nothing)
        SelectForm(frm)
    End If
    Call GlobalModule.SetStatusReady()
End Sub

    ''' <summary>
    ''' Applies the same reuse-or-create logic as CreateNewOtherDeposit to OtherPaymentForm, gated
    ''' on the OtherPayment module and CanInsert.
    ''' </summary>
    Public Shared Sub CreateNewOtherPayment()
    Call GlobalModule.SetStatusLoading()
    Dim id As ModuleItemTypes = ModuleItemTypes.OtherPayment
    If Not GlobalModule.SQL.HasModule(id, ObjectTypes.Undefined) Then
        Call GlobalModule.SetStatusReady()
        MessageBox.ShowNoAccess()
        Exit Sub
    End If
    If Not GlobalModule.SQL.CanInsert(id, ObjectTypes.Undefined) Then
        Call GlobalModule.SetStatusReady()
        MessageBox.ShowNoAccess()
        Exit Sub
    End If

    Dim q = From frm In Application.OpenForms.OfType(Of OtherPaymentForm) Where frm.Status = OtherPaymentForm.StatusForm.Add Select frm
    If q.Count > 0 Then
        If MySettings.AllowShowMultipleNewForm Then
            Dim frm As New OtherPaymentForm
            frm.Status = OtherPaymentForm.StatusForm.Add
            ShowForm(frm, Nothing)
            SelectForm(frm)
        Else
            Dim frm As OtherPaymentForm = q.ToList(0)
            Dim ExistingTab = From TPG In MainForm.TabControl1.TabPages Where TPG Is frm Select TPG
            If ExistingTab.Count > 0 Then
                MainForm.TabControl1.SelectForm(frm)
                SelectForm(frm)
            Else
                frm.Show()
                frm.Select()
            End If
        End If
    Else
        Dim frm As New OtherPaymentForm
        frm.Status = OtherPaymentForm.StatusForm.Add
        ShowForm(frm, Nothing)
        SelectForm(frm)
    End If
    Call GlobalModule.SetStatusReady()
End Sub

    ''' <summary>
    ''' Applies the same reuse-or-create logic to FixedAssetForm. It shares the FixedAsset module id
    ''' with DataFixedAsset but checks CanInsert instead of CanView.
    ''' </summary>
    Public Shared Sub CreateNewFixedAsset()
    Call GlobalModule.SetStatusLoading()
    Dim id As ModuleItemTypes = ModuleItemTypes.FixedAsset
    If Not GlobalModule.SQL.HasModule(id, ObjectTypes.Undefined) Then
        Call GlobalModule.SetStatusReady()
        MessageBox.ShowNoAccess()
        Exit Sub
    End If
    If Not GlobalModule.SQL.CanInsert(id, ObjectTypes.Undefined) Then
        Call GlobalModule.SetStatusReady()
        MessageBox.ShowNoAccess()
        Exit Sub
    End If

    ' Only forms in Add status are candidates. A FixedAssetForm open in any other status is
    ' ignored, and a new Add form is created alongside it.
    Dim q = From frm In Application.OpenForms.OfType(Of FixedAssetForm) Where frm.Status = FixedAssetForm.StatusForm.Add Select frm
    If q.Count > 0 Then
        If MySettings.AllowShowMultipleNewForm Then
            Dim frm As New FixedAssetForm
            frm.Status = FixedAssetForm.StatusForm.Add
            ShowForm(frm, Nothing)
            SelectForm(frm)
        Else
            Dim frm As FixedAssetForm = q.ToList(0)
            Dim ExistingTab = From TPG In MainForm.TabControl1.TabPages Where TPG Is frm Select TPG
            If ExistingTab.Count > 0 Then
                MainForm.TabControl1.SelectForm(frm)
                SelectForm(frm)
            Else
                frm.Show()
                frm.Select()
            End If
        End If
    Else
        Dim frm As New FixedAssetForm
        frm.Status = FixedAssetForm.StatusForm.Add
        ShowForm(frm, Nothing)
        SelectForm(frm)
    End If
    Call GlobalModule.SetStatusReady()
End Sub
    ''' <summary>
    ''' Brings the fixed asset list forward, or creates it, after the FixedAsset view checks.
    ''' </summary>
    Public Shared Sub DataFixedAsset()
        Call GlobalModule.SetStatusLoading()
        Dim id As ModuleItemTypes = ModuleItemTypes.FixedAsset
        If Not GlobalModule.SQL.HasModule(id, ObjectTypes.Undefined) Then
            Call GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanView(id, ObjectTypes.Undefined) Then
            Call GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim q = From frm In Application.OpenForms.OfType(Of FixedAssetTabPage)
        If q.Count > 0 Then
            Dim frm As FixedAssetTabPage = q.ToList(0)

            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
            ' Unlike the status, reservation, brand and budget screens, a reused fixed asset list
            ' has RefreshData called after it is selected. A newly created page gets no such call
            ' here.
            frm.RefreshData()
        Else
            Dim frm As New FixedAssetTabPage
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If
        Call GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Returns Nothing when either permission check fails or when the dialog closes with any result
    ''' other than OK, so callers must treat Nothing as meaning no down payment was returned.
    ''' </summary>
    Public Shared Function CreateNewCustomerDownPaymentDialog(ByVal SelectedCustomer As String) As ZENTAVIO.CustomerDownPayment
        Call GlobalModule.SetStatusLoading()
        Dim id As ModuleItemTypes = ModuleItemTypes.CustomerDownPayment
        If Not GlobalModule.SQL.HasModule(id, ObjectTypes.Undefined) Then
            Call GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return Nothing
        End If
        If Not GlobalModule.SQL.CanInsert(id, ObjectTypes.Undefined) Then
            Call GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return Nothing
        End If
        ' A fresh form is always created here, and no open CustomerDownPaymentForm is looked up or
        ' reused on this path.
        Dim frm As New CustomerDownPaymentForm
        frm.Status = CustomerDownPaymentForm.StatusForm.Add
        ' The customer passed in reaches the form through its SelectedSupplier property.
        frm.SelectedSupplier = SelectedCustomer
        ' IsDialog is set before ShowDialog runs the form modally. This call blocks until the form
        ' closes, and no ShowForm or SelectForm call is made on this path.
        frm.IsDialog = True
        ' Both outcomes dispose the form and reset the status to ready before returning.
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            frm.Dispose()
            Call GlobalModule.SetStatusReady()
            Return frm.EditedObject
        Else
            frm.Dispose()
            Call GlobalModule.SetStatusReady()
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Opens a non-modal customer down payment entry form, using the same Add-status reuse rules as
    ''' CreateNewOtherDeposit.
    ''' </summary>
    Public Shared Sub CreateNewCustomerDownPayment()
    Call GlobalModule.SetStatusLoading()
    Dim id As ModuleItemTypes = ModuleItemTypes.CustomerDownPayment
    If Not GlobalModule.SQL.HasModule(id, ObjectTypes.Undefined) Then
        Call GlobalModule.SetStatusReady()
        MessageBox.ShowNoAccess()
        Exit Sub
    End If
    If Not GlobalModule.SQL.CanInsert(id, ObjectTypes.Undefined) Then
        Call GlobalModule.SetStatusReady()
        MessageBox.ShowNoAccess()
        Exit Sub
    End If

    ' Only CustomerDownPaymentForm instances in Add status count as candidates. A form opened in
    ' another status, for example by another path, never blocks a new entry.
    Dim q = From frm In Application.OpenForms.OfType(Of CustomerDownPaymentForm) Where frm.Status = CustomerDownPaymentForm.StatusForm.Add Select frm
    If q.Count > 0 Then
        If MySettings.AllowShowMultipleNewForm Then
            Dim frm As New CustomerDownPaymentForm
            frm.Status = CustomerDownPaymentForm.StatusForm.Add
            ShowForm(frm, Nothing)
            SelectForm(frm)
        Else
            ' With the setting off and several Add forms open, the first one returned by the query
            ' is the one brought forward.
            Dim frm As CustomerDownPaymentForm = q.ToList(0)
            Dim ExistingTab = From TPG In MainForm.TabControl1.TabPages Where TPG Is frm Select TPG
            If ExistingTab.Count > 0 Then
                MainForm.TabControl1.SelectForm(frm)
                SelectForm(frm)
            Else
                frm.Show()
                frm.Select()
            End If
        End If
    Else
        Dim frm As New CustomerDownPaymentForm
        frm.Status = CustomerDownPaymentForm.StatusForm.Add
        ShowForm(frm, Nothing)
        SelectForm(frm)
    End If
    Call GlobalModule.SetStatusReady()
End Sub
    ''' <summary>
    ''' Opens the customer down payment list behind the CanView check, reusing an open page as
    ''' DataFixedAsset does.
    ''' </summary>
    Public Shared Sub DataCustomerDownPayment()
        Call GlobalModule.SetStatusLoading()
        Dim id As ModuleItemTypes = ModuleItemTypes.CustomerDownPayment
        If Not GlobalModule.SQL.HasModule(id, ObjectTypes.Undefined) Then
            Call GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        If Not GlobalModule.SQL.CanView(id, ObjectTypes.Undefined) Then
            Call GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        Dim q = From frm In Application.OpenForms.OfType(Of CustomerDownPaymentTabPage)
        If q.Count > 0 Then
            Dim frm As CustomerDownPaymentTabPage = q.ToList(0)

            MainForm.TabControl1.SelectForm(frm)
            SelectForm(frm)
            ' RefreshData runs only on the reused page, after it has been selected in the tab
            ' control.
            frm.RefreshData()
        Else
            Dim frm As New CustomerDownPaymentTabPage
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If
        Call GlobalModule.SetStatusReady()
    End Sub

    ''' <summary>
    ''' Mirrors CreateNewCustomerDownPaymentDialog for suppliers, gated on the SupplierDownPayment
    ''' module and CanInsert, and returns Nothing on a failed check or a non-OK result.
    ''' </summary>
    Public Shared Function CreateNewSupplierDownPaymentDialog(ByVal SelectedSupplier As String) As ZENTAVIO.SupplierDownPayment
        Call GlobalModule.SetStatusLoading()
        Dim id As ModuleItemTypes = ModuleItemTypes.SupplierDownPayment
        If Not GlobalModule.SQL.HasModule(id, ObjectTypes.Undefined) Then
            Call GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return Nothing
        End If
        If Not GlobalModule.SQL.CanInsert(id, ObjectTypes.Undefined) Then
            Call GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Return Nothing
        End If
        Dim frm As New SupplierDownPaymentForm
        frm.Status = SupplierDownPaymentForm.StatusForm.Add
        frm.SelectedSupplier = SelectedSupplier
        frm.IsDialog = True
        ' The status is reset to ready whether or not the dialog returns OK.
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            frm.Dispose()
            Call GlobalModule.SetStatusReady()
            Return frm.EditedObject
        Else
            frm.Dispose()
            Call GlobalModule.SetStatusReady()
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Opens a non-modal supplier down payment entry form and applies the same reuse rules for
    ''' Add-status forms.
    ''' </summary>
    Public Shared Sub CreateNewSupplierDownPayment()
        Call GlobalModule.SetStatusLoading()
        Dim id As ModuleItemTypes = ModuleItemTypes.SupplierDownPayment
        If Not GlobalModule.SQL.HasModule(id, ObjectTypes.Undefined) Then
            Call GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If
        If Not GlobalModule.SQL.CanInsert(id, ObjectTypes.Undefined) Then
            Call GlobalModule.SetStatusReady()
            MessageBox.ShowNoAccess()
            Exit Sub
        End If

        ' Candidates are open SupplierDownPaymentForm instances whose Status is Add. If there are
        ' none, the Else branch creates one.
        Dim q = From frm In Application.OpenForms.OfType(Of SupplierDownPaymentForm) Where frm.Status = SupplierDownPaymentForm.StatusForm.Add Select frm
        If q.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim frm As New SupplierDownPaymentForm
                frm.Status = SupplierDownPaymentForm.StatusForm.Add
                ShowForm(frm, Nothing)
                SelectForm(frm)
            Else
                Dim frm As SupplierDownPaymentForm = q.ToList(0)
                ' Checks whether the reused form is a page of MainForm.TabControl1 or a standalone
                ' window, so it can be selected the right way.
                Dim ExistingTab = From TPG In MainForm.TabControl1.TabPages Where TPG Is frm Select TPG
                If ExistingTab.Count > 0 Then
                    MainForm.TabControl1.SelectForm(frm)
                    SelectForm(frm)
                Else
                    frm.Show()
                    frm.Select()
                End If
            End If
        Else
            Dim frm As New SupplierDownPaymentForm
            frm.Status = SupplierDownPaymentForm.StatusForm.Add
            ShowForm(frm, Nothing)
            SelectForm(frm)
        End If
        ' The final reset is reached on every path that passed both permission checks.
        Call GlobalModule.SetStatusReady()
    End Sub
End Class
