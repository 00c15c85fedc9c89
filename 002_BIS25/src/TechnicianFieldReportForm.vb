' Adds, edits or views one technician field report. On load it binds the customer, technician and
' job-type lists, then fills the fields from the stored record (Edit) or from a log snapshot
' (View). The user can link a ticket or a service work order and attach a photo by capture or by
' file. Save validates the fields, builds a record, stores the photo in a local folder or online,
' and then either inserts it or deletes and re-saves the stored copy. Callers must set Status and
' EditedObject or EditedUserLog before the form loads, because Load branches on _State;
' ActualImage holds the full-size photo, while PictureBox1 shows a scaled copy.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Public Class TechnicianFieldReportForm
    Dim _SelectedTicket As Ticket = Nothing
    Dim _SelectedSWO As ServiceWorkOrder = Nothing
    ''' <summary>
    ''' In Edit, both Load and Save re-read this from the database by its report number, so it holds
    ''' the stored copy rather than the caller's. It is cleared in View and after save-and-continue.
    ''' </summary>
    Dim _EditedObject As TechnicianFieldReport
    ''' <summary>
    ''' Full path of the last photo read from the local folder, captured or browsed. Save takes the
    ''' file name from it and copies that file into the image folder. Loading an online photo leaves
    ''' it unchanged.
    ''' </summary>
    Dim ImagePath As String = ""
    ''' <summary>
    ''' Set only when a photo is downloaded online in LoadData. Save passes it to SaveImageToOnline,
    ''' and DisposeShownImages never disposes it.
    ''' </summary>
    Dim _EditedImage As Image = Nothing
    Dim _EditedUserLog As UserLog
    ''' <summary>
    ''' Full-size photo behind the scaled copy shown in PictureBox1. The viewer opened by a click on
    ''' the picture and the online save both use this one.
    ''' </summary>
    Dim ActualImage As Image = Nothing
    ''' <summary>
    ''' Set by save-and-continue, so FormClosing still refreshes the list when the form is later
    ''' closed with Cancel.
    ''' </summary>
    Private _HasSaved As Boolean = False
    ''' <summary>
    ''' Read only in View state, where OldObject carries the serialized snapshot that Load shows.
    ''' </summary>
    Public Property EditedUserLog() As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(ByVal value As UserLog)
            _EditedUserLog = value
        End Set
    End Property
    Public Property SelectedTicket() As Ticket
        Get
            Return _SelectedTicket
        End Get
        Set(ByVal value As Ticket)
            _SelectedTicket = value
        End Set
    End Property
    Public Property SelectedSWO() As ServiceWorkOrder
        Get
            Return _SelectedSWO
        End Get
        Set(ByVal value As ServiceWorkOrder)
            _SelectedSWO = value
        End Set
    End Property
    Public Property EditedObject() As TechnicianFieldReport
        Get
            Return _EditedObject
        End Get
        Set(ByVal value As TechnicianFieldReport)
            _EditedObject = value
        End Set
    End Property
    ''' <summary>
    ''' Opacity is a percentage setting scaled to 0–1: a Transparancy of 80 gives 0.8.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        Me.BrowseCustomerButton.BackColor = MainForm.ThemeColor
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        Me.BrowseTechnicianButton.BackColor = MainForm.ThemeColor
        Me.CaptureButton.BackColor = MainForm.ThemeColor
        Me.BrowseImageButton.BackColor = MainForm.ThemeColor
        Me.DeleteButton.BackColor = MainForm.ThemeColor
        Me.SplitButton2.BackColor = MainForm.ThemeColor
        Me.CancelTicketButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub
    ''' <summary>
    ''' None is the starting state; Save does nothing in View or None.
    ''' </summary>
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Private _State As StatusForm = StatusForm.None
    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal NewState As StatusForm)
            If NewState <> _State Then
                RaiseEvent StatusFormChanged(Me, NewState)
            End If
            _State = NewState
        End Set
    End Property

    Private Sub CustomerForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    ''' <summary>
    ''' Any state other than Add or View, None included, gets the Ubah title.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(ByVal sender As Object, ByVal e As TechnicianFieldReportForm.StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Technician Field Report [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Technician Field Report [View]"
        Else

            Me.Text = "Technician Field Report [Ubah]"
        End If


    End Sub

    ''' <summary>
    ''' With Cancel, FormClosing refreshes the list only if an earlier save-and-continue set
    ''' _HasSaved.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Full reset used after save-and-continue: it also drops the ticket/SWO links and the photo.
    ''' The image references are dropped without being disposed.
    ''' </summary>
    Private Sub ClearField()
        Me.QuestionMultiTextBox.Text = ""
        Me.CustomerMultiColumnComboBox.SelectedIndex = -1
        Me.QuestionMultiTextBox.Text = ""
        Me.DescriptionMultiTypeTextBox.Text = ""
        Me.TechnicianFieldReportDateTimePicker.Value = Now()
        Me.TechnicianMultiColumnComboBox.SelectedIndex = -1
        Me.JobTypeMultiColumnComboBox.SelectedIndex = -1
        Me.ApprovedByMultiTypeTextBox.Text = ""
        Me.TitleMultiTypeTextBox.Text = ""
        SelectedTicket = Nothing
        SelectedSWO = Nothing
        Me.PictureBox1.Image = Nothing
        ActualImage = Nothing
    End Sub
    ''' <summary>
    ''' Unlike ClearField, this keeps the technician, job type, links and photo.
    ''' </summary>
    Private Sub ClearFieldAdd()
        Me.QuestionMultiTextBox.Text = ""
        Me.CustomerMultiColumnComboBox.SelectedIndex = -1
        Me.QuestionMultiTextBox.Text = ""
        Me.DescriptionMultiTypeTextBox.Text = ""
        Me.TechnicianFieldReportDateTimePicker.Value = Now()
        Me.ApprovedByMultiTypeTextBox.Text = ""
        Me.TitleMultiTypeTextBox.Text = ""
    End Sub
    ''' <summary>
    ''' Button permissions are set before the Nothing check, so they apply even with no record.
    ''' Optional fields are written only when present, so their controls otherwise keep what they
    ''' held.
    ''' </summary>
    Private Sub LoadData(ByVal obj As TechnicianFieldReport)
        ' Permission comes from the service work order module; Next simply follows Save.
        SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.ServiceWorkOrder, ObjectTypes.Form)
        NextButton.Enabled = SaveButton.Enabled
        If obj Is Nothing Then Exit Sub

        Me.TitleMultiTypeTextBox.Text = obj.JobTitle
        Me.ApprovedByMultiTypeTextBox.Text = obj.ApprovedBy
        Me.QuestionMultiTextBox.Text = obj.Question
        Me.CustomerMultiColumnComboBox.SelectedValue = obj.CustomerNo
        ' A blank technician number is skipped, leaving the technician selection as it was.
        If Not obj.TechnicianNo Is Nothing AndAlso Not obj.TechnicianNo.Trim = "" Then Me.TechnicianMultiColumnComboBox.SelectedValue = obj.TechnicianNo
        If Not obj.JobDescription Is Nothing Then Me.DescriptionMultiTypeTextBox.Text = obj.JobDescription
        If obj.JobTypeNo IsNot Nothing Then Me.JobTypeMultiColumnComboBox.SelectedValue = obj.JobTypeNo.Value
        Me.TechnicianFieldReportDateTimePicker.Value = obj.FieldReportDate
        ' Links are re-fetched by number, so SelectedTicket and SelectedSWO hold database objects.
        ' Save later reads only their numbers.
        If Not obj.TicketNo Is Nothing AndAlso Not obj.TicketNo.Trim = "" Then Me.SelectedTicket = SQL.SelectObject(Of Ticket)(DbColumns.TicketNo, obj.TicketNo, "")
        If Not obj.ServiceWorkOrderNo Is Nothing AndAlso Not obj.ServiceWorkOrderNo.Trim = "" Then Me.SelectedSWO = SQL.SelectObject(Of ServiceWorkOrder)(DbColumns.ServiceWorkOrderNo, obj.ServiceWorkOrderNo, "")

        ' The source is chosen in two steps. IsUsingImageOnline supplies a flag and OnlinePath,
        ' then a non-blank UseImageFromOnline setting overrides the flag by VB's string-to-Boolean
        ' conversion; text that does not convert throws into the Catch below.
        If Not obj.FileName Is Nothing AndAlso Not obj.FileName.Trim = "" Then
            Try
                Dim OnlinePath As String = ""
                Dim IsUseOnline As Boolean = IsUsingImageOnline(OnlinePath, True)
                Dim ImageSetting = (From p In SQL.AllSettings Where p.SettingNo = EnumSettings.UseImageFromOnline Select p)
                If Not ImageSetting Is Nothing AndAlso ImageSetting.Count > 0 Then
                    Dim set1 = ImageSetting(0)
                    If Not set1.SettingValue.Trim = "" Then IsUseOnline = set1.SettingValue
                End If
                ' Ensures a trailing backslash: "C:\img" becomes "C:\img\", and "C:\img\" stays as
                ' it is.
                Dim FolderPath As String = If((Strings.Right(MySettings.ImageFolder, 1)) = "\", MySettings.ImageFolder, MySettings.ImageFolder + "\")
                ' Local files are used only when online mode is off and the file exists.
                ' Image.FromFile keeps the file open until the image is disposed, which is why
                ' DisposeShownImages exists.
                If Not IsUseOnline AndAlso IO.File.Exists(FolderPath & obj.FileName) Then

                    ActualImage = Bitmap.FromFile((FolderPath & EditedObject.FileName))
                    PictureBox1.Image = GlobalModule.ScaleImage(ActualImage, PictureBox1.Height, PictureBox1.Width)
                    ImagePath = FolderPath & obj.FileName


                ElseIf IsUseOnline AndAlso Not OnlinePath Is Nothing AndAlso Not OnlinePath.Trim = "" Then
                    ' The URL is OnlinePath followed by the file name. PictureBox1.Load downloads
                    ' synchronously, and the original is kept in ActualImage and _EditedImage
                    ' before the box switches to a scaled copy.
                    Dim FTPPath As String = OnlinePath & obj.FileName
                    PictureBox1.Load(FTPPath)
                    ActualImage = PictureBox1.Image
                    _EditedImage = PictureBox1.Image
                    PictureBox1.Image = GlobalModule.ScaleImage(PictureBox1.Image, PictureBox1.Height, PictureBox1.Width)
                Else
                    ' Neither source is usable, so the form shows no photo.
                    ActualImage = Nothing
                    PictureBox1.Image = Nothing
                End If
            Catch ex As Exception
                ' Any failure here (download, file read, setting conversion) just leaves the form
                ' without a photo, with no message.
                PictureBox1.Image = Nothing
                ActualImage = Nothing
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Shows a snapshot in View: it takes the first TechnicianFieldReport in the list. A null or
    ''' empty list, or one without that type, leaves the fields empty. Ticket/SWO links and button
    ''' permissions are not touched here.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Not Allobj Is Nothing AndAlso Allobj.Count > 0 Then
            Dim obj As TechnicianFieldReport = Nothing
            obj = Allobj.OfType(Of TechnicianFieldReport)().FirstOrDefault
            If obj Is Nothing Then Exit Sub

            Me.TitleMultiTypeTextBox.Text = obj.JobTitle
            Me.ApprovedByMultiTypeTextBox.Text = obj.ApprovedBy
            Me.QuestionMultiTextBox.Text = obj.Question
            Me.CustomerMultiColumnComboBox.SelectedValue = obj.CustomerNo
            If Not obj.TechnicianNo Is Nothing AndAlso Not obj.TechnicianNo.Trim = "" Then Me.TechnicianMultiColumnComboBox.SelectedValue = obj.TechnicianNo
            If Not obj.JobDescription Is Nothing Then Me.DescriptionMultiTypeTextBox.Text = obj.JobDescription
            If obj.JobTypeNo IsNot Nothing Then Me.JobTypeMultiColumnComboBox.SelectedValue = obj.JobTypeNo.Value
            Me.TechnicianFieldReportDateTimePicker.Value = obj.FieldReportDate
            If Not obj.FileName Is Nothing AndAlso Not obj.FileName.Trim = "" Then
                Try

                    ' Unlike LoadData, the flag starts False and only the setting can turn it on.
                    ' The online path is read straight from ImageOnlinePath.
                    Dim IsUseOnline As Boolean = False
                    Dim ImageSetting = (From p In SQL.AllSettings Where p.SettingNo = EnumSettings.UseImageFromOnline Select p)
                    If Not ImageSetting Is Nothing AndAlso ImageSetting.Count > 0 Then
                        Dim set1 = ImageSetting(0)
                        If Not set1.SettingValue.Trim = "" Then IsUseOnline = set1.SettingValue
                    End If
                    Dim OnlinePath As String = SQL.GetSetting(EnumSettings.ImageOnlinePath)
                    ' Ensures a trailing slash, so a path ending in "img" becomes "img/" before
                    ' the file name is appended.
                    OnlinePath = If((Strings.Right(OnlinePath, 1)) = "/", OnlinePath, OnlinePath + "/")
                    Dim FolderPath As String = If((Strings.Right(MySettings.ImageFolder, 1)) = "\", MySettings.ImageFolder, MySettings.ImageFolder + "\")
                    If Not IsUseOnline AndAlso IO.File.Exists(FolderPath & obj.FileName) Then

                        ActualImage = Bitmap.FromFile((FolderPath & obj.FileName))
                        PictureBox1.Image = GlobalModule.ScaleImage(ActualImage, PictureBox1.Height, PictureBox1.Width)
                        ImagePath = FolderPath & obj.FileName


                    ElseIf IsUseOnline AndAlso Not OnlinePath Is Nothing AndAlso Not OnlinePath.Trim = "" Then
                        Dim FTPPath As String = OnlinePath & obj.FileName
                        PictureBox1.Load(FTPPath)
                        ActualImage = PictureBox1.Image

                        PictureBox1.Image = GlobalModule.ScaleImage(PictureBox1.Image, PictureBox1.Height, PictureBox1.Width)

                    Else
                        ActualImage = Nothing
                        PictureBox1.Image = Nothing
                    End If
                Catch ex As Exception
                    PictureBox1.Image = Nothing
                    ActualImage = Nothing
                End Try
            End If
        End If

    End Sub
    ''' <summary>
    ''' The lists are bound before any record is loaded, so the later SelectedValue assignments can
    ''' find their items.
    ''' </summary>
    Private Sub CustomerQForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If IsInitializing = False Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)
        ' Only users with that extra module permission may change the report date.
        TechnicianFieldReportDateTimePicker.Enabled = SQL.HasOtherModule(OtherModuleItemTypes.AllowGantiTanggalServiceWorkOrder, ObjectTypes.Form)
        ' Passes the edited record's customer number, or "" when there is none.
        Binding.BindCustomerToComboBox(CustomerMultiColumnComboBox, If(_EditedObject Is Nothing, "", _EditedObject.CustomerNo))
        Binding.BindTechnicianToComboBox(Me.TechnicianMultiColumnComboBox)
        Binding.BindJobType(Me.JobTypeMultiColumnComboBox)
        If _State = StatusForm.Edit Then
            If Not _EditedObject Is Nothing Then
                ' A record deleted since the list was shown comes back as Nothing, and the fields
                ' then stay empty.
                _EditedObject = SQL.SelectObject(Of TechnicianFieldReport)(DbColumns.TechnicianFieldReportNo, _EditedObject.TechnicianFieldReportNo, "")
                If Not _EditedObject Is Nothing Then LoadData(_EditedObject)
            End If
        ElseIf _State = StatusForm.View Then
            If Not _EditedUserLog Is Nothing Then
                If Not _EditedUserLog.OldObject Is Nothing Then
                    ' The log's old object is XML; it is turned back into a list of objects for
                    ' LoadLogData.
                    Dim ObjL As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString(), ListType)
                    LoadLogData(ObjL)

                End If
                _EditedObject = Nothing
            End If
            ' View is read-only: Save, Next and the ticket/SWO split button are disabled.
            SaveButton.Enabled = False
            NextButton.Enabled = SaveButton.Enabled
            SplitButton2.Enabled = False
        ElseIf _State = StatusForm.Add Then

        End If
        If IsInitializing = False Then SetStatusReady()
    End Sub
    ''' <summary>
    ''' IsNext selects save-and-continue. Checks run in the order customer, title, description,
    ''' technician; the first failure warns, focuses that field and returns without saving.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean, ByVal isprint As Boolean)
        Dim obj As New TechnicianFieldReport
        If Not _State = StatusForm.View And Not _State = StatusForm.None Then
            If CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowCustomerNameWarning()
                CustomerMultiColumnComboBox.Focus()
                Exit Sub
            ElseIf TitleMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowTitleWarning()
                TitleMultiTypeTextBox.Focus()
                Exit Sub
            ElseIf DescriptionMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowDescriptionWarning()
                DescriptionMultiTypeTextBox.Focus()
                Exit Sub
            ElseIf TechnicianMultiColumnComboBox.SelectedValue Is Nothing Then
                MessageBox.ShowTechnicianWarning()
                TechnicianMultiColumnComboBox.Focus()
                Exit Sub
            End If
            If _State = StatusForm.Add Then
                ' Add gets a freshly generated number from the report table.
                obj.TechnicianFieldReportNo = SQL.GenerateNo(DbTable.TechnicianFieldReport, DbColumns.TechnicianFieldReportNo)
            ElseIf _State = StatusForm.Edit Then
                ' Edit keeps the old number, re-reads the stored row and clones it, so fields the
                ' form does not edit carry over (CreatedBy, CreatedOn). If the row is gone and the
                ' user answers Yes, obj keeps the old number, Status becomes Add, and the Add
                ' steps below stamp the creator and insert it.
                obj.TechnicianFieldReportNo = _EditedObject.TechnicianFieldReportNo
                Dim EditedObject As TechnicianFieldReport = SQL.SelectObject(Of TechnicianFieldReport)(DbColumns.TechnicianFieldReportNo, _EditedObject.TechnicianFieldReportNo, "")
                If EditedObject IsNot Nothing Then
                    _EditedObject = EditedObject
                    obj = CType(IxroRel.Objects.Reflection.Clone(EditedObject), TechnicianFieldReport)
                Else
                    If MessageBox.ShowReSave() = Microsoft.VisualBasic.MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                    Else
                        Exit Sub
                    End If
                End If
            End If
            ' Runs after a possible switch to Add above, so a re-saved deleted record gets fresh
            ' creator fields.
            If _State = StatusForm.Add Then
                obj.CreatedBy = SQL.LoginUser.UserName
                obj.CreatedOn = Now()
            End If
            obj.UpdateBy = SQL.LoginUser.UserName
            obj.UpdateOn = Now()
            obj.JobDescription = DescriptionMultiTypeTextBox.Text
            obj.FieldReportDate = TechnicianFieldReportDateTimePicker.Value
            obj.CustomerNo = Me.CustomerMultiColumnComboBox.SelectedValue
            ' JobTypeNo is cleared when no job type is selected, so an edit can remove one.
            If Not Me.JobTypeMultiColumnComboBox.SelectedValue Is Nothing Then
                obj.JobTypeNo = JobTypeMultiColumnComboBox.SelectedValue
            Else
                obj.JobTypeNo = Nothing
            End If

            obj.JobTitle = Me.TitleMultiTypeTextBox.Text
            obj.Question = Me.QuestionMultiTextBox.Text
            obj.ApprovedBy = Me.ApprovedByMultiTypeTextBox.Text
            If Not Me.TechnicianMultiColumnComboBox.SelectedValue Is Nothing Then
                obj.TechnicianNo = Me.TechnicianMultiColumnComboBox.SelectedValue.ToString
            End If
            ' The browse handlers keep only one of the two links set; whichever is empty is
            ' written as Nothing, which clears it on edit.
            If Not SelectedSWO Is Nothing Then
                obj.ServiceWorkOrderNo = SelectedSWO.ServiceWorkOrderNo
            Else
                obj.ServiceWorkOrderNo = Nothing
            End If
            If Not SelectedTicket Is Nothing Then
                obj.TicketNo = SelectedTicket.TicketNo
            Else
                obj.TicketNo = Nothing
            End If
            If Not Me.PictureBox1 Is Nothing Then
                Dim OnlinePath As String = ""
                Dim IsUseOnline As Boolean = IsUsingImageOnline(OnlinePath, False)
                If Not IsUseOnline Then
                    ' Local mode copies the photo into the image folder under its own name. For
                    ' example, "D:\cam\a.jpg" with folder "C:\img" gives "C:\img\a.jpg" and
                    ' FileName "a.jpg". A photo already loaded from that folder has equal paths
                    ' and is not copied.
                    If Not PictureBox1.Image Is Nothing AndAlso IO.File.Exists(ImagePath) Then
                        Try
                            Dim fi As New IO.FileInfo(ImagePath)
                            Dim NewNewPath As String = If((Strings.Right(MySettings.ImageFolder, 1)) = "\", MySettings.ImageFolder, MySettings.ImageFolder + "\") + fi.Name
                            obj.FileName = fi.Name
                            If ImagePath <> NewNewPath Then
                                If IO.File.Exists(NewNewPath) Then
                                    ' No aborts the whole save. Yes keeps the file already in the
                                    ' folder and links to it by name.
                                    If MsgBox("'" + fi.Name + "' sudah ada. Lanjutkan?", MsgBoxStyle.YesNo, MessageboxTitle) = MsgBoxResult.No Then Exit Sub
                                Else
                                    IO.File.Copy(ImagePath, NewNewPath)
                                End If
                            End If


                        Catch ex As Exception
                            ' A photo that could not be copied (a missing folder) is shown and
                            ' ends the save, so no record names a file the folder lacks.
                            MsgBox(ex.Message)
                            Exit Sub
                        End Try
                    Else
                        ' With no picture the name is cleared. A picture whose source file is gone
                        ' leaves FileName as it is, which in Edit is the stored name from the
                        ' clone.
                        If PictureBox1.Image Is Nothing OrElse IO.File.Exists(ImagePath) Then obj.FileName = ""
                    End If
                Else

                    Try
                        ' Online mode needs both the shown picture and the full-size ActualImage;
                        ' FileName becomes whatever SaveImageToOnline returns, and any exception
                        ' stops the save.
                        If Not PictureBox1.Image Is Nothing AndAlso Not ActualImage Is Nothing Then
                            ' The upload name comes from ImagePath. A blank OnlinePath leaves
                            ' FileName as it was.
                            Dim FileName As String = IO.Path.GetFileName(ImagePath)
                            If Not OnlinePath Is Nothing AndAlso Not OnlinePath.Trim = "" Then
                                obj.FileName = SaveImageToOnline(FileName, ActualImage, OnlinePath, _EditedImage)
                            End If
                        Else
                            obj.FileName = ""
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message)
                        Exit Sub
                    End Try
                End If
            Else
                obj.FileName = ""
            End If
            ' Add inserts directly. Edit deletes the stored copy through a stored procedure, which
            ' fills xl, then saves the new record with xl; nothing is saved if the delete fails.
            Dim IsSaved As Boolean = False
            Dim ListOfObj As New List(Of TechnicianFieldReport)
            If _State = StatusForm.Add Then
                IsSaved = SQL.SaveTechnicianFieldReport(obj, Nothing, True, True)
            Else
                Dim xl As XElement = Nothing
                ListOfObj.Add(_EditedObject)
                If SQL.DeleteTechnicianFieldReportWithSP(ListOfObj, xl, False) Then

                    IsSaved = SQL.SaveTechnicianFieldReport(obj, xl, False, True)
                End If
            End If

            If IsSaved Then
                ' Save-and-continue asks first. Yes resets the form to Add with empty fields while
                ' the bound lists stay loaded; No closes with OK. A failed save keeps the form
                ' open.
                If IsNext = True Then
                    If MessageBox.ShowSaveAndContinue = MsgBoxResult.Yes Then
                        _HasSaved = True
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        Call ClearField()
                    Else
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else

                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If

            Else
                MessageBox.ShowSaveFailed()
            End If
        End If
    End Sub
    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Save(False, False)
    End Sub

    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Save(True, False)
    End Sub

    Private Sub CustomerForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The list is refreshed after a successful save: one that closes with OK, or an earlier
        ' save-and-continue that set _HasSaved before the form was closed with Tutup.
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshTechnicianFieldReport()
        End If
    End Sub

#Region "Text is changed"
    Private Sub IdServiceTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
#End Region

#Region "Browse"
    ''' <summary>
    ''' The chosen customer is selected by number, so it must be among the items bound at Load.
    ''' </summary>
    Private Sub BrowseSupplierButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseCustomerButton.Click
        Dim obj As New BrowseForm
        obj.BrowseType = BrowseForm.BrowseTypes.Customer
        If obj.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.CustomerMultiColumnComboBox.SelectedValue = CType(obj.SelectedObject, Customer).CustomerNo
        End If
        obj.Dispose()

    End Sub

    Private Sub ProductComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub BrowseTechnicianButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseTechnicianButton.Click
        Dim obj As New BrowseForm
        obj.BrowseType = BrowseForm.BrowseTypes.Technician
        If obj.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The technician list is rebound with the chosen technician before that technician is
            ' selected by number.
            Binding.RebindingTechnicianComboBox(CType(obj.SelectedObject, Technician), TechnicianMultiColumnComboBox)
            Me.TechnicianMultiColumnComboBox.SelectedValue = CType(obj.SelectedObject, Technician).TechnicianNo
        End If
        obj.Dispose()
    End Sub

    ''' <summary>
    ''' Tickets are browsed only for the selected customer, whose number is passed as whereno.
    ''' Picking a ticket clears any SWO link.
    ''' </summary>
    Private Sub GetTicketButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseTicketToolStripMenuItem.Click
        If Not Me.CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
            Dim SubCatform As New BrowseForm
            SubCatform.whereno = Me.CustomerMultiColumnComboBox.SelectedValue.ToString
            SubCatform.BrowseType = BrowseForm.BrowseTypes.Ticket
            If SubCatform.ShowDialog() = Windows.Forms.DialogResult.OK Then

                SelectedTicket = CType(SubCatform.SelectedObject, Ticket)
                _SelectedSWO = Nothing

            End If
            SubCatform.Dispose()
        Else
            MessageBox.ShowCustomerWarning()
        End If
    End Sub

    Private Sub SaveAndPrintButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Call Save(False, True)
    End Sub

    Private Sub CancelTicketButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelTicketButton.Click
        ' Removes both links, so Save writes Nothing for both numbers.
        SelectedTicket = Nothing
        _SelectedSWO = Nothing
    End Sub

    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TechnicianMultiColumnComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Mirrors the ticket browse, but picking an SWO clears the ticket link.
    ''' </summary>
    Private Sub BrowseSWOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseSWOToolStripMenuItem.Click
        If Not Me.CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
            Dim SubCatform As New BrowseForm
            SubCatform.whereno = Me.CustomerMultiColumnComboBox.SelectedValue.ToString
            SubCatform.BrowseType = BrowseForm.BrowseTypes.ServiceWorkOrder
            If SubCatform.ShowDialog() = Windows.Forms.DialogResult.OK Then

                _SelectedSWO = CType(SubCatform.SelectedObject, ServiceWorkOrder)
                _SelectedTicket = Nothing
            End If
            SubCatform.Dispose()
        Else
            MessageBox.ShowCustomerWarning()
        End If
    End Sub

#End Region

    Private Sub CaptureButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CaptureButton.Click
        Try
            Dim xx As New PreviewForm
            If xx.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' ImagePath is set first, then the old images are released before the captured
                ' file is read. Any error is shown in a message box.
                ImagePath = xx.Path
                DisposeShownImages()
                ActualImage = Bitmap.FromFile(ImagePath)
                PictureBox1.Image = GlobalModule.ScaleImage(ActualImage, PictureBox1.Height, PictureBox1.Width)
            End If
            xx.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub BrowseImageButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BrowseImageButton.Click
        Dim ofd As New OpenFileDialog
        Try
            ofd.FileName = ""
            ofd.Filter = "Image Files (*.jpg, *.png, *.jpeg)|*.jpg;*.png;*.jpeg"
            ofd.Multiselect = False

            If ofd.ShowDialog() = DialogResult.OK Then
                ' The new file is read before DisposeShownImages, so an unreadable file leaves the
                ' current photo in place.
                Dim NewImage As Image = Bitmap.FromFile(ofd.FileName)
                DisposeShownImages()
                ActualImage = NewImage
                PictureBox1.Image = GlobalModule.ScaleImage(ActualImage, PictureBox1.Height, PictureBox1.Width)
                ImagePath = ofd.FileName
            End If
        Finally
            If Not ofd Is Nothing Then
                ofd.Dispose()
            End If
        End Try
    End Sub


    ''' <summary>
    ''' The box is detached before disposing, so it never holds a disposed image. Images shared with
    ''' ActualImage or _EditedImage are skipped, and disposing ActualImage closes the file that
    ''' FromFile kept open.
    ''' </summary>
    Private Sub DisposeShownImages()
        Dim OldScaled As Image = PictureBox1.Image
        PictureBox1.Image = Nothing
        If OldScaled IsNot Nothing AndAlso OldScaled IsNot ActualImage AndAlso OldScaled IsNot _EditedImage Then OldScaled.Dispose()
        If ActualImage IsNot Nothing AndAlso ActualImage IsNot _EditedImage Then ActualImage.Dispose()
        ActualImage = Nothing
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' Only the references are dropped and ImagePath stays as it is; Save then sees no picture
        ' and writes an empty FileName.
        PictureBox1.Image = Nothing
        ActualImage = Nothing
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox1.Click
        ' Opens the full-size photo, not the scaled copy, and only when both exist.
        If Not PictureBox1.Image Is Nothing AndAlso Not ActualImage Is Nothing Then
            Dim ImageForm As New ViewImageForm
            ImageForm.Image = ActualImage
            ImageForm.ShowDialog()
            ImageForm.Dispose()
        End If
    End Sub

End Class
