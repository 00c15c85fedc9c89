' Edits a single prize record in a dialog that runs in one of three modes, set through Status
' before the form is shown. Add starts blank, Edit fills the fields from EditedObject, and View
' shows the old state stored in EditedUserLog with saving disabled. Save checks the required
' fields, builds a Prize from the controls, copies a chosen picture into the configured image
' folder, and then either inserts the prize or deletes and re-saves it through SQL. ImagePath
' carries the picture's source file from loading, browsing or capture through to Save. A
' successful save sets DialogResult to OK or marks _HasSaved, and FormClosing uses either one to
' refresh the prize list.
Imports IxroRel.Control
Imports ZENTAVIO
Imports System.IO

Public Class PrizeForm
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Starts as an empty Prize. In Edit mode it must be replaced before Load runs, and Save swaps
    ''' it for the copy freshly read from the database.
    ''' </summary>
    Private _EditedObject As New Prize
    ''' <summary>
    ''' Full path of the file behind the picture shown. Loading, browsing and capture set it, but
    ''' DeleteButton and ClearField never clear it, so Save also checks that the picture box holds
    ''' an image.
    ''' </summary>
    Private ImagePath As String = ""
    ''' <summary>
    ''' Set after a save-and-continue, so that closing the form later still refreshes the list.
    ''' </summary>
    Private _HasSaved As Boolean = False

    Public Property EditedUserLog As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(value As UserLog)
            _EditedUserLog = value
        End Set
    End Property
    Dim _EditedUserLog As UserLog

    Public Property EditedObject As Prize
        Get
            Return _EditedObject
        End Get
        Set(value As Prize)
            _EditedObject = value
        End Set
    End Property

    Public Sub SetbuttonBackColor()
        NextButton.BackColor = MainForm.ThemeColor
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        CaptureButton.BackColor = MainForm.ThemeColor
        DeleteButton.BackColor = MainForm.ThemeColor
        BrowseImageButton.BackColor = MainForm.ThemeColor
        ' Transparancy is treated as a percentage, so 80 gives an opacity of 0.8.
        Me.Opacity = BISFramework.MySettings.Transparancy / 100
    End Sub

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Dim _State As StatusForm = StatusForm.None
    Public Property Status As StatusForm
        Get
            Return _State
        End Get
        Set(value As StatusForm)
            ' The event fires before _State is updated, so handlers must read the new mode from
            ' the argument, not from Status. Setting the same mode again raises nothing.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

    Private Sub VoucherForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Because the form is disposed on close, the instance cannot be shown again afterwards.
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Any mode other than Add or View, including None, gets the edit caption.
    ''' </summary>
    Private Sub VoucherForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Hadiah [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Hadiah [View]"
        Else
            Me.Text = "Hadiah [Ubah]"
        End If
    End Sub
    Private Sub CloseButton_Click(sender As System.Object, e As System.EventArgs) Handles CloseButton.Click
        ' Cancel keeps FormClosing from refreshing the prize list, unless a prize was saved with
        ' save and continue.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub ClearField()
        PrizeNameMultiTypeTextBox.Text = ""
        ProductNoMultiColumnComboBox.Text = ""
        PercentageMultiTypeTextBox.Text = ""
        QtyMultiTypeTextBox.Text = ""
        IsSuspendCheckBox.Checked = False
        PictureBox1.Image = Nothing
    End Sub
    Private Sub LoadData(obj As Prize)
        ' Permissions are applied before the null check, so the buttons are set even when there is
        ' nothing to load.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.Hadiah, BISFramework.Query.ObjectTypes.Prize)
        NextButton.Enabled = SaveButton.Enabled
        If obj Is Nothing Then Exit Sub
        PrizeNameMultiTypeTextBox.Text = obj.PrizeName
        ' A missing product number leaves the combo box as it was bound instead of clearing it.
        If Not obj.ProductNo Is Nothing Then ProductNoMultiColumnComboBox.SelectedValue = obj.ProductNo
        PercentageMultiTypeTextBox.Text = obj.Percentage
        QtyMultiTypeTextBox.Text = obj.Qty
        IsSuspendCheckBox.Checked = obj.IsSuspend
        ' Any failure while reading or scaling the picture is swallowed, and the text fields stay
        ' loaded.
        Try
            If obj.Image IsNot Nothing Then
                ' Appends a trailing backslash only when it is missing, so a folder of Images
                ' becomes Images\ before the stored file name is joined on.
                Dim picPath As String = If(Microsoft.VisualBasic.Right(BISFramework.MySettings.ImageFolder, 1) = "\", BISFramework.MySettings.ImageFolder, BISFramework.MySettings.ImageFolder & "\")
                If System.IO.File.Exists(picPath & obj.Image) Then
                    PictureBox1.Image = GlobalModule.ScaleImage(Image.FromFile(picPath & obj.Image), PictureBox1.Height, PictureBox1.Width)
                    ImagePath = picPath & obj.Image
                Else
                    PictureBox1.Image = Nothing
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills the fields the same way as LoadData but without the permission check, because View
    ''' mode disables saving in the Load handler.
    ''' </summary>
    Private Sub LoadLogData(Allobj As List(Of Object))
        If Allobj Is Nothing OrElse Allobj.Count <= 0 Then Exit Sub
        ' The log holds a deserialized list, and only its first Prize is shown.
        Dim obj = Allobj.OfType(Of Prize)().FirstOrDefault()
        If obj Is Nothing Then Exit Sub

        PrizeNameMultiTypeTextBox.Text = obj.PrizeName
        If Not obj.ProductNo Is Nothing Then ProductNoMultiColumnComboBox.SelectedValue = obj.ProductNo
        PercentageMultiTypeTextBox.Text = obj.Percentage
        QtyMultiTypeTextBox.Text = obj.Qty
        IsSuspendCheckBox.Checked = obj.IsSuspend
        Try
            If obj.Image IsNot Nothing Then
                Dim picPath As String = If(Microsoft.VisualBasic.Right(BISFramework.MySettings.ImageFolder, 1) = "\", BISFramework.MySettings.ImageFolder, BISFramework.MySettings.ImageFolder & "\")
                If System.IO.File.Exists(picPath & obj.Image) Then
                    PictureBox1.Image = GlobalModule.ScaleImage(Image.FromFile(picPath & obj.Image), PictureBox1.Height, PictureBox1.Width)
                    ImagePath = picPath & obj.Image
                Else
                    PictureBox1.Image = Nothing
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub CustomerQForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        If Not IsInitializing Then GlobalModule.SetStatusLoading()
        SetbuttonBackColor()
        GlobalModule.SetFormIcon(Me)
        ' The product list is bound before LoadData sets SelectedValue, so that the saved product
        ' can be selected.
        Binding.BindProductToComboBox(ProductNoMultiColumnComboBox, "", False, "")
        If _State = StatusForm.Edit Then
            LoadData(_EditedObject)
        ElseIf _State = StatusForm.Add Then
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    ' Only the old state recorded in the log is shown, deserialized from its XML
                    ' using ListType.
                    Dim oldobj = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString(), ListType)
                    LoadLogData(oldobj)
                End If
                ' Once a log is present, the edited object is dropped, so View mode does not refer
                ' back to a live record.
                _EditedObject = Nothing
            End If
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
        Else

        End If
        If Not IsInitializing Then GlobalModule.SetStatusReady()
    End Sub

    Private Sub Save(IsNext As Boolean)
        ' In View and None modes the save and next buttons do nothing.
        If _State <> StatusForm.View And _State <> StatusForm.None Then
            Dim obj As New Prize
            Dim objProduct As New Product
            Dim objstock As ProductPhoto = Nothing
            If PrizeNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowPrizeNameWarning()
                PrizeNameMultiTypeTextBox.Focus()
                Exit Sub
            End If

            If PercentageMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowPrizePercentage()
                PercentageMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If QtyMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowPrizeQtyWarning()
                QtyMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If _State = StatusForm.Add Then
                obj.PrizeNo = SQL.GenerateNo(BISFramework.DbTable.Prize, BISFramework.DbColumns.PrizeNo)
            ElseIf _State = StatusForm.Edit Then
                obj.PrizeNo = _EditedObject.PrizeNo
                ' The record is read again so that fields not on the form keep their database
                ' values; the form values are then written over that copy.
                Dim newobj = SQL.SelectObject(Of Prize)(BISFramework.DbColumns.PrizeNo, _EditedObject.PrizeNo, "")
                If newobj IsNot Nothing Then
                    _EditedObject = newobj
                    obj = newobj
                Else
                    ' When the record no longer exists, the user may save it as new. Status turns
                    ' to Add, obj stays a new Prize that carries the old PrizeNo, and it is
                    ' inserted with CreatedBy and CreatedOn set below.
                    If MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                End If
            End If

            If _State = StatusForm.Add Then
                obj.CreatedBy = SQL.LoginUser.UserName
                obj.CreatedOn = Now
            End If
            obj.PrizeName = PrizeNameMultiTypeTextBox.Text
            obj.Percentage = PercentageMultiTypeTextBox.Text
            obj.Qty = QtyMultiTypeTextBox.Text
            obj.IsSuspend = IsSuspendCheckBox.Checked
            If Not ProductNoMultiColumnComboBox.SelectedValue Is Nothing Then
                obj.ProductNo = ProductNoMultiColumnComboBox.SelectedValue
            Else
                obj.ProductNo = Nothing
            End If

            obj.UpdateBy = SQL.LoginUser.UserName
            obj.UpdateOn = Now
            obj.IsSuspend = IsSuspendCheckBox.Checked

            ' When the picture's source file is missing, for example because ImagePath is still
            ' empty, obj.Image is left as it was, which in Edit mode keeps the stored name.
            If Not PictureBox1.Image Is Nothing AndAlso System.IO.File.Exists(ImagePath) Then
                Try
                    Dim fi As New FileInfo(ImagePath)
                    ' Only the file name is stored. The file is copied into the image folder
                    ' unless it already lives there, so a picked Desktop\a.jpg is copied in as
                    ' a.jpg.
                    Dim NewPath As String = If(Microsoft.VisualBasic.Right(BISFramework.MySettings.ImageFolder, 1) = "\", BISFramework.MySettings.ImageFolder, BISFramework.MySettings.ImageFolder & "\") & fi.Name
                    obj.Image = fi.Name
                    If ImagePath <> NewPath Then
                        If System.IO.File.Exists(NewPath) Then
                            ' Answering No cancels the whole save, not just the image copy. Yes keeps
                            ' the existing file and links to it by name.
                            If MsgBox("'" & fi.Name & "' sudah ada. Lanjutkan?", MsgBoxStyle.YesNo, MessageboxTitle) = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        Else
                            File.Copy(ImagePath, NewPath)
                        End If
                    End If

                Catch ex As Exception
                    ' A failure during the copy shows its message and aborts the whole save.
                    MsgBox(ex.Message)
                    Exit Sub
                End Try
            ElseIf PictureBox1.Image Is Nothing Then
                obj.Image = Nothing
            End If

            Dim success As Boolean = False
            Dim listprize As New List(Of Prize)
            ' Add inserts directly. Edit first deletes the old row through the procedure and then
            ' saves obj, passing the same Doc variable to both calls.
            If _State = StatusForm.Add Then
                success = SQL.SavePrize(obj, Nothing, True)

            Else
                Dim Doc As XElement = Nothing
                listprize.Add(_EditedObject)
                SQL.DeletePrizeWithSP(listprize, Doc, False)
                success = SQL.SavePrize(obj, Doc, False)
            End If

            If success Then
                If IsNext Then
                    ' Yes keeps the dialog open in Add mode for another prize; any other answer
                    ' closes it with OK.
                    Dim r As MsgBoxResult = MessageBox.ShowSaveAndContinue()
                    If r = MsgBoxResult.Yes Then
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
            End If
        End If
    End Sub

    Private Sub SaveButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub

    Private Sub CustomerForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The list is refreshed after any successful save, even when the form is then closed with
        ' Cancel.
        If Me.DialogResult = System.Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshPrize()
        End If
    End Sub


    Private Sub BrowseImageButton_Click(sender As System.Object, e As System.EventArgs) Handles BrowseImageButton.Click
        Using fdialog As New OpenFileDialog
            fdialog.FileName = ""
            fdialog.Filter = "Image Files (*.jpg, *.png, *.jpeg)|*.jpg;*.png;*.jpeg"
            fdialog.Multiselect = False

            If fdialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The picture is scaled to fit the box, while the original path is kept so that
                ' Save copies the full file.
                PictureBox1.Image = GlobalModule.ScaleImage(Image.FromFile(fdialog.FileName), PictureBox1.Height, PictureBox1.Width)
                ImagePath = fdialog.FileName
            End If
        End Using
    End Sub

    Private Sub CaptureButton_Click(sender As System.Object, e As System.EventArgs) Handles CaptureButton.Click
        Try
            Using frm As New PreviewForm
            If frm.ShowDialog() = DialogResult.OK Then
                ' PreviewForm hands back the path of the captured file, which Save then handles
                ' like a browsed image.
                ImagePath = frm.Path
                PictureBox1.Image = Nothing
                PictureBox1.Image = GlobalModule.ScaleImage(Image.FromFile(ImagePath), PictureBox1.Height, PictureBox1.Width)
            End If
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub DeleteButton_Click(sender As System.Object, e As System.EventArgs) Handles DeleteButton.Click
        ' Only the picture is cleared. With no image shown, Save stores no image name even though
        ' ImagePath still holds the old path.
        PictureBox1.Image = Nothing
    End Sub
End Class
