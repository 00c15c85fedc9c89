' Shows a ticket's message history and attachments, and saves one new response with its attached
' files and the ticket's sender and recipient links. The caller sets Ticketinfo and Status before
' the form loads. The Load handler rereads the ticket by number and writes the original message
' into PreviousHtmlRichTextbox, then LoadData appends each stored response. Attachments are listed
' in ListView1, grouped per message, and the user and department grids are preselected according
' to Status. Save builds the response from the editor and ListView2, copies new files into
' MySettings.ImageFolder and passes everything to SQL.SaveTicketRespon. Closing with
' DialogResult.OK triggers RefreshForm.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraGrid.Views.Grid
Imports IxroRel.Linq.LinQDataset

Public Class TicketResponForm

    ''' <summary>
    ''' Resets the editor for another response after a save-and-continue. It re-enables the save
    ''' button and puts focus back in the message box.
    ''' </summary>
    Private Sub ClearField()
        Button2.Enabled = True
        MessageHtmlRichTextbox.HtmlRichEditControl.Text = ""
        ImagePath = ""
        MessageHtmlRichTextbox.HtmlRichEditControl.Focus()
    End Sub
    Private ImagePath As String = ""
    ''' <summary>
    ''' Only TicketNo is read from this object. Load and Save both fetch the full ticket again by
    ''' that number, so the other fields can be stale.
    ''' </summary>
    Private _ticketinfo As Ticket
    ''' <summary>
    ''' Must be set before the form loads, because the Load handler reads _ticketinfo.TicketNo
    ''' without a null check.
    ''' </summary>
    Public Property Ticketinfo As Ticket
        Get
            Return _ticketinfo
        End Get
        Set(ByVal value As Ticket)
            _ticketinfo = value
        End Set
    End Property
    ''' <summary>
    ''' Applies the theme colour to the save button (Button2) and the cancel button (Button3).
    ''' MySettings.Transparancy is read as a percentage, so a value of 85 gives Opacity 0.85.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        Button2.BackColor = MainForm.ThemeColor
        Button3.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub
    ''' <summary>
    ''' Disposes the form as soon as it closes, so a caller needs a new instance to show it again.
    ''' </summary>
    Private Sub CustomerForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Save sets DialogResult to OK before closing, and only that path refreshes the ticket lists.
    ''' Cancelling through Button3 sets Cancel and skips the refresh.
    ''' </summary>
    Private Sub CustomerForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            RefreshForm()
        End If
    End Sub
    ''' <summary>
    ''' Appends every stored response to the history box and lists its files in ListView1 under one
    ''' group per response. It runs after the Load handler has written the original ticket, so the
    ''' history reads oldest message first.
    ''' </summary>
    Private Sub LoadData(obj As List(Of TicketReponse))
        ' Re-enables saving here. The Load handler disables Button2 for a closed ticket only after
        ' this call, so that call order must be kept.
        Button2.Enabled = True
        If obj IsNot Nothing AndAlso obj.Count > 0 Then
            Dim lists = From l In obj Select l.TicketReplyNo
            ' Builds one IN list for a single file query. For example, reply numbers 5 and 7 join
            ' to "5','7", which the quotes on the next line turn into IN ('5','7').
            Dim s As String = String.Join("','", lists.ToArray())
            ' Response files are keyed by reply number in their TicketNo column. Save stores
            ' tf.TicketNo = u.TicketReplyNo, which is why this query matches reply numbers against
            ' that column.
            Dim Files = SQL.SelectTable(Of TicketResponseFile)(DbColumns.TicketNo & " IN ('" & s & "')", -1, "")
            Dim Files2 As New List(Of TicketResponseFile)
            For Each item In obj
                ' Each response adds two lines: its creation time, then "creator >>message". The
                ' whole HtmlText is reread and rewritten on every append.
                PreviousHtmlRichTextbox.HtmlRichEditControl.HtmlText = PreviousHtmlRichTextbox.HtmlRichEditControl.HtmlText & item.CreatedOn.ToString & "<br/>"
                PreviousHtmlRichTextbox.HtmlRichEditControl.HtmlText = PreviousHtmlRichTextbox.HtmlRichEditControl.HtmlText & item.CreatedBy & " >>" & item.TicketMessage & "<br/>"
                Dim replyNo As Long = item.TicketReplyNo
                ' Picks, in memory, the files that belong to the current reply from the single
                ' batch loaded above.
                Files2 = (From s2 As ZENTAVIO.TicketResponseFile In Files Where CInt(s2.TicketNo) = replyNo Select s2).ToList
                If Files2 IsNot Nothing AndAlso Files2.Count > 0 Then
                    ' A group is only created for a reply that has files. Its header is the reply
                    ' number, " - " and the creation time, for example "12 - " followed by the
                    ' CreatedOn text.
                    Dim fkstr As String = item.TicketReplyNo & " - " & item.CreatedOn.ToString
                    Dim Listgroup As New ListViewGroup(fkstr, HorizontalAlignment.Left)
                    ListView1.Groups.Add(Listgroup)
                    For i As Integer = 0 To Files2.Count - 1
                        ' Gives the same element as Files2(i), taken by position.
                        Dim newimg As String = (From f As TicketResponseFile In Files2).ToList()(i).FileName
                        ' Makes sure the folder ends in a backslash: "D:\Files" becomes
                        ' "D:\Files\", and "D:\Files\" is left as it is.
                        Dim folder As String = If(Microsoft.VisualBasic.Right(MySettings.ImageFolder, 1) = "\", MySettings.ImageFolder, MySettings.ImageFolder & "\")
                        ' A stored file that no longer exists on disk gets no list item at all.
                        If IO.File.Exists(folder & newimg) Then
                            Dim ff As New System.IO.FileInfo(folder & newimg)
                            If IsImage(ff) Then
                                ' The image is stored under its full path as key, and the list
                                ' item below uses that same key as its image key, which links the
                                ' thumbnail to the item.
                                ImageList1.Images.Add(folder & newimg, LoadImageCopy(folder & newimg))
                                ' The caption drops the extension through Replace, for example
                                ' "photo.jpg" becomes "photo". Replace removes every occurrence of
                                ' the extension text in the name.
                                Dim items = ListView1.Items.Add(ff.Name.Replace(ff.Extension, ""), folder & newimg)
                                items.Tag = folder & newimg
                                items.Group = Listgroup
                            Else
                                ' Non-image files are added without an image key, so they show no
                                ' thumbnail. Their full path still goes into Tag.
                                Dim item2 = ListView1.Items.Add(IO.Path.GetFileNameWithoutExtension(ff.Name))
                                item2.Tag = folder & newimg
                                item2.Group = Listgroup
                            End If

                        End If
                    Next
                End If
            Next
        End If
    End Sub
    Private Sub TicketResponForm_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
    End Sub
    ''' <summary>
    ''' Fills both grids, writes the ticket history, lists its files, preselects grid rows for Reply
    ''' or Respon, and then appends the responses. The status bar calls are skipped while
    ''' IsInitializing is set.
    ''' </summary>
    Private Sub TicketResponForm_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        ' Automatic column generation is turned off so that only the columns added by
        ' CreateColumnsUser and CreateColumnsDepartment appear.
        GridView1.OptionsBehavior.AutoPopulateColumns = False
        GridView2.OptionsBehavior.AutoPopulateColumns = False
        CreateColumnsUser(GridView1)
        CreateColumnsDepartment(GridView2)
        PreviousHtmlRichTextbox.HtmlRichEditControl.ReadOnly = True
        ' The preselection further down calls SelectRow(i) using positions from a fresh
        ' SelectTable call. It relies on the grid rows being in that same order.
        GridControl1.DataSource = SQL.SelectTable(Of User)
        GridControl2.DataSource = SQL.SelectTable(Of TicketDepartment)
        ' Rereads the ticket from the database, so the history and the preselection use current
        ' data rather than the passed-in object.
        Dim _Ticket = SQL.SelectObject(Of Ticket)(DbColumns.TicketNo, _ticketinfo.TicketNo, "")
        Dim _TicketRespon = SQL.SelectTable(Of TicketReponse)(DbColumns.TicketNo, _Ticket.TicketNo, "")
        ' TicketFromNo decides how the sender names are built: 1 reads TicketFromUser rows, 2
        ' reads TicketFromDepartment rows, and 3 reads both.
        If _Ticket.TicketFromNo = 1 Then
            Dim Tickets = SQL.SelectTable(Of TicketFromUser)(DbColumns.TicketNo, _Ticket.TicketNo, "")
            Dim s2 As String = ""
            Dim lists = From l In Tickets Select l.FromUsername
            ' Sender usernames are joined with ", ", for example "u1, u2", and placed before " >>
            ' " and the message.
            s2 = String.Join(", ", lists.ToArray())
            PreviousHtmlRichTextbox.HtmlRichEditControl.HtmlText = PreviousHtmlRichTextbox.HtmlRichEditControl.HtmlText & _Ticket.CreatedOn.ToString & "<br/>"
            PreviousHtmlRichTextbox.HtmlRichEditControl.HtmlText = PreviousHtmlRichTextbox.HtmlRichEditControl.HtmlText & s2 & " >> " & _Ticket.TicketMessage & "<br/>"
        ElseIf _Ticket.TicketFromNo = 2 Then
            ' Loads every department link and every department, then narrows them to this ticket
            ' in memory.
            Dim Tickets = SQL.SelectTable(Of TicketFromDepartment)()
            Dim alldepartment = SQL.SelectTable(Of TicketDepartment)()
            ' The group join flattened by From a In grp1 yields one department per matching link
            ' row. For example, if the links are (ticket 9, dept 2), (ticket 9, dept 3) and
            ' (ticket 4, dept 1), ticket 9 yields departments 2 and 3.
            Dim CTickets As List(Of TicketDepartment) = (From w In alldepartment Group Join q In Tickets On w.TicketDepartmentNo Equals q.FromTicketDepartmentNo Into grp1 = Group From a In grp1 Where a.TicketNo = _Ticket.TicketNo Select w).ToList
            Dim s2 As String = ""
            Dim lists = From l In CTickets Select l.TicketDepartmentName
            s2 = String.Join(", ", lists.ToArray())
            PreviousHtmlRichTextbox.HtmlRichEditControl.HtmlText = PreviousHtmlRichTextbox.HtmlRichEditControl.HtmlText & _Ticket.CreatedOn.ToString & "<br/>"
            PreviousHtmlRichTextbox.HtmlRichEditControl.HtmlText = PreviousHtmlRichTextbox.HtmlRichEditControl.HtmlText & s2 & " >> " & _Ticket.TicketMessage & "<br/>"
        ElseIf _Ticket.TicketFromNo = 3 Then
            Dim Tickets = SQL.SelectTable(Of TicketFromUser)(DbColumns.TicketNo, _Ticket.TicketNo, "")
            Dim S2 As String = ""
            ' Each part is joined only when rows exist. With no user senders the line starts with
            ' ", " followed by the department names.
            If Tickets.Count > 0 Then
                Dim lists = From l In Tickets Select l.FromUsername
                S2 = String.Join(", ", lists.ToArray())
            End If

            Dim S22 As String = ""

            Dim Tickets2 = SQL.SelectTable(Of TicketFromDepartment)()
            Dim alldepartment = SQL.SelectTable(Of TicketDepartment)()
            Dim CTickets = (From w In alldepartment Group Join q In Tickets2 On w.TicketDepartmentNo Equals q.FromTicketDepartmentNo Into grp1 = Group From a In grp1 Where a.TicketNo = _Ticket.TicketNo Select w).ToList
            If CTickets.Count > 0 Then
                Dim lists = From l In CTickets Select l.TicketDepartmentName
                S22 = String.Join(", ", lists.ToArray())
            End If
            PreviousHtmlRichTextbox.HtmlRichEditControl.HtmlText = PreviousHtmlRichTextbox.HtmlRichEditControl.HtmlText & _Ticket.CreatedOn.ToString & "<br/>"
            ' Users and departments are always separated by ", " here, even when either part is
            ' empty.
            PreviousHtmlRichTextbox.HtmlRichEditControl.HtmlText = PreviousHtmlRichTextbox.HtmlRichEditControl.HtmlText & S2 & ", " & S22 & " >> " & _Ticket.TicketMessage & "<br/>"
        End If

        ' The original ticket's attachments go into one group whose header is the ticket's
        ' UpdateOn text. They follow the same folder, existence and image rules as LoadData.
        Dim TicketFiles = SQL.SelectTable(Of TicketFile)(DbColumns.TicketNo, _Ticket.TicketNo, "")
        If TicketFiles IsNot Nothing AndAlso TicketFiles.Count > 0 Then
            Dim fkstr As String = _Ticket.UpdateOn.ToString
            Dim Listgroup As New ListViewGroup(fkstr, HorizontalAlignment.Left)
            ListView1.Groups.Add(Listgroup)
            For i As Integer = 0 To TicketFiles.Count - 1
                Dim newimg As String = (From s As TicketFile In TicketFiles).ToList()(i).FileName
                Dim folder As String = If(Microsoft.VisualBasic.Right(MySettings.ImageFolder, 1) = "\", MySettings.ImageFolder, MySettings.ImageFolder & "\")
                If IO.File.Exists(folder & newimg) Then
                    Dim ff As New System.IO.FileInfo(folder & newimg)
                    If IsImage(ff) Then
                        ImageList1.Images.Add(folder & newimg, LoadImageCopy(folder & newimg))
                        Dim items = ListView1.Items.Add(ff.Name.Replace(ff.Extension, ""), folder & newimg)
                        items.Tag = folder & newimg
                        items.Group = Listgroup
                    Else
                        Dim item2 = ListView1.Items.Add(IO.Path.GetFileNameWithoutExtension(ff.Name))
                        item2.Tag = folder & newimg
                        item2.Group = Listgroup
                    End If

                End If
            Next
        End If

        ' For Reply, the rows preselected are the ticket's current recipients (TicketTo and
        ' TicketDepartmentTo), chosen according to TicketDestinationNo. The matching radio button
        ' is checked too.
        If _State = StatusForm.Reply Then
            If _Ticket.TicketDestinationNo = EnumTicketDestinationNo.Department Then
                DepartmentRadioButton.Checked = True
                Dim departments = SQL.SelectTable(Of TicketDepartment)()
                Dim departmentto = SQL.SelectTable(Of TicketDepartmentTo)(DbColumns.TicketNo, _Ticket.TicketNo, "")
                For i As Integer = 0 To departments.Count - 1
                    Dim idp As TicketDepartment = departments(i)

                    ' Selects grid row i when any destination link names department i. A
                    ' department with several links is still selected only once.
                    Dim usr = From p In departmentto Where p.ToTicketDepartmentNo = idp.TicketDepartmentNo Select p
                    If usr.Count > 0 Then
                        GridView2.SelectRow(i)
                    End If
                Next
            ElseIf _Ticket.TicketDestinationNo = EnumTicketDestinationNo.User Then
                UserRadioButton.Checked = True
                Dim users = SQL.SelectTable(Of User)()
                Dim userto = SQL.SelectTable(Of TicketTo)(DbColumns.TicketNo, _Ticket.TicketNo, "")
                For i As Integer = 0 To users.Count - 1
                    Dim idu As User = users(i)

                    ' Usernames are compared case-insensitively through ToUpper, so "Admin"
                    ' matches "ADMIN".
                    Dim usr = From p In userto Where p.ToUsername.ToUpper = idu.UserName.ToUpper Select p
                    If usr.Count > 0 Then
                        GridView1.SelectRow(i)
                    End If
                Next
            ElseIf _Ticket.TicketDestinationNo = EnumTicketDestinationNo.Both Then
                BothRadioButton.Checked = True
                Dim users = SQL.SelectTable(Of User)()
                Dim userto = SQL.SelectTable(Of TicketTo)(DbColumns.TicketNo, _Ticket.TicketNo, "")
                For i As Integer = 0 To users.Count - 1
                    Dim idu As User = users(i)

                    Dim usr = From p In userto Where p.ToUsername.ToUpper = idu.UserName.ToUpper Select p
                    If usr.Count > 0 Then
                        GridView1.SelectRow(i)
                    End If
                Next
                Dim departments = SQL.SelectTable(Of TicketDepartment)()
                Dim departmentto = SQL.SelectTable(Of TicketDepartmentTo)(DbColumns.TicketNo, _Ticket.TicketNo, "")
                For i As Integer = 0 To departments.Count - 1
                    Dim idp As TicketDepartment = departments(i)

                    Dim usr = From p In departmentto Where p.ToTicketDepartmentNo = idp.TicketDepartmentNo Select p
                    If usr.Count > 0 Then
                        GridView2.SelectRow(i)
                    End If
                Next
            End If
        ElseIf _State = StatusForm.Respon Then
            If _Ticket.TicketFromNo = 2 Then
                DepartmentRadioButton.Checked = True
                Dim departments = SQL.SelectTable(Of TicketDepartment)()
                Dim departmentto = SQL.SelectTable(Of TicketFromDepartment)(DbColumns.TicketNo, _Ticket.TicketNo, "")
                For i As Integer = 0 To departments.Count - 1
                    Dim idp As TicketDepartment = departments(i)

                    Dim usr = From p In departmentto Where p.FromTicketDepartmentNo = idp.TicketDepartmentNo Select p
                    If usr.Count > 0 Then
                        GridView2.SelectRow(i)
                    End If
                Next
            ElseIf _Ticket.TicketFromNo = 1 Then
                UserRadioButton.Checked = True
                Dim users = SQL.SelectTable(Of User)()
                Dim userto = SQL.SelectTable(Of TicketFromUser)(DbColumns.TicketNo, _Ticket.TicketNo, "")
                For i As Integer = 0 To users.Count - 1
                    Dim idu As User = users(i)

                    Dim usr = From p In userto Where p.FromUsername.ToUpper = idu.UserName.ToUpper Select p
                    If usr.Count > 0 Then
                        GridView1.SelectRow(i)
                    End If
                Next
            ElseIf _Ticket.TicketFromNo = 3 Then
                BothRadioButton.Checked = True
                Dim users = SQL.SelectTable(Of User)()
                Dim userto = SQL.SelectTable(Of TicketFromUser)(DbColumns.TicketNo, _Ticket.TicketNo, "")
                For i As Integer = 0 To users.Count - 1
                    Dim idu As User = users(i)

                    Dim usr = From p In userto Where p.FromUsername.ToUpper = idu.UserName.ToUpper Select p
                    If usr.Count > 0 Then
                        GridView1.SelectRow(i)
                    End If
                Next

                Dim departments = SQL.SelectTable(Of TicketDepartment)()
                Dim departmentto = SQL.SelectTable(Of TicketFromDepartment)(DbColumns.TicketNo, _Ticket.TicketNo, "")
                For i As Integer = 0 To departments.Count - 1
                    Dim idp As TicketDepartment = departments(i)

                    Dim usr = From p In departmentto Where p.FromTicketDepartmentNo = idp.TicketDepartmentNo Select p
                    If usr.Count > 0 Then
                        GridView2.SelectRow(i)
                    End If
                Next
            End If
        End If

        ' Responses are appended after the original message and its files, so the history stays in
        ' order.
        If _TicketRespon IsNot Nothing Then
            LoadData(_TicketRespon)
        End If

        ' Must come after LoadData, which re-enables Button2 on its own.
        If _State = StatusForm.Closed Then Button2.Enabled = False

        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub
    ''' <summary>
    ''' Both branches set the same caption, so the title does not change with the status.
    ''' </summary>
    Private Sub FixedAssetTypeForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Reply Then
            Me.Text = "Ticket Respon"
        Else
            Me.Text = "Ticket Respon"
        End If
    End Sub
    ''' <summary>
    ''' Raised by the Status setter before _State is updated. A handler that reads Status still sees
    ''' the old value, and the new one arrives in e.
    ''' </summary>
    Public Event StatusFormChanged(sender As Object, e As StatusForm)
    Public Enum StatusForm
        Reply
        Respon
        View
        None
        Closed
    End Enum
    ''' <summary>
    ''' Starts as None. If the caller never sets Status, Load preselects nothing and Save takes its
    ''' non-Reply branch.
    ''' </summary>
    Private _State As StatusForm = StatusForm.None
    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            ' Raises the event only on a real change, so assigning the current value again is
            ' silent.
            If value <> _State Then RaiseEvent StatusFormChanged(Me, value)

            _State = value
        End Set
    End Property
    ''' <summary>
    ''' Called only from FormClosing when the dialog result is OK, so the other ticket views update
    ''' after a successful save.
    ''' </summary>
    Private Sub RefreshForm()
        RefreshTicket()
        RefreshMyTicket()
    End Sub
    ''' <summary>
    ''' Validates the message, creates the response, copies its attachments, builds the four link
    ''' lists, and saves everything in one SaveTicketRespon call. Isnext decides whether the user is
    ''' offered a continue option after a successful save.
    ''' </summary>
    Private Sub Save(Isnext As Boolean)
        ' Emptiness is checked on the plain text, but the HTML is what gets stored. A message of
        ' only spaces or markup is rejected and nothing is written.
        If MessageHtmlRichTextbox.HtmlRichEditControl.Text.Trim = "" Then
            MessageBox.ShowMessageWarning()
            MessageHtmlRichTextbox.HtmlRichEditControl.Focus()
            Return
        End If


        Dim u As New TicketReponse
        ' The reply number is generated before anything is saved. Each attachment row uses it as
        ' its key, and LoadData later finds the files by it.
        u.TicketReplyNo = SQL.GenerateNo(DbTable.TicketResponse, DbColumns.TicketReplyNo)
        u.ReplyDate = Now()
        u.TicketNo = _ticketinfo.TicketNo
        u.TicketMessage = MessageHtmlRichTextbox.HtmlRichEditControl.HtmlText
        u.CreatedBy = SQL.LoginUser.UserName
        u.CreatedOn = Now()
        u.UpdateBy = SQL.LoginUser.UserName
        u.UpdateOn = Now()
        u.IsRead = False

        ' Each ListView2 item's Tag holds the file's source path, but only the bare file name is
        ' stored. For example, Tag "C:\tmp\a.png" with the folder "D:\Files" gives the target
        ' "D:\Files\a.png".
        Dim Files As New List(Of TicketResponseFile)
        For i As Integer = 0 To ListView2.Items.Count - 1
            Dim tf As New TicketResponseFile
            tf.TicketNo = u.TicketReplyNo
            Dim ff As New System.IO.FileInfo(ListView2.Items(i).Tag)
            tf.FileName = ff.Name
            Dim newimg As String = If(Microsoft.VisualBasic.Right(MySettings.ImageFolder, 1) = "\", MySettings.ImageFolder, MySettings.ImageFolder & "\") & ff.Name
            ' No copy is made when the file already sits at its target path in the image folder.
            If CStr(ListView2.Items(i).Tag) <> newimg Then
                If IO.File.Exists(newimg) Then
                    ' On a name clash, answering No ends the whole save with nothing written, but
                    ' files copied for earlier items stay in the folder. Answering Yes keeps the
                    ' existing file, and the response then refers to it by name.
                    If MsgBox("'" & ff.Name & "' sudah ada. Lanjutkan?", MsgBoxStyle.YesNo, MessageboxTitle) = MsgBoxResult.No Then
                        Return
                    End If
                Else

                    ' Copies without overwriting. This line is only reached when the target does
                    ' not exist yet.
                    IO.File.Copy(ListView2.Items(i).Tag, newimg)
                End If
            End If
            Files.Add(tf)
        Next

        Dim ListDepartmentTo As New List(Of TicketDepartmentTo)
        Dim ListUsersTo As New List(Of TicketTo)
        Dim ListDepartmentFrom As New List(Of TicketFromDepartment)
        Dim ListUsersFrom As New List(Of TicketFromUser)
        ' In Reply mode the grid selection becomes the recipient lists, and the sender lists are
        ' reread from the ticket. In every other status the selection becomes the sender lists and
        ' the recipients are reread. The link rows carry the ticket's number, not the reply
        ' number.
        If _State = StatusForm.Reply Then
            If DepartmentRadioButton.Checked Then
                Dim lists As New List(Of Object)
                For Each r In GridView2.GetSelectedRows()

                    ' Group rows in a grouped grid have no data object, so only data rows are
                    ' collected.
                    If GridView2.IsGroupRow(r) Then Continue For
                    lists.Add(GridView2.GetRow(r))
                Next
                ' With no department selected, a warning is shown and the save stops before
                ' anything is written.
                If lists.Count = 0 Then
                    MessageBox.ShowTicketDepartmentNoWarning()
                    Return
                Else
                    For Each d In lists
                        Dim TD As New TicketDepartmentTo
                        Dim department As TicketDepartment = Nothing

                        ' GetRow can return a DataRowView, a DataRow or a typed object depending
                        ' on the bound source. Each form is turned into a TicketDepartment before
                        ' its number is read.
                        If TypeOf d Is DataRowView Then
                            department = DataRowToObject(Of TicketDepartment)(CType(d, DataRowView).Row)
                        ElseIf TypeOf d Is DataRow Then
                            department = DataRowToObject(Of TicketDepartment)(d)
                        Else
                            department = d
                        End If
                        TD.TicketNo = u.TicketNo
                        TD.ToTicketDepartmentNo = department.TicketDepartmentNo
                        ListDepartmentTo.Add(TD)
                    Next
                End If
            ElseIf UserRadioButton.Checked Then
                Dim lists As New List(Of Object)
                For Each r In GridView1.GetSelectedRows()
                    If GridView1.IsGroupRow(r) Then Continue For
                    lists.Add(GridView1.GetRow(r))

                Next
                If lists.Count = 0 Then
                    MessageBox.ShowTicketUserNoWarning()
                    Return
                Else
                    For Each d In lists
                        Dim TD As New TicketTo
                        Dim recipient As User = Nothing

                        If TypeOf d Is DataRowView Then
                            recipient = DataRowToObject(Of User)(CType(d, DataRowView).Row)
                        ElseIf TypeOf d Is DataRow Then
                            recipient = DataRowToObject(Of User)(d)
                        Else
                            recipient = d
                        End If
                        TD.TicketNo = u.TicketNo
                        TD.ToUsername = recipient.UserName
                        ListUsersTo.Add(TD)
                    Next
                End If
            ElseIf BothRadioButton.Checked Then
                Dim lists2 As New List(Of Object)
                For Each r In GridView1.GetSelectedRows()
                    If GridView1.IsGroupRow(r) Then Continue For
                    lists2.Add(GridView1.GetRow(r))

                Next
                If lists2.Count = 0 Then
                    MessageBox.ShowTicketUserNoWarning()
                    Return
                Else
                    For Each d In lists2
                        Dim TD As New TicketTo
                        Dim recipient As User = Nothing

                        If TypeOf d Is DataRowView Then
                            recipient = DataRowToObject(Of User)(CType(d, DataRowView).Row)
                        ElseIf TypeOf d Is DataRow Then
                            recipient = DataRowToObject(Of User)(d)
                        Else
                            recipient = d
                        End If
                        TD.TicketNo = u.TicketNo
                        TD.ToUsername = recipient.UserName
                        ListUsersTo.Add(TD)
                    Next
                End If
                Dim lists As New List(Of Object)
                For Each r In GridView2.GetSelectedRows()
                    If GridView2.IsGroupRow(r) Then Continue For
                    lists.Add(GridView2.GetRow(r))

                Next
                If lists.Count = 0 Then
                    MessageBox.ShowTicketDepartmentNoWarning()
                    Return
                Else
                    For Each d In lists
                        Dim TD As New TicketDepartmentTo
                        Dim department As TicketDepartment = Nothing

                        If TypeOf d Is DataRowView Then
                            department = DataRowToObject(Of TicketDepartment)(CType(d, DataRowView).Row)
                        ElseIf TypeOf d Is DataRow Then
                            department = DataRowToObject(Of TicketDepartment)(d)
                        Else
                            department = d
                        End If
                        TD.TicketNo = u.TicketNo
                        TD.ToTicketDepartmentNo = department.TicketDepartmentNo
                        ListDepartmentTo.Add(TD)
                    Next
                End If

            End If


            ' Doubling apostrophes escapes the ticket number inside the quotes, so "A'1" becomes
            ' "A''1". The two SELECTs are sent as one batch.
            Dim s1 = String.Format("Select * from {0} Where {1} = '{2}'; ", DbTable.TicketFromUser, DbColumns.TicketNo, Replace(u.TicketNo, "'", "''"))
            Dim s2 = String.Format("Select * from {0} Where {1} = '{2}'; ", DbTable.TicketFromDepartment, DbColumns.TicketNo, Replace(u.TicketNo, "'", "''"))
            Dim TU = SQL.SelectTable(Of TicketFromUser, TicketFromDepartment)(s1 & s2)
            ' The combined result holds both row types, and OfType splits it back into the two
            ' sender lists.
            ListDepartmentFrom = TU.OfType(Of TicketFromDepartment)().ToList()
            ListUsersFrom = TU.OfType(Of TicketFromUser)().ToList()
        Else
            If DepartmentRadioButton.Checked Then
                Dim lists As New List(Of Object)
                For Each r In GridView2.GetSelectedRows()
                    If GridView2.IsGroupRow(r) Then Continue For
                    lists.Add(GridView2.GetRow(r))

                Next
                If lists.Count = 0 Then
                    MessageBox.ShowTicketDepartmentNoWarning()
                    Return
                Else
                    For Each d In lists
                        Dim TD As New TicketFromDepartment
                        Dim department As TicketDepartment = Nothing

                        If TypeOf d Is DataRowView Then
                            department = DataRowToObject(Of TicketDepartment)(CType(d, DataRowView).Row)
                        ElseIf TypeOf d Is DataRow Then
                            department = DataRowToObject(Of TicketDepartment)(d)
                        Else
                            department = d
                        End If
                        TD.TicketNo = u.TicketNo
                        TD.FromTicketDepartmentNo = department.TicketDepartmentNo
                        ListDepartmentFrom.Add(TD)
                    Next
                End If
            ElseIf UserRadioButton.Checked Then
                Dim lists As New List(Of Object)
                For Each r In GridView1.GetSelectedRows()
                    If GridView1.IsGroupRow(r) Then Continue For
                    lists.Add(GridView1.GetRow(r))
                Next
                If lists.Count = 0 Then
                    MessageBox.ShowTicketUserNoWarning()
                    Return
                Else
                    For Each d In lists
                        Dim TD As New TicketFromUser
                        Dim senderUser As User = Nothing

                        If TypeOf d Is DataRowView Then
                            senderUser = DataRowToObject(Of User)(CType(d, DataRowView).Row)
                        ElseIf TypeOf d Is DataRow Then
                            senderUser = DataRowToObject(Of User)(d)
                        Else
                            senderUser = d
                        End If
                        TD.TicketNo = u.TicketNo
                        TD.FromUsername = senderUser.UserName
                        ListUsersFrom.Add(TD)
                    Next
                End If
            ElseIf BothRadioButton.Checked Then
                ' In this branch departments are checked before users, so a missing department is
                ' reported first.
                Dim lists As New List(Of Object)
                For Each r In GridView2.GetSelectedRows()
                    If GridView2.IsGroupRow(r) Then Continue For
                    lists.Add(GridView2.GetRow(r))
                Next
                If lists.Count = 0 Then
                    MessageBox.ShowTicketDepartmentNoWarning()
                    Return
                Else
                    For Each d In lists
                        Dim TD As New TicketFromDepartment
                        Dim department As TicketDepartment = Nothing

                        If TypeOf d Is DataRowView Then
                            department = DataRowToObject(Of TicketDepartment)(CType(d, DataRowView).Row)
                        ElseIf TypeOf d Is DataRow Then
                            department = DataRowToObject(Of TicketDepartment)(d)
                        Else
                            department = d
                        End If
                        TD.TicketNo = u.TicketNo
                        TD.FromTicketDepartmentNo = department.TicketDepartmentNo
                        ListDepartmentFrom.Add(TD)
                    Next
                End If

                Dim lists2 As New List(Of Object)
                For Each r In GridView1.GetSelectedRows()

                    If GridView1.IsGroupRow(r) Then Continue For
                    lists2.Add(GridView1.GetRow(r))

                Next
                If lists2.Count = 0 Then
                    MessageBox.ShowTicketUserNoWarning()
                    Return
                Else
                    For Each d In lists2
                        Dim TD As New TicketFromUser
                        Dim senderUser As User = Nothing

                        If TypeOf d Is DataRowView Then
                            senderUser = DataRowToObject(Of User)(CType(d, DataRowView).Row)
                        ElseIf TypeOf d Is DataRow Then
                            senderUser = DataRowToObject(Of User)(d)
                        Else
                            senderUser = d
                        End If
                        TD.TicketNo = u.TicketNo
                        TD.FromUsername = senderUser.UserName
                        ListUsersFrom.Add(TD)
                    Next
                End If
            End If

            ' Rereads the ticket's current recipients so that they are passed on unchanged with
            ' the new senders.
            Dim s1 = String.Format("Select * from {0} Where {1} = '{2}'; ", DbTable.TicketTo, DbColumns.TicketNo, Replace(u.TicketNo, "'", "''"))
            Dim s2 = String.Format("Select * from {0} Where {1} = '{2}'; ", DbTable.TicketDepartmentto, DbColumns.TicketNo, Replace(u.TicketNo, "'", "''"))
            Dim TU = SQL.SelectTable(Of TicketTo, TicketDepartmentTo)(s1 & s2)
            ListDepartmentTo = TU.OfType(Of TicketDepartmentTo)().ToList()
            ListUsersTo = TU.OfType(Of TicketTo)().ToList()
        End If

        ' Rereads the ticket right before saving. The only argument that differs between the two
        ' calls is the sixth one, which is True for Reply.
        Dim _ticket = SQL.SelectObject(Of Ticket)(DbColumns.TicketNo, _ticketinfo.TicketNo, "")
        Dim s As Boolean = False
        If _State = StatusForm.Reply Then
            s = SQL.SaveTicketRespon(u, Files, Nothing, True, _ticket, True, ListUsersTo, ListDepartmentTo, ListUsersFrom, ListDepartmentFrom, True)
        Else
            s = SQL.SaveTicketRespon(u, Files, Nothing, True, _ticket, False, ListUsersTo, ListDepartmentTo, ListUsersFrom, ListDepartmentFrom, True)
        End If
        ' On success with Isnext, a Yes answer switches to Reply (raising StatusFormChanged if the
        ' status changes) and clears the editor for another response. Any other path closes with
        ' OK, which triggers the refresh in FormClosing. On failure the form stays open with its
        ' input kept.
        If s = True Then
            If Isnext Then
                If MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
                    Status = StatusForm.Reply
                    ClearField()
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

    End Sub

    Private Sub VDataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub


    ''' <summary>
    ''' Lets the user pick several files at once. The filter lists images first but still allows all
    ''' files.
    ''' </summary>
    Private Sub AddToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddToolStripMenuItem.Click
        Using openFD As New OpenFileDialog
            openFD.FileName = ""
            openFD.Filter = "Image Files (*.jpg, *.png, *.jpeg)|*.jpg;*.png;*.jpeg|All Files (*.*)|*.*"
            openFD.Multiselect = True
            If openFD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                For Each imgname As String In openFD.FileNames
                    Try
                        Dim ff = New System.IO.FileInfo(imgname)

                        ' Warns when a file of the same name already exists in the image folder.
                        ' Answering No stops the loop, so the remaining picked files are not
                        ' added, while earlier ones stay in the list.
                        If ff.DirectoryName <> MySettings.ImageFolder Then
                            If IO.File.Exists(MySettings.ImageFolder & "\" & ff.Name) Then
                                If MsgBox("'" & ff.Name & "' sudah ada. Lanjutkan?", MsgBoxStyle.YesNo, MessageboxTitle) = MsgBoxResult.No Then
                                    Return
                                End If
                            End If
                        End If

                        If IsImage(ff) Then
                            ' The source path is both the image key and the Tag. Save later reads
                            ' the Tag to copy the file, and ListView2_KeyUp uses the image key to
                            ' remove the thumbnail.
                            ImageList2.Images.Add(imgname, LoadImageCopy(imgname))
                            Dim item = ListView2.Items.Add(ff.Name.Replace(ff.Extension, ""), imgname)
                            item.Tag = imgname
                        Else
                            ' The path is passed as an image key, but no image is stored under it
                            ' in ImageList2, so the item shows no thumbnail.
                            Dim item2 = ListView2.Items.Add(IO.Path.GetFileNameWithoutExtension(ff.Name), imgname)
                            item2.Tag = imgname
                        End If


                    Catch ex As Exception
                        ' An exception is shown and skips only the current file; the loop goes on with the
                        ' next one.
                        MsgBox("'" & imgname & "': " & ex.Message, MsgBoxStyle.Exclamation, MessageboxTitle)

                    End Try

                Next

            End If

        End Using

    End Sub
    ''' <summary>
    ''' Checks the extension without regard to case. "X.PNG", "a.jpg" and "b.Jpeg" count as images,
    ''' while ".gif" or a file with no extension does not. This test decides whether a thumbnail is
    ''' loaded and whether one is removed.
    ''' </summary>
    Private Function IsImage(fi As IO.FileInfo) As Boolean

        If fi.Extension.ToUpper = ".JPG" Then Return True

        If fi.Extension.ToUpper = ".PNG" Then Return True

        If fi.Extension.ToUpper = ".JPEG" Then Return True

        Return False
    End Function
    ''' <summary>
    ''' Saves and then offers to continue with another response instead of always closing.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Save(True)
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Save(False)
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Pressing Delete, after a Yes confirmation, removes the selected attachments from the pending
    ''' list. For image files the thumbnail stored under the item's image key is dropped from
    ''' ImageList2 as well.
    ''' </summary>
    Private Sub ListView2_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListView2.KeyUp
        If e.KeyCode = Keys.Delete Then
            If ListView2.SelectedItems.Count > 0 Then
                If MsgBox("Are you sure want to delete?", MsgBoxStyle.YesNo, MessageboxTitle) = MsgBoxResult.Yes Then
                    For Each c As ListViewItem In ListView2.SelectedItems
                        If IsImage(New IO.FileInfo(c.Tag.ToString)) Then ImageList2.Images.RemoveByKey(c.ImageKey)
                        ListView2.Items.RemoveAt(c.Index)
                    Next
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Adds a single Username column bound to DbColumns.UserName. It is Shared, so it can set up
    ''' any GridView, and it must run while AutoPopulateColumns is off for this to be the only
    ''' column.
    ''' </summary>
    Public Shared Sub CreateColumnsUser(ByVal grid As GridView)
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() With {.VisibleIndex = 1, .Caption = "Username", .FieldName = DbColumns.UserName})
    End Sub
    ''' <summary>
    ''' Adds a number column and a name column for departments. The number column matches what the
    ''' preselection compares against TicketDepartmentNo.
    ''' </summary>
    Public Shared Sub CreateColumnsDepartment(ByVal grid As GridView)
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() With {.VisibleIndex = 1, .Caption = "No", .FieldName = DbColumns.TicketDepartmentNo})
        grid.Columns.Add(New DevExpress.XtraGrid.Columns.GridColumn() With {.VisibleIndex = 2, .Caption = "Nama Department", .FieldName = DbColumns.TicketDepartmentName})
    End Sub

End Class
