' Switches the main form between a menu bar and a toolbar by moving the same menu items between
' paired containers, loads toolbar icons from an icon folder, and sends incoming SMS and chat
' messages to per-contact chat windows. SetToolBar reads MySettings.ToolBar and moves items in
' either direction, so each item sits in only one container at a time. ShowSMS and ShowMessage
' share ChatFormList: each reuses an open window for the sender, or creates one, registers it and
' opens it on a background thread. Closing the form closes every other open form, cancels the
' watcher worker and logs the logout; when logging out, it also tears down the client and shows
' LoginForm.
Imports ZENTAVIO.AlriVio.Query
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraCharts
Imports DevExpress.XtraGrid.Views.Grid
Imports ZENTAVIO
Imports DevExpress.XtraBars
Imports ZENTAVIO.AlriVio
Imports GarvaRia
Imports DevExpress.XtraEditors
Imports System.Threading
Imports GarvaRia.MPSClient
Imports IxroRel.AdoNetOOP

Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Every Do...Loop While runs its body before testing the count. So each source container must
    ''' hold at least one item, or reading index 0 fails.
    ''' </summary>
    Public Sub SetToolBar()
        If MySettings.ToolBar Then
            ' An empty Master button is taken as the sign that all items still sit in the menu
            ' bar. Calling this again with the same setting skips the moves and only resets
            ' visibility.
            If MasterToolStripDropDownButton.DropDownItems.Count = 0 Then
                Dim tmp As System.Windows.Forms.ToolStripItem
                Do
                    ' Adding a ToolStripItem to another collection detaches it from its current
                    ' owner, so the menu's collection shrinks on each pass. That is why index 0 is
                    ' read every time: a menu with three items takes three passes.
                    tmp = Me.MasterToolStripMenuItem.DropDownItems(0)
                    Me.MasterToolStripDropDownButton.DropDownItems.Add(tmp)
                Loop While Me.MasterToolStripMenuItem.DropDownItems.Count <> 0

                Do
                    tmp = Me.TransaksiToolStripMenuItem.DropDownItems(0)
                    Me.TransaksiToolStripDropDownButton.DropDownItems.Add(tmp)
                Loop While Me.TransaksiToolStripMenuItem.DropDownItems.Count <> 0

                Do
                    tmp = Me.AssetToolStripMenuItem.DropDownItems(0)
                    Me.AssetToolStripDropDownButton.DropDownItems.Add(tmp)
                Loop While Me.AssetToolStripMenuItem.DropDownItems.Count <> 0

                Do
                    tmp = Me.UserToolStripMenuItem.DropDownItems(0)
                    Me.UserToolStripDropDownButton.DropDownItems.Add(tmp)
                Loop While Me.UserToolStripMenuItem.DropDownItems.Count <> 0

                Do
                    tmp = Me.ReportToolStripMenuItem.DropDownItems(0)
                    Me.ReportToolStripDropDownButton.DropDownItems.Add(tmp)
                Loop While Me.ReportToolStripMenuItem.DropDownItems.Count <> 0

                Do
                    tmp = Me.SettingToolStripMenuItem.DropDownItems(0)
                    Me.SettingToolStripDropDownButton.DropDownItems.Add(tmp)
                Loop While Me.SettingToolStripMenuItem.DropDownItems.Count <> 0

                Do
                    tmp = Me.POSToolStripMenuItem.DropDownItems(0)
                    Me.POSToolStripDropDownButton.DropDownItems.Add(tmp)
                Loop While Me.POSToolStripMenuItem.DropDownItems.Count <> 0
            End If

        Else
            ' This is the reverse move, back into the menu bar. It is guarded by the Master menu
            ' being empty.
            If MasterToolStripMenuItem.DropDownItems.Count = 0 Then
                Dim tmp As System.Windows.Forms.ToolStripItem
                Do
                    tmp = Me.MasterToolStripDropDownButton.DropDownItems(0)
                    Me.MasterToolStripMenuItem.DropDownItems.Add(tmp)
                Loop While Me.MasterToolStripDropDownButton.DropDownItems.Count <> 0

                Do
                    tmp = Me.TransaksiToolStripDropDownButton.DropDownItems(0)
                    Me.TransaksiToolStripMenuItem.DropDownItems.Add(tmp)
                Loop While Me.TransaksiToolStripDropDownButton.DropDownItems.Count <> 0

                Do
                    tmp = Me.AssetToolStripDropDownButton.DropDownItems(0)
                    Me.AssetToolStripMenuItem.DropDownItems.Add(tmp)
                Loop While Me.AssetToolStripDropDownButton.DropDownItems.Count <> 0

                Do
                    tmp = Me.UserToolStripDropDownButton.DropDownItems(0)
                    Me.UserToolStripMenuItem.DropDownItems.Add(tmp)
                Loop While Me.UserToolStripDropDownButton.DropDownItems.Count <> 0

                Do
                    tmp = Me.ReportToolStripDropDownButton.DropDownItems(0)
                    Me.ReportToolStripMenuItem.DropDownItems.Add(tmp)
                Loop While Me.ReportToolStripDropDownButton.DropDownItems.Count <> 0


                Do
                    tmp = Me.SettingToolStripDropDownButton.DropDownItems(0)
                    Me.SettingToolStripMenuItem.DropDownItems.Add(tmp)
                Loop While Me.SettingToolStripDropDownButton.DropDownItems.Count <> 0

                Do
                    tmp = Me.POSToolStripDropDownButton.DropDownItems(0)
                    Me.POSToolStripMenuItem.DropDownItems.Add(tmp)
                Loop While Me.POSToolStripDropDownButton.DropDownItems.Count <> 0
            End If
        End If
        ' Exactly one of the two strips is visible, matching where the items were just moved.
        Me.ToolStrip1.Visible = MySettings.ToolBar
        Me.MenuStrip1.Visible = Not Me.ToolStrip1.Visible
    End Sub
    ''' <summary>
    ''' Each path is SQL.IcoFolder with the file name appended directly, so the folder value must
    ''' already end with a separator. A missing file leaves that button's current image unchanged.
    ''' </summary>
    Private Sub SetToolBarImage()
        Dim imgtoolbar As String = SQL.IcoFolder & "master.png"
        If My.Computer.FileSystem.FileExists(imgtoolbar) Then
            MasterToolStripDropDownButton.Image = System.Drawing.Image.FromFile(imgtoolbar)
        End If

        imgtoolbar = SQL.IcoFolder & "transaksi.png"
        If My.Computer.FileSystem.FileExists(imgtoolbar) Then
            TransaksiToolStripDropDownButton.Image = System.Drawing.Image.FromFile(imgtoolbar)
        End If

        imgtoolbar = SQL.IcoFolder & "report.png"
        If My.Computer.FileSystem.FileExists(imgtoolbar) Then
            ReportToolStripDropDownButton.Image = System.Drawing.Image.FromFile(imgtoolbar)
        End If

        imgtoolbar = SQL.IcoFolder & "user.png"
        If My.Computer.FileSystem.FileExists(imgtoolbar) Then
            UserToolStripDropDownButton.Image = System.Drawing.Image.FromFile(imgtoolbar)
        End If

        imgtoolbar = SQL.IcoFolder & "logout.png"
        If My.Computer.FileSystem.FileExists(imgtoolbar) Then
            LogOutToolStripDropDownButton.Image = System.Drawing.Image.FromFile(imgtoolbar)
        End If

        imgtoolbar = SQL.IcoFolder & "setting.png"
        If My.Computer.FileSystem.FileExists(imgtoolbar) Then
            SettingToolStripDropDownButton.Image = System.Drawing.Image.FromFile(imgtoolbar)
        End If

        imgtoolbar = SQL.IcoFolder & "asset.png"
        If My.Computer.FileSystem.FileExists(imgtoolbar) Then
            AssetToolStripDropDownButton.Image = System.Drawing.Image.FromFile(imgtoolbar)
        End If
    End Sub
#Region "Chat & SMS"
    ''' <summary>
    ''' Matching is on the contact's PhoneNumber against the message's PhoneNumber. Only the first
    ''' matching window receives the message.
    ''' </summary>
    Private Sub ShowSMS(ByVal msg As ZENTAVIO.Message)
        Dim isAlreadyShow As Boolean = False
        Dim smsForm As IEnumerable(Of ChatForm) = (From c As ChatForm In ChatFormList Where TypeOf c Is ChatForm And c.Contact.PhoneNumber.Equals(msg.PhoneNumber) Select c)
        If smsForm.Count > 0 Then
            isAlreadyShow = True
            Dim smsFrm As ChatForm = smsForm(0)
            ' The main form is flashed with 30 as the last argument when the chat window is
            ' minimized, and 1 otherwise.
            If smsFrm.WindowState = FormWindowState.Minimized Then
                flash.FlashWindow(Me, FlashWindows.enuFlashOptions.FLASHW_ALL, 30)
            Else
                flash.FlashWindow(Me, FlashWindows.enuFlashOptions.FLASHW_ALL, 1)
            End If

            smsFrm.ReceivedSMS(msg)
        End If
        If isAlreadyShow = False Then
            ' The window is named after the phone number. It is added to ChatFormList before its
            ' thread starts, so a later message from the same number finds it instead of opening a
            ' duplicate.
            Dim smsFrm As New ChatForm
            smsFrm.Name = msg.PhoneNumber
            Dim cnt As Contact = GetContact(msg.PhoneNumber)
            smsFrm.Contact = cnt
            ChatFormList.Add(smsFrm)

            Dim thread As New Thread(AddressOf smsFrm.OpenForm)
            ' The message is handed to the form before OpenForm begins running on the new thread.
            smsFrm.ReceivedSMS(msg)
            ' Background threads do not keep the process alive once the foreground threads end.
            thread.IsBackground = True
            ' A ContactNo of -1 from GetContact marks the sender as spam in the thread name.
            ' Otherwise the contact name is appended.
            thread.Name = If(cnt.ContactNo = -1, msg.PhoneNumber & " - Spam", msg.PhoneNumber & " -" & cnt.ContactName)
            thread.Start()
        End If
        ' The message is marked read by MessageNo in every path, whether it reached an existing
        ' window or a new one.
        SQL.AddUpdateQuery(DbTable.Messages, DbColumns.HasRead, DbColumns.MessageNo, msg.MessageNo, True)
    End Sub
    Public Sub ShowMessage(msg As GarvaRia.Message)
        ' Only a non-null but blank sender name ends the call early. A name of Nothing continues
        ' into the lookups.
        If Not msg.FromUserName Is Nothing AndAlso msg.FromUserName.Trim = "" Then
            Exit Sub
        End If
        Dim isAlreadyShow As Boolean = False
        ' The first lookup compares the sender name against each contact's PhoneNumber.
        Dim chtForm As IEnumerable(Of ChatForm) = (From c As ChatForm In ChatFormList Where TypeOf c Is ChatForm And c.Contact.PhoneNumber.Equals(msg.FromUserName) Select c)
        If chtForm.Count > 0 Then
            isAlreadyShow = True
            Dim chtFrm As ChatForm = chtForm(0)
            If chtFrm.WindowState = FormWindowState.Minimized Then
                flash.FlashWindow(Me, FlashWindows.enuFlashOptions.FLASHW_ALL, 30)
            Else
                flash.FlashWindow(Me, FlashWindows.enuFlashOptions.FLASHW_ALL, 1)
            End If
            chtFrm.ReceivedChat(msg)
        Else
            ' This falls back to matching Contact.ContactName. That path does not flash the window.
            Dim smsFormCurrent As IEnumerable(Of ChatForm) = (From c As ChatForm In ChatFormList Where TypeOf c Is ChatForm And c.Contact.ContactName.Equals(msg.FromUserName) Select c)
            If smsFormCurrent.Count > 0 Then
                isAlreadyShow = True
                Dim smsFrm As ChatForm = smsFormCurrent(0)
                smsFrm.ReceivedChat(msg)
            End If
        End If
        If isAlreadyShow = False Then
            Dim chtFrm As New ChatForm
            chtFrm.Name = msg.FromUserName
            ' ContactNo 0 is used here, and both name and phone number are set to the sender name.
            ' This lets the next message from that sender match on PhoneNumber above.
            chtFrm.Contact = New ZENTAVIO.Contact With {.ContactNo = 0, .ContactName = msg.FromUserName, .PhoneNumber = msg.FromUserName}
            chtFrm.FormType = ChatForm.FormTypes.Chat
            ChatFormList.Add(chtFrm)
            ' As in ShowSMS, the form is registered and given the message before its thread
            ' starts.
            Dim thread As New Thread(AddressOf chtFrm.OpenForm)
            chtFrm.ReceivedChat(msg)
            thread.IsBackground = True
            thread.Name = msg.FromUserName
            thread.Start()
        End If
    End Sub
#End Region

#Region "Dynamic"
    ''' <summary>
    ''' The text is wrapped in double quotes so the grid's find panel treats it as one phrase. For
    ''' example, red car becomes "red car" and is not split into two words.
    ''' </summary>
    Public Shared Sub QuickFilter(ByVal ListView As GridView, ByVal Text As String)
        ListView.FindFilterText = """" + Text + """"
    End Sub
#End Region


    Private Sub KategoriBaruToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KategoriBaruToolStripMenuItem.Click
        CreateNewCategory()
    End Sub

    Private Sub DataKategoriToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DataKategoriToolStripMenuItem.Click
        DataCategory()
    End Sub

    ''' <summary>
    ''' Manager is disposed only after the form has fully closed, which is after the FormClosing
    ''' cleanup.
    ''' </summary>
    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Manager.Dispose()
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim idx As Integer = 0
        ' idx stays put while other forms close, because each closed form leaves OpenForms. It
        ' only advances past this form. With forms [Me, A, B]: Me is at index 0, so idx becomes 1;
        ' A closes, leaving [Me, B]; B at index 1 closes; the count is 1 and the loop stops.
        While My.Application.OpenForms.Count > 1
            Dim frm As Form = My.Application.OpenForms.Item(idx)
            If Not frm Is Me Then
                frm.Close()
            Else
                idx = idx + 1
            End If
        End While
        If WatcherBackgroundWorker.IsBusy Then
            ' CancelAsync only requests cancellation. The worker itself has to observe the pending
            ' flag to stop.
            WatcherBackgroundWorker.CancelAsync()
        End If
        ' The logout log entry is written on every close, not only when _IsLogOut is set.
        SQL.InsertLog(EnumActionType.LogOut)
        If _IsLogOut Then
            If Not GarvaRiaClient Is Nothing Then
                Try
                    ' Sign-out is attempted before disconnecting. The handler is then removed so
                    ' ReceiveMessage is no longer called for this client.
                    If GarvaRiaClient.IsSignIn Then
                        GarvaRiaClient.SignOut()
                    End If
                    If GarvaRiaClient.Isconnected Then
                        GarvaRiaClient.Disconnect()
                    End If

                    RemoveHandler GarvaRiaClient.AfterReceivingMessage, AddressOf ReceiveMessage
                Catch ex As Exception

                End Try
            End If
            GarvaRiaClient = Nothing
            LoginForm.Show()
        End If
    End Sub

End Class
