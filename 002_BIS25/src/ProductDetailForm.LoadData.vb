' Fills the product detail form from one Product: header fields, main picture, account and
' category lookups, prices, the list of component items with their units, per-language names and
' the photo gallery. Each section reads its data through SQL and writes straight into the
' controls, in order. A boolean read once from the settings chooses between local files under
' MySettings.ImageFolder and files under the server image path, for both the main picture and the
' gallery. Image failures are caught so that the rest of the form still loads.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel

Partial Public Class ProductDetailForm
    Inherits DevExpress.XtraEditors.XtraForm


    Private Sub LoadData(ByVal obj As Product)
        ' Button rights are set before the Nothing check, so they reflect the user's update
        ' permission even when no product is passed.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.ProductDetail, ObjectTypes.Menu)
        NextButton.Enabled = SaveButton.Enabled

        If obj Is Nothing Then
            Exit Sub
        End If

        ProductIDMultiTypeTextBox.Text = obj.ProductID
        ProductNameMultiTypeTextBox.Text = obj.ProductName

        WarehouseMultiColumnComboBox.SelectedValue = obj.WarehouseNo

        Dim IsShowPhoto As Boolean = False
        ' Only the first matching setting counts. A blank or missing value leaves IsShowPhoto
        ' False, which selects the local image folder.
        Dim Setting = (From x In SQL.AllSettings Where x.SettingName = EnumSettings.SettingProductIsHideImage Select x)
        If Setting IsNot Nothing AndAlso Setting.Count > 0 Then
            If Setting(0).SettingValue.Trim <> "" Then
                ' The setting text is turned into a Boolean by Visual Basic's implicit conversion,
                ' so it must read as True/False or as a number.
                IsShowPhoto = Setting(0).SettingValue
            End If
        End If

        Dim ImageSavePath As String = SQL.GetSetting(EnumSettings.ProductImagePath)
        ' The server path gets a trailing "/" so file names can be appended directly, e.g.
        ' "photos" becomes "photos/".
        ImageSavePath = If(Strings.Right(ImageSavePath, 1) = "/", ImageSavePath, ImageSavePath + "/")

        If obj.FileName IsNot Nothing Then
            Try
                Dim dirStandard As String = If(Strings.Right(MySettings.ImageFolder, 1) = "\", MySettings.ImageFolder, MySettings.ImageFolder + "\")

                ' Local branch: ActualImage keeps the full-size image, the picture box shows a
                ' copy scaled to its size, and only this branch records ImagePath.
                If Not IsShowPhoto AndAlso IO.File.Exists(dirStandard & obj.FileName) Then
                    ActualImage = Image.FromFile(dirStandard & obj.FileName)
                    PictureBox1.Image = ScaleImage(ActualImage, PictureBox1.Height, PictureBox1.Width)
                    ImagePath = dirStandard & obj.FileName
                ElseIf IsShowPhoto AndAlso ImageSavePath IsNot Nothing AndAlso ImageSavePath.Trim <> "" Then
                    Dim strdirPhoto As String = ImageSavePath ''''''Gambar dari Server'''''''
                    strdirPhoto += obj.FileName
                    ' Server branch: the picture box loads the file itself. The unscaled result is
                    ' kept in both ActualImage and _EditedImage before being replaced by the
                    ' scaled copy.
                    PictureBox1.Load(strdirPhoto)
                    ActualImage = PictureBox1.Image
                    _EditedImage = PictureBox1.Image
                    PictureBox1.Image = ScaleImage(PictureBox1.Image, PictureBox1.Height, PictureBox1.Width)
                Else
                    PictureBox1.Image = Nothing
                    ActualImage = Nothing
                End If

            Catch ex As Exception
                ' Any image error just clears the picture, and loading continues with the price
                ' levels.
                PictureBox1.Image = Nothing
                ActualImage = Nothing
            End Try
        End If

        ''''Loader Sales Level'''''''''
        _SalesPrice = SQL.SelectTable(Of SalesPriceLevel)(DbColumns.ProductNo & "='" & Replace(obj.ProductNo, "'", "''") & "'", -1, "")


        If obj.CategoryNo IsNot Nothing Then
            CategoryIDMultiColumnComboBox.SelectedValue = obj.CategoryNo
        Else
            ' A missing category clears the combo. The account combos below are left unchanged
            ' when their value is Nothing.
            CategoryIDMultiColumnComboBox.SelectedValue = ""
        End If

        If obj.SalesAccountNo IsNot Nothing Then
            SalesAccountMultiColumnComboBox.SelectedValue = obj.SalesAccountNo
        End If
        If obj.SalesReturnAccountNo IsNot Nothing Then
            SalesReturnAccountMultiColumnComboBox.SelectedValue = obj.SalesReturnAccountNo
        End If
        If obj.SalesItemDiscountAccountNo IsNot Nothing Then
            SalesDiscountAccountMultiColumnComboBox.SelectedValue = obj.SalesItemDiscountAccountNo
        End If


        BarcodeNoMultiTypeTextBox.Text = obj.BarcodeNo
        SMSIDMultiTypeTextBox.Text = obj.SMSID
        OutofOrderCheckBox.Checked = obj.OutOfOrder


        UnitNameMultiTypeTextBox.Text = obj.Unit
        IsSuspendCheckBox.Checked = obj.IsSuspended


        ' Zero is shown as a plain "0" instead of being formatted with GlobalModule.DecimalFormat.
        If obj.SalesPrice = 0 Then
            SalesPriceMultiTypeTextBox.Text = "0"
        Else
            SalesPriceMultiTypeTextBox.Text = obj.SalesPrice.ToString(GlobalModule.DecimalFormat)
        End If

        If obj.SalesOrderPrice = 0 Then
            SalesOrderPriceMultiTypeTextBox.Text = "0"
        Else
            SalesOrderPriceMultiTypeTextBox.Text = obj.SalesOrderPrice.ToString(GlobalModule.DecimalFormat)
        End If


        ' Each component row of this product becomes one grid row. ProductID is kept in both Tag
        ' and Value, so the value loaded from the database survives edits to the cell.
        Dim dt As DataTable = SQL.SelectInherit(EnumSelectInheritType.ProductDetailInherit, " WHERE " & DbTable.ProductDetail & "." & DbColumns.ProductNo & "='" & Replace(obj.ProductNo, "'", "''") & "'", False)
        For Each dr As DataRow In dt.Rows
            Dim rowIdx As Integer = VDataGridView1.Rows.Add
            With VDataGridView1.Rows(rowIdx)
                .Cells(ProductNoColumn.Index).Value = dr(DbColumns.ItemNo).ToString
                .Cells(ProductNameColumn.Index).Value = dr(DbColumns.ProductName).ToString
                .Cells(ProductIDColumn.Index).Tag = dr(DbColumns.ProductID).ToString
                .Cells(ProductIDColumn.Index).Value = dr(DbColumns.ProductID).ToString
                .Cells(QtyColumn.Index).Value = CDec(dr(DbColumns.Qty))

                ' The component's own Product record is fetched by the item number just written to
                ' the cell, to build its unit choices.
                Dim Product As Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, .Cells(ProductNoColumn.Index).Value, "")
                If Product.Unit.Trim <> "" Then

                    ' The base unit is inserted at index 0 with conversion 1, so the combo lists
                    ' the base unit first and then the extra units stored for that product.
                    Dim producyunit = SQL.SelectProductUnitByProductNo(Product.ProductNo, "")
                    Dim defaultproductunit As New ProductUnit
                    defaultproductunit.ConvertionValue = 1
                    defaultproductunit.ProductNo = Product.ProductNo
                    defaultproductunit.UnitName = Product.Unit
                    producyunit.Insert(0, defaultproductunit)

                    With DirectCast(.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                        ' The data source is cleared before the members are set, and the stored
                        ' unit is assigned only after rebinding, so the value matches an item in
                        ' the new list.
                        .DataSource = Nothing
                        .DisplayMember = DbColumns.UnitName
                        .ValueMember = DbColumns.UnitName
                        .DataSource = producyunit
                        .Value = dr(DbColumns.UnitName).ToString
                    End With
                Else
                    ' Products without a base unit get a read-only combo holding a single blank
                    ' unit with conversion 1.
                    With DirectCast(.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                        .DataSource = Nothing
                        .Value = Nothing
                        .ReadOnly = True


                        Dim defaultproductunit As New List(Of ProductUnit)
                        Dim unitdefault As New ProductUnit
                        unitdefault.ProductNo = Product.ProductNo
                        unitdefault.UnitName = ""
                        unitdefault.ConvertionValue = 1
                        defaultproductunit.Add(unitdefault)

                        .ValueMember = DbColumns.UnitName
                        .DisplayMember = DbColumns.UnitName
                        .DataSource = defaultproductunit

                    End With
                End If

            End With
        Next


        ' Every language gets a row, with a blank name when no translation exists. If several
        ' translations share a language, the first one found is shown.
        Dim ProductLanguage As List(Of ProductLanguage) = SQL.SelectTable(Of ProductLanguage)(DbColumns.ProductNo, obj.ProductNo, "")
        Dim AllLanguage = SQL.SelectTable(Of Language)()
        For i As Integer = 0 To AllLanguage.Count - 1
            Dim productnametrans = From x In ProductLanguage Where x.LanguageNo = AllLanguage(i).LanguageNo Select x
            If productnametrans.Count > 0 Then
                Me.LanguageVDataGridView.Rows.Add(AllLanguage(i).LanguageNo, AllLanguage(i).LanguageName, productnametrans.ToList(0).ProductName)
            Else
                Me.LanguageVDataGridView.Rows.Add(AllLanguage(i).LanguageNo, AllLanguage(i).LanguageName, "")
            End If

        Next

        ' A failure outside a single photo's load stops the remaining photos silently. Rows already added stay.
        Try
            '' loader Product Photo
            Dim MyData As List(Of ProductPhoto) = SQL.SelectTable(Of ProductPhoto)(DbColumns.ProductNo, obj.ProductNo, "")

            ' Photos are added to ImageList1 keyed by their full path, and each ListView item uses
            ' that key as its image and its Tag.
            If MyData IsNot Nothing AndAlso MyData.Count > 0 Then
                For i As Integer = 0 To MyData.Count - 1
                    Dim strImageFilename As String = MyData.ToList(i).FileName

                    If Not IsShowPhoto Then
                        ' The folder gets a trailing backslash so the stored file name can be
                        ' appended.
                        Dim dirStandard As String = If(Strings.Right(MySettings.ImageFolder, 1) = "\", MySettings.ImageFolder, MySettings.ImageFolder + "\")
                        If IO.File.Exists(dirStandard & strImageFilename) Then
                            ' A local photo that fails to load is skipped. The others still load.
                            Try
                            Dim fInfoPhoto As New IO.FileInfo(dirStandard & strImageFilename)

                            ' Files that pass IsImage get a thumbnail and an entry in
                            ' _EditedImageList. Other files are listed by name only, with no
                            ' image.
                            Dim IsLoadedPhoto As Boolean = IsImage(fInfoPhoto)

                            If IsLoadedPhoto Then
                                ImageList1.Images.Add(dirStandard & strImageFilename, LoadImageCopy(dirStandard & strImageFilename))
                                Dim EdtPhoto As Image = ImageList1.Images(dirStandard & strImageFilename)
                                ' The edited-image copy carries only the bare file name in its
                                ' Tag, while the list item carries the full path.
                                EdtPhoto.Tag = strImageFilename
                                _EditedImageList.Add(EdtPhoto)
                                Dim Litm As ListViewItem = ListView1.Items.Add(fInfoPhoto.Name.Replace(fInfoPhoto.Extension, ""), dirStandard & strImageFilename)
                                Litm.Tag = dirStandard & strImageFilename
                            Else
                                Dim Litm As ListViewItem = ListView1.Items.Add(IO.Path.GetFileNameWithoutExtension(fInfoPhoto.Name))
                                Litm.Tag = dirStandard & strImageFilename
                            End If
                            Catch ex As Exception
                            End Try

                        End If
                    Else
                        Try
                            ' Server photos go only into ImageList1 and ListView1, not
                            ' _EditedImageList. Their list text keeps the file extension, and a
                            ' failed download skips just that photo.
                            ImageList1.Images.Add(ImageSavePath & strImageFilename, CType(BISGlobalFunction.LoadImageOnline(ImageSavePath & strImageFilename), Image))
                            Dim Litm As ListViewItem = ListView1.Items.Add(strImageFilename, ImageSavePath & strImageFilename)
                            Litm.Tag = ImageSavePath & strImageFilename
                        Catch ex As Exception
                        End Try
                    End If


                Next
            End If

        Catch ex As Exception

        End Try

    End Sub


End Class
