' Edits one news record in a dialog. The caller sets EditedObject, EditedUserLog and Status before
' the form loads, because Load branches on that state. Load fills the source-type combo, a user
' grid and a source grid. In Edit or View state it also fills the fields, either from the record
' or from the old object stored in a user log. Save validates the inputs, builds a News with
' either per-user NewsDetail rows or NewsSourceDetail rows, and writes them through SQL. The
' all-users checkbox and the source-type combo decide which grid is shown and which grid Save
' reads.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class NewsForm
    Private _EditedObject As News
    Private _Edited As NewsDetail
    Private _EditedUserLog As UserLog
    Property EditedUserLog() As UserLog
        Get
            Return _EditedUserLog
        End Get
        Set(value As UserLog)
            _EditedUserLog = value
        End Set
    End Property
    ''' <summary>
    ''' Starts as None, so Save does nothing until the caller or a re-save prompt sets Add or Edit.
    ''' </summary>
    Private _state As StatusForm = StatusForm.None
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Property EditedObject() As News
        Get
            Return _EditedObject
        End Get
        Set(value As News)
            _EditedObject = value
        End Set
    End Property

    Property Edited() As NewsDetail
        Get
            Return _Edited
        End Get
        Set(value As NewsDetail)
            _Edited = value
        End Set
    End Property
    Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(value As StatusForm)
            ' The event fires only on a real change and before _state is updated, so handlers must
            ' read the new state from e, not from Status.
            If value <> _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property
    Sub SetbuttonBackColor()
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        ' The setting is read as a percentage, so a value of 85 gives an opacity of 0.85.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub
    ''' <summary>
    ''' Resets the inputs for another new entry after save-and-continue. ClearSelection only drops
    ''' the highlighted rows; ticked checkbox cells and the date pickers keep their values.
    ''' </summary>
    Private Sub ClearField()
        InfoHtmlRichTextbox.ClearText()
        NewSourceTypeMultiColumnComboBox.SelectedIndex = -1
        TitleNameMultiTypeTextBox.Text = ""
        IsShowCheckbox.Checked = True
        PilihCheckbox.Checked = False
        SourceVDataGridView.ClearSelection()
        VDataGridView2.ClearSelection()
        UserGroupBox.Visible = False
        SourceGroupBox.Visible = False
    End Sub
    ''' <summary>
    ''' IsNext comes from the Next button and offers to stay open for another entry. Validation
    ''' stops at the first failing field, in this order: info text, source type, then title.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean)
        Dim ValidToSave As Boolean = _state <> StatusForm.None AndAlso _
                             _state <> StatusForm.View
        If ValidToSave Then
            ' Ending and committing the edit first makes a checkbox that was just clicked count
            ' when the rows are read below.
            VDataGridView2.EndEdit()
            VDataGridView2.CommitEdit(DataGridViewDataErrorContexts.Commit)
            If InfoHtmlRichTextbox.HtmlRichEditControl.Text.Trim = "" Then
                MessageBox.ShowInfoWarning()
                InfoHtmlRichTextbox.HtmlRichEditControl.Focus()
                Exit Sub
            End If
            ' A source type is only required when the news is not for all users.
            If PilihCheckbox.Checked = False Then
                If NewSourceTypeMultiColumnComboBox.SelectedValue Is Nothing Then
                    MessageBox.ShowNewsSourceEmptyWarning()
                    NewSourceTypeMultiColumnComboBox.Focus()
                    Exit Sub
                End If
            End If
            If TitleNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowTitleWarning()
                TitleNameMultiTypeTextBox.Focus()
                Exit Sub
            End If
            Dim InfoData As New News
            Dim DetailData As New NewsDetail
            ' In Add state a fresh number is generated. Otherwise the record is re-read from the
            ' database by its NewsNo.
            If _state = StatusForm.Add Then
                InfoData.NewsNo = SQL.GenerateNo(DbTable.News, DbColumns.NewsNo)
            Else
                Dim SavedData = SQL.SelectObject(Of News)(DbColumns.NewsNo, _EditedObject.NewsNo, "")
                If SavedData Is Nothing Then
                    ' The record no longer exists in the database. Answering Yes turns this save
                    ' into an insert with a new number. Setting Status to Add also retitles the
                    ' form and sends the later branches down the insert path.
                    If MessageBox.ShowReSave() = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                        InfoData.NewsNo = SQL.GenerateNo(DbTable.News, DbColumns.NewsNo)
                    Else
                        Exit Sub
                    End If
                Else
                    ' Both now refer to the freshly read copy, so the delete below targets the
                    ' stored row and the unchanged columns keep their saved values.
                    _EditedObject = SavedData
                    InfoData = SavedData
                End If
            End If
            InfoData.NewsInfo = InfoHtmlRichTextbox.HtmlRichEditControl.HtmlText
            InfoData.NewsTitle = TitleNameMultiTypeTextBox.Text
            InfoData.FromDate = FromDateTimePicker.Value
            InfoData.ToDate = ToDateTimePicker.Value
            If NewSourceTypeMultiColumnComboBox.SelectedValue IsNot Nothing Then
                InfoData.NewsSourceTypeNo = CByte(NewSourceTypeMultiColumnComboBox.SelectedValue)
            Else
                ' Reached when all-users is ticked, because checking it clears the combo
                ' selection.
                InfoData.NewsSourceTypeNo = Nothing
            End If
            InfoData.UpdateBy = SQL.LoginUser.UserName
            InfoData.UpdateOn = Now()

            ' Creator fields are written only on insert, so an edit keeps the original creator
            ' from the re-read record.
            If _state = StatusForm.Add Then
                InfoData.CreatedBy = SQL.LoginUser.UserName
                InfoData.CreatedOn = Now()
            End If
            InfoData.IsShown = IsShowCheckbox.Checked
            InfoData.IsAllUser = PilihCheckbox.Checked

            Dim UserDatail As New List(Of NewsDetail)
            Dim UserSourceDatail As New List(Of NewsSourceDetail)
            Dim Cnt As Integer = 0 ' Jika dataabse sudah diisi data tidak bisa pake counter row karena value yang bisa disimpan akan salah kalau ada data yang di hapus
            ' When the news is for all users, both detail lists stay empty and no grid is read.
            If InfoData.IsAllUser = False Then
                If InfoData.NewsSourceTypeNo = EnumNewSourceType.User Then  'user
                    For Each row As DataGridViewRow In VDataGridView2.Rows
                        With row
                            If CBool(.Cells(PilihColumn.Index).Value) Then
                                Dim User_Detail As New NewsDetail
                                If .IsNewRow Then Continue For
                                ' Only ticked, real rows advance the counter, so detail numbers
                                ' stay consecutive. For example, news 15 with two ticked users
                                ' gets 15-1 and 15-2, whatever the grid positions.
                                Cnt = Cnt + 1
                                User_Detail.NewsDetailNo = InfoData.NewsNo.ToString & "-" & Cnt.ToString
                                User_Detail.UserName = CStr(.Cells(UserNameColumn.Index).Value)
                                User_Detail.NewsNo = InfoData.NewsNo
                                UserDatail.Add(User_Detail)
                            End If
                        End With
                    Next row
                ElseIf InfoData.NewsSourceTypeNo = EnumNewSourceType.UserSource Then  'Source
                    For Each row As DataGridViewRow In SourceVDataGridView.Rows
                        With row
                            If .IsNewRow Then Continue For
                            If CBool(.Cells(SourceDataGridViewCheckBoxColumn.Index).Value) Then
                                Dim Source_Detail As New NewsSourceDetail
                                Source_Detail.UserSourceNo = CByte(.Cells(SourceNoColumn.Index).Value)
                                Source_Detail.NewsNo = InfoData.NewsNo
                                UserSourceDatail.Add(Source_Detail)
                            End If
                        End With
                    Next row
                    ' Source mode needs at least one ticked source. User mode accepts an empty
                    ' user list.
                    If UserSourceDatail Is Nothing OrElse UserSourceDatail.Count = 0 Then
                        MessageBox.ShowUserSourceColumnWarning()
                        Exit Sub
                    End If
                End If


            End If
            Dim IsSave As Boolean = False
            Dim ListInfoData As New List(Of News)
            ' Insert passes True and no XML. Edit deletes the stored record first, then saves the
            ' new data as a replacement, passing False and xData to both calls.
            If _state = StatusForm.Add Then
                IsSave = SQL.SaveNews(InfoData, UserDatail, UserSourceDatail, Nothing, True)
            Else
                Dim xData As Xml.Linq.XElement = Nothing
                ListInfoData.Add(_EditedObject)
                SQL.DeleteNewsWithSP(ListInfoData, xData, False)
                IsSave = SQL.SaveNews(InfoData, UserDatail, UserSourceDatail, xData, False)
            End If
            If IsSave Then
                ' Answering Yes keeps the dialog open in Add state with cleared fields. Any other
                ' path closes it with OK so the caller can refresh.
                If IsNext Then
                    Dim d = MessageBox.ShowSaveAndContinue()
                    If d = MsgBoxResult.Yes Then
                        Status = StatusForm.Add
                        _EditedObject = Nothing
                        ClearField()
                    Else
                        DialogResult = Windows.Forms.DialogResult.OK
                        Close()
                    End If
                Else
                    DialogResult = Windows.Forms.DialogResult.OK
                    Close()
                End If
            Else
                ' On failure the form stays open with the user's input intact.
                MessageBox.ShowSaveFailed()
            End If

        End If
    End Sub


    ''' <summary>
    ''' Every state other than Add gets the edit caption, including View and None.
    ''' </summary>
    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Berita [Baru]"
        Else
            Me.Text = "Berita [Ubah]"
        End If
    End Sub
    Private Sub NewsForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Status-bar updates are skipped while the application is still initializing.
        If Not IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        ' Column property names are set and auto-generation is turned off, because rows are added
        ' by hand below rather than bound.
        PilihColumn.DataPropertyName = DbColumns.IsChecked
        UserNameColumn.DataPropertyName = DbColumns.UserName
        VDataGridView2.AutoGenerateColumns = False
        ' New entries default to all users. Edit and View overwrite this later in Load.
        PilihCheckbox.Checked = True
        SourceVDataGridView.AutoGenerateColumns = False
        UserGroupBox.Visible = False
        SourceGroupBox.Visible = False

        ' One query returns both user sources and news source types in a mixed list, which is
        ' split by type.
        Dim vSourceType As List(Of Object) = SQL.SelectTable(Of UserSource, NewsSourceType)("")
        Dim userSourceSource = vSourceType.OfType(Of UserSource)().ToList
        Dim newsSourceTypeSource = vSourceType.OfType(Of NewsSourceType)().ToList
        Binding.BindNewsSourceToComboBox(Me.NewSourceTypeMultiColumnComboBox, newsSourceTypeSource)

        Dim ListDetail As List(Of NewsDetail) = Nothing
        Dim ListSourceDetail As List(Of NewsSourceDetail) = Nothing
        ' Detail rows are fetched only for news limited to specific users or sources, and only for
        ' the source type the record uses.
        If _state = StatusForm.Edit Then
            Dim vIsAllUser = Not _EditedObject.IsAllUser
            If vIsAllUser Then
                If _EditedObject.NewsSourceTypeNo = EnumNewSourceType.User Then
                    ListDetail = SQL.SelectTable(Of NewsDetail)(DbColumns.NewsNo & "=" & _EditedObject.NewsNo, -1, "")
                ElseIf _EditedObject.NewsSourceTypeNo = EnumNewSourceType.UserSource Then
                    ListSourceDetail = SQL.SelectTable(Of NewsSourceDetail)(DbColumns.NewsNo & "=" & _EditedObject.NewsNo, -1, "")
                End If
            End If

        ElseIf _state = StatusForm.View Then
            ' In View state the fields come from the serialized old object in the log rather than
            ' from the database. The record reference is then dropped and saving is disabled.
            If _EditedUserLog IsNot Nothing Then
                If _EditedUserLog.OldObject IsNot Nothing Then
                    Dim vAllLogList As List(Of Object) = SQL.DeSerializeXMLToObjectFromSQL(_EditedUserLog.OldObject.ToString, ListType)
                    LoadLogData(vAllLogList, ListDetail, ListSourceDetail)
                End If
            End If
            _EditedObject = Nothing
            SaveButton.Enabled = False
            NextButton.Enabled = False
        End If

        ' Every user gets a row. The User object is kept in the cell Tag and the name in the cell
        ' Value.
        Dim UserList = SQL.SelectTable(Of User)(Nothing)
        For Each Data As User In UserList
            Dim p = Data
            Dim i = VDataGridView2.Rows.Add()
            With VDataGridView2.Rows.Item(i)
                .Cells(UserNameColumn.Index).Tag = Data
                .Cells(UserNameColumn.Index).Value = Data.UserName

                If ListDetail IsNot Nothing AndAlso ListDetail.Count > 0 Then
                    ' User names are matched case-insensitively against the loaded details to
                    ' pre-tick the row.
                    Dim vIsDataExist = (From p1 In ListDetail Where p1.UserName.ToUpper = p.UserName.ToUpper Select p1)
                    If vIsDataExist.Count > 0 Then
                        .Cells(PilihColumn.Index).Value = True
                    End If
                End If
            End With
        Next
        ' Each user source gets a row, unticked by default. It is pre-ticked when its number
        ' appears in the loaded source details.
        For Each Data As ZENTAVIO.UserSource In userSourceSource
            Dim p = Data
            Dim i = SourceVDataGridView.Rows.Add()
            With SourceVDataGridView.Rows.Item(i)
                .Cells(SourceNoColumn.Index).Tag = Data
                .Cells(SourceNoColumn.Index).Value = Data.UserSourceNo
                .Cells(SourceDataGridViewTextBoxColumn.Index).Value = Data.UserSourceName
                .Cells(SourceDataGridViewCheckBoxColumn.Index).Value = False
                If _state = StatusForm.Edit OrElse _state = StatusForm.View Then
                    If ListSourceDetail IsNot Nothing AndAlso ListSourceDetail.Count > 0 Then
                        Dim vIsDataExist = (From p1 In ListSourceDetail Where p1.UserSourceNo = p.UserSourceNo Select p1)
                        If vIsDataExist.Count > 0 Then
                            .Cells(SourceDataGridViewCheckBoxColumn.Index).Value = True
                        End If
                    End If
                End If
            End With
        Next
        ' Fields are filled after the grids are built. Save and Next are enabled only if the user
        ' may update news.
        If _state = StatusForm.Edit Then
            SaveButton.Enabled = SQL.CanUpdate(ModuleItemTypes.News, Query.ObjectTypes.Menu)
            NextButton.Enabled = SaveButton.Enabled
            InfoHtmlRichTextbox.HtmlRichEditControl.HtmlText = _EditedObject.NewsInfo
            FromDateTimePicker.Value = _EditedObject.FromDate
            ToDateTimePicker.Value = _EditedObject.ToDate
            IsShowCheckbox.Checked = _EditedObject.IsShown
            ' This is set before the combo because checking all-users clears the combo selection
            ' through its handler. The stored source type then wins when present.
            PilihCheckbox.Checked = _EditedObject.IsAllUser
            If _EditedObject.NewsSourceTypeNo IsNot Nothing Then
                NewSourceTypeMultiColumnComboBox.SelectedValue = _EditedObject.NewsSourceTypeNo
            End If

            If _EditedObject.NewsTitle IsNot Nothing Then
                TitleNameMultiTypeTextBox.Text = _EditedObject.NewsTitle
            End If
        End If
        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    ''' <summary>
    ''' Unpacks a deserialized log: the first News object supplies the fields. The ByRef lists pass
    ''' the stored user and source details back to Load for ticking the grids. The method exits
    ''' without changes when the list is empty or holds no News.
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object), ByRef Datadetail As List(Of NewsDetail), ByRef SourceDatadetail As List(Of NewsSourceDetail))
        If Allobj IsNot Nothing AndAlso Allobj.Count > 0 Then
            Dim InfoData As News = Allobj.OfType(Of News)().FirstOrDefault
            If InfoData Is Nothing Then Exit Sub
            ' User details are taken only when the logged news was not for all users. Source
            ' details are always taken.
            If Not InfoData.IsAllUser Then Datadetail = Allobj.OfType(Of NewsDetail).ToList
            If InfoData.NewsTitle IsNot Nothing AndAlso InfoData.NewsTitle.Trim <> "" Then TitleNameMultiTypeTextBox.Text = InfoData.NewsTitle
            SourceDatadetail = Allobj.OfType(Of NewsSourceDetail).ToList
            InfoHtmlRichTextbox.HtmlRichEditControl.HtmlText = InfoData.NewsInfo
            FromDateTimePicker.Value = InfoData.FromDate
            ToDateTimePicker.Value = InfoData.ToDate
            IsShowCheckbox.Checked = InfoData.IsShown
            PilihCheckbox.Checked = InfoData.IsAllUser
            If InfoData.NewsSourceTypeNo IsNot Nothing Then NewSourceTypeMultiColumnComboBox.SelectedValue = InfoData.NewsSourceTypeNo
        End If
    End Sub

    Private Sub PilihCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles PilihCheckbox.CheckedChanged
        ' Clearing the combo selection also hides both grids through its SelectedValueChanged
        ' handler.
        If PilihCheckbox.Checked Then
            NewSourceTypeMultiColumnComboBox.SelectedIndex = -1
            GroupBox1.Visible = False
        Else
            GroupBox1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Saves and closes on success.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ' Cancel tells the caller that nothing was saved.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        ' Saves, then offers to continue with a blank new entry.
        Save(True)
    End Sub

    Private Sub DateCheckBox_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' User (1) shows the user grid, and any other non-empty value shows the source grid. Save reads
    ''' user rows for 1 and source rows for 2.
    ''' </summary>
    Private Sub NewSourceTypeMultiColumnComboBox_SelectedValueChanged(sender As Object, e As EventArgs) Handles NewSourceTypeMultiColumnComboBox.SelectedValueChanged
        ' Both grids are hidden first, so a cleared selection leaves neither visible.
        UserGroupBox.Visible = False
        SourceGroupBox.Visible = False
        If NewSourceTypeMultiColumnComboBox.SelectedValue IsNot Nothing Then
            If CByte(NewSourceTypeMultiColumnComboBox.SelectedValue) = EnumNewSourceType.User Then
                UserGroupBox.Visible = True
            Else
                SourceGroupBox.Visible = True
            End If
        End If
    End Sub

End Class
