' Shows a conversation with one contact, either as SMS or as online chat depending on FormType, in
' a rich-edit transcript. Text typed in the input box is sent on the send button or Ctrl+Enter,
' and incoming messages arrive through ReceivedSMS and ReceivedChat, which move themselves onto
' the UI thread before appending lines. A history dialog reloads past SMS or chat records from the
' database into a cleared transcript, filtered by contact and an optional date range. Contact and
' FormType must be set before the form loads, because Load reads them to build the title. Closing
' removes the form from GlobalModule.ChatFormList.
Imports ZENTAVIO

Public Class ChatForm


    Private Client As GarvaRia.MPSClient.Client
    ''' <summary>
    ''' Defaults to SMS and backs FormType. It decides which send path KirimButton_Click takes and
    ''' which table the history loader reads.
    ''' </summary>
    Private _Type As FormTypes = FormTypes.SMS
    Private AutoComplete As New AutoCompleteStringCollection

    Private Sub ChatForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Activating the window stops any flashing on it through the form's FlashWindows instance.
        flash.StopFlashing(Me)
    End Sub

    Private flash As New FlashWindows
    ''' <summary>
    ''' Set by KeyDown when Ctrl+Enter sends a message. The next KeyPress reads it to swallow the
    ''' Enter character, so no stray line break is left in the just-cleared box, and then resets it.
    ''' </summary>
    Private IsCtrlEnter As Boolean = False
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        PesanRichTextBox.AllowDrop = False

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#Region "Property"

    Enum FormTypes As Byte
        Chat
        SMS
    End Enum

    Public Property FormType As FormTypes
        Get
            Return _Type
        End Get
        Set(ByVal value As FormTypes)
            _Type = value
        End Set
    End Property

    Public Property Message As GarvaRia.Message

    Public Property Contact As Contact

#End Region

    Public Sub SetButtonBackColor()
        ' The opacity setting is treated as a percentage, so a value of 85 gives an Opacity of
        ' 0.85.
        KirimButton.BackColor = MainForm.ThemeColor
        VToolStrip1.BackColor = MainForm.ThemeColor
        StatusToolStripStatusLabel.BackColor = MainForm.ThemeColor
        Me.Opacity = BISFramework.MySettings.Transparancy / 100
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Moves the caret to the end before appending, so each call adds its text as a new line at the
    ''' bottom. Callers pair a "Says:" header call with a body call.
    ''' </summary>
    Private Sub InsertText(Text As String)
        ScrollToCaret()
        PesanRichTextBox.Document.AppendText(Text + System.Environment.NewLine)
    End Sub

    Private Sub ScrollToCaret()
        '[A] Set up the CaretPosition to the moment the text caret appears at the end 
        '    of the text
        PesanRichTextBox.Document.CaretPosition = PesanRichTextBox.Document.Range.End
        '[B] Create a caret command that will automatically move the caret into the 
        '    active viewport
        Dim command As New DevExpress.XtraRichEdit.Commands.EnsureCaretVisibleVerticallyCommand(PesanRichTextBox)
        '[C] Execute the command
        command.Execute()
    End Sub

    Private Sub KirimButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KirimButton.Click
        Dim Send As Boolean = False
        ' On the SMS path the transcript is written and the box cleared only when SendSMS returns
        ' True. On failure the typed text stays in the box so it can be sent again.
        If _Type = FormTypes.SMS Then
            Send = SQL.SendSMS(Me.Contact.PhoneNumber, Me.PesanTextBox.Text, True)
            If Send = True Then
                InsertText("You Says: ")
                InsertText(PesanTextBox.Text.Trim)
                ScrollToCaret()
                PesanTextBox.Clear()
                PesanTextBox.Focus()

            End If
            ' Pumps pending window messages so the transcript and cleared box repaint before the
            ' handler returns.
            My.Application.DoEvents()
        ElseIf _Type = FormTypes.Chat Then
            ' On the chat path the box is cleared without checking the result, and nothing is
            ' written here. ReceivedChat writes a "Me Says:" line for any message whose sender is
            ' the local user.
            GarvaRiaClient.SendDataToUser(PesanTextBox.Text.Trim, Contact.PhoneNumber, GarvaRia.Message.EnumKey.OneChat)
            PesanTextBox.Clear()
            PesanTextBox.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Sebagai Penerima
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub ReceivedSMS(e As ZENTAVIO.Message)
        ' When called from a non-UI thread, the method re-runs itself synchronously on the UI
        ' thread with the same message and returns. The lines below therefore run only on the UI
        ' thread.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of ZENTAVIO.Message)(AddressOf ReceivedSMS), e)
            Return
        End If
        Control.CheckForIllegalCrossThreadCalls = False
        InsertText(_Contact.ContactName + " Says: ")
        InsertText(e.Messages)
        ScrollToCaret()
    End Sub

    ''' <summary>
    ''' Penerima oleh CHAT (jika online)
    ''' </summary>
    ''' <param name="Txt"></param>
    ''' <remarks></remarks>
    Public Sub ReceivedChat(Txt As GarvaRia.Message)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of GarvaRia.Message)(AddressOf ReceivedChat), Txt)
            Return
        End If
        ' Empty and System-key messages are dropped, and only String message text is shown.
        ' Messages from the local user are echoed as "Me Says:" without being saved. Every other
        ' message except FileSend is shown under the contact's name and saved, through either
        ' inner branch.
        If Txt Is Nothing Then

        ElseIf Txt.Key = GarvaRia.Message.EnumKey.System Then

        ElseIf TypeOf Txt.MessageText Is String Then
            If Txt.FromUserName = GarvaRiaClient.MyBuddy.UserName Then
                InsertText("Me Says: ")
                InsertText(CType(Txt.MessageText, String))
            ElseIf Txt.Key <> GarvaRia.Message.EnumKey.FileSend Then
                If (Txt.FromUserName <> GarvaRiaClient.MyBuddy.UserName) AndAlso (Txt.SendTo = GarvaRiaClient.MyBuddy.UserName) Then
                    InsertText(_Contact.ContactName + " Says: ")
                    InsertText(CType(Txt.MessageText, String))
                    SaveChatHistory(Txt)
                Else
                    InsertText(_Contact.ContactName + " Says: ")
                    InsertText(CType(Txt.MessageText, String))
                    SaveChatHistory(Txt)
                End If

            End If
        End If
    End Sub

    Private Sub ChatForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Deregisters this form so the global list no longer routes messages to it.
        GlobalModule.ChatFormList.Remove(Me)
        Me.Dispose()
    End Sub

    Private Sub ChatForm_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Builds a history record from the message's time, sender and text. The receiver is always set
    ''' to the logged-in user, which is what the history loader's ToUserName test uses to label a
    ''' record as the contact's.
    ''' </summary>
    Private Sub SaveChatHistory(NewMessage As GarvaRia.Message)
        Dim ChatHis As New ChatHistory
        ChatHis.ChatDate = NewMessage.CreatedOn
        ChatHis.FromUserName = NewMessage.FromUserName
        ChatHis.Message = CStr(NewMessage.MessageText)
        ChatHis.ToUserName = SQL.LoginUser.UserName
        SQL.AddInsertTransactionObject(ChatHis)
    End Sub

    Public Delegate Sub ChatFormLoadEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    Private Sub ChatForm_Load(sender As Object, e As EventArgs) Handles Me.Load


        ' Load re-invokes itself on the UI thread when raised from another thread, passing the
        ' original sender and arguments.
        If Me.InvokeRequired Then
            Dim d As New ChatFormLoadEventHandler(AddressOf ChatForm_Load)
            Me.Invoke(d, New Object() {[sender], [e]})
        Else
            ' The loading and ready status calls bracket the setup only when IsInitializing is
            ' False.
            If Not IsInitializing Then GlobalModule.SetStatusLoading()
            GlobalModule.SetFormIcon(Me)
            SetButtonBackColor()
            Control.CheckForIllegalCrossThreadCalls = False

            ' A ContactNo of -1 gives a title of the phone number plus " - Spam". Any other
            ' contact is titled "name - phone".
            If _Contact.ContactNo = -1 Then
                Me.Text = _Contact.PhoneNumber & " - Spam"
            Else
                Me.Text = _Contact.ContactName & " - " & _Contact.PhoneNumber
            End If

            If _Type = FormTypes.Chat Then
            End If

            ResetRichTextBox(False)
            ' Both labels start from the same length of the input box, which TextChanged keeps
            ' updating.
            ToolStripStatusLabel1.Text = "Panjang Karakter: " & PesanTextBox.Text.Length
            ToolStripStatusLabel3.Text = "Total Karakter: " & PesanTextBox.Text.Length
            PesanTextBox.Focus()
            If Not IsInitializing Then GlobalModule.SetStatusReady()
        End If

    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        PesanRichTextBox.SaveDocumentAs()
    End Sub

    ''' <summary>
    ''' Shrinks all four margins, then zooms so the page width fits the control width less 100
    ''' pixels. For example, a 700-pixel control and a 600-pixel page give a zoom of 1.0. A
    ''' Cleartext value of True also empties the transcript, which the history loader uses before
    ''' refilling it.
    ''' </summary>
    Private Sub ResetRichTextBox(Cleartext As Boolean)
        PesanRichTextBox.Document.Sections(0).Margins.Left = 0.1F
        PesanRichTextBox.Document.Sections(0).Margins.Right = 0.1F
        PesanRichTextBox.Document.Sections(0).Margins.Top = 0.1F
        PesanRichTextBox.Document.Sections(0).Margins.Bottom = 0.1F
        Dim controlWidth As Integer = PesanRichTextBox.Width - 100
        ' Converts the first section's page width from document units to pixels at the control's
        ' horizontal DPI, so the zoom ratio compares pixels with pixels.
        Dim pageWidth As Single = DevExpress.Office.Utils.Units.DocumentsToPixelsF(PesanRichTextBox.Document.Sections(0).Page.Width, PesanRichTextBox.DpiX)
        PesanRichTextBox.Views.PrintLayoutView.ZoomFactor = (controlWidth / pageWidth)
        PesanRichTextBox.Document.Sections(0).Page.PaperKind = System.Drawing.Printing.PaperKind.Note
        If Cleartext Then
            PesanRichTextBox.ResetText()
        End If
    End Sub

    Private Sub ShowRecentToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenToolStripButton.Click
        Dim F As New RecentForm
        If F.ShowDialog = Windows.Forms.DialogResult.OK Then
            ResetRichTextBox(True)
            If Me._Type = FormTypes.SMS Then
                Dim Where As String = ""
                If Not F.SemuanyaCheckBox.Checked Then
                    ' The end date is moved forward one day and compared with "<". Picking day D
                    ' in both pickers therefore covers D inclusive to D+1 exclusive, the whole
                    ' day. Single quotes in the phone number are doubled so they stay inside the
                    ' literal.
                    Where = " WHERE " & DbColumns.PhoneNumber & "='" & Replace(Me._Contact.PhoneNumber, "'", "''") & "' AND " & DbColumns.MessageTime & ">='" & F.DariDateTimePicker1.Value.ToString("yyyy-MM-dd") & "' AND " & DbColumns.MessageTime & "<'" & F.SampaiDateTimePicker.Value.AddDays(1).ToString("yyyy-MM-dd") & "'"
                Else
                    Where = " WHERE " & DbColumns.PhoneNumber & "='" & Replace(Me._Contact.PhoneNumber, "'", "''") & "'"
                End If
                ' Ascending time order makes the transcript read oldest to newest.
                Where = Where & " ORDER BY " & DbColumns.MessageTime & " ASC"
                Dim Tables As List(Of Message) = SQL.SelectTable(Of Message)(Where, -1, "")
                Dim strPesan As String = ""
                Dim formatPesan As String = ""
                If Tables.Count > 0 Then
                    For Each item As Message In Tables
                        ' Only Incoming and Sent records are written, and any other message type
                        ' is skipped.
                        If item.MessageTypeNo = EnumMessageTypes.Incoming Then
                            InsertText(Me._Contact.ContactName + " Says: ")
                            InsertText(item.Messages)
                        ElseIf item.MessageTypeNo = EnumMessageTypes.Sent Then
                            InsertText("You Says: ")
                            InsertText(item.Messages)
                        End If
                    Next
                End If
                ScrollToCaret()
            ElseIf Me._Type = FormTypes.Chat Then
                ' The date clause ends with " AND " so that the user-name clause appended next
                ' joins it. With "all" checked, the clause is just a space before the parenthesis.
                Dim Where As String = " "
                If Not F.SemuanyaCheckBox.Checked Then
                    Where = " " & DbColumns.ChatDate & ">='" & F.DariDateTimePicker1.Value.ToString("yyyy-MM-dd") & "' AND " & DbColumns.ChatDate & "<'" & F.SampaiDateTimePicker.Value.AddDays(1).ToString("yyyy-MM-dd") & "' AND "
                Else
                End If

                Where = Where & "(" & DbColumns.FromUserName & "='" & Replace(SQL.LoginUser.UserName, "'", "''") & "' OR " & DbColumns.ToUserName & "='" & Replace(SQL.LoginUser.UserName, "'", "''") & "')"
                ' Both {0} placeholders refer to the single parameter passed below, the contact's
                ' phone number. A row matches when the login user is on one side and the contact
                ' is on either side.
                Where = Where & " AND (" & DbColumns.FromUserName & "={0} OR " & DbColumns.ToUserName & "={0})"

                Dim Tables As List(Of ChatHistory) = SQL.SelectTable(Of ChatHistory)(Where, New Object() {Me._Contact.PhoneNumber}, -1, "")
                Dim strPesan As String = ""
                Dim formatPesan As String = ""
                If Tables.Count > 0 Then
                    For Each item As ChatHistory In Tables
                        ' Receiver is tested first. A record addressed to the login user is
                        ' labelled with the contact's name, one sent by the login user as "You",
                        ' and any other record is skipped.
                        If item.ToUserName = SQL.LoginUser.UserName Then
                            InsertText(Me._Contact.ContactName + " Says: ")
                            InsertText(item.Message)
                        ElseIf item.FromUserName = SQL.LoginUser.UserName Then
                            InsertText("You Says: ")
                            InsertText(item.Message)
                        End If
                    Next
                End If
            End If
        End If
        ' The dialog is disposed whether it returned OK or not.
        F.Dispose()
        F = Nothing
    End Sub

    Private Sub PesanTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PesanTextBox.KeyDown
        ' Ctrl+Enter sends through the same handler as the button, passing Nothing for both
        ' arguments, which the handler never reads.
        If e.Control Then
            If e.KeyCode = Keys.Enter Then
                IsCtrlEnter = True
                KirimButton_Click(Nothing, Nothing)
            End If
        End If
    End Sub

    Private Sub PesanTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles PesanTextBox.KeyPress
        If IsCtrlEnter Then
            e.Handled = True
        End If
        IsCtrlEnter = False
    End Sub

    Private Sub PesanTextBox_KeyUp(sender As Object, e As KeyEventArgs) Handles PesanTextBox.KeyUp
        ' Shortcuts are handled on key release: F2 opens history, Ctrl+P opens print preview, and
        ' Ctrl+S saves the transcript.
        If e.KeyCode = Keys.F2 Then
            ShowRecentToolStripMenuItem_Click(OpenToolStripButton, New EventArgs())
        ElseIf e.Control = True Then
            If e.KeyCode = Keys.P Then
                PrintToolStripMenuItem_Click(PrintToolStripButton, New System.EventArgs())
            ElseIf e.KeyCode = Keys.S Then
                SaveToolStripMenuItem_Click(SaveToolStripButton, New System.EventArgs())
            End If
        End If
    End Sub

    Private Sub PesanTextBox_TextChanged(sender As Object, e As EventArgs) Handles PesanTextBox.TextChanged
        ToolStripStatusLabel1.Text = "Panjang Karakter: " & PesanTextBox.Text.Length
        ToolStripStatusLabel3.Text = "Total Karakter: " & PesanTextBox.Text.Length
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click

        Me.PesanRichTextBox.ShowPrintPreview()
    End Sub

    ''' <summary>
    ''' Offers the same F2, Ctrl+P and Ctrl+S shortcuts as the input box, for the transcript
    ''' control.
    ''' </summary>
    Private Sub PesanRichTextBox_KeyUp(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            ShowRecentToolStripMenuItem_Click(OpenToolStripButton, New EventArgs())
        ElseIf e.Control = True Then
            If e.KeyCode = Keys.P Then
                PrintToolStripMenuItem_Click(PrintToolStripButton, New System.EventArgs())
            ElseIf e.KeyCode = Keys.S Then
                SaveToolStripMenuItem_Click(SaveToolStripButton, New System.EventArgs())
            End If
        End If
    End Sub

    Private Sub PesanRichTextBox_LinkClicked(sender As Object, e As LinkClickedEventArgs)
        Process.Start(e.LinkText)
    End Sub

    Private Sub PesanRichTextBox_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub ChatForm_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged

    End Sub

    Private Sub ChatForm_MenuComplete(sender As Object, e As EventArgs) Handles Me.MenuComplete

    End Sub

    Private Sub PesanRichTextBox_SizeChanged(sender As Object, e As EventArgs) Handles PesanRichTextBox.SizeChanged
        ' Recomputes the fit-to-width zoom with the same formula as ResetRichTextBox whenever the
        ' transcript control is resized.
        Dim controlWidth As Integer = PesanRichTextBox.Width - 100
        Dim pageWidth As Single = DevExpress.Office.Utils.Units.DocumentsToPixelsF(PesanRichTextBox.Document.Sections(0).Page.Width, PesanRichTextBox.DpiX)
        PesanRichTextBox.Views.PrintLayoutView.ZoomFactor = (controlWidth / pageWidth)
    End Sub
    ''' <summary>
    ''' Thread entry for a chat window opened on its own thread: the window runs its own message loop
    ''' there until it closes.
    ''' </summary>
    Public Sub OpenForm()
        Me.ShowDialog()
    End Sub
End Class
