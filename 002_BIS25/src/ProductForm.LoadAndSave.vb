' Keeps the product form's fields and its shared lists (_SalesPrice, _UnitList,
' ProductCOmbinationData and ProductCombinationDetailData) in step with the helper dialogs its
' buttons open. When the product ID is entered or left, FindData looks the product up, switches
' the form to Edit and fills it through LoadData and LoadLogData. Save reads every field back into
' a Product, copies picture files into the image folder, stamps the product number on each child
' list and writes everything through SQL.SaveProduct; an edited product is replaced by a delete
' followed by a save. RedrawDatagridview rebuilds the extra-column panel from ColumnReference
' rows, and FormClosing refreshes the product list that matches _Types once something was saved.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.Control
Imports System.IO

Partial Public Class ProductForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Controls"
#End Region

#Region "Private Variable"
#End Region

#Region "Public Methods"

#End Region

#Region "Handles Method"
    ''' <summary>
    ''' Copies the sales price box into price level 1 before the level dialog opens, so the dialog
    ''' shows the current main price. Level 1 is created if it is missing. After OK the box is
    ''' refilled from level 1 of _SalesPrice. For example, if the box holds "1500" and there is no
    ''' level 1 yet, a SalesPriceLevel with level 1 and price 1500 is appended.
    ''' </summary>
    Private Sub BrowseSalesPriceButton_Click(sender As Object, e As EventArgs) Handles BrowseSalesPriceButton.Click
        Dim f As New SalesPriceLevelForm
        ' The query is deferred, so Count and ToList each run the filter again. Only the first
        ' level-1 match is read or changed.
        Dim SePrc = Me._SalesPrice.Where(Function(x) x.SalesPriceLevelNo = 1).Select(Function(x) x)
        Dim ITE As SalesPriceLevel
        Dim PE As Decimal
        If SePrc.Count > 0 Then
            ' A blank box stores 0 instead of calling TextToDecimal.
            If SalesPriceMultiTypeTextBox.Text.Trim = "" Then
                SePrc.ToList()(0).SalesPrice = 0
            Else
                SePrc.ToList()(0).SalesPrice = SalesPriceMultiTypeTextBox.TextToDecimal
            End If
        Else
            ' With no level 1 yet, one is added so that both the dialog and Save find it. Save
            ' later overwrites the level 1 price with the product's sales price.
            ITE = New SalesPriceLevel
            If SalesPriceMultiTypeTextBox.Text.Trim = "" Then
                ITE.SalesPrice = 0
            Else
                ITE.SalesPrice = SalesPriceMultiTypeTextBox.TextToDecimal
            End If
            ITE.SalesPriceLevelNo = 1
            Me._SalesPrice.Add(ITE)
        End If
        ' The read-back below queries Me._SalesPrice, not the dialog, so the new main price is
        ' whatever that list holds once the dialog closes.
        f.SalesPriceLevelList = Me._SalesPrice
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            SePrc = Me._SalesPrice.Where(Function(x) x.SalesPriceLevelNo = 1).Select(Function(x) x)
            If SePrc.Count > 0 Then
                ITE = SePrc.ToList()(0)
                ' A zero price is shown as plain "0" instead of going through DecimalFormat.
                If ITE.SalesPrice = 0 Then
                    SalesPriceMultiTypeTextBox.Text = "0"
                Else
                    PE = ITE.SalesPrice
                    SalesPriceMultiTypeTextBox.Text = PE.ToString(GlobalModule.DecimalFormat)
                End If
            End If
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        f.Dispose()
        f = Nothing
    End Sub

    ''' <summary>
    ''' Unit levels need a base unit name, so a blank name stops with a warning. Otherwise the
    ''' dialog gets the name in upper case as MasterUnit, and _UnitList is replaced only when the
    ''' dialog returns OK.
    ''' </summary>
    Private Sub BrowseUnitsButton_Click(sender As Object, e As EventArgs) Handles BrowseUnitsButton.Click
        If UnitNameMultiTypeTextBox.Text.Trim() = "" Then
            MessageBox.ShowUnitNameWarning()
            UnitNameMultiTypeTextBox.Focus()
        Else
            Dim f As New UnitLevelForm
            f.UnitList = _UnitList
            f.MasterUnit = UnitNameMultiTypeTextBox.Text.ToUpper
            If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                _UnitList = f.UnitList
            End If
            f.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Passing True makes Save ask, after a successful save, whether to go on with a new entry
    ''' instead of closing.
    ''' </summary>
    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub ProductForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Product lists are refreshed when a save closes with OK, or when products were saved
        ' earlier through save-and-continue, even if the form is then closed with Tutup. The
        ' product type picks which list is refreshed.
        If Me.DialogResult = System.Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            ' If _Types is none of the three types, no list is refreshed.
            If _Types = ProductTypes.Inventory Then
                BISGlobalFunction.RefreshInventoryProduct()
            ElseIf _Types = ProductTypes.NonInventory Then
                BISGlobalFunction.RefreshNonInventoryProduct()
            ElseIf _Types = ProductTypes.Services Then
                BISGlobalFunction.RefreshServiceProduct()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up a stored product by the typed ID and, on a match, turns the form into editing that
    ''' product. In Edit it stops when the box still names the edited product, ignoring case and
    ''' surrounding spaces, so leaving the box unchanged does not reload and discard edits. In View
    ''' it stops while a user-log snapshot (_EditedUserLog) is shown. In Add mode, typing an
    ''' existing ID switches to editing it.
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
        ' With no match, the state and fields stay as they are, so a new ID typed in Add mode
        ' keeps the user's entry.
        Dim Obj = SQL.SelectObject(Of Product)(DbColumns.ProductID, ProductIDMultiTypeTextBox.Text, "")
        If Not Obj Is Nothing Then
            Status = StatusForm.Edit
            _EditedObject = Obj
            ' The object found becomes _EditedObject before loading. Save later deletes and
            ' re-saves using that object's ProductNo.
            LoadData(Obj)
        End If
    End Sub

    ''' <summary>
    ''' Enter and LostFocus both call FindData. Once Enter has loaded a product, the box matches
    ''' _EditedObject, so the later LostFocus call exits early instead of loading again.
    ''' </summary>
    Private Sub ProductIDMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ProductIDMultiTypeTextBox.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            FindData()
        End If
    End Sub

    Private Sub ProductIDMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles ProductIDMultiTypeTextBox.LostFocus
        FindData()
    End Sub

    Private Sub ProductIDMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles ProductIDMultiTypeTextBox.TextChanged

    End Sub

    ''' <summary>
    ''' The duration box is visible only while this radio button is checked. Its VisibleChanged
    ''' handler then mirrors that visibility onto MenitLabel.
    ''' </summary>
    Private Sub MassageRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles MassageRadioButton.CheckedChanged
        DurationMultiTypeTextBox.Visible = MassageRadioButton.Checked
    End Sub

    Private Sub MassageRadioButton_EnabledChanged(sender As Object, e As EventArgs) Handles MassageRadioButton.EnabledChanged, KombinasiRadioButton.EnabledChanged

    End Sub


    Private Sub DurationMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles DurationMultiTypeTextBox.TextChanged
    End Sub

    Private Sub DurationMultiTypeTextBox_VisibleChanged(sender As Object, e As EventArgs) Handles DurationMultiTypeTextBox.VisibleChanged
        ' Keeps the label paired with the duration box, whichever handler changed its visibility.
        MenitLabel.Visible = DurationMultiTypeTextBox.Visible
    End Sub

    ''' <summary>
    ''' Rebinds the category combo only when the create dialog returns a category, then selects the
    ''' last item of the new list.
    ''' </summary>
    Private Sub AddCategoryButton_Click(sender As Object, e As EventArgs) Handles AddCategoryButton.Click
        Dim BaseCategory = BISGlobalFunction.CreateNewCategoryDialog()
        If Not BaseCategory Is Nothing Then
            ' Only categories whose TotalChild column is "0" are listed for choosing.
            Dim CategoryList = SQL.SelectTable(Of Category)(DbColumns.TotalChild, "0", "")
            Binding.BindCategoryToComboBox(CategoryIDMultiColumnComboBox, CategoryList)
            CategoryIDMultiColumnComboBox.SelectedIndex = CategoryIDMultiColumnComboBox.Items.Count - 1
        End If
    End Sub

    Private Sub AddBrandButton_Click(sender As Object, e As EventArgs) Handles AddBrandButton.Click
        ' On OK the brand list is bound again and its last item is selected.
        If BISGlobalFunction.CreateNewBrandDialog() = System.Windows.Forms.DialogResult.OK Then
            Binding.BindBrandToComboBox(BrandNoMultiColumnComboBox)
            BrandNoMultiColumnComboBox.SelectedIndex = BrandNoMultiColumnComboBox.Items.Count - 1
        End If
    End Sub

    Private Sub AddWarehouseButton_Click(sender As Object, e As EventArgs) Handles AddWarehouseButton.Click
        ' On OK the warehouse list is bound again and its last item is selected.
        If BISGlobalFunction.CreateNewWarehouseDialog() = System.Windows.Forms.DialogResult.OK Then
            Binding.BindWarehouseToComboBox(WarehouseMultiColumnComboBox)
            WarehouseMultiColumnComboBox.SelectedIndex = WarehouseMultiColumnComboBox.Items.Count - 1
        End If
    End Sub

    ''' <summary>
    ''' Computes opening balance as opening quantity times opening unit price and writes it
    ''' formatted with DecimalFormat; a blank box counts as 0. Example: quantity 5 and price 2000
    ''' give 10000. It runs on every text change of either box, including while LoadLogData fills
    ''' them. LoadLogData then overwrites the result with the stored OpeningBalance.
    ''' </summary>
    Private Sub CalcTotalOpening()
        Dim totqty As Decimal = 0
        Dim unitcost As Decimal = 0
        If OpeningQtyMultiTypeTextBox.Text.Trim <> "" Then
            totqty = OpeningQtyMultiTypeTextBox.TextToDecimal
        End If
        If OpeningUnitPriceMultiTypeTextBox.Text.Trim <> "" Then
            unitcost = OpeningUnitPriceMultiTypeTextBox.TextToDecimal
        End If
        OpeningBalanceMultiTypeTextBox.Text = (totqty * unitcost).ToString(GlobalModule.DecimalFormat)
    End Sub
    ''' <summary>
    ''' Recalculates on each keystroke in the quantity box.
    ''' </summary>
    Private Sub OpeningQtyMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles OpeningQtyMultiTypeTextBox.TextChanged
        CalcTotalOpening()
    End Sub

    ''' <summary>
    ''' Recalculates on each keystroke in the unit price box.
    ''' </summary>
    Private Sub OpeningUnitPriceMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles OpeningUnitPriceMultiTypeTextBox.TextChanged
        CalcTotalOpening()
    End Sub

    ''' <summary>
    ''' After the preview returns OK, the old displayed image and the full-size ActualImage are
    ''' disposed and the new file is loaded. The PictureBox gets a copy scaled to its height and
    ''' width, while ActualImage keeps the original. Save decides from ActualImage whether the
    ''' product has a picture. Any failure ends in a message box and leaves the earlier state partly
    ''' changed.
    ''' </summary>
    Private Sub CaptureButton_Click(sender As Object, e As EventArgs) Handles CaptureButton.Click
        Try
            Using Preview As New PreviewForm
                If Preview.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ImagePath = Preview.Path
                    ' The image is detached from the PictureBox before it is disposed, so the
                    ' control never paints a disposed image.
                    Dim OldImage = PictureBox1.Image
                    PictureBox1.Image = Nothing
                    If OldImage IsNot Nothing Then OldImage.Dispose()
                    If ActualImage IsNot Nothing Then ActualImage.Dispose()
                    ActualImage = Nothing
                    ' Image.FromFile keeps the file locked for as long as ActualImage lives.
                    ActualImage = Image.FromFile(ImagePath)
                    PictureBox1.Image = GlobalModule.ScaleImage(ActualImage, PictureBox1.Height, PictureBox1.Width)
                End If
            End Using
        Catch ex As Exception
            ' Any failure in preview or loading is shown as a message box.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Switches between the fixed discount box and the formula controls. The hidden controls keep
    ''' their text, and Save reads the discount box, the formula box and both check boxes whatever
    ''' is shown.
    ''' </summary>
    Private Sub UseFormulaCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles UseFormulaCheckBox.CheckedChanged
        If UseFormulaCheckBox.Checked Then
            SalesDiscountMultiTypeTextBox.Visible = False
            UseDefaultFormulaCheckBox.Visible = True
            FormulaMultiTypeTextBox.Visible = True
            FormulaEditorButton.Visible = True
        Else
            SalesDiscountMultiTypeTextBox.Visible = True
            UseDefaultFormulaCheckBox.Visible = False
            FormulaMultiTypeTextBox.Visible = False
            FormulaEditorButton.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Choosing the default formula only disables editing. The formula text is still saved as it
    ''' stands.
    ''' </summary>
    Private Sub UseDefaultFormulaCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles UseDefaultFormulaCheckBox.CheckedChanged
        If UseDefaultFormulaCheckBox.Checked Then
            FormulaMultiTypeTextBox.Enabled = False
            FormulaEditorButton.Enabled = False
        Else
            FormulaMultiTypeTextBox.Enabled = True
            FormulaEditorButton.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The editor opens in Disc mode with the current formula. On OK its text comes back trimmed.
    ''' </summary>
    Private Sub FormulaEditorButton_Click(sender As Object, e As EventArgs) Handles FormulaEditorButton.Click
        Dim f As New FormulaEditorForm
        f.FormulaType = FormulaEditorForm.FormulaTypes.Disc
        f.RichTextBox1.Text = FormulaMultiTypeTextBox.Text
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            FormulaMultiTypeTextBox.Text = f.RichTextBox1.Text.Trim
        End If
        f.Dispose()
    End Sub

    Private Sub ProductForm_Leave(sender As Object, e As EventArgs) Handles Me.Leave

    End Sub

    ''' <summary>
    ''' Chooses which products can be picked as the parent from _Types. If _Types matches none of
    ''' them, BrowseType keeps its default. The chosen product's ProductNo becomes the parent
    ''' combo's SelectedValue.
    ''' </summary>
    Private Sub BrowseParentButton_Click(sender As Object, e As EventArgs) Handles BrowseParentButton.Click
        Dim f As New BrowseForm
        If _Types = ProductTypes.Inventory Then
            f.BrowseType = BrowseForm.BrowseTypes.AllInventoryIncludeParent
        ElseIf _Types = ProductTypes.NonInventory Then
            f.BrowseType = BrowseForm.BrowseTypes.AllNonInventoryIncludeParent
        ElseIf _Types = ProductTypes.Services Then
            f.BrowseType = BrowseForm.BrowseTypes.AllJasaIncludeParent
        End If

        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not f.SelectedObject Is Nothing Then
                ' DirectCast needs SelectedObject to be a Product; any other type throws
                ' InvalidCastException.
                ProductParentMultiColumnComboBox.SelectedValue = DirectCast(f.SelectedObject, Product).ProductNo
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Delete key removes the selected photo items after a Yes confirmation. Save builds the
    ''' photo list only from the items left here, so removed photos are not written again.
    ''' </summary>
    Private Sub ListView1_KeyUp(sender As Object, e As KeyEventArgs) Handles ListView1.KeyUp
        If e.KeyCode = Keys.Delete Then
            If ListView1.SelectedItems.Count > 0 Then
                Dim message As MsgBoxResult
                message = MsgBox("Are you sure want to delete?", MsgBoxStyle.YesNo, GlobalModule.MessageboxTitle)
                If message = MsgBoxResult.Yes Then
                    For Each tu As ListViewItem In ListView1.SelectedItems
                        ListView1.Items.RemoveAt(tu.Index)
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the chosen files as photo items. An image file also gets a copy in ImageList1, keyed by
    ''' its full path, and the item uses that same key as its image key. Any other file is listed
    ''' without a picture. The item text is the file name with its extension removed: "shirt.jpg"
    ''' becomes "shirt". A file that fails to load is skipped silently and the loop moves on.
    ''' </summary>
    Private Sub AddToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddToolStripMenuItem.Click
        Dim FileDialog As New OpenFileDialog()
        Try
            FileDialog.FileName = ""
            FileDialog.Filter = "Image Files (*.jpg, *.png, *.jpeg)|*.jpg;*.png;*.jpeg|All Files (*.*)|*.*"
            FileDialog.Multiselect = True
            If FileDialog.ShowDialog() = DialogResult.OK Then
                Dim allFiles() As String = FileDialog.FileNames
                For Each file In allFiles
                    Try
                        Dim fi As New FileInfo(file)
                        If IsImage(fi) Then
                            ImageList1.Images.Add(file, LoadImageCopy(file))
                            ' Tag keeps the full source path, which Save checks for existence and
                            ' copies into the image folder.
                            Dim listItem = ListView1.Items.Add(fi.Name.Replace(fi.Extension, ""), file)
                            listItem.Tag = file
                        Else
                            Dim listItem = ListView1.Items.Add(fi.Name.Replace(fi.Extension, ""), file)
                            listItem.Tag = file
                        End If
                    Catch ex As Exception
                    End Try

                Next
            End If
        Finally
            ' Runs in Finally, so the dialog is disposed even when ShowDialog or the loop throws.
            If FileDialog IsNot Nothing Then
                FileDialog.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Compares the extension in upper case, so "photo.JPEG" counts as an image and "photo.gif"
    ''' does not. Only .jpg, .png and .jpeg pass.
    ''' </summary>
    Private Function IsImage(ByVal fi As FileInfo) As Boolean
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

#End Region

#Region "Subs"
    ''' <summary>
    ''' Redraws the extra-column panel in every open, undisposed ProductForm, this one included, so
    ''' a column setup change shows in all of them. ToList takes a snapshot before the loop.
    ''' </summary>
    Private Sub RefreshAllTab()
        Dim openform = My.Application.OpenForms.OfType(Of ProductForm)().Where(Function(x) Not x.IsDisposed).Select(Function(x) x)
        If openform.Count > 0 Then
            For Each f In openform.ToList()
                f.RedrawDatagridview()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the extra-column panel for _TabSource. Each ColumnReference, in OrderNo order, gets
    ''' a label at x 0 and an input at x 100, with rows 40 pixels apart. Values come from SalesObj
    ''' in View state and from ColumnReferencesValue rows of the edited product otherwise; a new
    ''' product gets empty inputs. Each input is named OrderNo followed by GlobalModule.ValueBox,
    ''' which ties it to its column. The loading and ready status calls are skipped while
    ''' IsInitializing is set.
    ''' </summary>
    Public Sub RedrawDatagridview()
        If IsInitializing = False Then
            SetStatusLoading()
        End If
        ' The controls are copied to an array and the panel cleared first, because Clear does not
        ' dispose them and disposing them while enumerating the live collection would change it.
        Dim OldControls(KolomLainPanel.Controls.Count - 1) As Windows.Forms.Control
        KolomLainPanel.Controls.CopyTo(OldControls, 0)
        KolomLainPanel.Controls.Clear()
        For Each OldControl As Windows.Forms.Control In OldControls
            OldControl.Dispose()
        Next
        Dim source As List(Of ColumnReference),
            gvv As ColumnReference
        ' The filter and the ordering are written into one string, with _TabSource placed directly
        ' in it.
        source = SQL.SelectTable(Of ColumnReference)(DbColumns.SourceNo & " = " & _TabSource & " Order By " & DbColumns.OrderNo)
        If Not source Is Nothing Then
            If source.Count > 0 Then
                ' Set only when at least one column exists, so with no columns _JumlahOrder keeps
                ' its earlier value.
                _JumlahOrder = source.Count
                Dim HeightPos As Integer = 0
                Dim ValueRecord As List(Of ColumnReferencesValue) = Nothing
                If _State = StatusForm.View Then
                    If Not SalesObj Is Nothing AndAlso SalesObj.Count > 0 Then
                        ValueRecord = SalesObj.OfType(Of ColumnReferencesValue).ToList
                    End If
                Else
                    If Not _EditedObject Is Nothing Then
                        ' Single quotes in ProductNo are doubled before it is placed in the quoted
                        ' filter.
                        ValueRecord = SQL.SelectTable(Of ColumnReferencesValue)(DbColumns.SourceNo & " = " & _TabSource & " AND " & DbColumns.RefNo & " = '" & Replace(_EditedObject.ProductNo, "'", "''") & "'")
                    End If
                End If
                For Each gvv In source
                    Dim label1 As New Label

                    label1.Text = gvv.ColumnName
                    Dim pos = 0
                    label1.Location = New Point(pos, HeightPos)
                    KolomLainPanel.Controls.Add(label1)

                    Dim value As String = ""
                    If Not ValueRecord Is Nothing Then
                        ' Values are matched to columns by OrderNo. The first match wins, and with
                        ' none the input starts empty.
                        Dim result = ValueRecord.Where(Function(x) x.OrderNo = gvv.OrderNo).Select(Function(x) x)
                        If result.Count > 0 Then
                            value = result.ToList()(0).Value
                        End If
                    End If

                    ' The input kind follows ColumnDataType and InputTypeNo. Varchar and Numeric
                    ' get a text box or a combo, with the Numeric text box set to UnSign. Dates
                    ' always get a date picker. Any other combination leaves only the label.
                    If gvv.ColumnDataType = Query.ColumnDataType.Varchar Then
                        If gvv.InputTypeNo = EnumInputType.TextBox Then
                            Dim value1 As New MultiTypeTextBox
                            value1.Location = New Point(pos + 100, HeightPos)
                            value1.TextboxType = MultiTypeTextBox.TextBoxSpecialField.Text
                            value1.Text = value
                            value1.Name = gvv.OrderNo & GlobalModule.ValueBox
                            KolomLainPanel.Controls.Add(value1)
                        ElseIf gvv.InputTypeNo = EnumInputType.ComboBox Then
                            Dim value1 As New MultiColumnComboBox
                            value1.Location = New Point(pos + 100, HeightPos)
                            ' The combo choices come from ComboValues split on
                            ' GlobalModule.Delimiter.
                            Dim values = Split(gvv.ComboValues, GlobalModule.Delimiter)
                            If values.Count > 0 Then
                                value1.Items.AddRange(values)
                            End If
                            value1.SelectedText = value
                            value1.Name = gvv.OrderNo & GlobalModule.ValueBox
                            KolomLainPanel.Controls.Add(value1)
                        End If
                    ElseIf gvv.ColumnDataType = Query.ColumnDataType.Numeric Then
                        If gvv.InputTypeNo = EnumInputType.TextBox Then
                            Dim value1 As New MultiTypeTextBox
                            value1.TextboxType = MultiTypeTextBox.TextBoxSpecialField.UnSign
                            value1.Location = New Point(pos + 100, HeightPos)
                            value1.Text = value
                            value1.Name = gvv.OrderNo & GlobalModule.ValueBox
                            KolomLainPanel.Controls.Add(value1)
                        ElseIf gvv.InputTypeNo = EnumInputType.ComboBox Then
                            Dim value1 As New MultiColumnComboBox
                            value1.Location = New Point(pos + 100, HeightPos)
                            Dim values = Split(gvv.ComboValues, GlobalModule.Delimiter)
                            If values.Count > 0 Then
                                value1.Items.AddRange(values)
                            End If
                            value1.SelectedText = value
                            value1.Name = gvv.OrderNo & GlobalModule.ValueBox
                            KolomLainPanel.Controls.Add(value1)
                        End If
                    ElseIf gvv.ColumnDataType = Query.ColumnDataType.Dates Then
                        ' The picker's check box stands for "has a date". A non-blank stored value
                        ' is parsed with DateTime.Parse, and only its date part is shown.
                        Dim value1 As New DateTimePicker
                        value1.ShowCheckBox = True
                        If Not value.Trim = "" Then
                            value1.Checked = True
                            Dim dt As New DateTime
                            dt = DateTime.Parse(value)
                            value1.Value = dt.Date
                        Else
                            value1.Checked = False
                        End If
                        value1.Location = New Point(pos + 100, HeightPos)
                        value1.Name = gvv.OrderNo & GlobalModule.ValueBox
                        KolomLainPanel.Controls.Add(value1)
                    End If

                    ' Every column takes a 40-pixel row, whichever input it got.
                    HeightPos += 40
                Next
            End If
        End If
        If IsInitializing = False Then
            SetStatusReady()
        End If
    End Sub

#End Region

#Region "OpenForm"
    ''' <summary>
    ''' When column setup closes with OK, every open product form redraws its panel with the new
    ''' columns.
    ''' </summary>
    Private Sub SetupButton_Click(sender As Object, e As EventArgs) Handles SetupButton.Click
        Dim f As New SetupColumnForm
        f.TabSource = _TabSource
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            RefreshAllTab()
        End If
        f.Dispose()
    End Sub

    ''' <summary>
    ''' The dialog gets the current combination lists. They are replaced only on OK, and only when
    ''' the dialog's Objects is not Nothing.
    ''' </summary>
    Private Sub SetKombinasiButton_Click(sender As Object, e As EventArgs) Handles SetKombinasiButton.Click
        Dim f As New ProductCombinationForm
        f.Objects = ProductCombinationDetailData
        f.ProductCombination = ProductCOmbinationData
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not f.Objects Is Nothing Then
                ProductCombinationDetailData = f.Objects
                ProductCOmbinationData = f.ProductCombination
            End If
        End If
        f.Dispose()
    End Sub

#End Region

    Private Sub KombinasiRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles KombinasiRadioButton.CheckedChanged
        ' The combination setup button is usable only while this control type is chosen.
        SetKombinasiButton.Enabled = KombinasiRadioButton.Checked
    End Sub

#Region "Get Calculation"

#End Region

    Private Sub KombinasiGroupBox_Enter(sender As Object, e As EventArgs) Handles KombinasiGroupBox.Enter

    End Sub

#Region "Dependencies Properties"

#End Region

#Region "Dependencies Property For Forms"

#End Region

#Region "Load and save"
    ''' <summary>
    ''' Shows a stored product with its units, price levels, photos, names per language, combinations
    ''' and customer types. Save and Next follow the update right.
    ''' </summary>
    Private Sub LoadData(ByVal obj As Product)
        ' The update right for the Inventory module alone decides whether Save and Next are
        ' enabled, whatever _Types is.
        SaveButton.Enabled = SQL.CanUpdate(Query.ModuleItemTypes.Inventory)
        NextButton.Enabled = SaveButton.Enabled
        ' Every child table is read with the same ProductNo filter, where {0} takes the single
        ' value in no.
        Dim no As Object() = {obj.ProductNo}
        Dim where As String = DbColumns.ProductNo & "={0}"
        Dim all As New List(Of Object)(SQL.SelectTable(Of ProductUnit)(where, no))
        all.AddRange(SQL.SelectTable(Of SalesPriceLevel)(where, no))
        all.AddRange(SQL.SelectTable(Of ProductPhoto)(where, no))
        all.AddRange(SQL.SelectTable(Of ProductLanguage)(where, no))
        all.AddRange(SQL.SelectTable(Of ProductCombination)(where, no))
        all.AddRange(SQL.SelectTable(Of ProductCombinationDetail)(where, no))
        all.AddRange(SQL.SelectTable(Of ProductCustomerType)(where, no))
        ' The product is put first, although LoadLogData finds it by type anyway.
        all.Insert(0, obj)
        LoadLogData(all)
    End Sub

    ''' <summary>
    ''' Fills the form from a product and its lists (a logged snapshot or a stored product). Nothing is
    ''' shown if the list holds no Product.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        ' A null or empty list, or one without a Product, returns before any field is touched.
        If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
        Dim obj As Product = Allobj.OfType(Of Product).FirstOrDefault
        If obj Is Nothing Then Exit Sub

        ProductIDMultiTypeTextBox.Text = obj.ProductID
        ProductNameMultiTypeTextBox.Text = obj.ProductName
        BarcodeNoMultiTypeTextBox.Text = obj.BarcodeNo
        SMSIDMultiTypeTextBox.Text = obj.SMSID
        ' A nullable key selects its value, and a missing one clears the combo with SelectedIndex
        ' -1.
        If obj.CategoryNo.HasValue Then CategoryIDMultiColumnComboBox.SelectedValue = obj.CategoryNo.Value Else CategoryIDMultiColumnComboBox.SelectedIndex = -1
        If obj.BrandNo.HasValue Then BrandNoMultiColumnComboBox.SelectedValue = obj.BrandNo.Value Else BrandNoMultiColumnComboBox.SelectedIndex = -1
        If obj.InventoryPartTypeNo.HasValue Then InvPartTypeMultiColumnComboBox.SelectedValue = obj.InventoryPartTypeNo.Value Else InvPartTypeMultiColumnComboBox.SelectedIndex = -1
        If obj.TaxNo.HasValue Then TaxMultiColumnComboBox.SelectedValue = obj.TaxNo.Value Else TaxMultiColumnComboBox.SelectedIndex = -1
        If obj.ParentProductNo IsNot Nothing Then ProductParentMultiColumnComboBox.SelectedValue = obj.ParentProductNo Else ProductParentMultiColumnComboBox.SelectedIndex = -1
        WarehouseMultiColumnComboBox.SelectedValue = obj.WarehouseNo
        UnitNameMultiTypeTextBox.Text = obj.Unit
        DefaultUnitMultiTypeTextBox.Text = obj.DefaultUnit
        IsSuspendCheckBox.Checked = obj.IsSuspended
        OutOfOrderCheckBox.Checked = obj.OutOfOrder
        IsRecurringCheckBox.Checked = obj.IsRecurring
        DescriptionMultiTypeTextBox.Text = obj.Description

        InventoryAccountNoMultiColumnComboBox.SelectedValue = obj.InventoryAccountNo
        SalesAccountMultiColumnComboBox.SelectedValue = obj.SalesAccountNo
        SalesReturnAccountMultiColumnComboBox.SelectedValue = obj.SalesReturnAccountNo
        SalesDiscountAccountMultiColumnComboBox.SelectedValue = obj.SalesItemDiscountAccountNo
        GoodsInTransitAccountMultiColumnComboBox.SelectedValue = obj.GoodsInTransitAccountNo
        COGSAccountMultiColumnComboBox.SelectedValue = obj.COGSAccountNo
        PurchaseReturnAccountMultiColumnComboBox.SelectedValue = obj.PurchaseReturnAccountNo
        UnBilledGoodsAccountMultiColumnComboBox.SelectedValue = obj.UnBilledGoodsAccountNo
        ProductionAccountMultiColumnComboBox.SelectedValue = obj.ProductionAccountNo
        QtyMinusAccountNoMultiColumnComboBox.SelectedValue = obj.QtyMinusAccountNo
        OBMultiColumnComboBox.SelectedValue = obj.OpeningBalanceAccountNo
        OpeningWarehouseMultiColumnComboBox.SelectedValue = obj.OpeningWarehouseNo

        ' Money and quantity fields are shown through DecimalFormat. The nullable measures below
        ' show blank when null, and Save turns a blank back into null through IsNumeric.
        SalesPriceMultiTypeTextBox.Text = obj.SalesPrice.ToString(GlobalModule.DecimalFormat)
        SalesOrderPriceMultiTypeTextBox.Text = obj.SalesOrderPrice.ToString(GlobalModule.DecimalFormat)
        PercentageCommissionMultiTypeTextBox.Text = obj.PercentageCommission.ToString(GlobalModule.DecimalFormat)
        CommissionUnitPriceMultiTypeTextBox.Text = obj.CommissionValue.ToString(GlobalModule.DecimalFormat)
        MinimumStockMultiTypeTextBox.Text = obj.MinimumQty.ToString(GlobalModule.DecimalFormat)
        BufferQtyMultiTypeTextBox.Text = obj.BufferQty.ToString(GlobalModule.DecimalFormat)
        WeightMultiTypeTextBox.Text = If(obj.Weight.HasValue, obj.Weight.Value.ToString, "")
        LengthMultiTypeTextBox.Text = If(obj.Length.HasValue, obj.Length.Value.ToString, "")
        WidthMultiTypeTextBox.Text = If(obj.Width.HasValue, obj.Width.Value.ToString, "")
        HeightMultiTypeTextBox.Text = If(obj.Height.HasValue, obj.Height.Value.ToString, "")
        DurationMultiTypeTextBox.Text = If(obj.Duration.HasValue, obj.Duration.Value.ToString, "")
        ActiveDaysMultiTypeTextBox.Text = If(obj.ActiveDays.HasValue, obj.ActiveDays.Value.ToString, "")
        EstimateddayMultiTypeTextBox.Text = If(obj.EstimatedDay.HasValue, obj.EstimatedDay.Value.ToString, "")
        MaxticketMultiTypeTextBox.Text = If(obj.MaxTicket.HasValue, obj.MaxTicket.Value.ToString, "")
        ProfitMarginMultiTypeTextBox.Text = If(obj.ProfitMargin.HasValue, obj.ProfitMargin.Value.ToString, "")
        LossMarginMultiTypeTextBox.Text = If(obj.LossMargin.HasValue, obj.LossMargin.Value.ToString, "")
        SalesDiscountMultiTypeTextBox.Text = obj.DefaultSalesDiscount
        UseFormulaCheckBox.Checked = obj.UseDiscountFormula
        UseDefaultFormulaCheckBox.Checked = obj.UseDefaultDiscountFormula
        FormulaMultiTypeTextBox.Text = obj.DiscountFormula
        ' Index 1 stands for a value discount and index 0 for anything else. Save maps the index
        ' back the same way.
        DiscountTypeMultiColumnComboBox.SelectedIndex = If(obj.DiscountTypeNo = Query.EnumDiscountType.Value, 1, 0)
        POSOrderStatusNoMultiColumnComboBox.SelectedValue = obj.POSOrderStatusNo

        ' Setting quantity and price each fire CalcTotalOpening, so the stored balance is written
        ' after them to win.
        OpeningQtyMultiTypeTextBox.Text = obj.OpeningQty.ToString(GlobalModule.DecimalFormat)
        OpeningUnitPriceMultiTypeTextBox.Text = obj.OpeningPrice.ToString(GlobalModule.DecimalFormat)
        OpeningBalanceMultiTypeTextBox.Text = obj.OpeningBalance.ToString(GlobalModule.DecimalFormat)
        ' An unchecked picker means no opening date. The value is set only when a date exists.
        OpeningBalanceDateTimePicker.Checked = obj.OpeningDate.HasValue
        If obj.OpeningDate.HasValue Then OpeningBalanceDateTimePicker.Value = obj.OpeningDate.Value
        QtyMultiTypeTextBox.Text = obj.Qty.ToString(GlobalModule.DecimalFormat)
        UnitPriceMultiTypeTextBox.Text = obj.AVGPrice.ToString(GlobalModule.DecimalFormat)
        BalanceMultiTypeTextBox.Text = obj.TotalValue.ToString(GlobalModule.DecimalFormat)

        ' Each Select Case checks one radio button per stored code. Any code not listed falls back
        ' to the first or plain choice.
        Select Case obj.ProductControlTypeNo
            Case Query.EnumProductControlType.SNControl : SNControlRadioButton.Checked = True
            Case Query.EnumProductControlType.ExpControl : ExpControlRadioButton.Checked = True
            Case Query.EnumProductControlType.Time : MassageRadioButton.Checked = True
            Case Query.EnumProductControlType.Voucher : VoucherControlRadioButton.Checked = True
            Case Query.EnumProductControlType.Combination : KombinasiRadioButton.Checked = True
            Case Else : NoControlRadioButton.Checked = True
        End Select
        Select Case obj.SalesCalculationMethodNo
            Case Query.EnumSalesCalculationMethods.UseQtyPriceWeight : SalesCalculationMethod2RadioButton.Checked = True
            Case Query.EnumSalesCalculationMethods.UseQtyPriceDimension : SalesCalculationMethod3RadioButton.Checked = True
            Case Query.EnumSalesCalculationMethods.UseQtyPriceDimensionWeight : SalesCalculationMethod4RadioButton.Checked = True
            Case Else : SalesCalculationMethod1RadioButton.Checked = True
        End Select
        Select Case obj.SalesPriceTypeNo
            Case Query.EnumPriceType.Margin : SalesPriceByMarginRadioButton.Checked = True
            Case Query.EnumPriceType.ByLastSales : SalesPriceLastSalesRadioButton.Checked = True
            Case Query.EnumPriceType.ByDate : SalesPriceByDateRadioButton.Checked = True
            Case Query.EnumPriceType.None : SalesNoneRadioButton.Checked = True
            Case Else : SalesPriceFixPriceRadioButton.Checked = True
        End Select
        Select Case obj.PurchasePriceTypeNo
            Case Query.EnumPriceType.Margin : PurchasePriceByMarginRadioButton.Checked = True
            ' The purchase side stores its "last purchase" choice under EnumPriceType.ByLastSales.
            Case Query.EnumPriceType.ByLastSales : PurchasePriceLastPurchaseRadioButton.Checked = True
            Case Query.EnumPriceType.ByDate : PurchasePriceByDateRadioButton.Checked = True
            Case Query.EnumPriceType.None : PurchaseNoneRadioButton.Checked = True
            Case Else : PurchasePriceFixPriceRadioButton.Checked = True
        End Select

        ' The picture comes from the image folder by its stored file name.
        PictureBox1.Image = Nothing
        ActualImage = Nothing
        ImagePath = ""
        ' Adds a trailing backslash when missing, so "C:\img" becomes "C:\img\" and file names can
        ' be appended directly.
        Dim folder As String = If(Strings.Right(MySettings.ImageFolder, 1) = "\", MySettings.ImageFolder, MySettings.ImageFolder & "\")
        ' If the stored file is missing, no picture is loaded and ActualImage stays Nothing, so a
        ' later Save writes an empty FileName.
        If obj.FileName IsNot Nothing AndAlso obj.FileName.Trim <> "" AndAlso File.Exists(folder & obj.FileName) Then
            ActualImage = Image.FromFile(folder & obj.FileName)
            PictureBox1.Image = ScaleImage(ActualImage, PictureBox1.Height, PictureBox1.Width)
            ImagePath = folder & obj.FileName
        End If
        ListView1.Items.Clear()
        ImageList1.Images.Clear()
        ' _EditedImageList gathers the images of the photos loaded here.
        _EditedImageList.Clear()
        For Each photo In Allobj.OfType(Of ProductPhoto)()
            ' Photos whose file is gone are not listed, and Save then drops them too, since it
            ' saves only listed items.
            If photo.FileName Is Nothing OrElse Not File.Exists(folder & photo.FileName) Then Continue For
            Dim fi As New FileInfo(folder & photo.FileName)
            If IsImage(fi) Then
                ImageList1.Images.Add(fi.FullName, LoadImageCopy(fi.FullName))
                _EditedImageList.Add(ImageList1.Images(fi.FullName))
                ListView1.Items.Add(fi.Name.Replace(fi.Extension, ""), fi.FullName).Tag = fi.FullName
            Else
                ' A non-image photo is listed with its path in Tag but no image key.
                ListView1.Items.Add(fi.Name.Replace(fi.Extension, "")).Tag = fi.FullName
            End If
        Next

        _UnitList = Allobj.OfType(Of ProductUnit).ToList
        _SalesPrice = Allobj.OfType(Of SalesPriceLevel).ToList
        ' Fills levels 1 to 10 with zero-price entries wherever a level is missing, so the price
        ' dialog always has ten. For example, stored levels 1 and 3 get levels 2 and 4 to 10 added
        ' at 0. The loop value is copied into level so the lambda reads the current level.
        For i As Byte = 1 To 10
            Dim level As Byte = i
            If Not _SalesPrice.Exists(Function(x) x.SalesPriceLevelNo = level) Then _SalesPrice.Add(New SalesPriceLevel With {.ProductNo = obj.ProductNo, .SalesPriceLevelNo = level, .SalesPrice = 0})
        Next
        ProductCOmbinationData = Allobj.OfType(Of ProductCombination).ToList
        ProductCombinationDetailData = Allobj.OfType(Of ProductCombinationDetail).ToList

        Dim names As List(Of ProductLanguage) = Allobj.OfType(Of ProductLanguage).ToList
        LanguageVDataGridView.Rows.Clear()
        ' One row per language from the Language table: number, language name, and this product's
        ' name in that language, or blank if there is none.
        For Each lang In SQL.SelectTable(Of Language)()
            Dim langNo = lang.LanguageNo
            Dim name As ProductLanguage = names.FirstOrDefault(Function(x) x.LanguageNo = langNo)
            LanguageVDataGridView.Rows.Add(lang.LanguageNo, lang.LanguageName, If(name Is Nothing, "", name.ProductName))
        Next

        ' The customer types the product is offered to are the checked rows of the type grid.
        Dim types As List(Of ProductCustomerType) = Allobj.OfType(Of ProductCustomerType).ToList
        ' The customer types linked to the product are selected in the grid, and Save reads that
        ' selection back.
        GridView1.ClearSelection()
        For h As Integer = 0 To GridView1.DataRowCount - 1
            Dim ct As CustomerType = TryCast(GridView1.GetRow(h), CustomerType)
            If ct IsNot Nothing AndAlso types.Exists(Function(x) x.CustomerTypeNo = ct.CustomerTypeNo) Then GridView1.SelectRow(h)
        Next
        ' The extra-column panel is redrawn last, reading values for whichever product the form
        ' now holds.
        RedrawDatagridview()
    End Sub

    ''' <summary>
    ''' Checks and saves the product with its lists. A new product takes a fresh number and zero
    ''' openings; an edited one is deleted and saved again in one posting, keeping its stored stock
    ''' figures. IsNext offers a new entry afterwards.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean)
        ' Commits a pending cell edit so that a language name still being typed is included.
        LanguageVDataGridView.EndEdit()
        ' Nothing is saved in View or None state.
        If _State = StatusForm.View Or _State = StatusForm.None Then Exit Sub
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
        ' A warehouse is required only for inventory products.
        If _Types = ProductTypes.Inventory AndAlso WarehouseMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowWarehouseWarning()
            WarehouseMultiColumnComboBox.Focus()
            Exit Sub
        End If

        Dim o As New Product
        If _State = StatusForm.Add Then
            ' In Add mode, a product ID already in use can be swapped for a generated one, or the
            ' save stops.
            If SQL.CheckCode(DbTable.Product, DbColumns.ProductID, ProductIDMultiTypeTextBox.Text) Then
                If MessageBox.ShowIDHasBeenUsedContinuous = MsgBoxResult.Yes Then
                    ProductIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Product, DbColumns.ProductID, PrimaryColumns.StrProductNo)
                Else
                    ProductIDMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
            ' The new product number comes from SQL.GenerateNo, while the visible ID is kept
            ' separately.
            o.ProductNo = SQL.GenerateNo(DbTable.Product, DbColumns.ProductNo, PrimaryColumns.StrProductNo, 10)
        Else
            ' Re-reads the stored product. If it is gone, the user can save it anew under the old
            ' number. Otherwise a clone becomes _EditedObject for the delete, and the stored row
            ' becomes the base of o, so fields the form never sets are kept.
            Dim cur As Product = SQL.SelectObject(Of Product)(DbColumns.ProductNo, _EditedObject.ProductNo, "")
            If cur Is Nothing Then
                If MessageBox.ShowReSave <> MsgBoxResult.Yes Then Exit Sub
                Status = StatusForm.Add
                o.ProductNo = _EditedObject.ProductNo
            Else
                _EditedObject = CType(IxroRel.Objects.Reflection.Clone(cur), Product)
                o = cur
            End If
            ' A changed ID must not belong to another product. The comparison ignores case.
            If _EditedObject.ProductID.ToUpper <> ProductIDMultiTypeTextBox.Text.ToUpper AndAlso
               SQL.CheckCode(DbTable.Product, DbColumns.ProductID, ProductIDMultiTypeTextBox.Text) Then
                MessageBox.ShowIDHasBeenUsed()
                ProductIDMultiTypeTextBox.Focus()
                Exit Sub
            End If
        End If
        ' A new product starts with zero opening and stock figures and is stamped with the creator
        ' and the login branch. The opening boxes on the form are never read here, so an edited
        ' product keeps its stored figures.
        If _State = StatusForm.Add Then
            o.OpeningQty = 0
            o.OpeningBalance = 0
            o.OpeningPrice = 0
            o.OpeningDate = Nothing
            o.AVGPrice = 0
            o.Qty = 0
            o.TotalValue = 0
            o.CreatedBy = SQL.LoginUser.UserName
            o.CreatedOn = Now
            o.BranchNo = SQL.LoginUser.BranchNo
        End If

        o.ProductID = ProductIDMultiTypeTextBox.Text
        o.ProductName = ProductNameMultiTypeTextBox.Text
        o.ProductTypeNo = CByte(_Types)
        o.BarcodeNo = BarcodeNoMultiTypeTextBox.Text
        o.SMSID = SMSIDMultiTypeTextBox.Text
        ' An empty combo gives a null key.
        o.CategoryNo = If(CategoryIDMultiColumnComboBox.SelectedValue Is Nothing, CType(Nothing, Integer?), CInt(CategoryIDMultiColumnComboBox.SelectedValue))
        o.BrandNo = If(BrandNoMultiColumnComboBox.SelectedValue Is Nothing, CType(Nothing, Integer?), CInt(BrandNoMultiColumnComboBox.SelectedValue))
        o.InventoryPartTypeNo = If(InvPartTypeMultiColumnComboBox.SelectedValue Is Nothing, Nothing, InvPartTypeMultiColumnComboBox.SelectedValue)
        ' A tax value that is not numeric counts as no tax.
        o.TaxNo = If(TaxMultiColumnComboBox.SelectedValue Is Nothing OrElse Not IsNumeric(TaxMultiColumnComboBox.SelectedValue), CType(Nothing, Integer?), CInt(TaxMultiColumnComboBox.SelectedValue))
        o.ParentProductNo = If(ProductParentMultiColumnComboBox.SelectedValue Is Nothing, Nothing, ProductParentMultiColumnComboBox.SelectedValue.ToString)
        o.WarehouseNo = If(WarehouseMultiColumnComboBox.SelectedValue Is Nothing, Nothing, WarehouseMultiColumnComboBox.SelectedValue.ToString)
        o.Unit = UnitNameMultiTypeTextBox.Text
        o.DefaultUnit = DefaultUnitMultiTypeTextBox.Text
        o.IsSuspended = IsSuspendCheckBox.Checked
        o.OutOfOrder = OutOfOrderCheckBox.Checked
        o.IsRecurring = IsRecurringCheckBox.Checked
        o.Description = DescriptionMultiTypeTextBox.Text
        ' AccountValue gives null for an empty or disabled combo, so accounts that do not apply
        ' are stored as null.
        o.InventoryAccountNo = AccountValue(InventoryAccountNoMultiColumnComboBox)
        o.SalesAccountNo = AccountValue(SalesAccountMultiColumnComboBox)
        o.SalesReturnAccountNo = AccountValue(SalesReturnAccountMultiColumnComboBox)
        o.SalesItemDiscountAccountNo = AccountValue(SalesDiscountAccountMultiColumnComboBox)
        o.GoodsInTransitAccountNo = AccountValue(GoodsInTransitAccountMultiColumnComboBox)
        o.COGSAccountNo = AccountValue(COGSAccountMultiColumnComboBox)
        o.PurchaseReturnAccountNo = AccountValue(PurchaseReturnAccountMultiColumnComboBox)
        o.UnBilledGoodsAccountNo = AccountValue(UnBilledGoodsAccountMultiColumnComboBox)
        o.ProductionAccountNo = AccountValue(ProductionAccountMultiColumnComboBox)
        o.QtyMinusAccountNo = AccountValue(QtyMinusAccountNoMultiColumnComboBox)
        ' DecimalValue turns a blank or non-numeric box into 0.
        o.SalesPrice = DecimalValue(SalesPriceMultiTypeTextBox)
        o.SalesOrderPrice = DecimalValue(SalesOrderPriceMultiTypeTextBox)
        o.PercentageCommission = DecimalValue(PercentageCommissionMultiTypeTextBox)
        o.CommissionValue = DecimalValue(CommissionUnitPriceMultiTypeTextBox)
        o.MinimumQty = DecimalValue(MinimumStockMultiTypeTextBox)
        o.BufferQty = DecimalValue(BufferQtyMultiTypeTextBox)
        ' A blank or non-numeric measure is stored as null rather than 0.
        o.Weight = If(IsNumeric(WeightMultiTypeTextBox.Text), CDec(WeightMultiTypeTextBox.Text), CType(Nothing, Decimal?))
        o.Length = If(IsNumeric(LengthMultiTypeTextBox.Text), CDec(LengthMultiTypeTextBox.Text), CType(Nothing, Decimal?))
        o.Width = If(IsNumeric(WidthMultiTypeTextBox.Text), CDec(WidthMultiTypeTextBox.Text), CType(Nothing, Decimal?))
        o.Height = If(IsNumeric(HeightMultiTypeTextBox.Text), CDec(HeightMultiTypeTextBox.Text), CType(Nothing, Decimal?))
        o.Duration = If(IsNumeric(DurationMultiTypeTextBox.Text), CInt(DurationMultiTypeTextBox.Text), Nothing)
        o.ActiveDays = If(IsNumeric(ActiveDaysMultiTypeTextBox.Text), CInt(ActiveDaysMultiTypeTextBox.Text), Nothing)
        o.EstimatedDay = If(IsNumeric(EstimateddayMultiTypeTextBox.Text), CInt(EstimateddayMultiTypeTextBox.Text), Nothing)
        o.MaxTicket = If(IsNumeric(MaxticketMultiTypeTextBox.Text), CInt(MaxticketMultiTypeTextBox.Text), Nothing)
        o.ProfitMargin = If(IsNumeric(ProfitMarginMultiTypeTextBox.Text), CDec(ProfitMarginMultiTypeTextBox.Text), CType(Nothing, Decimal?))
        o.LossMargin = If(IsNumeric(LossMarginMultiTypeTextBox.Text), CDec(LossMarginMultiTypeTextBox.Text), CType(Nothing, Decimal?))
        o.DefaultSalesDiscount = SalesDiscountMultiTypeTextBox.Text
        o.UseDiscountFormula = UseFormulaCheckBox.Checked
        o.UseDefaultDiscountFormula = UseDefaultFormulaCheckBox.Checked
        o.DiscountFormula = FormulaMultiTypeTextBox.Text
        o.DiscountTypeNo = If(DiscountTypeMultiColumnComboBox.SelectedIndex = 1, Query.EnumDiscountType.Value, Query.EnumDiscountType.Percent)
        ' With no POS order status chosen, status 1 is stored.
        o.POSOrderStatusNo = If(POSOrderStatusNoMultiColumnComboBox.SelectedValue Is Nothing, CByte(1), CByte(POSOrderStatusNoMultiColumnComboBox.SelectedValue))
        ' The first checked button in this order decides the code, and NoControl is used when none
        ' is checked.
        o.ProductControlTypeNo = If(SNControlRadioButton.Checked, Query.EnumProductControlType.SNControl,
                                 If(ExpControlRadioButton.Checked, Query.EnumProductControlType.ExpControl,
                                 If(MassageRadioButton.Checked, Query.EnumProductControlType.Time,
                                 If(VoucherControlRadioButton.Checked, Query.EnumProductControlType.Voucher,
                                 If(KombinasiRadioButton.Checked, Query.EnumProductControlType.Combination, Query.EnumProductControlType.NoControl)))))
        o.SalesCalculationMethodNo = If(SalesCalculationMethod2RadioButton.Checked, Query.EnumSalesCalculationMethods.UseQtyPriceWeight,
                                     If(SalesCalculationMethod3RadioButton.Checked, Query.EnumSalesCalculationMethods.UseQtyPriceDimension,
                                     If(SalesCalculationMethod4RadioButton.Checked, Query.EnumSalesCalculationMethods.UseQtyPriceDimensionWeight, Query.EnumSalesCalculationMethods.UseDefault)))
        o.SalesPriceTypeNo = If(SalesPriceByMarginRadioButton.Checked, Query.EnumPriceType.Margin,
                             If(SalesPriceLastSalesRadioButton.Checked, Query.EnumPriceType.ByLastSales,
                             If(SalesPriceByDateRadioButton.Checked, Query.EnumPriceType.ByDate,
                             If(SalesNoneRadioButton.Checked, Query.EnumPriceType.None, Query.EnumPriceType.FixPrice))))
        o.PurchasePriceTypeNo = If(PurchasePriceByMarginRadioButton.Checked, Query.EnumPriceType.Margin,
                                If(PurchasePriceLastPurchaseRadioButton.Checked, Query.EnumPriceType.ByLastSales,
                                If(PurchasePriceByDateRadioButton.Checked, Query.EnumPriceType.ByDate,
                                If(PurchaseNoneRadioButton.Checked, Query.EnumPriceType.None, Query.EnumPriceType.FixPrice))))
        o.UpdateBy = SQL.LoginUser.UserName
        o.UpdateOn = Now

        ' The picture and the photos are kept in the image folder under their own file names.
        If ActualImage Is Nothing Then
            o.FileName = ""
        ElseIf ImagePath <> "" AndAlso File.Exists(ImagePath) Then
            o.FileName = CopyToImageFolder(ImagePath)
        End If
        ' The photo list is rebuilt from the list items. An item whose source file no longer
        ' exists is dropped, and each kept file is copied into the image folder.
        Dim photoList As New List(Of ProductPhoto)
        For Each li As ListViewItem In ListView1.Items
            If Not File.Exists(CStr(li.Tag)) Then Continue For
            photoList.Add(New ProductPhoto With {.ProductNo = o.ProductNo, .FileName = CopyToImageFolder(CStr(li.Tag))})
        Next

        ' Level 1 always takes the product's sales price, and every level and child row takes the
        ' product number, which is new in Add mode.
        For Each price As SalesPriceLevel In _SalesPrice
            If price.SalesPriceLevelNo = 1 Then price.SalesPrice = o.SalesPrice
            price.ProductNo = o.ProductNo
        Next
        ' A missing unit list is saved as an empty list.
        If _UnitList Is Nothing Then _UnitList = New List(Of ProductUnit)
        For Each unit As ProductUnit In _UnitList
            unit.ProductNo = o.ProductNo
        Next
        For Each c In ProductCOmbinationData
            c.ProductNo = o.ProductNo
        Next
        For Each c In ProductCombinationDetailData
            c.ProductNo = o.ProductNo
        Next

        Dim languageList As New List(Of ProductLanguage)
        For Each row As DataGridViewRow In LanguageVDataGridView.Rows
            ' Rows with a blank name are skipped, so a language without a name stores no row.
            If row.IsNewRow OrElse row.Cells(ProductNameColumn.Index).Value Is Nothing OrElse CStr(row.Cells(ProductNameColumn.Index).Value).Trim = "" Then Continue For
            languageList.Add(New ProductLanguage With {.ProductNo = o.ProductNo, .LanguageNo = row.Cells(LanguageNoColumn.Index).Value,
                                                       .ProductName = CStr(row.Cells(ProductNameColumn.Index).Value)})
        Next

        Dim customerTypes As New List(Of ProductCustomerType)
        ' Only the selected customer type rows are linked to the product.
        For Each h As Integer In GridView1.GetSelectedRows
            Dim ct As CustomerType = TryCast(GridView1.GetRow(h), CustomerType)
            If ct IsNot Nothing Then customerTypes.Add(New ProductCustomerType With {.ProductNo = o.ProductNo, .CustomerTypeNo = ct.CustomerTypeNo})
        Next

        ' The extra-column values are read from the inputs RedrawDatagridview built in
        ' KolomLainPanel.
        Dim values As List(Of ColumnReferencesValue) = BISGlobalFunction.GetColumnReferencesValues(KolomLainPanel, _TabSource, o.ProductNo)
        Dim oldxml As XElement = Nothing
        Dim result As Boolean
        ' A new product is saved in one call. An edited one is deleted and then saved, with both
        ' calls sharing oldxml; because of AndAlso, the save is skipped when the delete fails.
        If _State = StatusForm.Add Then
            result = SQL.SaveProduct(o, _UnitList, photoList, _SalesPrice, Nothing, languageList, values, ProductCOmbinationData, ProductCombinationDetailData, customerTypes, oldxml, True)
        Else
            result = SQL.DeleteProduct(_EditedObject, oldxml, False) AndAlso
                     SQL.SaveProduct(o, _UnitList, photoList, _SalesPrice, Nothing, languageList, values, ProductCOmbinationData, ProductCombinationDetailData, customerTypes, oldxml, False)
        End If
        ' On failure the form stays open with its fields as they were.
        If Not result Then
            MessageBox.ShowSaveFailed()
            Exit Sub
        End If
        ' The saved object becomes _EditedObject.
        _EditedObject = o
        ' For save-and-continue, _HasSaved makes FormClosing refresh the product lists later. The
        ' form returns to Add with cleared fields, photos and customer type selection.
        If IsNext AndAlso MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
            _HasSaved = True
            Status = StatusForm.Add
            _EditedObject = Nothing
            ClearField()
            ListView1.Items.Clear()
            ImageList1.Images.Clear()
            GridView1.ClearSelection()
        Else
            ' Otherwise the form closes with OK, which FormClosing also treats as a reason to
            ' refresh.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' A disabled combo counts as no account, even when it shows a value.
    ''' </summary>
    Private Function AccountValue(ByVal cb As MultiColumnComboBox) As String
        If cb.SelectedValue Is Nothing OrElse Not cb.Enabled Then Return Nothing
        Return cb.SelectedValue.ToString
    End Function

    ''' <summary>
    ''' A blank box gives 0, as does text such as "abc" that IsNumeric rejects.
    ''' </summary>
    Private Function DecimalValue(ByVal tb As MultiTypeTextBox) As Decimal
        If tb.Text.Trim = "" OrElse Not IsNumeric(tb.Text) Then Return 0
        Return CDec(tb.Text)
    End Function

    ''' <summary>
    ''' Copies a chosen file into the image folder unless a file of that name is already there, and
    ''' returns the name it is stored under.
    ''' </summary>
    Private Function CopyToImageFolder(ByVal source As String) As String
        ' Copies the file to the image folder under its own name and returns only that name. For
        ' example, "D:\cam\p1.jpg" goes to the folder as "p1.jpg". Nothing is copied when the
        ' source already is the target or a file of that name exists, so a different file with the
        ' same name keeps the one already stored.
        Dim fi As New FileInfo(source)
        Dim target As String = MySettings.ImageFolder & "\" & fi.Name
        If fi.FullName <> target AndAlso Not File.Exists(target) Then File.Copy(fi.FullName, target)
        Return fi.Name
    End Function
#End Region
End Class
