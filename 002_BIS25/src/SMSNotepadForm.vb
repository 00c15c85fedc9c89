' A dialog that takes one typed message and queues it for every phone number found in a chosen
' text or CSV file. The user browses for the file, picks a separator with the radio buttons, and
' presses the send button or Ctrl+Enter in the message box. KirimButton_Click checks the SMS API
' settings, the file path, the message and any custom separator. It then splits the file, keeps
' entries of 8 to 14 characters after trimming, and passes them to SendSMSThreading. The
' Ctrl+Enter shortcut depends on KeyDown, KeyPress and KeyUp sharing the isCtrlEnter flag, and the
' right-click menu rebuilds its template entries from the database each time it opens.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.DXErrorProvider
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class SMSNotepadForm
    Inherits XtraForm
    Private WithEvents ChkCombo As New CheckedListBoxUserControl
    Private WithEvents ChkCombo1 As New CheckedListBoxUserControl
    ''' <summary>
    ''' Both popups are built in CreateComboBox during Load, each wrapping one of the two checked
    ''' lists above.
    ''' </summary>
    Private WithEvents popup As PopupControl.Popup
    Private WithEvents popup1 As PopupControl.Popup

    Private _Kontak As Integer
    Public Property SaveContact() As Integer
        Get
            Return _Kontak
        End Get
        Set(ByVal value As Integer)
            _Kontak = value
        End Set
    End Property
    Private _Group As Integer
    Public Property SaveGroup() As Integer
        Get
            Return _Group
        End Get
        Set(ByVal value As Integer)
            _Group = value
        End Set
    End Property
    Private _SaveGroup As Group

    Private _state As StatusForm = StatusForm.None

    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)

    Private _EditedObject As Message

    Public Property EditedObject() As Message
        Get
            EditedObject = _EditedObject
        End Get
        Set(ByVal value As Message)
            _EditedObject = value
        End Set
    End Property
    Public Property Status() As StatusForm
        Get
            Return _state
        End Get
        Set(ByVal value As StatusForm)
            ' The event fires only when the value really changes, and it fires before _state is
            ' assigned, so a handler that reads Status still sees the old value.
            If Not value = _state Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _state = value
        End Set
    End Property

    Sub SetbuttonBackColor()
        KirimButton.BackColor = MainForm.ThemeColor
        KeluarButton.BackColor = MainForm.ThemeColor
        StatusStrip1.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor
        ' Opacity expects a fraction from 0 to 1, so a setting of 85 becomes 0.85.
        Opacity = MySettings.Transparancy / 100
    End Sub
    Private Sub KeluarButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeluarButton.Click
        ' DialogResult is set before Close so that a caller using ShowDialog receives Cancel.
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Set by KeyDown on Ctrl+Enter, consumed and cleared by the next KeyPress so the Enter
    ''' character is not inserted into the message.
    ''' </summary>
    Private isCtrlEnter As Boolean = False
    Private Sub KirimButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KirimButton.Click
        Dim ErrMsg As String = ""
        Dim ApiId As String = ""
        Dim ApiPwd As String = ""

        ' ApiId and ApiPwd are not changed after this call and are passed on unchanged to
        ' SendSMSThreading.
        If Not SQL.ValidSMSAPISetting(ErrMsg, ApiId, ApiPwd) Then
            MessageBox.SMSAPISettingNotValid()
            Return
        End If

        If Not My.Computer.FileSystem.FileExists(PathTextBox.Text) Then
            MsgBox("Lokasi file tidak valid", MsgBoxStyle.Critical, "SMS Messenger")
            PathTextBox.Focus()
            Exit Sub
        End If


        If PesanTextBox.Text.Trim = "" Then
            MsgBox("Silahkan tulis pesan", MsgBoxStyle.Critical, "SMS Messenge")
            PesanTextBox.Focus()
            Exit Sub
        End If


        ' The custom separator box is validated only when its option is chosen; otherwise its
        ' content is ignored.
        If KarakterLainRadioButton.Checked Then
            If KarakterTextBox.Text.Trim = "" Then
                MsgBox("Silahkan diisi karakter pemisah", MsgBoxStyle.Critical, "SMS Messenge")
                KarakterTextBox.Focus()
                Exit Sub
            End If
        End If

        Dim ContactName() As String
        Dim lblError As Boolean = False

        Dim contents As [String] = ""
        ' The whole file is read into memory in one pass before splitting.
        Using reader As New IO.StreamReader(PathTextBox.Text)
            contents = reader.ReadToEnd()
        End Using

        ' Both the Enter and vbCr options split on carriage return. With Windows line endings,
        ' "0812345678\r\n0898765432" gives "0812345678" and "\n0898765432", and the Trim below
        ' removes the leading line feed.
        If EnterRadioButton.Checked Then
            ContactName = contents.Split(ControlChars.Cr)
        ElseIf VbcrRadioButton.Checked Then
            ContactName = contents.Split(ControlChars.Cr)
        ElseIf VblfRadioButton.Checked Then
            ContactName = contents.Split(ControlChars.Lf)
        ElseIf VbcrlfRadioButton.Checked Then
            ContactName = contents.Split(ControlChars.CrLf)
        ElseIf VbNewLineRadioButton.Checked Then
            ContactName = contents.Split(ControlChars.NewLine)
        Else
            ContactName = contents.Split(KarakterTextBox.Text.Trim)
        End If

        Dim l As New List(Of SMSMessageClass)
        Dim ErrorString As String = ""
        ' Entries outside 8 to 14 characters are skipped silently. A trimmed "08123456789" (11) is
        ' kept, while "12345" (5) and the empty piece after a trailing newline (0) are dropped.
        For i = 0 To ContactName.Length - 1
            Dim nohp As String = ContactName(i).Trim

            If nohp.Length < 8 Then

            ElseIf nohp.Length > 14 Then

            Else
                Dim sms As New SMSMessageClass
                ' Every entry gets the same untrimmed message text.
                sms.Message = PesanTextBox.Text
                sms.NoHP = nohp
                l.Add(sms)
            End If
        Next
        ContactName = Nothing
        SendSMSThreading(l, ApiId, ApiPwd, ErrMsg, MainForm)

        ' ErrMsg is shown only when it holds non-blank text.
        If Not ErrMsg Is Nothing AndAlso Not ErrMsg.Trim = "" Then
            MsgBox(ErrMsg, MsgBoxStyle.Critical)
        End If

        If Not lblError Then
            DialogResult = DialogResult.OK
            Me.Close()
        End If


    End Sub
    Private Sub ReplayForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The form disposes itself while closing, so each use needs a new instance.
        Me.Dispose()
    End Sub
    Private Sub ts_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The parent Templates item also raises Click, and it is ignored so that only template
        ' entries append text.
        If sender Is TemplatesToolStripMenuItem Then Exit Sub
        Dim ts As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' Tag holds the full template text, so the whole template is appended even when the
        ' caption was shortened.
        PesanTextBox.Text &= ts.Tag.ToString
    End Sub
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Templates are queried on every opening, so changes saved elsewhere appear without
        ' reopening this form.
        Dim L As List(Of Template) = SQL.SelectTable(Of Template)(Nothing)

        ' Handlers are detached before Clear so the discarded items no longer reference ts_Click.
        For Each ts As ToolStripMenuItem In TemplatesToolStripMenuItem.DropDownItems
            RemoveHandler ts.Click, AddressOf ts_Click
        Next

        TemplatesToolStripMenuItem.DropDownItems.Clear()
        If L.Count > 0 Then
            Dim DropDownItems(L.Count - 1) As ToolStripMenuItem
            For i = 0 To L.Count - 1
                Dim TS1 As New ToolStripMenuItem
                TS1.Tag = L(i).Messages
                ' A 250-character template gets its first 100 characters as the caption, while the
                ' tooltip and Tag keep all 250.
                If L(i).Messages.Length > 100 Then
                    TS1.Text = Strings.Left(L(i).Messages, 100)
                Else
                    TS1.Text = L(i).Messages
                End If

                TS1.ToolTipText = L(i).Messages
                DropDownItems(i) = TS1
                AddHandler TS1.Click, AddressOf ts_Click
            Next
            TemplatesToolStripMenuItem.DropDownItems.AddRange(DropDownItems)
            DropDownItems = Nothing
        End If
    End Sub
    Sub CreateComboBox()

        ' Contacts are listed by name with the phone number as the value, and groups by name with
        ' the group number as the value.
        ChkCombo.VCheckedListBox1.DisplayMember = DbColumns.ContactName
        ChkCombo.VCheckedListBox1.ValueMember = DbColumns.ContactNo
        ChkCombo.VCheckedListBox1.DataSource = SQL.SelectTable(Of Contact)(Nothing)

        ChkCombo1.VCheckedListBox1.DisplayMember = DbColumns.GroupName
        ChkCombo1.VCheckedListBox1.ValueMember = DbColumns.GroupNo
        ChkCombo1.VCheckedListBox1.DataSource = SQL.SelectTable(Of Group)(Nothing)

        popup = New PopupControl.Popup(ChkCombo)
        popup1 = New PopupControl.Popup(ChkCombo1)
    End Sub
    Private Sub ReplayForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If

        SetbuttonBackColor()
        SetFormIcon(Me)
        Control.CheckForIllegalCrossThreadCalls = False

        CreateComboBox()
        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub
    Private Sub PesanTextBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PesanTextBox.KeyDown
        If e.Control Then
            ' Only the Ctrl+Enter combination sets the flag; a plain Enter still inserts a line
            ' break.
            If e.KeyCode = Keys.Enter Then
                isCtrlEnter = True
            End If
        End If
    End Sub

    Private Sub PesanTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PesanTextBox.KeyPress
        If isCtrlEnter Then
            e.Handled = True
        End If
        isCtrlEnter = False
    End Sub
    Private Sub PesanTextBox_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PesanTextBox.KeyUp

        ' The send runs on key release, and only if Ctrl is still held when Enter is released.
        If e.KeyCode = Keys.Enter Then
            If e.Control Then
                KirimButton_Click(KirimButton, New EventArgs())
            End If
        End If
    End Sub
    Private Sub PesanTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PesanTextBox.TextChanged
        ' Both labels show the same count: the raw length including spaces and line breaks.
        ToolStripStatusLabel1.Text = "Panjang Karakter: " & PesanTextBox.Text.Length
        ToolStripStatusLabel3.Text = "Total Karakter: " & PesanTextBox.Text.Length
    End Sub
    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        ' Set up an OpenFileDialog.
        Using dialog As OpenFileDialog = New OpenFileDialog()
            With dialog
                .AddExtension = True
                .AutoUpgradeEnabled = True

                ' Only .txt and .csv files are offered, and the chosen path is validated again
                ' with FileExists when sending.
                .Filter = "Text Files And CSV Files (*.txt,*.csv)|*.txt;*.csv"
                .FilterIndex = 1

                .Multiselect = False

                ' Allow the user to interact with the dialog.
                If .ShowDialog = DialogResult.OK Then
                    PathTextBox.Text = .FileName

                End If

            End With
        End Using

    End Sub
End Class
