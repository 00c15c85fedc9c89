' These shared procedures open or bring forward the screens for POS sales, supplier types, terms,
' taxes, currencies, received items, ticket categories and reject reasons, mostly as forms hosted
' in MainForm.TabControl1. Each POS sales, supplier type, terms, tax and currency procedure first
' sets the loading status, then checks SQL.HasModule and either CanView or CanInsert for its
' module; a refusal resets the status, shows the no-access message and returns before any form is
' built. List procedures reuse the first open tab page of their type, and create procedures choose
' between a fresh Add form and an existing one by MySettings.AllowShowMultipleNewForm. Dialog
' functions show a modal Add form and return its DialogResult. Edit procedures turn an entity,
' DataRowView or DataRow into an entity and reuse an Edit form only when it holds that same
' instance.
Imports DevExpress.XtraEditors
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports System.Resources
Imports ZENTAVIO.AlriVio

Imports GarvaRia

Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI

Imports System.Net.Mail
Imports System.Xml.XPath

Imports LicenseManager.My
Imports System.Management

Partial Public Class BISGlobalFunction

#Region "POS SALES"

    ''' <summary>
    ''' Opens the POS sales tab page, or brings the open one forward, for users with module and view
    ''' rights.
    ''' </summary>
    Public Shared Sub DataPostSales()
        SetStatusLoading()
        ''<<<STATUS

        ''<<<SQL PERMISSION RULES>>>
        Dim sqlModuleItemType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.frmPOSSales
        ' In a single-line If, every colon-separated statement after Then runs only when the
        ' condition is true, so the status reset, the message and the exit all belong to the
        ' refusal case.
        If Not SQL.HasModule(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Sub
        If Not SQL.CanView(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Sub
        ''<<<SQL PERMISSION RULES>>>


        Dim list = My.Application.OpenForms.OfType(Of POSSalesTabPage)()

        ' OfType over OpenForms is a lazy query, so Count and ToList each walk the open forms at
        ' that moment; the first match is reused, so at most one POS sales page is normally opened
        ' through this path.
        If list.Count > 0 Then

            Dim f = list.ToList()(0)

            ' The existing page is first selected in the tab control, then passed to SelectForm,
            ' the same call made for a newly shown page below.
            MainForm.TabControl1.SelectForm(f)

            SelectForm(f)
        Else
            ' No POS sales page is open yet, so a new one is created and handed to ShowForm with
            ' Nothing as its second argument.
            Dim f As New POSSalesTabPage

            ShowForm(f, Nothing)

            SelectForm(f)
        End If

        SetStatusReady()
        ''<<<STATUS
    End Sub

#End Region
#Region "SUPPLIER TYPE"

    ''' <summary>
    ''' Shows a modal Add form for a supplier type and returns how it was closed; after a failed
    ''' permission check Exit Function returns the default DialogResult, which is None (0), so
    ''' callers can tell that no dialog was shown.
    ''' </summary>
    Public Shared Function CreateNewSupplierTypeDialog() As DialogResult
        SetStatusLoading()
        ''<<<STATUS

        ''<<<SQL PERMISSION RULES>>>
        Dim sqlModuleItemType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.frmSupplierTypes
        If Not SQL.HasModule(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Function
        ' Creating a record needs the insert right, not the view right checked by the list
        ' procedures.
        If Not SQL.CanInsert(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Function
        ''<<<SQL PERMISSION RULES>>>


        Dim frmSupplierType As New SupplierTypeForm
        frmSupplierType.Status = SupplierTypeForm.StatusForm.Add
        ' NextButton is disabled only for this modal instance; the tabbed create path below leaves
        ' it as the form sets it.
        frmSupplierType.NextButton.Enabled = False


        ' ShowDialog blocks until the dialog closes, so the status is reset first; otherwise the
        ' loading status would stay up for the whole time the user works in the dialog.
        SetStatusReady()
        ''<<<STATUS

        Dim result As System.Windows.Forms.DialogResult = frmSupplierType.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here; the
        ' result was already read into a local, so disposing does not affect the return value.
        frmSupplierType.Dispose()

        Return result
    End Function

    ''' <summary>
    ''' Opens a supplier type form in Add status inside the tabs, or brings forward one already open
    ''' in Add status.
    ''' </summary>
    Public Shared Sub CreateNewSupplierType()
        SetStatusLoading()
        ''<<<STATUS

        ''<<<SQL PERMISSION RULES>>>
        Dim sqlModuleItemType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.frmSupplierTypes
        If Not SQL.HasModule(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Sub
        If Not SQL.CanInsert(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Sub
        ''<<<SQL PERMISSION RULES>>>

        Dim newForm = (From openForm In My.Application.OpenForms.OfType(Of SupplierTypeForm)()
                                            Where openForm.Status = SupplierTypeForm.StatusForm.Add
                                            Select openForm)

        ' Example: with one Add form open and AllowShowMultipleNewForm True, a second Add form is
        ' created; with it False, the first open Add form is brought forward instead; with none
        ' open, a new one is always created.
        If newForm.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim f As New SupplierTypeForm
                f.Status = SupplierTypeForm.StatusForm.Add

                ShowForm(f, Nothing)

                SelectForm(f)
            Else
                ' Only the first open Add form is considered when several exist.
                Dim f = newForm.ToList()(0)

                ' Every tab page is cast to DevTabPage, so all pages in TabControl1 must be of
                ' that type; the query finds the page that hosts this form instance.
                Dim list = From tabPage As Object In MainForm.TabControl1.TabPages
                           Where DirectCast(tabPage, DevTabPage).Form Is f
                           Select tabPage

                ' If no tab hosts the form it is a free-standing window, so it is shown and
                ' focused directly.
                If list.Count > 0 Then
                    ' Only the tab control selection is made in this branch; SelectForm is not
                    ' called for the existing supplier type form.
                    MainForm.TabControl1.SelectForm(f)
                Else
                    f.Show()
                    f.Select()
                End If
            End If
        Else
            Dim f As New SupplierTypeForm
            f.Status = SupplierTypeForm.StatusForm.Add

            ShowForm(f, Nothing)

            SelectForm(f)
        End If

        SetStatusReady()
        ''<<<STATUS
    End Sub

    ''' <summary>
    ''' Opens the supplier type list page, or reuses the first open one, for users with view rights.
    ''' </summary>
    Public Shared Sub DataSupplierType()
        SetStatusLoading()
        ''<<<STATUS

        ''<<<SQL PERMISSION RULES>>>
        Dim sqlModuleItemType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.frmSupplierTypes
        If Not SQL.HasModule(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Sub
        If Not SQL.CanView(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Sub
        ''<<<SQL PERMISSION RULES>>>

        Dim list = My.Application.OpenForms.OfType(Of SupplierTypeTabPage)()

        If list.Count > 0 Then

            Dim f = list.ToList()(0)

            ' The existing list page is selected in the tab control only; SelectForm is called
            ' just for a newly created page.
            MainForm.TabControl1.SelectForm(f)
        Else
            Dim f As New SupplierTypeTabPage

            ShowForm(f, Nothing)

            SelectForm(f)
        End If

        SetStatusReady()
        ''<<<STATUS
    End Sub

#End Region

#Region "TERMS"

    ''' <summary>
    ''' Modal Add dialog for terms, following the same steps as the supplier type dialog, including
    ''' the None result when access is refused.
    ''' </summary>
    Public Shared Function CreateNewTermDialog() As DialogResult
        SetStatusLoading()
        ''<<<STATUS

        ''<<<SQL PERMISSION RULES>>>
        Dim sqlModuleItemType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.frmTerms
        If Not SQL.HasModule(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Function
        If Not SQL.CanInsert(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Function
        ''<<<SQL PERMISSION RULES>>>


        Dim frmTerms As New TermsForm
        frmTerms.Status = TermsForm.StatusForm.Add
        ' NextButton is disabled for this modal instance only.
        frmTerms.NextButton.Enabled = False


        SetStatusReady()
        ''<<<STATUS

        Dim result As System.Windows.Forms.DialogResult = frmTerms.ShowDialog()
        ' Disposed after ShowDialog returns, once the result is held in a local.
        frmTerms.Dispose()

        Return result
    End Function

    ''' <summary>
    ''' Opens a terms form in Add status in the tabs or reuses an open one, according to
    ''' AllowShowMultipleNewForm.
    ''' </summary>
    Public Shared Sub CreateNewTerm()
        SetStatusLoading()
        ''<<<STATUS

        ''<<<SQL PERMISSION RULES>>>
        Dim sqlModuleItemType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.frmTerms
        If Not SQL.HasModule(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Sub
        If Not SQL.CanInsert(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Sub
        ''<<<SQL PERMISSION RULES>>>

        Dim newForm = (From openForm In My.Application.OpenForms.OfType(Of TermsForm)()
                                            Where openForm.Status = TermsForm.StatusForm.Add
                                            Select openForm)

        ' Any open TermsForm in Add status counts; forms in other statuses never block a new Add
        ' form.
        If newForm.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim f As New TermsForm
                f.Status = TermsForm.StatusForm.Add

                ShowForm(f, Nothing)

                SelectForm(f)
            Else
                Dim f = newForm.ToList()(0)

                Dim list = From tabPage As Object In MainForm.TabControl1.TabPages
                           Where DirectCast(tabPage, DevTabPage).Form Is f
                           Select tabPage

                ' A form hosted in a tab is selected there and then passed to SelectForm; a form
                ' outside the tabs is shown and focused as its own window.
                If list.Count > 0 Then
                    MainForm.TabControl1.SelectForm(f)
                    SelectForm(f)
                Else
                    f.Show()
                    f.Select()
                End If
            End If
        Else
            Dim f As New TermsForm
            f.Status = TermsForm.StatusForm.Add
            ShowForm(f, Nothing)
            SelectForm(f)
        End If

        SetStatusReady()
        ''<<<STATUS
    End Sub

    ''' <summary>
    ''' Opens the terms list page, or reuses the first open one, for users with view rights.
    ''' </summary>
    Public Shared Sub DataTerm()
        SetStatusLoading()
        ''<<<STATUS

        ''<<<SQL PERMISSION RULES>>>
        Dim sqlModuleItemType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.frmTerms
        If Not SQL.HasModule(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Sub
        If Not SQL.CanView(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Sub
        ''<<<SQL PERMISSION RULES>>>

        Dim list = My.Application.OpenForms.OfType(Of TermsTabPage)()

        ' Reuse means at most one terms list page is opened through this procedure.
        If list.Count > 0 Then

            Dim f = list.ToList()(0)

            MainForm.TabControl1.SelectForm(f)

            SelectForm(f)
        Else
            Dim f As New TermsTabPage

            ShowForm(f, Nothing)

            SelectForm(f)
        End If

        SetStatusReady()
        ''<<<STATUS
    End Sub

#End Region

#Region "TAX"

    ''' <summary>
    ''' Opens a tax form in Add status in the tabs or reuses an open one; no modal tax dialog exists
    ''' alongside it in this class.
    ''' </summary>
    Public Shared Sub CreateNewTax()
        SetStatusLoading()
        ''<<<STATUS

        ''<<<SQL PERMISSION RULES>>>
        Dim sqlModuleItemType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.frmTaxes
        If Not SQL.HasModule(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Sub
        If Not SQL.CanInsert(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Sub
        ''<<<SQL PERMISSION RULES>>>

        Dim newForm = (From openForm In My.Application.OpenForms.OfType(Of TaxForm)()
                                            Where openForm.Status = TaxForm.StatusForm.Add
                                            Select openForm)

        ' Same choice as the other create procedures: a second Add form only when
        ' AllowShowMultipleNewForm is True, else the first open Add form is brought forward.
        If newForm.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim f As New TaxForm
                f.Status = TaxForm.StatusForm.Add

                ShowForm(f, Nothing)

                SelectForm(f)
            Else
                Dim f = newForm.ToList()(0)

                Dim list = From tabPage As Object In MainForm.TabControl1.TabPages
                           Where DirectCast(tabPage, DevTabPage).Form Is f
                           Select tabPage

                ' The tab search matches by form reference, so a tax form closed from its tab is
                ' no longer in OpenForms and a new one is created next time.
                If list.Count > 0 Then
                    MainForm.TabControl1.SelectForm(f)
                    SelectForm(f)
                Else
                    f.Show()
                    f.Select()
                End If
            End If
        Else
            Dim f As New TaxForm
            f.Status = TaxForm.StatusForm.Add
            ShowForm(f, Nothing)
            SelectForm(f)
        End If

        SetStatusReady()
        ''<<<STATUS
    End Sub

    ''' <summary>
    ''' Opens the tax list page, or reuses the first open one, for users with view rights.
    ''' </summary>
    Public Shared Sub DataTax()
        SetStatusLoading()
        ''<<<STATUS

        ''<<<SQL PERMISSION RULES>>>
        Dim sqlModuleItemType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.frmTaxes
        If Not SQL.HasModule(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Sub
        If Not SQL.CanView(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Sub
        ''<<<SQL PERMISSION RULES>>>

        Dim list = My.Application.OpenForms.OfType(Of TaxTabPage)()

        If list.Count > 0 Then

            Dim f = list.ToList()(0)

            ' The existing page is selected in the tab control and then passed to SelectForm.
            MainForm.TabControl1.SelectForm(f)

            SelectForm(f)
        Else
            Dim f As New TaxTabPage

            ShowForm(f, Nothing)

            SelectForm(f)
        End If

        SetStatusReady()
        ''<<<STATUS
    End Sub

#End Region

#Region "CURRENCY"

    ''' <summary>
    ''' Modal Add dialog for currencies; returns None without showing anything when the module or
    ''' insert right is missing.
    ''' </summary>
    Public Shared Function CreateNewCurrencyDialog() As DialogResult
        SetStatusLoading()
        ''<<<STATUS

        ''<<<SQL PERMISSION RULES>>>
        Dim sqlModuleItemType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.frmCurrencies
        If Not SQL.HasModule(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Function
        If Not SQL.CanInsert(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Function
        ''<<<SQL PERMISSION RULES>>>


        Dim frmCurrencies As New CurrencyForm
        frmCurrencies.Status = CurrencyForm.StatusForm.Add
        ' NextButton is disabled for this modal instance only.
        frmCurrencies.NextButton.Enabled = False


        SetStatusReady()
        ''<<<STATUS

        Dim result As System.Windows.Forms.DialogResult = frmCurrencies.ShowDialog()
        ' The modal form is disposed explicitly because closing a dialog does not dispose it.
        frmCurrencies.Dispose()

        Return result
    End Function


    ''' <summary>
    ''' Opens a currency form in Add status in the tabs or reuses an open one, according to
    ''' AllowShowMultipleNewForm.
    ''' </summary>
    Public Shared Sub CreateNewCurrency()
        SetStatusLoading()
        ''<<<STATUS

        ''<<<SQL PERMISSION RULES>>>
        Dim sqlModuleItemType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.frmCurrencies
        If Not SQL.HasModule(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Sub
        If Not SQL.CanInsert(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Sub
        ''<<<SQL PERMISSION RULES>>>

        Dim newForm = (From openForm In My.Application.OpenForms.OfType(Of CurrencyForm)()
                                            Where openForm.Status = CurrencyForm.StatusForm.Add
                                            Select openForm)

        If newForm.Count > 0 Then
            If MySettings.AllowShowMultipleNewForm Then
                Dim f As New CurrencyForm
                f.Status = CurrencyForm.StatusForm.Add

                ShowForm(f, Nothing)

                SelectForm(f)
            Else
                Dim f = newForm.ToList()(0)

                Dim list = From tabPage As Object In MainForm.TabControl1.TabPages
                           Where DirectCast(tabPage, DevTabPage).Form Is f
                           Select tabPage

                ' A currency form found in a tab is selected there; one outside the tabs is shown
                ' and focused as a window.
                If list.Count > 0 Then
                    MainForm.TabControl1.SelectForm(f)
                    SelectForm(f)
                Else
                    f.Show()
                    f.Select()
                End If
            End If
        Else
            Dim f As New CurrencyForm
            f.Status = CurrencyForm.StatusForm.Add
            ShowForm(f, Nothing)
            SelectForm(f)
        End If

        SetStatusReady()
        ''<<<STATUS
    End Sub

    ''' <summary>
    ''' Opens the currency list page, or reuses the first open one, for users with view rights.
    ''' </summary>
    Public Shared Sub DataCurrency()
        SetStatusLoading()
        ''<<<STATUS

        ''<<<SQL PERMISSION RULES>>>
        Dim sqlModuleItemType As ZENTAVIO.AlriVio.Query.ModuleItemTypes = ZENTAVIO.AlriVio.Query.ModuleItemTypes.frmCurrencies
        If Not SQL.HasModule(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Sub
        If Not SQL.CanView(sqlModuleItemType, ZENTAVIO.AlriVio.Query.ObjectTypes.Form) Then SetStatusReady() : MessageBox.ShowNoAccess() : Exit Sub
        ''<<<SQL PERMISSION RULES>>>

        Dim list = My.Application.OpenForms.OfType(Of CurrencyTabPage)()

        ' Only the first CurrencyTabPage found is used when several are open.
        If list.Count > 0 Then

            Dim f = list.ToList()(0)

            MainForm.TabControl1.SelectForm(f)

            SelectForm(f)
        Else
            Dim f As New CurrencyTabPage

            ShowForm(f, Nothing)

            SelectForm(f)
        End If

        SetStatusReady()
        ''<<<STATUS
    End Sub

#End Region

#Region "ITEMS RECEIVED"

    ''' <summary>
    ''' Opens a received items form in Edit status for the given record; unlike the procedures above
    ''' it makes no permission check here.
    ''' </summary>
    Public Shared Sub EditReceivedItemsForm(ByVal dr As Object)
        SetStatusLoading()
        ''<<<STATUS

        Dim obj As ZENTAVIO.ReceivedItem = Nothing

        ' The argument may be the entity itself, a DataRowView, whose underlying Row is converted,
        ' or a DataRow; any other value, including Nothing, leaves obj Nothing and the procedure
        ' only resets the status.
        If TypeOf dr Is ZENTAVIO.ReceivedItem Then
            obj = DirectCast(dr, ZENTAVIO.ReceivedItem)
        ElseIf TypeOf dr Is DataRowView Then
            ' Assigning an Object to a DataRowView without a cast relies on Option Strict being
            ' Off; the TypeOf test just above keeps the conversion from failing at run time.
            Dim rowView As DataRowView = dr
            Dim row As DataRow = rowView.Row
            obj = SQL.ConvertToObject(Of ZENTAVIO.ReceivedItem)(row)
        ElseIf TypeOf dr Is DataRow Then
            obj = SQL.ConvertToObject(Of ZENTAVIO.ReceivedItem)(DirectCast(dr, DataRow))
        End If

        If Not obj Is Nothing Then

            ' Is compares references, so an open Edit form is reused only when it holds this exact
            ' instance; a record converted by ConvertToObject matches only if that call returns
            ' the same instance the form already holds.
            Dim filteredList = (From openForm In My.Application.OpenForms.OfType(Of ReceivedItemsForm)()
                                  Where openForm.Status = ReceivedItemsForm.StatusForm.Edit _
                                  AndAlso openForm.EditedObject Is obj
                                  Select openForm)
            If filteredList.Count > 0 Then
                Dim f = filteredList.ToList()(0)
                Dim list = From tabPage As Object In MainForm.TabControl1.TabPages
                           Where DirectCast(tabPage, DevTabPage).Form Is f
                           Select tabPage

                ' A reused form is selected in its tab and passed to SelectForm, or shown and
                ' focused if it is outside the tabs.
                If list.Count > 0 Then
                    MainForm.TabControl1.SelectForm(f)
                    SelectForm(f)
                Else
                    f.Show()
                    f.Select()
                End If
            Else
                Dim f As New ReceivedItemsForm
                f.Status = ReceivedItemsForm.StatusForm.Edit
                ' EditedObject is set before ShowForm so the form already holds the record when it
                ' is first shown.
                f.EditedObject = obj
                ShowForm(f, Nothing)
                SelectForm(f)
            End If
        End If


        SetStatusReady()
        ''<<<STATUS
    End Sub

#End Region

#Region "TICKET CATEGORY"

    ''' <summary>
    ''' Opens a ticket category form in Edit status for an entity, DataRowView or DataRow, reusing
    ''' an Edit form that holds the same instance.
    ''' </summary>
    Public Shared Sub EditTicketCategoryForm(ByVal dr As Object)
        SetStatusLoading()
        ''<<<STATUS

        Dim obj As ZENTAVIO.TicketCategory = Nothing

        ' Unrecognised or Nothing arguments skip all form handling and only reset the status.
        If TypeOf dr Is ZENTAVIO.TicketCategory Then
            obj = DirectCast(dr, ZENTAVIO.TicketCategory)
        ElseIf TypeOf dr Is DataRowView Then
            Dim rowView As DataRowView = dr
            Dim row As DataRow = rowView.Row
            obj = SQL.ConvertToObject(Of ZENTAVIO.TicketCategory)(row)
        ElseIf TypeOf dr Is DataRow Then
            obj = SQL.ConvertToObject(Of ZENTAVIO.TicketCategory)(DirectCast(dr, DataRow))
        End If

        If Not obj Is Nothing Then

            Dim filteredList = (From openForm In My.Application.OpenForms.OfType(Of TicketCategoryForm)()
                                  Where openForm.Status = TicketCategoryForm.StatusForm.Edit _
                                  AndAlso openForm.EditedObject Is obj
                                  Select openForm)
            ' Example: calling this twice with the same TicketCategory instance brings the first
            ' form forward the second time; two different instances for the same row give two
            ' forms.
            If filteredList.Count > 0 Then
                Dim f = filteredList.ToList()(0)
                Dim list = From tabPage As Object In MainForm.TabControl1.TabPages
                           Where DirectCast(tabPage, DevTabPage).Form Is f
                           Select tabPage

                If list.Count > 0 Then
                    MainForm.TabControl1.SelectForm(f)
                    SelectForm(f)
                Else
                    f.Show()
                    f.Select()
                End If
            Else
                ' New forms are always set to Edit status and given the converted object before
                ' being shown.
                Dim f As New TicketCategoryForm
                f.Status = TicketCategoryForm.StatusForm.Edit
                f.EditedObject = obj
                ShowForm(f, Nothing)
                SelectForm(f)
            End If
        End If


        SetStatusReady()
        ''<<<STATUS
    End Sub

#End Region

#Region "REJECT REASON"

    ''' <summary>
    ''' Opens a reject reason form in Edit status for an entity, DataRowView or DataRow, following
    ''' the same reuse rule as the other edit procedures.
    ''' </summary>
    Public Shared Sub EditRejectReasonForm(ByVal dr As Object)
        SetStatusLoading()
        ''<<<STATUS

        Dim obj As ZENTAVIO.RejectReason = Nothing

        ' The DataRowView branch unwraps to its Row so both row forms go through the same
        ' ConvertToObject call.
        If TypeOf dr Is ZENTAVIO.RejectReason Then
            obj = DirectCast(dr, ZENTAVIO.RejectReason)
        ElseIf TypeOf dr Is DataRowView Then
            Dim rowView As DataRowView = dr
            Dim row As DataRow = rowView.Row
            obj = SQL.ConvertToObject(Of ZENTAVIO.RejectReason)(row)
        ElseIf TypeOf dr Is DataRow Then
            obj = SQL.ConvertToObject(Of ZENTAVIO.RejectReason)(DirectCast(dr, DataRow))
        End If

        If Not obj Is Nothing Then

            ' Only forms in Edit status holding this same instance are candidates for reuse.
            Dim filteredList = (From openForm In My.Application.OpenForms.OfType(Of RejectReasonForm)()
                                  Where openForm.Status = RejectReasonForm.StatusForm.Edit _
                                  AndAlso openForm.EditedObject Is obj
                                  Select openForm)
            If filteredList.Count > 0 Then
                Dim f = filteredList.ToList()(0)
                Dim list = From tabPage As Object In MainForm.TabControl1.TabPages
                           Where DirectCast(tabPage, DevTabPage).Form Is f
                           Select tabPage

                ' A form hosted in a tab is selected there; otherwise it is shown and focused as a
                ' window.
                If list.Count > 0 Then
                    MainForm.TabControl1.SelectForm(f)
                    SelectForm(f)
                Else
                    f.Show()
                    f.Select()
                End If
            Else
                Dim f As New RejectReasonForm
                f.Status = RejectReasonForm.StatusForm.Edit
                ' The object is assigned before ShowForm so the form holds it from the start.
                f.EditedObject = obj
                ShowForm(f, Nothing)
                SelectForm(f)
            End If
        End If


        ' Reached on every path, including an unrecognised argument, so the status never stays on
        ' loading after this procedure.
        SetStatusReady()
        ''<<<STATUS
    End Sub

#End Region


End Class
