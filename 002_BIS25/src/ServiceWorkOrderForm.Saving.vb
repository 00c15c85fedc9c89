' Saves a service work order from the form's inputs. Save validates the header fields and builds a
' ServiceWorkOrder object from the controls. It then copies attached files into the configured
' image folder and collects file and technician detail rows. Finally it either inserts the order,
' or deletes the edited order and saves it again under the same number. The browse handlers fill
' the combo boxes, serial number box and technician grid that Save later reads, and each
' attachment list item keeps its full source path in Tag. A successful save either closes the form
' with OK or clears it for another entry, and FormClosing uses the dialog result and _HasSaved to
' decide whether the order list is refreshed.
Imports IxroRel
Imports ZENTAVIO.AlriVio
Imports IxroRel.Control
Imports IxroRel.AdoNetOOP
Imports System.IO

Partial Public Class ServiceWorkOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Locks the form by disabling the action, browse and ticket buttons, the combo boxes, the date
    ''' picker and the attachment list, and by making the text boxes and technician grid read-only;
    ''' SerialNumberTextBox is not touched here.
    ''' </summary>
    Private Sub DisableALL()
        SaveButton.Enabled = False
        NextButton.Enabled = False
        SplitButton2.Enabled = False
        GetTicketButton.Enabled = False
        CancelTicketButton.Enabled = False
        CustomerMultiColumnComboBox.Enabled = False
        VDataGridView1.ReadOnly = True
        ListView1.Enabled = False
        ProductMultiColumnComboBox.Enabled = False
        TitleMultiTypeTextBox.ReadOnly = True
        DPMultiColumnComboBox.Enabled = False
        SalesmanMultiColumnComboBox.Enabled = False
        TechnicianMultiColumnComboBox.Enabled = False

        BrowseProductButton.Enabled = False
        BrowseSalesmanButton.Enabled = False
        BrowseDPButton.Enabled = False
        BrowseTechnicianButton.Enabled = False
        BrowseCustomerButton.Enabled = False
        BrowseSNButton.Enabled = False
        ServiceDateTimePicker.Enabled = False
        IdServiceTextBox.ReadOnly = True
        DescriptionMultiTypeTextBox.ReadOnly = True
        Hp2TextBox.ReadOnly = True
        HPMultiTypeTextBox.ReadOnly = True
        AddressMultiTextBox.ReadOnly = True
        EmailMultiTypeTextBox.ReadOnly = True
        AliasMultiTypeTextBox.ReadOnly = True
    End Sub

    ''' <summary>
    ''' IsNext selects the save-and-continue flow and isprint prints the saved order before the form
    ''' closes or is cleared.
    ''' </summary>
    Private Sub Save(IsNext As Boolean, isprint As Boolean)
        ' Only Add and Edit get past this check; in View or None the method returns without any
        ' message.
        If Not _State = StatusForm.View And Not _State = StatusForm.None Then
            ' Each required-field check shows its warning, focuses the control and returns before
            ' anything is written, so the order of the checks decides which warning the user sees
            ' first.
            If IdServiceTextBox.Text.Trim = "" Then
                MessageBox.ShowServiceIDWarning()
                IdServiceTextBox.Focus()
                Exit Sub
            End If

            If CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowCustomerNameWarning()
                CustomerMultiColumnComboBox.Focus()
                Exit Sub
            End If

            If TitleMultiTypeTextBox.Text.Trim = "" Then

                MessageBox.ShowTitleWarning()
                TitleMultiTypeTextBox.Focus()
                Exit Sub

            End If

            ' CheckCode returning True means the ID is already in the table, which blocks the
            ' save. In Add mode every ID is checked, while in Edit mode the ID is checked only
            ' when it was changed.
            Dim isvalidCode As Boolean = False
            If _State = StatusForm.Add Then
                isvalidCode = SQL.CheckCode(ZENTAVIO.AlriVio.DbTable.ServiceWorkOrder, ZENTAVIO.AlriVio.DbColumns.ServiceWorkOrderID, Me.IdServiceTextBox.Text)
                If isvalidCode = True Then
                    MessageBox.ShowIDHasBeenUsed()
                    IdServiceTextBox.Focus()
                    Exit Sub
                End If
            End If

            Dim OBJ As New ZENTAVIO.ServiceWorkOrder

            If _State = StatusForm.Add Then
                ' A new order gets a generated number built from the work-order prefix with 10
                ' passed as the length argument; this number also seeds the file and technician
                ' detail keys below.
                OBJ.ServiceWorkOrderNo = SQL.GenerateNo(ZENTAVIO.AlriVio.DbTable.ServiceWorkOrder, ZENTAVIO.AlriVio.DbColumns.ServiceWorkOrderNo, PrimaryColumns.StrNoServiceWorkOrder, 10)
            ElseIf _State = StatusForm.Edit Then
                OBJ.ServiceWorkOrderNo = _EditedObject.ServiceWorkOrderNo
                ' The stored row is reloaded by its number so the save starts from the current
                ' database values, and the form fields then overwrite a clone of that row.
                Dim editState As ZENTAVIO.ServiceWorkOrder = SQL.SelectObject(Of ZENTAVIO.ServiceWorkOrder)(ZENTAVIO.AlriVio.DbColumns.ServiceWorkOrderNo, _EditedObject.ServiceWorkOrderNo, "")
                If editState Is Nothing = False Then
                    _EditedObject = editState
                    OBJ = IxroRel.Objects.Reflection.Clone(editState)
                Else
                    ' If the row is no longer found, the user may save it as a new order;
                    ' declining abandons the save.
                    If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If

                End If

                ' The comparison ignores case, so changing "ab-1" to "AB-1" triggers no uniqueness
                ' check.
                If _EditedObject.ServiceWorkOrderID.ToUpper <> Me.IdServiceTextBox.Text.ToUpper Then
                    isvalidCode = SQL.CheckCode(ZENTAVIO.AlriVio.DbTable.ServiceWorkOrder, ZENTAVIO.AlriVio.DbColumns.ServiceWorkOrderID, Me.IdServiceTextBox.Text)
                    If isvalidCode = True Then
                        MessageBox.ShowIDHasBeenUsed()
                        IdServiceTextBox.Focus()
                        Exit Sub
                    End If
                End If

            End If

            ' Creation fields and the initial status are set only on insert, so an edit keeps the
            ' values carried over from the cloned row; the update fields are stamped on every
            ' save.
            If _State = StatusForm.Add Then
                OBJ.CreatedBy = SQL.LoginUser.UserName
                OBJ.CreatedOn = Now

                OBJ.ServiceWorkOrderStatusNo = EnumServiceWorkOrderStatus.baru
            End If
            OBJ.UpdateBy = SQL.LoginUser.UserName
            OBJ.UpdateOn = Now

            OBJ.Remarks = DescriptionMultiTypeTextBox.Text
            OBJ.ServiceWorkOrderID = IdServiceTextBox.Text
            OBJ.ServiceWorkOrderDate = ServiceDateTimePicker.Value
            OBJ.CustomerNo = CustomerMultiColumnComboBox.SelectedValue
            ' Optional lookups left empty are not assigned, so in Edit the object keeps the
            ' reloaded row's value. The serial number is stored only when a product is selected
            ' and the box is non-empty.
            If ProductMultiColumnComboBox.SelectedValue Is Nothing = False Then
                OBJ.ProductNo = ProductMultiColumnComboBox.SelectedValue
                If SerialNumberTextBox.Text IsNot Nothing AndAlso SerialNumberTextBox.Text <> "" Then
                    OBJ.ProductSerialNumberID = SerialNumberTextBox.Text
                End If
            End If
            OBJ.HP = HPMultiTypeTextBox.Text
            OBJ.HP2 = Hp2TextBox.Text
            OBJ.ServiceWorkOrderTitle = TitleMultiTypeTextBox.Text
            OBJ.Address = AddressMultiTextBox.Text
            OBJ.Email = EmailMultiTypeTextBox.Text
            If TechnicianMultiColumnComboBox.SelectedValue Is Nothing = False Then
                OBJ.TechnicianNo = TechnicianMultiColumnComboBox.SelectedValue.ToString()
            End If
            OBJ.Alias = AliasMultiTypeTextBox.Text

            If SalesmanMultiColumnComboBox.SelectedValue Is Nothing = False Then
                OBJ.SalesmanNo = SalesmanMultiColumnComboBox.SelectedValue.ToString
            End If
            If DPMultiColumnComboBox.SelectedValue Is Nothing = False Then
                OBJ.CustomerDownPaymentNo = DPMultiColumnComboBox.SelectedValue.ToString
            End If

            Dim ListOfDetFile As New List(Of ZENTAVIO.ServiceWorkOrderFile)

            ' If a source file lies outside the image folder, it is copied there. When a file of
            ' that name already exists, the user is asked whether to go on and the existing file
            ' is kept. Answering No abandons the save, even if earlier files in the loop were
            ' already copied.
            For i As Integer = 0 To ListView1.Items.Count - 1
                Dim detf As New ZENTAVIO.ServiceWorkOrderFile
                Dim fi As New FileInfo(ListView1.Items(i).Tag)
                detf.Filename = fi.Name
                ' A backslash is added only when the configured folder lacks one, so the folder
                ' C:\Img and the file photo.jpg give C:\Img\photo.jpg.
                Dim newFilename As String = If(Strings.Right(MySettings.ImageFolder, 1) = "\", MySettings.ImageFolder, MySettings.ImageFolder & "\") & fi.Name
                If ListView1.Items(i).Tag <> newFilename Then
                    If File.Exists(newFilename) Then
                        If MsgBox("'" & fi.Name & "' sudah ada. Lanjutkan?", vbYesNo, MessageboxTitle) = vbNo Then
                            Exit Sub
                        End If
                    Else
                        File.Copy(ListView1.Items(i).Tag, newFilename)
                    End If
                End If

                ' The addition binds tighter than the concatenation, so i + 1 is computed first.
                ' If the order number is A1, the third attachment gets the key A1-3.
                detf.ServiceWorkOrderFilesNo = OBJ.ServiceWorkOrderNo & "-" & i + 1
                detf.ServiceWorkOrderNo = OBJ.ServiceWorkOrderNo
                ListOfDetFile.Add(detf)
            Next

            Dim ListOfTechnician As New List(Of ZENTAVIO.ServiceWorkOrderTechnician)


            ' Rows with no technician number are skipped. A grid technician may not be the head
            ' technician chosen in the combo box, and may not appear twice. Either case warns and
            ' abandons the save before anything is written.
            For Each row As DataGridViewRow In VDataGridView1.Rows
                Dim t As New ZENTAVIO.ServiceWorkOrderTechnician
                If row.Cells(TechnicianNoColumn.Index).Value Is Nothing Then Continue For

                If TechnicianMultiColumnComboBox.SelectedValue Is Nothing = False Then
                    If row.Cells(TechnicianNoColumn.Index).Value.ToString = TechnicianMultiColumnComboBox.SelectedValue.ToString Then
                        MessageBox.ShowTechnicianAlreadyUsedAsHeadTechnicianWarning(row.Cells(TechnicianNameColumn.Index).Value.ToString)
                        Exit Sub
                    End If
                End If

                ' The duplicate test only sees technicians collected from earlier rows, so the
                ' second occurrence is the one reported.
                Dim LO2 = (From tech As ZENTAVIO.ServiceWorkOrderTechnician In ListOfTechnician
                           Where tech.TechnicianNo = row.Cells(TechnicianNoColumn.Index).Value.ToString
                           Select tech).ToArray
                If LO2.Count > 0 Then
                    MessageBox.ShowTechnicianAlreadychoosenWarning(row.Cells(TechnicianNameColumn.Index).Value.ToString)
                    Exit Sub
                End If
                t.ServiceWorkOrderNo = OBJ.ServiceWorkOrderNo
                t.TechnicianNo = row.Cells(TechnicianNoColumn.Index).Value.ToString
                ListOfTechnician.Add(t)
            Next

            ' Setting TicketNo to Nothing when no ticket is selected means an edit no longer
            ' carries the ticket the reloaded row had.
            If SelectedTicket Is Nothing = False Then
                OBJ.TicketNo = SelectedTicket.TicketNo
            Else
                OBJ.TicketNo = Nothing
            End If

            Dim IsOK As Boolean = False
            Dim DeletedIDs As New List(Of ZENTAVIO.ServiceWorkOrder)

            ' An insert saves the header with its file and technician lists in one call. An edit
            ' first deletes the old order through the stored-procedure call, passing the xml
            ' variable that is then handed to the save. It then saves the rebuilt object under the
            ' same order number.
            If _State = StatusForm.Add Then
                IsOK = SQL.SaveServiceWorkOrder(OBJ, ListOfDetFile, ListOfTechnician, Nothing, True, True)
            Else

                Dim xml As XElement = Nothing

                DeletedIDs.Add(_EditedObject)
                SQL.DeleteServiceWorkOrderWithSP(DeletedIDs, xml, False)
                IsOK = SQL.SaveServiceWorkOrder(OBJ, ListOfDetFile, ListOfTechnician, xml, False, True)

            End If
            ' With save-and-continue, _HasSaved records that an order was stored, so FormClosing
            ' still refreshes the list. The form then returns to Add mode with no edited object.
            If IsOK Then
                If isprint Then
                    Print(False, Nothing, OBJ, Nothing)
                End If
                If IsNext Then
                    If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
                        _HasSaved = True
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        Me.DialogResult = DialogResult.OK
                        Me.Close()
                    End If
                Else
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                End If

            Else
                ' On failure the form stays open in its current state so the user can retry.
                MessageBox.ShowSaveFailed()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Plain save: closes with OK on success and does not print.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False, False)
    End Sub

    ''' <summary>
    ''' Same save, but on success the user is offered to continue with a cleared form.
    ''' </summary>
    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True, False)
    End Sub

    Private Sub CustomerForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The work order list is refreshed when the form closes with OK, which Save sets after a
        ' successful save, or when orders were saved earlier through save-and-continue, even if the
        ' form is then closed with Tutup.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            BISGlobalFunction.RefreshServiceWorkOrder()
        End If
    End Sub

    Private Sub IdServiceTextBox_LostFocus(sender As Object, e As EventArgs) Handles IdServiceTextBox.LostFocus
        ' Outside View mode, leaving the ID box on an ID that already exists switches the form to
        ' editing that order and loads it.
        If _State = StatusForm.View Then Exit Sub
        Dim Customer As ZENTAVIO.ServiceWorkOrder = SQL.SelectObject(Of ZENTAVIO.ServiceWorkOrder)(ZENTAVIO.AlriVio.DbColumns.ServiceID, IdServiceTextBox.Text, "")
        If Not Customer Is Nothing Then
            Status = StatusForm.Edit
            _EditedObject = Customer
            LoadData(Customer)
        End If

    End Sub

    Private Sub IdServiceTextBox_TextChanged(sender As Object, e As EventArgs) Handles IdServiceTextBox.TextChanged

    End Sub

    'Browse--------------------------------------------------
    Private Sub BrowseSupplierButton_Click(sender As Object, e As EventArgs) Handles BrowseCustomerButton.Click
        ' The chosen customer is applied by setting the combo's selected value to its number, and
        ' the dialog is disposed whatever the result.
        Dim browseform As New BrowseForm
        browseform.BrowseType = BrowseForm.BrowseTypes.Customer
        If browseform.ShowDialog = DialogResult.OK Then
            CustomerMultiColumnComboBox.SelectedValue = CType(browseform.SelectedObject, ZENTAVIO.Customer).CustomerNo
        End If
        browseform.Dispose()

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles BrowseProductButton.Click
        Dim browseform As New BrowseForm
        browseform.BrowseType = BrowseForm.BrowseTypes.Products
        If browseform.ShowDialog = DialogResult.OK Then
            ProductMultiColumnComboBox.SelectedValue = CType(browseform.SelectedObject, ZENTAVIO.Product).ProductNo
            ' Once a product is picked, the serial-number browse is enabled only when the
            ' product's control type is something other than NoControl.
            Dim p As ZENTAVIO.Product = ProductMultiColumnComboBox.SelectedItem
            If p.ProductControlTypeNo <> EnumProductControlType.NoControl Then
                BrowseSNButton.Enabled = True
            Else
                BrowseSNButton.Enabled = False
            End If
        End If

        browseform.Dispose()
    End Sub

    Private Sub ProductComboBox_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub AddToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddToolStripMenuItem.Click
        ' Files are only listed here; copying into the image folder happens in Save.
        Using ofd As New OpenFileDialog
            ofd.FileName = ""
            ofd.Filter = "Image Files (*.jpg, *.png, *.jpeg)|*.jpg;*.png;*.jpeg|All Files (*.*)|*.*"
            ofd.Multiselect = True
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' An error on one file is shown and the next file is tried; answering No to the
                ' duplicate question stops adding the remaining files.
                For Each fn As String In ofd.FileNames
                    Try

                        Dim fileI As New FileInfo(fn)
                        ' Files already in the image folder skip the name check. For other files,
                        ' an existing file with the same name triggers the question, because Save
                        ' would keep that file and not copy the new one.
                        If fileI.DirectoryName <> MySettings.ImageFolder Then
                            If File.Exists(MySettings.ImageFolder & "\" & fileI.Name) Then
                                If MsgBox("'" & fileI.Name & "' sudah ada. Lanjutkan?", vbYesNo, GlobalModule.MessageboxTitle) = vbNo Then
                                    Exit Sub
                                End If
                            End If
                        End If

                        ' Images get a thumbnail keyed by their full path, and the list item uses
                        ' the same key so it shows that thumbnail. Other files are listed by name
                        ' without extension under a key that has no image.
                        If IsImage(fileI) = True Then
                            ImageList1.Images.Add(fn, LoadImageCopy(fn))
                            Dim itm As ListViewItem = ListView1.Items.Add(fileI.Name.Replace(fileI.Extension, ""), fn)
                            itm.Tag = fn
                        Else
                            Dim itm As ListViewItem = ListView1.Items.Add(IO.Path.GetFileNameWithoutExtension(fileI.Name), fn)
                            itm.Tag = fn
                        End If

                    Catch ex As Exception
                        MsgBox("'" & fn & "': " & ex.Message, MsgBoxStyle.Exclamation, GlobalModule.MessageboxTitle)
                    End Try

                Next
            End If
        End Using
    End Sub

    Private Sub ListView1_KeyUp(sender As Object, e As KeyEventArgs) Handles ListView1.KeyUp
        ' Delete removes the selected items from the list and, for images, the thumbnail under the
        ' item's image key; files already copied into the image folder stay on disk.
        If e.KeyCode = Keys.Delete Then
            If ListView1.SelectedItems.Count > 0 Then
                If MsgBox("Are you sure want to delete?", vbYesNo, GlobalModule.MessageboxTitle) = vbYes Then
                    For Each selectedNode As ListViewItem In ListView1.SelectedItems
                        If IsImage(New FileInfo(selectedNode.Tag.ToString)) = True Then
                            ImageList1.Images.RemoveByKey(selectedNode.ImageKey)
                        End If

                        ListView1.Items.RemoveAt(selectedNode.Index)


                    Next
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' The extension test ignores case, so .Jpg and .JPEG count as images, while any other
    ''' extension such as .gif returns False.
    ''' </summary>
    Private Function IsImage(fi As FileInfo) As Boolean
        If fi.Extension.ToUpper = ".JPG" Then
            Return True
        ElseIf fi.Extension.ToUpper = ".PNG" Then
            Return True
        ElseIf fi.Extension.ToUpper = ".JPEG" Then
            Return True
        Else
            Return False
        End If

    End Function

    'PRODUCT SERIAL NUMBER
    Private Sub BrowseSNButton_Click(sender As Object, e As EventArgs) Handles BrowseSNButton.Click
        ' The serial-number browse is filtered by the selected product number through whereno, and
        ' only the text box is filled with the chosen ID.
        If ProductMultiColumnComboBox.SelectedValue Is Nothing = False Then
            Dim browseform As New BrowseForm
            browseform.whereno = ProductMultiColumnComboBox.SelectedValue.ToString
            browseform.BrowseType = BrowseForm.BrowseTypes.SerialNumber
            If browseform.ShowDialog = DialogResult.OK Then
                SerialNumberTextBox.Text = CType(browseform.SelectedObject, ZENTAVIO.ProductSerialNumber).ProductSerialNumberID
            End If
        Else
            MessageBox.ShowProductWarning()
        End If
    End Sub

    Private Sub BrowseTechnicianButton_Click(sender As Object, e As EventArgs) Handles BrowseTechnicianButton.Click
        Dim browseform As New BrowseForm
        browseform.BrowseType = BrowseForm.BrowseTypes.Technician
        If browseform.ShowDialog = DialogResult.OK Then
            ' The combo is rebound through Binding with the chosen technician before SelectedValue
            ' is set, so the value is selected against the rebound list.
            Binding.RebindingTechnicianComboBox(browseform.SelectedObject, TechnicianMultiColumnComboBox)

            TechnicianMultiColumnComboBox.SelectedValue = CType(browseform.SelectedObject, ZENTAVIO.Technician).TechnicianNo
        End If
    End Sub

    Private Sub BrowseDPButton_Click(sender As Object, e As EventArgs) Handles BrowseDPButton.Click
        ' Down payments are browsed per customer, so a customer must be chosen first; the payment
        ' combo is rebound for that customer before the chosen payment is selected.
        If CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowCustomerWarning()
        Else
            Dim browseform As New BrowseForm
            browseform.BrowseType = BrowseForm.BrowseTypes.CustomerDP
            browseform.whereno = CustomerMultiColumnComboBox.SelectedValue.ToString
            If browseform.ShowDialog = DialogResult.OK Then
                Binding.RebindingCustomerDownPaymentComboBox(browseform.SelectedObject, CustomerMultiColumnComboBox.SelectedValue.ToString, DPMultiColumnComboBox)
                DPMultiColumnComboBox.SelectedValue = CType(browseform.SelectedObject, ZENTAVIO.CustomerDownPayment).CustomerDownPaymentNo
            End If
            browseform.Dispose()
        End If
    End Sub

    Private Sub VDataGridView1_TextBoxButtonClicked(sender As Object, e As IxroRel.Control.VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        ' Only the ID column's button opens the browse. Each pick appends a new row and leaves the
        ' clicked row unchanged, and Save catches any duplicates later.
        If e.ColumnIndex = TechnicianIDColumn.Index Then
            Dim browseform As New BrowseForm
            browseform.BrowseType = BrowseForm.BrowseTypes.Technician
            If browseform.ShowDialog = Windows.Forms.DialogResult.OK Then
                If browseform.SelectedObject IsNot Nothing Then
                    Dim technician As ZENTAVIO.Technician = browseform.SelectedObject
                    Dim selectedRowIndex As Integer = VDataGridView1.Rows.Add
                    Dim seleted As DataGridViewRow = VDataGridView1.Rows(selectedRowIndex)
                    seleted.Cells(TechnicianNameColumn.Index).Value = technician.TechnicianName
                    seleted.Cells(TechnicianIDColumn.Index).Value = technician.TechnicianID
                    seleted.Cells(TechnicianNoColumn.Index).Value = technician.TechnicianNo
                End If
            End If
        End If
    End Sub

    Private Sub ProductMultiColumnComboBox_SelectedValueChanged(sender As Object, e As EventArgs)
        ' A newly chosen product clears the serial number, which was picked for the earlier
        ' product; clearing the product leaves the text as is, though Save then ignores it.
        If ProductMultiColumnComboBox.SelectedValue Is Nothing = False Then
            SerialNumberTextBox.Text = ""
        End If
    End Sub
End Class
