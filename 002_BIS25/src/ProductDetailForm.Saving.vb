' Implements the save side of the product detail form, along with its picture, gallery and ID
' lookup handlers. Save checks the header fields and resolves the product number: it is generated
' on add and reloaded from the database on edit. It then fills a Product from the controls and
' stores the main picture and gallery photos, either by copying them into the local image folder
' or by uploading them to a catalog path, as the IsUsingSSD setting decides. Finally it gathers
' detail rows and language names from the two grids and saves; an edit deletes the stored product
' and saves it again. ActualImage, PictureBox1.Image and ImagePath are shared with the browse,
' capture and delete handlers, while ImageList1 and the ListView1 tags carry gallery paths from
' AddToolStripMenuItem_Click into Save.
Imports ZENTAVIO.AlriVio.Enumerator
Imports System.IO
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports IxroRel.Control


Partial Public Class ProductDetailForm
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub Save(ByVal IsNext As Boolean)
        ' Pending edits in both grids are committed first, so the row loops below read the values
        ' the user just typed rather than the last committed ones.
        VDataGridView1.EndEdit()
        VDataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        LanguageVDataGridView.EndEdit()
        LanguageVDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)


        ' Required fields are checked in screen order, and whitespace counts as empty; the first
        ' empty one shows its warning, takes focus and ends the save before any database call.
        If ProductIDMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowProductIDWarning()
            ProductIDMultiTypeTextBox.Focus()
            Exit Sub
        End If

        If ProductNameMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowProductNameWarning()
            ProductNameMultiTypeTextBox.Focus()
            Exit Sub
        End If

        If SalesPriceMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowProductPriceWarning()
            SalesPriceMultiTypeTextBox.Focus()
            Exit Sub
        End If

        If SalesOrderPriceMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowProductOrderPriceWarning()
            SalesOrderPriceMultiTypeTextBox.Focus()
            Exit Sub
        End If

        If WarehouseMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowWarehouseWarning()
            WarehouseMultiColumnComboBox.Focus()
            Exit Sub
        End If

        Dim photoList As New List(Of ProductPhoto)
        Dim o As New Product
        Dim item As ProductPhoto = Nothing

        Dim d As New ProductDetail

        ' On add the typed ID must be free; on edit the record is reloaded, so the save starts
        ' from the stored row rather than the copy loaded when the form opened.
        If _State = StatusForm.Add Then

            If SQL.CheckCode(DbTable.Product, DbColumns.ProductID, ProductIDMultiTypeTextBox.Text) Then
                ' If the user accepts, a generated ID replaces the typed one and the save goes on;
                ' otherwise focus returns to the ID box and nothing is saved.
                If MessageBox.ShowIDHasBeenUsedContinuous = MsgBoxResult.Yes Then
                    ProductIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Product, DbColumns.ProductID, PrimaryColumns.StrProductNo)
                Else
                    ProductIDMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
            ' ProductNo is generated apart from the typed ProductID, and every child list built
            ' below copies this number.
            o.ProductNo = SQL.GenerateNo(DbTable.Product, DbColumns.ProductNo, PrimaryColumns.StrProductNo, 10)
        ElseIf _State = StatusForm.Edit Then
            o.ProductNo = _EditedObject.ProductNo
            ' If the row has vanished since the form loaded, Yes switches the form to Add through
            ' Status and No stops the save. When the row is found, o becomes that fresh row, so
            ' fields not set from the controls below keep their stored values.
            Dim tempProduct As Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, _EditedObject.ProductNo, "")
            If tempProduct Is Nothing Then
                If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                    Status = StatusForm.Add
                Else
                    Exit Sub
                End If
            Else
                _EditedObject = tempProduct
                o = tempProduct
            End If

            ' The uniqueness check runs only when the ID differs case-insensitively from the
            ' stored one, so keeping or re-casing the product's own ID is not reported as taken.
            If _EditedObject.ProductID.ToUpper <> ProductIDMultiTypeTextBox.Text.ToUpper Then
                If SQL.CheckCode(DbTable.Product, DbColumns.ProductID, ProductIDMultiTypeTextBox.Text) Then
                    MessageBox.ShowIDHasBeenUsed()
                    ProductIDMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If

        End If

        ' Stock and opening values start at zero, and creation stamps are set only for a new
        ' product; on edit they come from the reloaded row.
        If _State = StatusForm.Add Then
            o.OpeningQty = 0
            o.OpeningBalance = 0
            o.OpeningDate = Nothing
            o.OpeningPrice = 0
            o.AVGPrice = 0
            o.Qty = 0
            o.TotalValue = 0
            o.CreatedBy = SQL.LoginUser.UserName
            o.CreatedOn = Now()
            o.BranchNo = SQL.LoginUser.BranchNo
        End If
        ' These fields are overwritten from the form on every save, and the type, pricing and
        ' control settings below are set to the same constants for every product saved here,
        ' whatever the stored row held.
        o.ProductID = ProductIDMultiTypeTextBox.Text
        o.ProductName = ProductNameMultiTypeTextBox.Text
        o.BarcodeNo = BarcodeNoMultiTypeTextBox.Text
        o.SMSID = SMSIDMultiTypeTextBox.Text
        o.Unit = UnitNameMultiTypeTextBox.Text
        o.WarehouseNo = WarehouseMultiColumnComboBox.SelectedValue.ToString
        o.UpdateBy = SQL.LoginUser.UserName
        o.UpdateOn = Now()
        o.ProductTypeNo = EnumProductType.Group
        o.SalesCalculationMethodNo = EnumSalesCalculationMethods.UseDefault
        o.PurchasePriceTypeNo = EnumPriceType.FixPrice
        o.SalesPriceTypeNo = EnumPriceType.FixPrice
        o.DiscountTypeNo = EnumDiscountType.Percent
        o.POSOrderStatusNo = EnumPOSOrderStatus.Selesai
        ' An empty selection in an optional combo box becomes Nothing, clearing any account or
        ' category the stored row had.
        If SalesAccountMultiColumnComboBox.SelectedValue IsNot Nothing Then o.SalesAccountNo = SalesAccountMultiColumnComboBox.SelectedValue.ToString Else o.SalesAccountNo = Nothing
        If SalesReturnAccountMultiColumnComboBox.SelectedValue IsNot Nothing Then o.SalesReturnAccountNo = SalesReturnAccountMultiColumnComboBox.SelectedValue.ToString Else o.SalesReturnAccountNo = Nothing
        If SalesDiscountAccountMultiColumnComboBox.SelectedValue IsNot Nothing Then o.SalesItemDiscountAccountNo = SalesDiscountAccountMultiColumnComboBox.SelectedValue.ToString Else o.SalesItemDiscountAccountNo = Nothing
        If CategoryIDMultiColumnComboBox.SelectedValue IsNot Nothing Then o.CategoryNo = CategoryIDMultiColumnComboBox.SelectedValue Else o.CategoryNo = Nothing
        o.MinimumQty = 0
        o.IsSuspended = IsSuspendCheckBox.Checked
        o.ProductControlTypeNo = EnumProductControlType.NoControl
        o.Duration = Nothing
        o.DefaultSalesDiscount = ""

        o.SalesPrice = SalesPriceMultiTypeTextBox.TextToDecimal
        o.SalesOrderPrice = SalesOrderPriceMultiTypeTextBox.TextToDecimal
        o.OutOfOrder = OutofOrderCheckBox.Checked
        ' v picks where images go. It stays False unless the IsUsingSSD setting exists with a
        ' non-blank value, which is then converted to Boolean; True uploads to the catalog path
        ' and False copies into the local image folder.
        Dim temp As List(Of Setting) = SQL.AllSettings.Where(Function(x) x.SettingName = "IsUsingSSD").Select(Function(x) x).ToList
        Dim v As Boolean = False
        If temp IsNot Nothing AndAlso temp.Count > 0 Then
            Dim g As Setting = temp.Item(0)
            If g.SettingValue.Trim <> "" Then
                v = g.SettingValue
            End If
        End If
        Dim CatalogPath As String = SQL.GetSetting(EnumSettings.CatalogePath)
        If Not v Then
            ' Local mode needs both a displayed picture and an existing source file; a cleared
            ' picture or a missing file stores an empty file name.
            If PictureBox1.Image IsNot Nothing AndAlso IO.File.Exists(ImagePath) Then

                Try
                    Dim p As New IO.FileInfo(ImagePath)
                    ' The target is the image folder with a trailing backslash ensured, plus the
                    ' source's file name; for example, folder Img and source Pics\a.jpg give
                    ' Img\a.jpg.
                    Dim item2save As String = If(Strings.Right(ZENTAVIO.AlriVio.MySettings.ImageFolder, 1) = "\", ZENTAVIO.AlriVio.MySettings.ImageFolder, ZENTAVIO.AlriVio.MySettings.ImageFolder & "\") & p.Name
                    ' No copy is made when the picture already sits at the target. An existing
                    ' target is never overwritten: Yes keeps the file already there under that
                    ' name, and No ends the whole save.
                    If ImagePath <> item2save Then
                        If File.Exists(item2save) Then
                            If MsgBox("'" & p.Name & "' sudah ada. Lanjutkan?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle) = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        Else
                            File.Copy(ImagePath, item2save)
                        End If

                    End If
                    ' Any error in this block is shown and ends the save.
                    o.FileName = p.Name

                Catch ex As Exception
                    MsgBox(ex.Message)
                    Exit Sub
                End Try
            Else
                o.FileName = ""
            End If
        Else
            Try
                ' Upload mode sends the full-size ActualImage, not the scaled preview, together
                ' with _EditedImage. With a blank catalog path nothing is uploaded, and o.FileName
                ' keeps whatever value o already carried.
                If PictureBox1.Image IsNot Nothing AndAlso ActualImage IsNot Nothing Then
                    Dim p As String = Path.GetFileName(ImagePath)
                    If CatalogPath IsNot Nothing AndAlso CatalogPath.Trim <> "" Then
                        o.FileName = BISGlobalFunction.SaveImageToOnline(p, ActualImage, CatalogPath, _EditedImage)
                    End If
                Else
                    o.FileName = ""
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
                Exit Sub
            End Try
        End If

        ' Level 1 of the price list follows the sales price box, and every level is stamped with
        ' ProductNo, which on add was generated just above.
        For Each e As SalesPriceLevel In _SalesPrice
            If e.SalesPriceLevelNo = 1 Then
                e.SalesPrice = SalesPriceMultiTypeTextBox.TextToDecimal
            End If
            e.ProductNo = o.ProductNo
        Next

        Dim POList As New List(Of ProductDetail)
        Dim column As Integer = 0
        ' Each row other than the grid's new-row placeholder becomes a detail line; a missing,
        ' blank or zero quantity on any row shows a warning and stops the save.
        For Each row As DataGridViewRow In VDataGridView1.Rows
            Dim pd As New ProductDetail

            With row
                If .IsNewRow Then Continue For
                column += 1
                pd.ProductNo = o.ProductNo
                pd.ItemNo = .Cells(ProductNoColumn.Index).Value
                pd.UnitName = .Cells(UnitColumn.Index).Value

                If .Cells(QtyColumn.Index).Value Is Nothing Then
                    MessageBox.ShowQtyWarning()
                    Exit Sub
                End If

                ' The blank check comes before CDec, which would throw on an empty string.
                If .Cells(QtyColumn.Index).Value.ToString.Trim = "" Then
                    MessageBox.ShowQtyWarning()
                    Exit Sub
                End If

                If CDec(.Cells(QtyColumn.Index).Value) = 0 Then
                    MessageBox.ShowQtyWarning()
                    Exit Sub
                End If

                pd.Qty = .Cells(QtyColumn.Index).Value
                ' UnitName is set again here with a Nothing guard, so a row with no unit stores an
                ' empty string.
                If .Cells(UnitColumn.Index).Value Is Nothing Then
                    pd.UnitName = ""
                Else
                    pd.UnitName = .Cells(UnitColumn.Index).Value.ToString
                End If
            End With
            POList.Add(pd)
        Next

        Dim languageList As New List(Of ProductLanguage)
        ' Only language rows with a non-blank product name are kept.
        For i As Integer = 0 To LanguageVDataGridView.Rows.Count - 1
            If LanguageVDataGridView.Rows(i).Cells(ProductNameColumn.Index).Value Is Nothing Then Continue For
            If CStr(LanguageVDataGridView.Rows(i).Cells(ProductNameColumn.Index).Value).Trim = "" Then Continue For
            Dim pd As New ProductLanguage
            pd.ProductNo = o.ProductNo
            pd.LanguageNo = LanguageVDataGridView.Rows(i).Cells(LanguageNoColumn.Index).Value
            pd.ProductName = LanguageVDataGridView.Rows(i).Cells(ProductNameColumn.Index).Value
            languageList.Add(pd)
        Next

        ' Each gallery entry's Tag holds the full source path set when it was added. Local mode
        ' copies that file into the image folder under the same duplicate rule as the main
        ' picture. Upload mode looks the thumbnail up in ImageList1 by that path and uploads it
        ' only when CheckImageExists finds no match in _EditedImageList; otherwise it reuses the
        ' plain file name.
        For index As Integer = 0 To ListView1.Items.Count - 1
            item = New ProductPhoto()
            item.ProductNo = o.ProductNo
            If Not v Then
                Dim fileObj As New IO.FileInfo(ListView1.Items.Item(index).Tag)
                item.FileName = fileObj.Name
                Dim item2save As String = If(Strings.Right(ZENTAVIO.AlriVio.MySettings.ImageFolder, 1) = "\", ZENTAVIO.AlriVio.MySettings.ImageFolder, ZENTAVIO.AlriVio.MySettings.ImageFolder & "\") & fileObj.Name
                If CStr(ListView1.Items.Item(index).Tag) <> item2save Then
                    If File.Exists(item2save) Then
                        If MsgBox("'" & fileObj.Name & "' sudah ada. Lanjutkan?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle) = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    Else
                        File.Copy(ListView1.Items.Item(index).Tag, item2save)
                    End If
                End If
            Else
                Dim itemFileName As String = Path.GetFileName(ListView1.Items.Item(index).Tag)
                ' With a blank catalog path the photo gets no file name but is still added to the
                ' list.
                If CatalogPath IsNot Nothing AndAlso CatalogPath.Trim <> "" Then
                    Dim img As Image = ImageList1.Images.Item(CStr(ListView1.Items.Item(index).Tag))
                    If Not BISGlobalFunction.CheckImageExists(img, _EditedImageList, itemFileName) Then
                        item.FileName = BISGlobalFunction.SaveImageToOnline(itemFileName, img, CatalogPath, Nothing)
                    Else
                        item.FileName = itemFileName
                    End If
                End If


            End If

            photoList.Add(item)
        Next index

        ' Both combination lists are passed empty to either save call.
        Dim productCombinationList As New List(Of ProductCombination)
        Dim productCombinationDetailList As New List(Of ProductCombinationDetail)

        Dim result As Boolean = False
        Dim productList As New List(Of Product)
        ' Add inserts directly, passing True in the position where the edit call passes False;
        ' edit removes the reloaded _EditedObject through productList before saving o again.
        If _State = StatusForm.Add Then
            result = SQL.SaveProduct(o, Nothing, photoList, _SalesPrice, POList, languageList, Nothing, productCombinationList, productCombinationDetailList, Nothing, Nothing, True, True, True, Nothing)
        Else
            Dim XFileList As XElement = Nothing

            productList.Add(_EditedObject) 'kita langsung delete. lalu add lagi

            ' XFileList starts as Nothing and is passed to both the delete and the save that
            ' follows. The save runs only when the delete succeeded, in the transaction the
            ' delete opened; a failed save rolls both back, so the stored product stays.
            result = SQL.DeleteProductWithSP(productList, XFileList, False) AndAlso
                     SQL.SaveProduct(o, Nothing, photoList, _SalesPrice, POList, languageList, Nothing, productCombinationList, productCombinationDetailList, Nothing, XFileList, False, True, True, Nothing)
        End If


        ' On success, Save and Next asks whether to keep entering: Yes resets the form to Add with
        ' cleared fields and sets _HasSaved, while No, or a plain Save, closes with OK. A failed
        ' save leaves the form open with its values.
        If result Then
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
            MessageBox.ShowSaveFailed()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' A plain save closes the form with OK whenever it succeeds.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub VDataGridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles VDataGridView1.KeyUp

    End Sub

    ''' <summary>
    ''' The form closes with Cancel even if an earlier Save and Next already stored products;
    ''' _HasSaved records that case.
    ''' </summary>
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Save and Next: a success may reset the form for another product instead of closing it.
    ''' </summary>
    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub VDataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles VDataGridView1.CellContentClick

    End Sub

    ''' <summary>
    ''' Any state other than Add or View gets the edit caption.
    ''' </summary>
    Private Sub ProductGroupForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged

        If e = StatusForm.Add Then
            Me.Text = "Produk Group [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Produk Group [View]"
        Else
            Me.Text = "Produk Group [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' ActualImage keeps the full-size picture for upload, PictureBox1 shows a scaled copy, and
    ''' ImagePath records the source file for the local copy.
    ''' </summary>
    Private Sub BrowseImageButton_Click(sender As Object, e As EventArgs) Handles BrowseImageButton.Click
        Using e3 As New OpenFileDialog
            e3.FileName = ""
            e3.Filter = "Image Files (*.jpg, *.png, *.jpeg)|*.jpg;*.png;*.jpeg"
            e3.Multiselect = False
            If e3.ShowDialog = DialogResult.OK Then
                Dim oldActual As Image = ActualImage
                Dim oldScaled As Image = PictureBox1.Image
                ActualImage = Image.FromFile(e3.FileName)
                PictureBox1.Image = ScaleImage(ActualImage, PictureBox1.Height, PictureBox1.Width)
                ImagePath = e3.FileName
                ' Old images are disposed only after the new ones are shown. The old scaled one is
                ' kept if it is the same object as the old full-size one, and the old full-size
                ' one is kept if it is _EditedImage, which Save still passes on.
                If oldScaled IsNot Nothing AndAlso oldScaled IsNot oldActual Then oldScaled.Dispose()
                If oldActual IsNot Nothing AndAlso oldActual IsNot _EditedImage Then oldActual.Dispose()
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Clearing the picture is what makes Save store an empty file name; ImagePath is left as it
    ''' was.
    ''' </summary>
    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        PictureBox1.Image = Nothing
        If ActualImage IsNot Nothing Then ActualImage.Dispose()
        ActualImage = Nothing
    End Sub

    ''' <summary>
    ''' Looks up the typed ID and, if a product has it, switches to Edit and loads it, so typing an
    ''' existing ID in Add mode opens that product. In Edit the lookup is skipped while the ID still
    ''' matches the loaded one, trimmed and case-insensitive; in View it is skipped once
    ''' _EditedUserLog is set. No match leaves the form unchanged.
    ''' </summary>
    Private Sub FindData()
        If _State = StatusForm.Edit Then
            If _EditedObject.ProductID.ToUpper.Trim = ProductIDMultiTypeTextBox.Text.Trim.ToUpper Then
                Exit Sub
            End If
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                Exit Sub
            End If
        End If
        Dim mask As Product = SQL.SelectObject(Of Product)(DbColumns.ProductID, ProductIDMultiTypeTextBox.Text, "")
        If Not mask Is Nothing Then
            Status = StatusForm.Edit
            _EditedObject = mask
            LoadData(mask)
        End If
    End Sub


    ''' <summary>
    ''' Enter runs the lookup at once, and leaving the box runs it again; after a match the second
    ''' run is skipped because the ID now matches the loaded product.
    ''' </summary>
    Private Sub ProductIDMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ProductIDMultiTypeTextBox.KeyPress
        If e.KeyChar = ControlChars.Cr Then FindData()
    End Sub

    Private Sub ProductIDMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles ProductIDMultiTypeTextBox.LostFocus
        FindData()
    End Sub


    Private Sub ProductIDMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles ProductIDMultiTypeTextBox.TextChanged

    End Sub

    ''' <summary>
    ''' PreviewForm supplies the captured file's path; the preview is cleared before the new image
    ''' loads, and any error is shown in a message box.
    ''' </summary>
    Private Sub CaptureButton_Click(sender As Object, e As EventArgs) Handles CaptureButton.Click

        Try
            Using f As New PreviewForm
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                ImagePath = f.Path
                Dim oldActual As Image = ActualImage
                Dim oldScaled As Image = PictureBox1.Image
                PictureBox1.Image = Nothing
                ActualImage = Image.FromFile(ImagePath)
                PictureBox1.Image = ScaleImage(ActualImage, PictureBox1.Height, PictureBox1.Width)
                If oldScaled IsNot Nothing AndAlso oldScaled IsNot oldActual Then oldScaled.Dispose()
                If oldActual IsNot Nothing AndAlso oldActual IsNot _EditedImage Then oldActual.Dispose()
            End If
            End Using

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, each selected photo's thumbnail is removed from ImageList1 by its Tag
    ''' path and its entry from ListView1, so Save no longer sees it.
    ''' </summary>
    Private Sub ListView1_KeyUp(sender As Object, e As KeyEventArgs) Handles ListView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            If ListView1.SelectedItems.Count > 0 Then
                If MsgBox("Are you sure want to delete?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle) = MsgBoxResult.Yes Then
                    For Each item As ListViewItem In ListView1.SelectedItems
                        ImageList1.Images.RemoveByKey(item.Tag)
                        ListView1.Items.RemoveAt(item.Index)
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub AddToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddToolStripMenuItem.Click


        ' Each chosen file is listed with its full path as both image key and Tag, which Save
        ' reads later.
        Using f As New OpenFileDialog
            f.FileName = ""
            f.Filter = "Image Files (*.jpg, *.png, *.jpeg)|*.jpg;*.png;*.jpeg|All Files (*.*)|*.*"
            f.Multiselect = True
            If f.ShowDialog = DialogResult.OK Then


                ' Errors on one file are shown and the loop moves on; answering No to a
                ' duplicate name stops adding the remaining files.
                For Each s As String In f.FileNames
                    Try
                        Dim fileObj As New IO.FileInfo(s)
                        ' The duplicate-name prompt applies only to files chosen from outside the
                        ' image folder.
                        If fileObj.DirectoryName <> ZENTAVIO.AlriVio.MySettings.ImageFolder Then
                            If File.Exists(ZENTAVIO.AlriVio.MySettings.ImageFolder & "\" & fileObj.Name) Then
                                If MsgBox("'" & fileObj.Name & "' sudah ada. Lanjutkan?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle) = MsgBoxResult.No Then
                                    Exit Sub
                                End If
                            End If
                        End If
                        ' Only files passing IsImage get a thumbnail in ImageList1, loaded through
                        ' LoadImageCopy; other files are listed without one.
                        If IsImage(fileObj) Then
                            ImageList1.Images.Add(s, LoadImageCopy(s))
                            Dim item As ListViewItem = ListView1.Items.Add(fileObj.Name.Replace(fileObj.Extension, ""), s)
                            item.Tag = s
                        Else
                            Dim item As ListViewItem = ListView1.Items.Add(IO.Path.GetFileNameWithoutExtension(fileObj.Name), s)
                            item.Tag = s
                        End If
                    Catch ex As Exception
                        MsgBox("'" & s & "': " & ex.Message, MsgBoxStyle.Exclamation, GlobalModule.MessageboxTitle)
                    End Try

                Next
            End If
        End Using
    End Sub


End Class
