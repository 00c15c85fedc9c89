' Loads a product's data into a detail form that works in three modes chosen by _State in the Load
' handler. Edit re-reads the product and hands it to LoadData. View deserializes a user-log
' snapshot into a mixed object list for LoadLogData, which fills the header fields, the main
' image, the component grid, the language grid and the photo list. Any other state prepares a new
' record with a generated ID and ten zero price levels. Rows picked through the browse dialog go
' through UpdateRow, and ClearField resets the header for the next entry; _SalesPrice, ActualImage
' and _EditedObject are shared with the rest of the class.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Imports ZENTAVIO.AlriVio.Query
Imports ZENTAVIO.AlriVio.DbColumns
Imports ZENTAVIO.AlriVio.PrimaryColumns
Imports ZENTAVIO.AlriVio.GeneralColumns
Imports ZENTAVIO.AlriVio.OperatorBis
Imports ZENTAVIO.AlriVio.DbTable
Imports IxroRel.AdoNetOOP
Imports System.IO
Imports System.Drawing.Imaging
Imports IxroRel.Control
Imports System.Windows.Forms
Imports DevExpress.XtraSplashScreen

Partial Public Class ProductDetailForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Takes one heterogeneous list and splits it by type with OfType. Only the first Product
    ''' drives the header, and without a Product nothing is shown at all.
    ''' </summary>
    Private Sub LoadLogData(Allobj As List(Of Object))

        ' Allobj?.Count yields Nothing for a null list, and If treats Nothing > 0 as False, so a
        ' null list is skipped just like an empty one.
        If Allobj?.Count > 0 Then
            Dim reObj = Allobj.OfType(Of Product)().FirstOrDefault()
            If reObj Is Nothing Then Return
            ProductIDMultiTypeTextBox.Text = reObj.ProductID
            ProductNameMultiTypeTextBox.Text = reObj.ProductName
            WarehouseMultiColumnComboBox.SelectedValue = reObj.WarehouseNo
            Dim UsedCDN As Boolean = False
            ' Reads the ImageOnWeb setting from the cached settings and uses only the first match.
            ' A blank value leaves UsedCDN False, and any other value goes through CBool, so it
            ' must be "True", "False" or a number, where non-zero means True.
            Dim ListofSetting = (From n In SQL.AllSettings Where n.SettingNo = Query.EnumSettings.ImageOnWeb).Select(Function(n) n)
            If ListofSetting IsNot Nothing AndAlso ListofSetting.Count > 0 Then
                Dim ResultA As Setting = ListofSetting(0)
                If ResultA.SettingValue.Trim <> "" Then
                    UsedCDN = CBool(ResultA.SettingValue)
                End If
            End If
            Dim URLWebImage As String = SQL.GetSetting(EnumSettings.URLForImage)

            URLWebImage = If(Strings.Right(URLWebImage, 1) = "/", URLWebImage, URLWebImage & "/")
            If reObj.FileName IsNot Nothing Then
                Try

                    ' Same normalisation for the local folder with a backslash, e.g. "C:\Img"
                    ' becomes "C:\Img\".
                    Dim ImageFolder As String = If(Strings.Right(MySettings.ImageFolder, 1) = "\", MySettings.ImageFolder, MySettings.ImageFolder & "\")
                    ' The local file is used only when the web option is off and the file exists.
                    ' ActualImage keeps the full-size bitmap while the picture box shows a copy
                    ' scaled to its size, and ImagePath is set only in this branch.
                    If UsedCDN = False AndAlso System.IO.File.Exists(ImageFolder & reObj.FileName) Then
                        ActualImage = Bitmap.FromFile(ImageFolder & reObj.FileName)
                        PictureBox1.Image = ScaleImage(ActualImage, PictureBox1.Height, PictureBox1.Width)
                        ImagePath = ImageFolder & reObj.FileName
                    Else
                        If UsedCDN AndAlso URLWebImage IsNot Nothing AndAlso URLWebImage.Trim <> "" Then
                            Dim FullImagePath As String = URLWebImage & reObj.FileName
                            ' Load downloads the image synchronously from the URL; any failure
                            ' lands in the catch below, which clears both the shown and the
                            ' full-size image.
                            PictureBox1.Load(FullImagePath)
                            ActualImage = PictureBox1.Image
                            PictureBox1.Image = ScaleImage(PictureBox1.Image, PictureBox1.Height, PictureBox1.Width)
                        Else
                            PictureBox1.Image = Nothing
                            ActualImage = Nothing
                        End If

                    End If

                Catch ex As Exception
                    PictureBox1.Image = Nothing
                    ActualImage = Nothing
                End Try
            End If
            ' The price levels come from the snapshot, so their count follows the logged data
            ' rather than the ten levels seeded for a new record.
            _SalesPrice = Allobj.OfType(Of SalesPriceLevel)().ToList()
            If reObj.CategoryNo.HasValue Then
                CategoryIDMultiColumnComboBox.SelectedValue = reObj.CategoryNo.Value
            Else
                ' A missing category sets an empty string rather than Nothing as the selected
                ' value.
                CategoryIDMultiColumnComboBox.SelectedValue = ""

            End If
            ' The Load handler applies the default accounts from settings before calling this
            ' method, so a null account in the snapshot leaves that default selected.
            If reObj.SalesAccountNo IsNot Nothing Then
                SalesAccountMultiColumnComboBox.SelectedValue = reObj.SalesAccountNo
            End If
            If reObj.SalesReturnAccountNo IsNot Nothing Then
                SalesReturnAccountMultiColumnComboBox.SelectedValue = reObj.SalesReturnAccountNo
            End If
            If reObj.SalesItemDiscountAccountNo IsNot Nothing Then
                SalesDiscountAccountMultiColumnComboBox.SelectedValue = reObj.SalesItemDiscountAccountNo
            End If
            BarcodeNoMultiTypeTextBox.Text = reObj.BarcodeNo
            SMSIDMultiTypeTextBox.Text = reObj.SMSID
            OutofOrderCheckBox.Checked = reObj.OutOfOrder
            UnitNameMultiTypeTextBox.Text = reObj.Unit
            IsSuspendCheckBox.Checked = reObj.IsSuspended
            ' A zero price is shown as a plain "0"; any other price is formatted with
            ' DecimalFormat.
            If reObj.SalesPrice = 0 Then
                SalesPriceMultiTypeTextBox.Text = "0"
            Else
                SalesPriceMultiTypeTextBox.Text = reObj.SalesPrice.ToString(DecimalFormat)
            End If
            If reObj.SalesOrderPrice = 0 Then
                SalesOrderPriceMultiTypeTextBox.Text = "0"
            Else
                SalesOrderPriceMultiTypeTextBox.Text = reObj.SalesOrderPrice.ToString(DecimalFormat)
            End If

            ' Builds the body of a quoted IN list from the component item numbers, doubling
            ' apostrophes. For example, items A1 and B'2 give A1','B''2, which becomes
            ' IN('A1','B''2'); no components give IN('').
            Dim ProductDetails = Allobj.OfType(Of ProductDetail)().ToList()
            Dim ItemNos As String = ""
            If ProductDetails IsNot Nothing AndAlso ProductDetails.Count > 0 Then
                Dim itemNosLinq = (From n In ProductDetails
                                   Select If(n.ItemNo, "").Replace("'", "''")).ToArray
                ItemNos = String.Join("','", itemNosLinq)
            End If
            Dim strQueryProduct As String = String.Format("Select * from {0} Where {1} IN('{2}'); ", DbTable.Product, DbColumns.ProductNo, ItemNos)
            Dim strQueryLanguage As String = String.Format("Select * from {0}; ", DbTable.Language)
            Dim strQueryProductUnit As String = String.Format("Select * from {0} Where {1} IN('{2}'); ", DbTable.ProductUnit, DbColumns.ProductNo, ItemNos)
            ' The three statements are sent in one call, and the results come back as one mixed
            ' list that the next lines separate by type.
            Dim AllSQLResult = SQL.SelectTable(Of Product, Language, ProductUnit)(String.Concat(strQueryProduct, strQueryLanguage, strQueryProductUnit))
            Dim ALLProduct = AllSQLResult.OfType(Of Product).ToList
            Dim ALLLanguage = AllSQLResult.OfType(Of Language).ToList
            Dim AllProductUnit = AllSQLResult.OfType(Of ProductUnit).ToList
            ' A component whose item number has no matching product is skipped, so the grid can
            ' hold fewer rows than the snapshot has components.
            For Each obj In ProductDetails
                Dim tmpProduct As Product = Nothing
                Dim FindRes = (From n In ALLProduct
                               Where n.ProductNo = obj.ItemNo
                               Select n)
                If FindRes IsNot Nothing AndAlso FindRes.Count > 0 Then
                    tmpProduct = FindRes(0)
                End If
                If tmpProduct Is Nothing Then
                    Continue For
                End If
                ' Rows.Add returns the index of the new row, which the With block then fills.
                Dim RowIndex As Integer = VDataGridView1.Rows.Add
                With VDataGridView1.Rows(RowIndex)
                    .Cells(ProductNoColumn.Index).Value = obj.ItemNo


                    .Cells(ProductNameColumn.Index).Value = tmpProduct.ProductName
                    ' Here the Tag holds the product ID string, whereas UpdateRow stores the whole
                    ' Product object, so code reading this Tag can meet either type.
                    .Cells(ProductIDColumn.Index).Tag = tmpProduct.ProductID
                    .Cells(ProductIDColumn.Index).Value = tmpProduct.ProductID
                    .Cells(QtyColumn.Index).Value = obj.Qty

                    If tmpProduct.Unit.Trim <> "" Then
                        Dim ProductUnits = (From n In AllProductUnit
                                            Where n.ProductNo = tmpProduct.ProductNo
                                            Select n).ToList
                        ' The product's own unit is put first with conversion value 1, followed by
                        ' its extra units from the ProductUnit rows.
                        Dim BaseUnit As New ProductUnit
                        BaseUnit.ConvertionValue = 1
                        BaseUnit.ProductNo = tmpProduct.ProductNo
                        BaseUnit.UnitName = tmpProduct.Unit
                        ProductUnits.Insert(0, BaseUnit)
                        With CType(.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                            ' The data source is detached before the members are set and then
                            ' rebound. The logged unit name is selected by value and has to match
                            ' a UnitName in that list.
                            .DataSource = Nothing
                            .DisplayMember = DbColumns.UnitName
                            .ValueMember = DbColumns.UnitName
                            .DataSource = ProductUnits
                            .Value = obj.UnitName
                        End With
                    Else
                        ' A product without a unit gets a read-only cell bound to a single blank
                        ' unit, so the combo still has a valid list and shows nothing.
                        With CType(.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                            .DataSource = Nothing
                            .Value = Nothing
                            .ReadOnly = True

                            Dim newPrUnit As List(Of ProductUnit) = New List(Of ProductUnit)()
                            Dim nPrUnit As ProductUnit = New ProductUnit()
                            nPrUnit.ProductNo = tmpProduct.ProductNo
                            nPrUnit.UnitName = ""
                            nPrUnit.ConvertionValue = 1
                            newPrUnit.Add(nPrUnit)
                            .ValueMember = DbColumns.UnitName
                            .DisplayMember = DbColumns.UnitName
                            .DataSource = newPrUnit
                        End With

                    End If

                End With
            Next
            ' Every language gets a row, holding the product name logged for that language, or an
            ' empty string when none was logged. If several match, the first is used.
            Dim _ProductLanguages = Allobj.OfType(Of ProductLanguage)().ToList()
            For idx As Integer = 0 To ALLLanguage.Count - 1
                Dim langObj = ALLLanguage(idx)

                Dim FindRes = (From n In _ProductLanguages
                               Where n.LanguageNo = langObj.LanguageNo
                               Select n)
                If FindRes.Count > 0 Then
                    LanguageVDataGridView.Rows.Add(ALLLanguage(idx).LanguageNo, ALLLanguage(idx).LanguageName, FindRes.ToList()(0).ProductName)
                Else
                    LanguageVDataGridView.Rows.Add(ALLLanguage(idx).LanguageNo, ALLLanguage(idx).LanguageName, "")
                End If
            Next


            ' A failure outside the per-photo catches silently drops the remaining photos. A local
            ' photo that cannot be read is listed without a thumbnail.
            Try
                Dim _ProductPhotos = Allobj.OfType(Of ProductPhoto)().ToList()
                If _ProductPhotos IsNot Nothing AndAlso _ProductPhotos.Count > 0 Then

                    For idx As Integer = 0 To _ProductPhotos.Count - 1
                        Dim tmpFileName = _ProductPhotos.ToList()(idx).FileName
                        ' In local mode a photo whose file is missing is skipped and gets no list
                        ' item.
                        If UsedCDN = False Then
                            Dim ImageFolder As String = If(Strings.Right(MySettings.ImageFolder, 1) = "\", MySettings.ImageFolder, MySettings.ImageFolder & "\")
                            If System.IO.File.Exists(ImageFolder & tmpFileName) Then
                                Dim ImgFileInfo As FileInfo = New FileInfo(ImageFolder & tmpFileName)
                                Dim ImageFile = ImgFileInfo
                                If Me.IsImage(ImageFile) Then
                                    Try
                                        ' The full path serves as the image key, which the list
                                        ' item below refers to, so the key ties the item to its
                                        ' thumbnail. The Tag keeps the same path.
                                        ImageList1.Images.Add(ImageFolder & tmpFileName, LoadImageCopy(ImageFolder & tmpFileName))
                                    Catch ex As Exception
                                    End Try
                                    Dim ImgItems As ListViewItem = ListView1.Items.Add(ImageFile.Name.Replace(ImageFile.Extension, ""), ImageFolder & tmpFileName)
                                    ImgItems.Tag = CType(ImageFolder & tmpFileName, String)
                                Else
                                    ' A file that is not recognised as an image gets an item with
                                    ' no image key, only its name without extension and the path
                                    ' in the Tag.
                                    Dim ImgItems As ListViewItem = ListView1.Items.Add(IO.Path.GetFileNameWithoutExtension(ImageFile.Name))

                                    ImgItems.Tag = CType(ImageFolder & tmpFileName, String)
                                End If

                            End If
                        Else

                            Try
                                ' In web mode the item is added only after the download succeeds
                                ' in the same Try, so a failed download leaves no item. Its text
                                ' keeps the extension, unlike local items.
                                ImageList1.Images.Add(URLWebImage & tmpFileName,
                                                  BISGlobalFunction.LoadImageOnline(URLWebImage & tmpFileName))
                                Dim ImgItems As ListViewItem = ListView1.Items.Add(tmpFileName, URLWebImage & tmpFileName)
                                ImgItems.Tag = CType(URLWebImage & tmpFileName, String)
                            Catch ex As Exception

                            End Try
                        End If

                    Next

                End If

            Catch ex As Exception

            End Try

        End If
    End Sub
    Private Sub ProductDetailForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The product group is refreshed when a save closes with OK, or when records were saved
        ' earlier through save-and-continue, even if the form is then closed with Tutup.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            BISGlobalFunction.RefreshProductGroup()
        End If
    End Sub
    ''' <summary>
    ''' The combos are bound and the default accounts applied before any data is loaded, so the
    ''' values from LoadData or LoadLogData override those defaults. The loading and ready status
    ''' calls are skipped while IsInitializing is set.
    ''' </summary>
    Private Sub DetailProductGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If IsInitializing = False Then
            SetStatusLoading()
        End If
        SetFormIcon(Me)
        SetbuttonBackColor()
        VDataGridView1.Rows.Clear()
        XtraTabControl1.SelectedTabPage = XtraTabPage1
        ' Typing the quantity column as Decimal makes DecimalFormat apply to the quantities placed
        ' in the grid.
        QtyColumn.ValueType = GetType(Decimal)
        QtyColumn.DefaultCellStyle.Format = DecimalFormat
        ' Only accounts whose TotalChild is 0 are offered, and each combo receives its own list
        ' from ToList instead of sharing one list instance.
        Dim Accounts As List(Of Account) = SQL.SelectTable(Of Account)(DbColumns.TotalChild & "=0", -1, "")
        Binding.BindAccountToComboBox(SalesAccountMultiColumnComboBox, Accounts.ToList())
        Binding.BindAccountToComboBox(SalesReturnAccountMultiColumnComboBox, Accounts.ToList())
        Binding.BindAccountToComboBox(SalesDiscountAccountMultiColumnComboBox, Accounts.ToList())
        Binding.BindWarehouseToComboBox(WarehouseMultiColumnComboBox)

        SetStringSetting(SalesAccountMultiColumnComboBox, EnumSettings.SalesAccount, False)
        SetStringSetting(SalesReturnAccountMultiColumnComboBox, EnumSettings.SalesReturnAccount, False)
        SetStringSetting(SalesDiscountAccountMultiColumnComboBox, EnumSettings.SalesDiscountAccount, False)

        ' Categories use the column-and-value overload with TotalChild "0".
        Dim Categories As List(Of Category) = SQL.SelectTable(Of Category)(DbColumns.TotalChild, "0", "")
        Binding.BindCategoryToComboBox(CategoryIDMultiColumnComboBox, Categories)

        If _State = ProductDetailForm.StatusForm.Edit Then

            ' Edit mode re-reads the product by its ProductNo, so the form shows the stored
            ' record. If none is found, the fields stay empty and _EditedObject keeps the object
            ' that was passed in.
            Dim _EditedProduct As Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, _EditedObject.ProductNo, "")
            If _EditedProduct IsNot Nothing Then
                _EditedObject = _EditedProduct
                LoadData(_EditedProduct)
            End If
        ElseIf _State = StatusForm.View Then
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    ' The old object XML is deserialized using ListType into the mixed list that
                    ' LoadLogData expects. _EditedObject is then cleared so the view is tied to no
                    ' record.
                    Dim _PLDtl = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(_PLDtl)
                End If
                _EditedObject = Nothing
            End If
            ' View mode is read-only: save and save-and-next are disabled even when no log was
            ' supplied.
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        Else
            ' New mode: the ID is generated, and ten price levels numbered 1 to 10 are seeded with
            ' price 0.
            ProductIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Product, DbColumns.ProductID, PrimaryColumns.StrProductNo)
            _SalesPrice = New List(Of SalesPriceLevel)

            For i As Integer = 1 To 10
                Dim obj As New SalesPriceLevel
                obj.SalesPrice = 0
                obj.SalesPriceLevelNo = i
                _SalesPrice.Add(obj)

            Next

            ' Every language gets a row with an empty product name, ready for entry.
            Dim FNDS = SQL.SelectTable(Of Language)()
            For idx As Integer = 0 To FNDS.Count - 1
                LanguageVDataGridView.Rows.Add(FNDS(idx).LanguageNo, FNDS(idx).LanguageName, "")
            Next

        End If
        If IsInitializing = False Then
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Lets the user type into the unit combo, with suggestions drawn from its own items.
    ''' </summary>
    Private Sub VDataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles VDataGridView1.EditingControlShowing

        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            Dim comboBox As DataGridViewComboBoxEditingControl = DirectCast(e.Control, DataGridViewComboBoxEditingControl)
            comboBox.DropDownStyle = ComboBoxStyle.DropDown

            comboBox.DropDownStyle = ComboBoxStyle.DropDown
            comboBox.AutoCompleteMode = AutoCompleteMode.Suggest
            comboBox.AutoCompleteSource = AutoCompleteSource.ListItems
        End If
    End Sub
    ''' <summary>
    ''' Accepts a DataRow, a DataRowView or a Product from the browse dialog and converts it to a
    ''' Product. Any other type, or a product of the Assets type, leaves the row unchanged.
    ''' </summary>
    Private Sub UpdateRow(RowIdx As Integer, obj As Object)
        Dim ResultProduct As Product = Nothing
        If TypeOf obj Is DataRow Then
            ResultProduct = SQL.ConvertToObject(Of Product)(CType(obj, DataRow))
        ElseIf TypeOf obj Is DataRowView Then
            ResultProduct = SQL.ConvertToObject(Of Product)(CType(obj, DataRowView).Row)
        ElseIf TypeOf obj Is Product Then
            ResultProduct = CType(obj, Product)
        End If
        If ResultProduct IsNot Nothing Then
            If ResultProduct.ProductTypeNo = EnumProductType.Assets Then
                ResultProduct = Nothing
            End If
        End If

        If ResultProduct IsNot Nothing Then
            With VDataGridView1.Rows(RowIdx)
                .Cells(ProductNoColumn.Index).Value = ResultProduct.ProductNo
                .Cells(ProductIDColumn.Index).Value = ResultProduct.ProductID
                ' The Tag holds the Product object itself, unlike rows filled by LoadLogData.
                .Cells(ProductIDColumn.Index).Tag = ResultProduct
                .Cells(ProductNameColumn.Index).Value = ResultProduct.ProductName

                If ResultProduct.Unit.Trim <> "" Then
                    ' Units are read from the database for each picked row, unlike the single
                    ' batched query used in LoadLogData.
                    Dim ProductUnits As List(Of ProductUnit) = SQL.SelectProductUnitByProductNo(ResultProduct.ProductNo, "")
                    Dim BaseUnit As New ProductUnit
                    BaseUnit.ConvertionValue = 1
                    BaseUnit.ProductNo = ResultProduct.ProductNo
                    BaseUnit.UnitName = ResultProduct.Unit
                    ProductUnits.Insert(0, BaseUnit)
                    ' The product's default unit is selected, not necessarily the base unit; a
                    ' default unit missing from the list falls back to the product's own unit.
                    Dim UnitValue As String = ShownUnit(ResultProduct, ProductUnits)
                    With CType(.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                        ' ReadOnly is reset because a product without a unit picked earlier on
                        ' this row may have locked the cell.
                        .ReadOnly = False
                        .DataSource = Nothing
                        .DisplayMember = DbColumns.UnitName
                        .ValueMember = DbColumns.UnitName
                        .DataSource = ProductUnits
                        .Value = UnitValue
                    End With
                Else
                    With CType(.Cells(UnitColumn.Index), DataGridViewComboBoxCell)
                        .DataSource = Nothing
                        .Value = Nothing
                        .ReadOnly = True

                        Dim newPrUnit As List(Of ProductUnit) = New List(Of ProductUnit)()
                        Dim nPrUnit As ProductUnit = New ProductUnit()
                        nPrUnit.ProductNo = ResultProduct.ProductNo
                        nPrUnit.UnitName = ""
                        nPrUnit.ConvertionValue = 1
                        newPrUnit.Add(nPrUnit)
                        .ValueMember = DbColumns.UnitName
                        .DisplayMember = DbColumns.UnitName
                        .DataSource = newPrUnit
                    End With

                End If
            End With

        End If
    End Sub
    ''' <summary>
    ''' The button in the ID column opens a browse dialog limited to products excluding groups. On
    ''' OK, EndEdit commits the pending edit and the dirty flag is raised around UpdateRow. The
    ''' dialog is disposed whatever the result.
    ''' </summary>
    Private Sub VDataGridView1_ButtonClicked(sender As Object, e As VDataGridViewButtonClickedEventArgs) Handles VDataGridView1.TextBoxButtonClicked
        If e.ColumnIndex = ProductIDColumn.Index Then
            Dim FormBrowse As New BrowseForm()

            FormBrowse.BrowseType = BrowseForm.BrowseTypes.AllProductExcludeGroup
            If FormBrowse.ShowDialog() = Windows.Forms.DialogResult.OK Then
                VDataGridView1.EndEdit()
                VDataGridView1.NotifyCurrentCellDirty(True)
                UpdateRow(e.RowIndex, FormBrowse.SelectedObject)
                VDataGridView1.NotifyCurrentCellDirty(False)

            End If
            FormBrowse.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Resets the header fields, the image and the price levels, and generates a new ID for the
    ''' next entry. The grids, category and account combos are left as they are.
    ''' </summary>
    Private Sub ClearField()
        ProductNameMultiTypeTextBox.Text = ""
        BarcodeNoMultiTypeTextBox.Text = ""
        SMSIDMultiTypeTextBox.Text = ""
        UnitNameMultiTypeTextBox.Text = ""
        PictureBox1.Image = Nothing
        ActualImage = Nothing
        SalesPriceMultiTypeTextBox.Text = "0"
        SalesOrderPriceMultiTypeTextBox.Text = "0"

        ' The existing list is cleared and refilled in place, so any reference to it keeps seeing
        ' the ten fresh levels.
        If _SalesPrice IsNot Nothing Then
            _SalesPrice.Clear()
        End If
        For i As Integer = 1 To 10
            Dim obj As New SalesPriceLevel
            obj.SalesPrice = 0
            obj.SalesPriceLevelNo = i
            _SalesPrice.Add(obj)

        Next
        ProductIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Product, DbColumns.ProductID, PrimaryColumns.StrProductNo)
        ProductIDMultiTypeTextBox.Focus()
    End Sub

End Class
