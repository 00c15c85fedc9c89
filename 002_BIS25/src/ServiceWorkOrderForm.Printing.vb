' Fills and prints a service work order form. A ticket chosen through BrowseForm is copied into
' the form's fields, and its attachment files are loaded into ImageList1 and ListView1. Choosing a
' customer reloads the contact fields and the down-payment list, and choosing a product resets the
' serial number box. Print collects the controls, the stored record and related database rows into
' one PrintServiceWorkOrderInvoice row, loads a .repx layout and either shows it in a ReportForm
' or prints it directly. The handlers share _EditedObject, SelectedTicket, reprint and
' SplitExpand, and the split button's drop-down events set SplitExpand before the preview click
' reads it.
#Region "Variables"

Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.MySettings
Imports DevExpress.XtraReports.UI
Imports IxroRel.AdoNetOOP
Imports IxroRel.Control
Imports MT.WindowsUI
Imports IxroRel


#End Region

Partial Public Class ServiceWorkOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Controls Event"


    ''' <summary>
    ''' Opens the ticket browser filtered by the selected customer; without a customer only a
    ''' warning is shown.
    ''' </summary>
    Private Sub GetTicketButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GetTicketButton.Click

        If CustomerMultiColumnComboBox.SelectedValue IsNot Nothing Then

            Dim sf As New BrowseForm
            sf.whereno = CustomerMultiColumnComboBox.SelectedValue.ToString
            ' When a saved work order already has a ticket, its number is handed to the browser.
            If _EditedObject IsNot Nothing Then
                If _EditedObject.TicketNo IsNot Nothing Then
                    sf.TicketNo = EditedObject.TicketNo
                End If
            End If
            sf.BrowseType = BrowseForm.BrowseTypes.Ticket

            If sf.ShowDialog() = DialogResult.OK Then
                If sf.SelectedObject IsNot Nothing Then

                    ' ClearField runs before the copies below; each copy is skipped when the
                    ' ticket value is Nothing, so that field keeps whatever ClearField left in it.
                    ClearField()
                    ' This new Ticket is replaced on the next line by the browser's selection.
                    SelectedTicket = New Ticket
                    SelectedTicket = sf.SelectedObject

                    ' Setting the customer raises the wired SelectedValueChanged handler, which
                    ' reloads phone, address and email from the customer record; the ticket's own
                    ' values are applied after that and win whenever they are present.
                    CustomerMultiColumnComboBox.SelectedValue = SelectedTicket.CustomerNo
                    If SelectedTicket.HP IsNot Nothing Then
                        HPMultiTypeTextBox.Text = SelectedTicket.HP
                    End If
                    If SelectedTicket.HP2 IsNot Nothing Then
                        Hp2TextBox.Text = SelectedTicket.HP2
                    End If


                    If SelectedTicket.Address IsNot Nothing Then
                        AddressMultiTextBox.Text = SelectedTicket.Address
                    End If

                    If SelectedTicket.Email IsNot Nothing Then
                        EmailMultiTypeTextBox.Text = SelectedTicket.Email
                    End If

                    If SelectedTicket.ProductNo IsNot Nothing Then
                        ' Setting the product raises its handler, which clears and enables the
                        ' serial number box; the serial is written afterwards, so it survives.
                        ProductMultiColumnComboBox.SelectedValue = SelectedTicket.ProductNo

                    End If

                    If SelectedTicket.ProductSerialNumberNo IsNot Nothing And SelectedTicket.ProductSerialNumberID IsNot Nothing Then
                        SerialNumberTextBox.Text = SelectedTicket.ProductSerialNumberID
                    End If

                    If SelectedTicket.CustomerDownPaymentNo IsNot Nothing Then
                        DPMultiColumnComboBox.SelectedValue = SelectedTicket.CustomerDownPaymentNo
                    End If

                    If SelectedTicket.Alias IsNot Nothing Then
                        AliasMultiTypeTextBox.Text = SelectedTicket.Alias
                    End If

                    If SelectedTicket.TicketMessage IsNot Nothing Then
                        DescriptionMultiTypeTextBox.Text = SelectedTicket.TicketMessage
                    End If

                    If SelectedTicket.ProductSerialNumberID IsNot Nothing Then
                        SerialNumberTextBox.Text = SelectedTicket.ProductSerialNumberID
                    End If


                    ' The subject is copied even when it is Nothing.
                    TitleMultiTypeTextBox.Text = SelectedTicket.TicketSubject


                    ' Reads the ticket's attachment rows; each file name is resolved against
                    ' ImageFolder.
                    Dim listticketfile As List(Of TicketFile) = SQL.SelectTable(Of TicketFile)(DbColumns.TicketNo, SelectedTicket.TicketNo, "")

                    If listticketfile.Count > 0 Then
                        For i As Integer = 0 To listticketfile.Count - 1
                            Dim filename As String = listticketfile.ToList(i).FileName
                            ' Adds a trailing backslash only when one is missing, e.g. "C:\img"
                            ' becomes "C:\img\" while "C:\img\" stays as is.
                            Dim imgfolder As String = If(Strings.Right(ImageFolder, 1) = "\", ImageFolder, ImageFolder & "\")

                            ' Attachments whose file is not on disk are skipped without any
                            ' message.
                            If IO.File.Exists(imgfolder & filename) Then
                                Dim Fi As New IO.FileInfo(imgfolder & filename)
                                If IsImage(Fi) Then
                                    ' The full path is both the ImageList key and the image key of
                                    ' the ListView item, which links the thumbnail to its row; Tag
                                    ' keeps the same path.
                                    ImageList1.Images.Add(imgfolder & filename, LoadImageCopy(imgfolder & filename))
                                    ' Replace drops the extension text from the name, e.g.
                                    ' "photo.jpg" gives "photo".
                                    Dim lvi As ListViewItem = ListView1.Items.Add(Fi.Name.Replace(Fi.Extension, ""), imgfolder & filename)

                                    lvi.Tag = imgfolder & filename
                                Else
                                    ' Non-image files get a row without a thumbnail key.
                                    Dim lvi As ListViewItem = ListView1.Items.Add(IO.Path.GetFileNameWithoutExtension(Fi.Name))
                                    lvi.Tag = imgfolder & filename
                                End If
                            End If


                        Next
                    End If
                End If
            End If
            ' The browser is disposed whether or not a ticket was picked.
            sf.Dispose()

        Else

            MessageBox.ShowCustomerWarning()
        End If

    End Sub

    ''' <summary>
    ''' Has no Handles clause; the handler wired to the same event below does this work and also
    ''' clears the contact fields first.
    ''' </summary>
    Private Sub CustomerMultiColumnComboBox_SelectedValueChanged(sender As Object, e As EventArgs)

        If CustomerMultiColumnComboBox.SelectedValue IsNot Nothing Then

            DPMultiColumnComboBox.SelectedIndex = -1
            Binding.BindCustomerDPToComboBox(DPMultiColumnComboBox, CustomerMultiColumnComboBox.SelectedValue.ToString)

            Dim CurrentCustomer As Customer = SQL.SelectObject(Of Customer)(DbColumns.CustomerNo, CustomerMultiColumnComboBox.SelectedValue, "")

            AddressMultiTextBox.Text = CurrentCustomer.Address
            HPMultiTypeTextBox.Text = CurrentCustomer.HP
            Hp2TextBox.Text = CurrentCustomer.HP2
            EmailMultiTypeTextBox.Text = CurrentCustomer.Email

        End If

    End Sub


    ''' <summary>
    ''' Sets the salesman combo only when the browser returns OK with a selection.
    ''' </summary>
    Private Sub BrowseSalesmanButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BrowseSalesmanButton.Click
        Dim sf As New BrowseForm
        sf.BrowseType = BrowseForm.BrowseTypes.Salesman
        If sf.ShowDialog() = DialogResult.OK Then
            If sf.SelectedObject IsNot Nothing Then
                SalesmanMultiColumnComboBox.SelectedValue = CType(sf.SelectedObject, Salesman).SalesmanNo
            End If
        End If
    End Sub

    Private Sub CustomerMultiColumnComboBox_SelectedValueChanged_1(sender As Object, e As EventArgs) Handles CustomerMultiColumnComboBox.SelectedValueChanged
        If CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
            Exit Sub
        End If

        AddressMultiTextBox.Text = ""
        HPMultiTypeTextBox.Text = ""
        Hp2TextBox.Text = ""
        EmailMultiTypeTextBox.Text = ""

        ' The old selection is cleared before rebinding, so no down payment from the previous
        ' customer stays selected.
        DPMultiColumnComboBox.SelectedIndex = -1
        Binding.BindCustomerDPToComboBox(DPMultiColumnComboBox, CustomerMultiColumnComboBox.SelectedValue.ToString)

        ' Contact fields are overwritten with this customer's stored values.
        Dim CurrentCustomer As Customer = SQL.SelectObject(Of Customer)(DbColumns.CustomerNo, CustomerMultiColumnComboBox.SelectedValue, "")

        AddressMultiTextBox.Text = CurrentCustomer.Address
        HPMultiTypeTextBox.Text = CurrentCustomer.HP
        Hp2TextBox.Text = CurrentCustomer.HP2
        EmailMultiTypeTextBox.Text = CurrentCustomer.Email

    End Sub

    ''' <summary>
    ''' Any selected product re-enables a blank serial box; with no product the box is disabled and
    ''' its text is left alone.
    ''' </summary>
    Private Sub ProductMultiColumnComboBox_SelectedValueChanged_1(sender As Object, e As EventArgs) Handles ProductMultiColumnComboBox.SelectedValueChanged

        If ProductMultiColumnComboBox.SelectedValue IsNot Nothing Then
            SerialNumberTextBox.Text = ""
            SerialNumberTextBox.Enabled = True
        Else

            SerialNumberTextBox.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds a one-row data source from the current form state and previews or prints it through a
    ''' .repx layout. Optional arguments let a caller pick the printer settings, the order and the
    ''' layout file.
    ''' </summary>
    Sub Print(isPreview As Boolean, Optional PrinterSetting As Drawing.Printing.PrinterSettings = Nothing, Optional SWO As ServiceWorkOrder = Nothing, Optional ReportFileName As String = Nothing)
        Dim ss As String = ""
        If SWO IsNot Nothing Then
            ss = SWO.ServiceWorkOrderNo
        End If
        ' The edited order wins over the SWO argument: with SWO "A" passed while editing "B", ss
        ' ends as "B".
        If _EditedObject IsNot Nothing Then
            ss = _EditedObject.ServiceWorkOrderNo
        End If

        ' Re-read from the database for its TotalPrint; it is Nothing when the number is not
        ' stored.
        Dim CurrentSWO As ServiceWorkOrder = SQL.SelectObject(Of ServiceWorkOrder)(DbColumns.ServiceWorkOrderNo, ss, "")
        ' Only real printing is gated: if reprint is True and the stored order was printed at
        ' least once, a message shows and nothing prints. Previews are never blocked.
        If isPreview = False Then
            If reprint = True Then
                If CurrentSWO IsNot Nothing Then
                    If CurrentSWO.TotalPrint > 0 Then
                        MessageBox.ShowDonotHaveReprintSalesAuthorize(CurrentSWO.ServiceWorkOrderID)
                        Exit Sub
                    End If
                End If
            End If

        End If

        ' Most values come from the live controls. The date and the creator come from the saved
        ' order when one is being edited.
        Dim selectedCustomer As ZENTAVIO.Customer = Nothing
        If CustomerMultiColumnComboBox.SelectedValue IsNot Nothing Then
            selectedCustomer = SQL.SelectObject(Of Customer)(DbColumns.CustomerNo, CustomerMultiColumnComboBox.SelectedValue, "")
        End If
        Dim so As New PrintServiceWorkOrderInvoice

        Dim selectedProduct As Product = Nothing
        If ProductMultiColumnComboBox.SelectedValue IsNot Nothing Then
            selectedProduct = SQL.SelectObject(Of Product)(DbColumns.ProductNo, ProductMultiColumnComboBox.SelectedValue, "")
        End If

        so.serviceWorkOrderID = IdServiceTextBox.Text

        If SerialNumberTextBox.Text <> "" Then
            so.ProductSerialNumberID = SerialNumberTextBox.Text
        End If

        If _EditedObject IsNot Nothing Then
            so.ServiceDate = _EditedObject.ServiceWorkOrderDate
        Else
            so.ServiceDate = ServiceDateTimePicker.Value.Date
        End If
        so.Description = DescriptionMultiTypeTextBox.Text
        If selectedProduct IsNot Nothing Then
            so.ProductName = selectedProduct.ProductName
            so.ProductNo = selectedProduct.ProductID
        End If

        If selectedCustomer IsNot Nothing Then
            so.CustomerNo = selectedCustomer.CustomerID
            so.CustomerName = selectedCustomer.CustomerName

            so.CustomerAddress = selectedCustomer.Address
            so.CustomerHP = selectedCustomer.HP
            so.Phone = selectedCustomer.Phone

            ' The alias is appended in parentheses, e.g. "Name" with alias "Nick" gives
            ' "Name(Nick)".
            If AliasMultiTypeTextBox.Text.Trim <> "" Then
                so.CustomerName = so.CustomerName + "(" + AliasMultiTypeTextBox.Text + ")"
            End If

        End If

        If DPMultiColumnComboBox.SelectedValue IsNot Nothing Then
            ' The selected item is cast to CustomerDownPayment, and only its TotalDP is printed.
            Dim DP As CustomerDownPayment = DPMultiColumnComboBox.SelectedItem
            so.DP = DP.TotalDP
        End If

        ' The ticket ID is filled only while SelectedTicket is set; CancelTicketButton clears it.
        If SelectedTicket IsNot Nothing Then
            so.TicketID = SelectedTicket.TicketID
        End If

        ' TotalPrint is left unset when the order is not stored yet.
        If CurrentSWO IsNot Nothing Then
            so.TotalPrint = CurrentSWO.TotalPrint
        End If

        so.Title = TitleMultiTypeTextBox.Text

        Dim selectedTechnician As Technician = Nothing
        If TechnicianMultiColumnComboBox.SelectedValue IsNot Nothing Then
            selectedTechnician = TechnicianMultiColumnComboBox.SelectedItem
        End If
        If selectedTechnician IsNot Nothing Then
            so.TechnicianID = selectedTechnician.TechnicianID
            so.TechnicianName = selectedTechnician.TechnicianName
        End If

        If SQL.TheCompanyProfile IsNot Nothing Then
            so.CompanyName = SQL.TheCompanyProfile.CompanyName
        End If
        ' A saved order keeps its original creator; a new one shows the logged-in user.
        If _EditedObject IsNot Nothing Then
            so.Createdby = _EditedObject.CreatedBy
        Else
            so.Createdby = SQL.LoginUser.UserName
        End If

        Dim Datasource As New List(Of PrintServiceWorkOrderInvoice)
        Datasource.Add(so)

        Dim ReportPath As String = ""
        ' The layout is the default invoice file, unless ReportFileName overrides it. ".repx" is
        ' added when missing (case-insensitive), and the result is placed under ReportFolder, e.g.
        ' "SWO" becomes ReportFolder & "\SWO.repx".
        If DefaultSWOInvoice IsNot Nothing Then
            ReportPath = DefaultSWOInvoice.FileName

        End If

        If ReportFileName IsNot Nothing Then
            ReportPath = ReportFileName
        End If

        If InStr(ReportPath, ".repx", CompareMethod.Text) <= 0 Then
            ReportPath = ReportPath & ".repx"
        End If

        ReportPath = ReportFolder & "\" + ReportPath

        ' Without the layout file only a warning is shown.
        If My.Computer.FileSystem.FileExists(ReportPath) = False Then
            MessageBox.ShowReportNotFindWarning()
            Exit Sub
        End If
        Dim ID As String = ""
        ' ID starts from the text box and becomes the stored number when editing; it is the key
        ' used to find an open report tab.
        ID = IdServiceTextBox.Text
        If _EditedObject IsNot Nothing Then
            ID = _EditedObject.ServiceWorkOrderNo
        End If
        ' Finds open ReportForms showing a service work order with the same InvoiceNo.
        Dim col As IEnumerable(Of ReportForm) = My.Application.OpenForms.OfType(Of ReportForm)().Where(Function(x) x.InvoiceNo = ID And x.InvoiceType = ReportForm.InvoiceTypes.ServiceWorkOrder)
        If col.Count > 0 Then

            ' A preview of an order already open just brings its tab forward. A print builds a
            ' fresh report below and leaves the open tab untouched.
            If isPreview = True Then
                MainForm.TabControl1.SelectForm(col.ToList(0))
                Exit Sub
            End If
            Dim F As New ReportForm
            F.InvoiceType = ReportForm.InvoiceTypes.ServiceWorkOrder
            F.IsInvoice = True
            ' Tagged with ss here, whereas the branch below tags previews with ID.
            F.InvoiceNo = ss
            F.ReportPath = ReportPath

            Dim Report As New XtraReport
            ' The layout comes from the file, and the single invoice row is bound as its data.
            Report.LoadLayout(ReportPath)
            Report.DataSource = Datasource
            F.DocumentViewer1.DocumentSource = Report
            If isPreview Then
                Call ShowForm(F, Nothing)
                SelectForm(F)
            Else
                ' For printing, the form is never shown; it prints and is disposed at once.
                F.PrintReport()
                F.Dispose()
            End If


        Else
            Dim F As New ReportForm
            F.InvoiceType = ReportForm.InvoiceTypes.ServiceWorkOrder
            F.IsInvoice = True
            ' Preview tabs carry ID so a later preview of the same order matches at the lookup
            ' above; prints carry ss.
            F.InvoiceNo = If(isPreview, ID, ss)
            F.ReportPath = ReportPath

            Dim Report As New XtraReport
            Report.LoadLayout(ReportPath)
            Report.DataSource = Datasource
            F.DocumentViewer1.DocumentSource = Report

            If isPreview Then
                Call ShowForm(F, Nothing)
                SelectForm(F)
            Else
                F.PrintReport()
                F.Dispose()
            End If


        End If

    End Sub

    ''' <summary>
    ''' Plain print; the reprint check in Print still applies.
    ''' </summary>
    Private Sub PrintButton_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click

        Print(False)

    End Sub

    ''' <summary>
    ''' While the split drop-down is open, the click previews only when the item has no sub-items;
    ''' when it is closed, a click always previews.
    ''' </summary>
    Private Sub PreviewButton_Click(sender As Object, e As EventArgs) Handles PreviewToolStripMenuItem.Click

        If SplitExpand = True Then
            If PreviewToolStripMenuItem.DropDownItems Is Nothing OrElse
                PreviewToolStripMenuItem.DropDownItems.Count = 0 Then
                Print(True)
            End If
        Else
            Print(True)
        End If

    End Sub

    Private Sub SplitButton2_DropDownClosing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles SplitButton2.DropDownClosing
        ' Cleared when the drop-down closes, so later clicks on the preview item preview again.
        SplitExpand = False
    End Sub

    Private Sub SplitButton2_DropDownOpened(sender As Object, e As EventArgs) Handles SplitButton2.DropDownOpened
        ' Set while the drop-down is open; PreviewButton_Click reads it.
        SplitExpand = True
    End Sub

    Private Sub SaveAndPrintButton_Click(sender As Object, e As EventArgs) Handles SaveandPrintToolStripMenuItem.Click
        Save(False, True)
    End Sub

    ''' <summary>
    ''' Detaches the ticket and clears the ticket-derived fields, the salesman and the attachment
    ''' rows; the customer and technician stay selected.
    ''' </summary>
    Private Sub CancelTicketButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelTicketButton.Click
        SelectedTicket = Nothing

        TitleMultiTypeTextBox.Text = ""
        HPMultiTypeTextBox.Text = ""
        Hp2TextBox.Text = ""
        AddressMultiTextBox.Text = ""
        EmailMultiTypeTextBox.Text = ""
        ' Clearing the product raises its handler, which disables the serial box before it is
        ' blanked.
        ProductMultiColumnComboBox.SelectedIndex = -1
        SerialNumberTextBox.Text = ""
        DPMultiColumnComboBox.SelectedIndex = -1
        SalesmanMultiColumnComboBox.SelectedIndex = -1
        DescriptionMultiTypeTextBox.Text = ""

        ListView1.Items.Clear()

    End Sub

    Private Sub Label7_Click(sender As Object, e As EventArgs) Handles Label7.Click
    End Sub

    Private Sub TechnicianMultiColumnComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TechnicianMultiColumnComboBox.SelectedIndexChanged


    End Sub

    ''' <summary>
    ''' Picks a contact of the selected customer. Their first and last names, joined by a space,
    ''' become the alias that Print appends to the customer name.
    ''' </summary>
    Private Sub BrowseCustomerDetailButton_Click(sender As Object, e As EventArgs) Handles BrowseCustomerDetailButton.Click


        If CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowChoiceCustomerWarning()
        Else
            Dim sf As New BrowseForm
            sf.BrowseType = BrowseForm.BrowseTypes.CustomerDetail
            sf.whereno = CustomerMultiColumnComboBox.SelectedValue
            If sf.ShowDialog = DialogResult.OK Then
                AliasMultiTypeTextBox.Text = CType(sf.SelectedObject, CustomerDetail).FirstName + " " + CType(sf.SelectedObject, CustomerDetail).LastName
            End If
            sf.Dispose()
        End If

    End Sub

    Private Sub ItemVDataGridView_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)

    End Sub

#End Region


End Class
