' Provides a dialog for adding, editing or viewing a single category, including its parent
' category, display flags, POS printer settings, per-language names and an image. The caller sets
' Status, and for editing EditedObject, or for viewing EditedUserLog, before the form loads. Load
' then fills the controls from the database or from the logged XML snapshot. Save and
' save-and-continue rebuild a Category plus its CategoryLanguage rows from the controls and write
' them through SQL. FormClosing refreshes the global category list when anything was saved.
Imports IxroRel.Objects.Reflection
Imports IxroRel.Control
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.Data.PivotGrid

Public Class CategoryForm
    ''' <summary>
    ''' Raised by the Status setter only when the new value differs from the current one; the
    ''' handler in this form uses it to retitle the window.
    ''' </summary>
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    ''' <summary>
    ''' Only read in View mode, where its OldObject holds the serialized category snapshot that
    ''' LoadLogData displays.
    ''' </summary>
    Private _EditedUserLog As UserLog
    Public Property EditedUserLog() As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As UserLog)
            _EditedUserLog = value
        End Set
    End Property
    ''' <summary>
    ''' For Edit, the caller needs to supply at least CategoryNo; Load and Save replace it with
    ''' fresh copies read from the database, and after a plain save it holds the object just
    ''' written.
    ''' </summary>
    Private _EditedObject As Category
    Public Property EditedObject() As Category
        Get
            Return _EditedObject
        End Get
        Set(value As Category)
            _EditedObject = value
        End Set
    End Property

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum


    ''' <summary>
    ''' Starts as None, which Load treats like Add (blank language rows) but which makes Save do
    ''' nothing; assigning the field directly does not raise StatusFormChanged.
    ''' </summary>
    Private _state As StatusForm = StatusForm.None
    ''' <summary>
    ''' Set after a save-and-continue so that closing with Cancel still triggers the category
    ''' refresh.
    ''' </summary>
    Private _HasSaved As Boolean = False
    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal value As StatusForm)
            ' Comparing before raising means re-setting the same state leaves the title untouched.
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Sub SetbuttonBackColor()
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor

        CaptureButton.BackColor = MainForm.ThemeColor
        BrowseImageButton.BackColor = MainForm.ThemeColor
        DeleteButton.BackColor = MainForm.ThemeColor

        ' Transparancy is taken as a percentage, for example 85 gives an opacity of 0.85.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Private Sub CategoryForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' The category list is refreshed after a successful save closes the form with OK, or when
    ''' categories were saved earlier with save-and-continue and the form is then closed.
    ''' </summary>
    Private Sub CategoryForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            BISGlobalFunction.RefreshCategory()
        End If
    End Sub
    ''' <summary>
    ''' Combo boxes are bound before any values are assigned, so SelectedValue can match an item in
    ''' the Edit and View branches.
    ''' </summary>
    Private Sub CategoryForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)

        ' One query returns categories, print types and printers together in a mixed list, and
        ' OfType splits it per combo box.
        Dim objList = SQL.SelectTable(Of Category, PrintPosType, Printer)("")

        Binding.BindCategoryToComboBox(CategoryIDMultiColumnComboBox, objList.OfType(Of Category).ToList)

        Binding.BindPrintPosTypeToComboBox(POSPrintTypeMultiColumnComboBox, objList.OfType(Of PrintPosType).ToList)
        Binding.BindPrinterToComboBox(POSPrinterMultiColumnComboBox, objList.OfType(Of Printer).ToList)

        
        If _state = StatusForm.Edit Then
            ' Both save buttons follow the update permission for this module, so a user without it
            ' can look but not save.
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Kategori, Query.ObjectTypes.FO)
            Me.NextButton.Enabled = SaveButton.Enabled
            ' Re-reads by CategoryNo so the form shows current database values; if the row is gone
            ' the form stays empty and only the ready status is restored.
            Dim LoadedObj = SQL.SelectObject(Of Category)(DbColumns.CategoryNo, EditedObject.CategoryNo, "")
            If LoadedObj Is Nothing Then
                If Not IsInitializing Then
                    SetStatusReady()
                End If
                Exit Sub
            End If
            _EditedObject = LoadedObj
            CategoryNameMultiTypeTextBox.Text = _EditedObject.CategoryName
            If _EditedObject.ParentCategoryNo IsNot Nothing Then
                CategoryIDMultiColumnComboBox.SelectedValue = _EditedObject.ParentCategoryNo.Value
            Else
                ' SelectedIndex -1 clears the selection for a null parent, so no stale item
                ' remains selected.
                CategoryIDMultiColumnComboBox.SelectedIndex = -1
            End If
            ShowOnTicketCheckBox.Checked = _EditedObject.ShowOnTicket
            ShowOnPOSCafeCheckBox.Checked = _EditedObject.ShowOnPOSCafe
            ShowOnWebCheckBox.Checked = _EditedObject.ShowOnWeb
            USePOSPrinterCheckBox.Checked = _EditedObject.UsePOSPrinter

            ' Set explicitly because assigning Checked raises CheckedChanged only when the value
            ' actually changes.
            POSPrinterMultiColumnComboBox.Enabled = USePOSPrinterCheckBox.Checked
            If _EditedObject.PrinterNo IsNot Nothing Then
                POSPrinterMultiColumnComboBox.SelectedValue = _EditedObject.PrinterNo.Value
            Else
                POSPrinterMultiColumnComboBox.SelectedIndex = -1
            End If
            If _EditedObject.PrintPosTypeNo IsNot Nothing Then
                POSPrintTypeMultiColumnComboBox.SelectedValue = _EditedObject.PrintPosTypeNo.Value
            Else
                POSPrintTypeMultiColumnComboBox.SelectedIndex = -1
            End If
            ' Builds one grid row per known language, holding its number, its name and the stored
            ' translation or "". For example, with languages 1 and 2 and a translation only for 2,
            ' row 1 gets an empty name cell.
            Dim CategoryLanguageList = SQL.SelectTable(Of CategoryLanguage)(DbColumns.CategoryNo, CObj(_EditedObject.CategoryNo), "")
            Dim LanguageList = SQL.SelectTable(Of Language)()

            For n As Integer = 0 To LanguageList.Count - 1
                Dim LanguageGroup = From f In CategoryLanguageList Where f.LanguageNo = LanguageList(n).LanguageNo Select f
                If LanguageGroup.Count > 0 Then
                    LanguageVDataGridView.Rows.Add(LanguageList(n).LanguageNo, LanguageList(n).LanguageName, LanguageGroup.ToList(0).CategoryName)
                Else
                    LanguageVDataGridView.Rows.Add(LanguageList(n).LanguageNo, LanguageList(n).LanguageName, "")

                End If
            Next

            If EditedObject.FileName IsNot Nothing Then
                ' Ensures a trailing backslash, so a folder setting of D:\Pics and one of D:\Pics\
                ' both give D:\Pics\ plus the file name.
                Dim TempImagefolder = If(Strings.Right(MySettings.ImageFolder, 1) = "\", MySettings.ImageFolder, MySettings.ImageFolder & "\")
                If IO.File.Exists(TempImagefolder & EditedObject.FileName) Then
                    PictureBox1.Image = ScaleImage(Image.FromFile(TempImagefolder & EditedObject.FileName), PictureBox1.Height, PictureBox1.Width)
                    ' Records the source path; because it already equals the target path in the
                    ' image folder, Save stores the name without copying the file.
                    ImagePath = TempImagefolder & EditedObject.FileName
                Else
                    PictureBox1.Image = Nothing
                End If
            End If
        ElseIf _state = StatusForm.View Then
            ' View mode shows the logged old version instead of the database row, clears
            ' EditedObject and disables both save buttons.
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    Dim Allobj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString(), ListType)
                    LoadLogData(Allobj)

                End If
                _EditedObject = Nothing

            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        Else
            ' Add and None start with one blank translation row per language.
            Dim LanguageList = SQL.SelectTable(Of Language)()

            For n As Integer = 0 To LanguageList.Count - 1
                LanguageVDataGridView.Rows.Add(LanguageList(n).LanguageNo, LanguageList(n).LanguageName, "")
            Next
        End If
        If Not IsInitializing Then
            SetStatusReady()
        End If


    End Sub

    ''' <summary>
    ''' Fills the controls the same way as the Edit branch of Load, but from a deserialized object
    ''' list; it returns without changes when the list holds no Category.
    ''' </summary>
    Private Sub LoadLogData(Allobj As List(Of Object))
        If (Allobj IsNot Nothing AndAlso Allobj.Count > 0) Then
            Dim CategoryObj = Allobj.OfType(Of Category).FirstOrDefault
            If CategoryObj Is Nothing Then
                Exit Sub
            End If
            CategoryNameMultiTypeTextBox.Text = CategoryObj.CategoryName
            If CategoryObj.ParentCategoryNo IsNot Nothing Then
                CategoryIDMultiColumnComboBox.SelectedValue = CategoryObj.ParentCategoryNo.Value
            Else
                CategoryIDMultiColumnComboBox.SelectedIndex = -1
            End If

            ShowOnPOSCafeCheckBox.Checked = CategoryObj.ShowOnPOSCafe
            ShowOnWebCheckBox.Checked = CategoryObj.ShowOnWeb
            USePOSPrinterCheckBox.Checked = CategoryObj.UsePOSPrinter

            POSPrinterMultiColumnComboBox.Enabled = USePOSPrinterCheckBox.Checked
            ShowOnTicketCheckBox.Checked = CategoryObj.ShowOnTicket
            If CategoryObj.PrinterNo IsNot Nothing Then
                POSPrinterMultiColumnComboBox.SelectedValue = CategoryObj.PrinterNo.Value
            Else
                POSPrinterMultiColumnComboBox.SelectedIndex = -1
            End If
            If CategoryObj.PrintPosTypeNo IsNot Nothing Then
                POSPrintTypeMultiColumnComboBox.SelectedValue = CategoryObj.PrintPosTypeNo.Value
            Else
                POSPrintTypeMultiColumnComboBox.SelectedIndex = -1
            End If

            Dim CategoryLanguageList = Allobj.OfType(Of CategoryLanguage).ToList
            Dim LanguageList = SQL.SelectTable(Of Language)()

            For n As Integer = 0 To LanguageList.Count - 1
                Dim LanguageGroup = From f In CategoryLanguageList Where f.LanguageNo = LanguageList(n).LanguageNo Select f
                If LanguageGroup.Count > 0 Then
                    LanguageVDataGridView.Rows.Add(LanguageList(n).LanguageNo, LanguageList(n).LanguageName, LanguageGroup.ToList(0).CategoryName)
                Else
                    LanguageVDataGridView.Rows.Add(LanguageList(n).LanguageNo, LanguageList(n).LanguageName, "")

                End If
            Next
            If CategoryObj.FileName IsNot Nothing Then
                Dim TempImagefolder = If(Strings.Right(MySettings.ImageFolder, 1) = "\", MySettings.ImageFolder, MySettings.ImageFolder & "\")
                If IO.File.Exists(TempImagefolder & CategoryObj.FileName) Then
                    PictureBox1.Image = ScaleImage(Image.FromFile(TempImagefolder & CategoryObj.FileName), PictureBox1.Height, PictureBox1.Width)
                    ImagePath = TempImagefolder & CategoryObj.FileName
                Else
                    PictureBox1.Image = Nothing
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Edit and None both fall to the last branch and get the same title.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As System.Object, ByVal e As CategoryForm.StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Category [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Category [View]"
        Else
            Me.Text = "Category [Ubah]"
        End If
    End Sub

    ''' <summary>
    ''' Used after save-and-continue. The language grid, image, parent and print-type selections are
    ''' left as they are, so they carry over into the next new category.
    ''' </summary>
    Private Sub ClearField()
        CategoryNameMultiTypeTextBox.Clear()
        CategoryNameMultiTypeTextBox.Focus()
        USePOSPrinterCheckBox.Checked = False
        POSPrinterMultiColumnComboBox.SelectedIndex = -1
        ShowOnPOSCafeCheckBox.Checked = False
        ShowOnTicketCheckBox.Checked = False
        ShowOnWebCheckBox.Checked = False

    End Sub

    Private Sub Save(IsNext As Boolean)
        ' Ending and committing the edit pushes a cell still being typed into its Value, so the
        ' translation loop below sees it.
        LanguageVDataGridView.EndEdit()
        LanguageVDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)

        ' Only Add and Edit can write; View and None fall through without any message.
        If _state <> StatusForm.View And _state <> StatusForm.None Then
                If (CategoryNameMultiTypeTextBox.Text.Trim = "") Then
                    MessageBox.ShowCategoryNameWarning()
                    CategoryNameMultiTypeTextBox.Focus()
                    Exit Sub
                End If


                Dim Obj = New Category
                If _state = StatusForm.Add Then
                    ' A new number is generated only for Add; Edit keeps the existing CategoryNo.
                    Obj.CategoryNo = SQL.GenerateNo(DbTable.Category, DbColumns.CategoryNo)
                Else
                    Obj.CategoryNo = _EditedObject.CategoryNo
                    Dim EdittedObj = SQL.SelectObject(Of Category)(DbColumns.CategoryNo, _EditedObject.CategoryNo, "")
                    If EdittedObj Is Nothing Then
                        ' If the row was deleted elsewhere, the user can re-save it as new: Status
                        ' switches to Add, which retitles the form and routes the write below
                        ' through the insert path with the old number.
                        If MessageBox.ShowReSave = MsgBoxResult.Yes Then
                            Status = StatusForm.Add
                        Else
                            Exit Sub
                        End If
                    Else
                        ' The clone keeps an unmodified snapshot in _EditedObject for the delete
                        ' step, while Obj, the loaded instance, receives the form values.
                        _EditedObject = CType(Clone(EdittedObj), Category)
                        Obj = EdittedObj

                    End If
                End If

            If POSPrintTypeMultiColumnComboBox.SelectedValue Is Nothing Then
                Obj.PrintPosTypeNo = Nothing
            Else
                Obj.PrintPosTypeNo = POSPrintTypeMultiColumnComboBox.SelectedValue
            End If
            Obj.CategoryName = CategoryNameMultiTypeTextBox.Text
            Obj.ShowOnPOSCafe = ShowOnPOSCafeCheckBox.Checked
            Obj.ShowOnWeb = ShowOnWebCheckBox.Checked
            Obj.UsePOSPrinter = USePOSPrinterCheckBox.Checked
            Obj.ShowOnTicket = ShowOnTicketCheckBox.Checked


            ' A printer is stored only while the POS printer box is checked; otherwise any
            ' selection is dropped.
            If Obj.UsePOSPrinter Then
                If POSPrinterMultiColumnComboBox.SelectedIndex = -1 Then
                    Obj.PrinterNo = Nothing
                Else
                    Obj.PrinterNo = POSPrinterMultiColumnComboBox.SelectedValue
                End If
            Else
                Obj.PrinterNo = Nothing
            End If
          
            If CategoryIDMultiColumnComboBox.SelectedValue IsNot Nothing Then
                Obj.ParentCategoryNo = CategoryIDMultiColumnComboBox.SelectedValue
            Else
                Obj.ParentCategoryNo = Nothing
            End If

            ' With a picture shown and its source file present, only the file name is stored, and
            ' the file is copied into the image folder unless it already lives there. Declining
            ' the overwrite prompt or any IO error cancels the whole save; with no picture,
            ' FileName becomes "".
            If PictureBox1.Image IsNot Nothing AndAlso IO.File.Exists(ImagePath) Then
                    Try
                        Dim fi As IO.FileInfo = New IO.FileInfo(ImagePath)
                        Dim TempImagefolder = If(Strings.Right(MySettings.ImageFolder, 1) = "\", MySettings.ImageFolder, MySettings.ImageFolder & "\") & fi.Name
                        Obj.FileName = fi.Name
                        If ImagePath <> TempImagefolder Then
                            If IO.File.Exists(TempImagefolder) Then
                                If MsgBox("'" & fi.Name & "' sudah ada. Lanjutkan?", MsgBoxStyle.YesNo, MessageboxTitle) = MsgBoxResult.No Then
                                    Exit Sub
                                End If
                            End If
                            IO.File.Copy(ImagePath, TempImagefolder, True)
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message)
                        Exit Sub
                    End Try
                Else
                    Obj.FileName = ""
                End If


                Dim ff = New List(Of CategoryLanguage)
                ' Rows whose name cell is Nothing or whitespace are skipped, so a language without
                ' a translation saves no CategoryLanguage row.
                For a As Integer = 0 To LanguageVDataGridView.Rows.Count - 1
                    If LanguageVDataGridView.Rows(a).Cells(ProductNameColumn.Index).Value Is Nothing Then
                        Continue For
                    End If


                    If CType(LanguageVDataGridView.Rows(a).Cells(ProductNameColumn.Index).Value, String).Trim = "" Then
                        Continue For
                    End If

                    Dim ProductLang = New CategoryLanguage
                    ProductLang.CategoryNo = Obj.CategoryNo
                    ProductLang.LanguageNo = LanguageVDataGridView.Rows(a).Cells(LanguageNoColumn.Index).Value
                    ProductLang.CategoryName = LanguageVDataGridView.Rows(a).Cells(ProductNameColumn.Index).Value
                    ff.Add(ProductLang)
                Next


                Dim lo As New List(Of Category)

            Dim Succeed As Boolean = False

            ' Add inserts directly; Edit first deletes the pre-edit snapshot and then saves,
            ' passing the same xres variable to both calls.
            If _state = StatusForm.Add Then
                Succeed = SQL.SaveCategory(Obj, ff, Nothing, True)
            Else
                Dim xres As XElement = Nothing
                lo.Add(_EditedObject)
                SQL.DeleteCategoryWithSP(lo, xres, False)
                Succeed = SQL.SaveCategory(Obj, ff, xres, False)
            End If

                If Succeed Then
                    ' Save-and-continue asks first: Yes keeps the form open in Add mode with
                    ' cleared fields, and No closes it with OK like a plain save.
                    If IsNext Then
                        If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
                            _HasSaved = True
                            Status = StatusForm.Add
                            _EditedObject = Nothing
                            ClearField()
                        Else
                            DialogResult = Windows.Forms.DialogResult.OK
                            Me.Close()
                        End If
                    Else
                        _EditedObject = Obj
                        DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    ' On failure the form stays open with its values intact so the user can retry.
                    MessageBox.ShowSaveFailed()
                End If
        End If
    End Sub
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    ''' <summary>
    ''' Path of the file behind the shown picture; Save uses it to decide whether the image must be
    ''' copied into the image folder.
    ''' </summary>
    Private ImagePath As String = ""
    Private Sub CaptureButton_Click(sender As System.Object, e As System.EventArgs) Handles CaptureButton.Click
        Try
            Dim TempPreview = New PreviewForm
            ' Only an OK result from the preview dialog replaces the image; the dialog is disposed
            ' either way unless an exception occurs first.
            If TempPreview.ShowDialog = Windows.Forms.DialogResult.OK Then
                ImagePath = TempPreview.Path
                ' Clearing first releases the old image from the box before the new file is loaded
                ' and scaled to its height and width.
                PictureBox1.Image = Nothing
                PictureBox1.Image = ScaleImage(Image.FromFile(ImagePath), PictureBox1.Height, PictureBox1.Width)
            End If
            TempPreview.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub BrowseImageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseImageButton.Click
        Using ofd = New OpenFileDialog
            ofd.FileName = ""
            ' Restricts selection to one jpg, jpeg or png file; the image is scaled to fit the
            ' picture box before ImagePath is updated.
            ofd.Filter = "Image Files (*.jpg, *.png, *.jpeg)|*.jpg;*.png;*.jpeg"
            ofd.Multiselect = False
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                PictureBox1.Image = ScaleImage(Image.FromFile(ofd.FileName), PictureBox1.Height, PictureBox1.Width)
                ImagePath = ofd.FileName
            End If
        End Using
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' ImagePath is kept, but Save checks the picture first, so after this the saved FileName
        ' is "".
        PictureBox1.Image = Nothing
    End Sub

    Private Sub USePOSPrinterCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles USePOSPrinterCheckBox.CheckedChanged
        ' Keeps the printer combo usable only while POS printing is enabled, which matches the
        ' rule Save applies to PrinterNo.
        POSPrinterMultiColumnComboBox.Enabled = USePOSPrinterCheckBox.Checked
    End Sub
End Class
