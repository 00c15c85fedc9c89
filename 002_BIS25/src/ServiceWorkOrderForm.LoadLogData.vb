' Fills the service work order form from one mixed list of loaded objects, picking each record
' kind out of it by type. The first ServiceWorkOrder supplies the header fields, and its sales,
' ticket and technician numbers are looked up through SQL.SelectObject to show related values.
' Attached files become ListView1 entries, and assigned technicians become rows of VDataGridView1.
' The detail, item, serial number and combination records are passed on to LoadSWOLogDetail.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Partial Public Class ServiceWorkOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Property"
#End Region

#Region "Methods"
    ''' <summary>
    ''' The list can hold several record types, and order in it does not matter, since each section
    ''' filters it with OfType.
    ''' </summary>
    Private Sub LoadLogData(ALLobj As List(Of Object))
        If ALLobj IsNot Nothing AndAlso ALLobj.Count > 0 Then
            Dim theSWO As ServiceWorkOrder = Nothing
            ' Only the first ServiceWorkOrder is used, and any others are ignored; with none, the
            ' form is left untouched.
            theSWO = ALLobj.OfType(Of ServiceWorkOrder).FirstOrDefault
            If theSWO Is Nothing Then
                Return
            End If
            InfoLabel.Visible = True
            ' The format gives a two-digit year and a 24-hour clock, and vbCr on the next line
            ' puts the edit stamp on a second line.
            InfoLabel.Text = "Created By: " & theSWO.CreatedBy & " On " & theSWO.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
            InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & theSWO.UpdateBy & " On " & theSWO.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
            If theSWO Is Nothing Then
                Return
            End If
            If theSWO.SalesNo IsNot Nothing Then
                ' The order keeps only the sales number, so the Sales row is fetched to show its
                ' SalesID; if no row matches, the box keeps its old text.
                Dim SalesObject = SQL.SelectObject(Of Sales)(DbColumns.SalesNo, theSWO.SalesNo, "")
                If SalesObject IsNot Nothing Then
                    SalesMultiTypeTextBox.Text = SalesObject.SalesID
                End If
            End If

            If theSWO.CustomerDownPaymentNo IsNot Nothing Then
                DPMultiColumnComboBox.SelectedValue = theSWO.CustomerDownPaymentNo
            End If
            TitleMultiTypeTextBox.Text = theSWO.ServiceWorkOrderTitle
            HPMultiTypeTextBox.Text = theSWO.HP
            Hp2TextBox.Text = theSWO.HP2
            EmailMultiTypeTextBox.Text = theSWO.Email
            AddressMultiTextBox.Text = theSWO.Address
            ' Unlike the fields below, the customer is assigned even when CustomerNo is empty.
            CustomerMultiColumnComboBox.SelectedValue = theSWO.CustomerNo
            ' Blank or whitespace-only numbers leave the combo's current selection in place.
            If theSWO.TechnicianNo IsNot Nothing AndAlso theSWO.TechnicianNo.Trim <> "" Then
                TechnicianMultiColumnComboBox.SelectedValue = theSWO.TechnicianNo
            End If
            If theSWO.ProductNo IsNot Nothing Then
                ProductMultiColumnComboBox.SelectedValue = theSWO.ProductNo
            End If
            If theSWO.ProductSerialNumberID IsNot Nothing AndAlso theSWO.ProductSerialNumberID.Trim <> "" Then
                SerialNumberTextBox.Text = theSWO.ProductSerialNumberID
            End If
            DescriptionMultiTypeTextBox.Text = theSWO.Remarks
            IdServiceTextBox.Text = theSWO.ServiceWorkOrderID
            ServiceDateTimePicker.Value = theSWO.ServiceWorkOrderDate
            If theSWO.TicketNo IsNot Nothing AndAlso theSWO.TicketNo.Trim <> "" Then
                ' SelectedTicket becomes Nothing if no ticket matches, but keeps its old value
                ' when TicketNo is blank.
                SelectedTicket = SQL.SelectObject(Of Ticket)(DbColumns.TicketNo, theSWO.TicketNo, "")
            End If
            If theSWO.SalesmanNo IsNot Nothing AndAlso theSWO.SalesmanNo.Trim <> "" Then
                SalesmanMultiColumnComboBox.SelectedValue = theSWO.SalesmanNo
            End If
            If theSWO.Alias IsNot Nothing AndAlso theSWO.Alias.Trim <> "" Then
                AliasMultiTypeTextBox.Text = theSWO.Alias
            End If

            Dim FileObjs = ALLobj.OfType(Of ServiceWorkOrderFile).ToList()

            If FileObjs IsNot Nothing AndAlso FileObjs.Count > 0 Then
                Dim FileName As String
                Dim I As Integer
                For I = 0 To FileObjs.Count - 1
                    FileName = FileObjs.ToList(I).Filename
                    ' This adds a trailing backslash only when one is missing, so "C:\Img" and
                    ' "C:\Img\" both give "C:\Img\a.jpg" for "a.jpg".
                    Dim FolderPicture As String = If(Strings.Right(MySettings.ImageFolder, 1) = "\", MySettings.ImageFolder, MySettings.ImageFolder & "\")
                    ' Attachments whose file is not in the image folder are skipped without
                    ' notice.
                    If IO.File.Exists(FolderPicture & FileName) Then
                        Dim _fi As New IO.FileInfo(FolderPicture & FileName)
                        If IsImage(_fi) Then
                            ' The full path is the image key, and the item added next uses that
                            ' same key, which links the item to its picture.
                            ImageList1.Images.Add(FolderPicture & FileName, LoadImageCopy(FolderPicture & FileName))
                            ' Replace removes every occurrence of the extension text, so
                            ' "x.jpg.jpg" shows as "x".
                            Dim _item As ListViewItem = ListView1.Items.Add(_fi.Name.Replace(_fi.Extension, ""), FolderPicture & FileName)
                            _item.Tag = FolderPicture & FileName
                        Else
                            Dim _item As ListViewItem = ListView1.Items.Add(IO.Path.GetFileNameWithoutExtension(_fi.Name))
                            ' Non-image items get no image key, and every item keeps its full path
                            ' in Tag.
                            _item.Tag = FolderPicture & FileName
                        End If

                    End If
                Next
            End If


            Dim ServiceWorkOrderTechnicianList = ALLobj.OfType(Of ServiceWorkOrderTechnician).ToList()

            If Not ServiceWorkOrderTechnicianList Is Nothing And ServiceWorkOrderTechnicianList.Count > 0 Then
                For Each ServiceWorkOrderTechnician In ServiceWorkOrderTechnicianList
                    ' A link whose technician number finds no Technician row adds no grid row.
                    Dim Technician = SQL.SelectObject(Of Technician)(DbColumns.TechnicianNo, ServiceWorkOrderTechnician.TechnicianNo, "")
                    If Not Technician Is Nothing Then
                        ' Rows.Add returns the index of the new row, which is then filled cell by
                        ' cell through the column indexes.
                        Dim ctr = VDataGridView1.Rows.Add()
                        Dim row = VDataGridView1.Rows(ctr)
                        row.Cells(TechnicianNoColumn.Index).Value = Technician.TechnicianNo
                        row.Cells(TechnicianIDColumn.Index).Value = Technician.TechnicianID
                        row.Cells(TechnicianNameColumn.Index).Value = Technician.TechnicianName
                    End If
                Next
            End If

            Dim alldetail As List(Of ServiceWorkOrderDetail)
            Dim allitem As List(Of ServiceWorkOrderItemDetail)
            Dim allitemsn As List(Of ServiceWorkOrderItemSN)
            Dim allcombine As List(Of ServiceWorkOrderItemCombination)

            alldetail = ALLobj.OfType(Of ServiceWorkOrderDetail).ToList()
            allitem = ALLobj.OfType(Of ServiceWorkOrderItemDetail).ToList()
            allitemsn = ALLobj.OfType(Of ServiceWorkOrderItemSN).ToList()
            allcombine = ALLobj.OfType(Of ServiceWorkOrderItemCombination).ToList()
            ' The lists can be empty when the order has no such records.
            LoadSWOLogDetail(alldetail, allitem, allitemsn, allcombine)
        End If
    End Sub


#End Region

End Class
