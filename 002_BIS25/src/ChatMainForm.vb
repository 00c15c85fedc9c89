' Runs the contact-list window of the chat client: it shows the signed-in user's own profile
' (photo, display name, availability, custom status) and a banded, grouped grid of every other
' buddy held by GarvaRiaClient. Load fills the profile controls, registers the "Default" photo key
' and calls RefreshData, which merges group assignments from GarvaRiaClient.MyGroup into each
' buddy before binding the list. Profile edits are pushed straight back through GarvaRiaClient's
' Update methods. Grid clicks open chat windows or a context menu. The buddy remembered by the
' last right-click in AccHis is what the grouping menu items act on.
Imports System.Threading
Imports IxroRel.Control
Imports GarvaRia
Imports GarvaRia.MPSClient
Imports IxroRel.AdoNetOOP
Imports ZENTAVIO.AlriVio
Imports System.IO
Imports ZENTAVIO
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.BandedGrid

Public Class ChatMainForm
    Private Delegate Sub ShowChatFormDelegate()
    Private Delegate Sub RefreshDataDelegete()
    ''' <summary>
    ''' Buddy resolved from the focused row on the last right-click; TambahGrupToolStripMenuItem and
    ''' SetGroupToolStripMenuItem do nothing while it is Nothing.
    ''' </summary>
    Private AccHis As Buddy = Nothing
    ''' <summary>
    ''' X, Y and Delta keep the right-click's mouse data so ChatToolStripMenuItem_Click can replay
    ''' it as a synthetic double-click.
    ''' </summary>
    Private X As Integer
    Private Y As Integer
    Private Delta As Integer

    ''' <summary>
    ''' Returns the FotoImageList key to use for a buddy's photo, decoding and caching the photo
    ''' bytes under the buddy's UserName the first time it is seen. Buddies with no photo get
    ''' "Default", the key that MainForm_Load registers. If decoding throws, the exception is
    ''' swallowed and UserName is still returned.
    ''' </summary>
    Public Function CreateImage(ByVal rowObject As Object) As String
        Dim p = CType(rowObject, Buddy)
        Try

            If IsDBNull(p.Image) Then Return "Default"

            If p.Image Is Nothing Then Return "Default"

            ' The ContainsKey check means each user's photo is decoded only once; a later change
            ' to p.Image is not picked up while the key exists.
            If Not FotoImageList.Images.ContainsKey(p.UserName) Then
                Dim ms = New IO.MemoryStream(p.Image)
                FotoImageList.Images.Add(p.UserName, Image.FromStream(ms))
                ms.Dispose()
            End If

            Return p.UserName
        Catch ex As Exception

        End Try

        Return p.UserName

    End Function
    ''' <summary>
    ''' Same caching as CreateImage, but with no key returned: it only ensures the photo is in
    ''' FotoImageList and silently does nothing on null or undecodable data.
    ''' </summary>
    Public Sub CreateImages(ByVal rowObject As Object)
        Dim p = CType(rowObject, Buddy)
        Try

            If IsDBNull(p.Image) Then Exit Sub

            If p.Image Is Nothing Then Exit Sub

            If Not FotoImageList.Images.ContainsKey(p.UserName) Then
                Dim ms = New IO.MemoryStream(p.Image)
                FotoImageList.Images.Add(p.UserName, Image.FromStream(ms))
                ms.Dispose()
            End If

        Catch ex As Exception

        End Try
     
    End Sub

    Public Function CreateGroup(ByVal rowObject As Object) As String
        Return "-1"
    End Function
    ''' <summary>
    ''' Rebuilds the buddy list and binds it to GridControl1, creating the bands and columns only
    ''' when they are missing, so repeated calls keep the existing layout. When called from a non-UI
    ''' thread, it re-invokes itself on the grid's thread and returns.
    ''' </summary>
    Public Sub RefreshData()
        If GridControl1.InvokeRequired Then
            GridControl1.Invoke(New RefreshDataDelegete(AddressOf RefreshData))
            Exit Sub
        End If

        ' Nothing is bound until the client and its AllBuddy list exist, so an early call leaves
        ' the grid as it was.
        If GarvaRiaClient Is Nothing Then Exit Sub
        If GarvaRiaClient.AllBuddy Is Nothing Then Exit Sub

        Dim listBuddy = New List(Of Buddy)

        ' Drops the signed-in user's own entry, so the grid holds only other contacts.
        Dim LNasabahTemp = (From p In GarvaRiaClient.AllBuddy
                          Where p.UserName <> GarvaRiaClient.MyBuddy.UserName
                          Select p).ToList


        Dim LNasabah = LNasabahTemp
        Dim LGroup = GarvaRiaClient.MyGroup
        If LNasabah IsNot Nothing AndAlso LNasabah.Count > 0 Then
            For Each frd In LNasabah
                ' Matches each buddy to the first MyGroup entry whose FriendUserName equals the
                ' buddy's UserName; buddies with no match keep whatever GroupNo and GroupName they
                ' already had.
                Dim obj = (From p In LGroup
                               Where p.FriendUserName = frd.UserName).FirstOrDefault
                If Not obj Is Nothing Then
                    frd.GroupNo = obj.GroupNo
                    frd.GroupName = obj.GroupName
                End If
                ' Joins availability and custom text into the shown status, e.g. Status "Busy" and
                ' CustomStatus "In a meeting" become "Busy - In a meeting". This writes to the
                ' Buddy object itself, not to a copy.
                frd.CustomStatus = frd.Status & " - " & frd.CustomStatus
                listBuddy.Add(frd)
            Next
        End If
        Dim bandInfo As BandedGrid.GridBand = Nothing
        ' The first existing band is reused and renamed "Contact"; a band is created only for an
        ' empty view.
        If GridView1.Bands IsNot Nothing AndAlso GridView1.Bands.Count > 0 Then
            bandInfo = GridView1.Bands(0)
        Else
            bandInfo = GridView1.Bands.AddBand("Contact")
        End If
        bandInfo.Caption = "Contact"

        Dim infoBand As GridBand = Nothing
        ' The second band is found by its Name "info", which is why the new band's Name is set
        ' before it is added.
        If GridView1.Bands("info") IsNot Nothing Then
            infoBand = GridView1.Bands("info")
        Else
            infoBand = New GridBand
            infoBand.Name = "info"
            infoBand.Caption = "info"
            infoBand = GridView1.Bands.Add(infoBand)
        End If


        ' Adding GroupName and calling Group() makes the view group the rows by GroupName.
        If GridView1.Columns(DbColumns.GroupName) Is Nothing Then
            Dim gcol As New BandedGrid.BandedGridColumn
            gcol.VisibleIndex = 2
            gcol.FieldName = DbColumns.GroupName
            GridView1.Columns.Add(gcol)
            GridView1.Columns(DbColumns.GroupName).Group()
        End If


        If GridView1.Columns(DbColumns.CustomStatus) Is Nothing Then
            Dim gcol As New BandedGrid.BandedGridColumn
            gcol.VisibleIndex = 5
            gcol.FieldName = DbColumns.CustomStatus
            Dim c = gcol
            GridView1.Columns.Add(c)
            infoBand.Columns.Add(c)
            ' SetColumnPosition with row index 1 puts the custom status under the display name
            ' (row 0) inside the info band, so each contact shows two stacked lines.
            GridView1.SetColumnPosition(c, 1, 0)
        End If

        If GridView1.Columns(DbColumns.DisplayName) Is Nothing Then
            Dim gcol As New BandedGrid.BandedGridColumn
            gcol.VisibleIndex = 4
            gcol.FieldName = DbColumns.DisplayName
            Dim c = gcol
            GridView1.Columns.Add(c)
            infoBand.Columns.Add(c)
            GridView1.SetColumnPosition(c, 0, 0)
        End If

        If GridView1.Columns(DbColumns.Image) Is Nothing Then
            Dim gcol As New BandedGrid.BandedGridColumn
            gcol.VisibleIndex = 3
            gcol.FieldName = DbColumns.Image
            Dim c = gcol
            ' AutoFillDown lets the photo cell stretch down over the stacked rows of the info band
            ' beside it.
            c.AutoFillDown = True
            GridView1.Columns.Add(c)
            bandInfo.Columns.Add(c)
            GridView1.SetColumnPosition(c, 0, 0)
        End If

 
        ' A fresh List is bound on every call, so the grid always reflects the current AllBuddy
        ' and MyGroup contents.
        GridControl1.DataSource = listBuddy
    End Sub

    Private Sub SMSMainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Detaches this window from MainForm's owned forms so closing it leaves MainForm
        ' unaffected.
        MainForm.RemoveOwnedForm(Me)
    End Sub

    ''' <summary>
    ''' Sign-in check: looks up a User row matching the client's UserName and Password. It sets
    ''' e.IsSucces to False when there is no match and leaves e unchanged otherwise.
    ''' </summary>
    Private Sub SigningIn(ByVal sender As System.Object, ByRef e As GarvaRia.MPSClient.SigningInEventArgs)

        Dim myClient = CType(sender, GarvaRia.MPSClient.Client)

        Dim signedUser As User = SQL.SelectTable(Of User)(DbColumns.UserName, DbColumns.Password, myClient.UserName, myClient.Password, "")
        If (signedUser Is Nothing) Then
            e.IsSucces = False
            Exit Sub
        End If

    End Sub

    Private Sub ChatMainForm_HandleDestroyed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleDestroyed

    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The loading/ready status calls are skipped while IsInitializing is set.
        If Not IsInitializing Then
            SetStatusLoading()
        End If


        ' Pinning MaximumSize to the current size stops the window from being enlarged.
        Me.MaximumSize = Me.Size
        
    
        CustomStatusMultiTypeTextBox.BackColor = Color.WhiteSmoke
        DisplayNameMultiTypeTextBox.BackColor = Color.WhiteSmoke
        If GarvaRiaClient IsNot Nothing AndAlso GarvaRiaClient.MyBuddy IsNot Nothing Then

            Dim login As Buddy = GarvaRiaClient.MyBuddy
            CustomStatusMultiTypeTextBox.Text = login.CustomStatus
            ImageComboBox1.Text = login.Status
            DisplayNameMultiTypeTextBox.Text = login.DisplayName


            ' The stored photo, or the silhouette when there is none, is rescaled to the
            ' PictureBox's exact size before display.
            If login.Image IsNot Nothing Then
                Dim ms = New MemoryStream(login.Image)
                PictureBox1.Image = Image.FromStream(ms)
                PictureBox1.Image = New Bitmap(PictureBox1.Image, PictureBox1.Width, PictureBox1.Height)
                ms.Dispose()
            Else
                PictureBox1.Image = GetSysImage(SysFileName.q_silhouette)
                PictureBox1.Image = New Bitmap(PictureBox1.Image, PictureBox1.Width, PictureBox1.Height)

            End If
    


        End If

        SMSIDMultiTypeTextBox.Focus()
        GlobalModule.SetFormIcon(Me)
        NotifyIcon1.Visible = True
        ' Items are added in the order Available, Busy, Away, using ImageList1 images 0 to 2. The
        ' text sent by SetAvailbility is the selected item's caption.
        Me.ImageComboBox1.ImageList = ImageList1
        Me.ImageComboBox1.Items.Add(New ImageComboBoxItem("Available", 0))
        Me.ImageComboBox1.Items.Add(New ImageComboBoxItem("Busy", 1))
        Me.ImageComboBox1.Items.Add(New ImageComboBoxItem("Away", 2))
        Me.ImageComboBox1.SelectedIndex = 0


        ' Registers the "Default" key that CreateImage returns for buddies without a photo; it
        ' must be present before grid cells ask for images.
        FotoImageList.Images.Add("Default", GetSysImage(SysFileName.q_silhouette))

        RefreshData()

        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub


    ''' <summary>
    ''' On a right-click, keeps the mouse data and turns the focused row into a Buddy, whether the
    ''' grid is bound to a DataRow, a DataRowView or Buddy objects. It shows the contact menu only
    ''' when that yields a buddy. Any exception is swallowed, so a failed right-click shows no menu.
    ''' </summary>
    Private Sub KontakListView_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Right Then
            Try
                X = e.X
                Y = e.Y
                Delta = e.Delta
                Dim rows = GridView1.GetFocusedRow

                If TypeOf rows Is DataRow Then

                    Dim row = DirectCast(rows, DataRow)
                    AccHis = SQL.ConvertToObject(Of Buddy)(row)
                ElseIf TypeOf rows Is DataRowView Then
                    Dim row = DirectCast(rows, DataRowView)
                    AccHis = SQL.ConvertToObject(Of Buddy)(row.Row)
                Else
                    AccHis = rows
                End If

                If (Not AccHis Is Nothing) Then
                    KontakContextMenuStrip.Show(GridControl1, e.Location)
                End If

            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Opens chat for the selection. With one selected row, it brings forward an existing ChatForm
    ''' whose Name equals the buddy's UserName, or else creates one and registers it in
    ''' GlobalModule.ChatFormList. With several, it builds one ConferenceChatForm from all selected
    ''' contacts.
    ''' </summary>
    Private Sub olvData_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Try

            If Me.GridView1.SelectedRowsCount = 0 Then Exit Sub

            If Me.GridView1.SelectedRowsCount = 1 Then

                Dim myAcc = CType(Me.GridView1.GetFocusedRow, Buddy)
                Dim isFound = False

                Dim myChatForms = From p In GlobalModule.ChatFormList
                                      Where p.Name = myAcc.UserName
                                      Select p

                ' ChatFormList is looked up by form Name, which is set to the UserName, so each
                ' contact gets at most one chat window.
                If myChatForms.Count > 0 Then
                    Dim chatForm = myChatForms(0)
                    chatForm.Select()
                    chatForm.Activate()
                    chatForm.Visible = True
                    chatForm.PesanTextBox.Focus()
                Else
                    Dim chatForm As ChatForm = New ChatForm()
                    chatForm.FormType = ChatForm.FormTypes.Chat
                    chatForm.Name = myAcc.UserName
                    chatForm.Contact = New Contact() With {.ContactNo = 1, .PhoneNumber = myAcc.UserName, .ContactName = myAcc.UserName}
                    GlobalModule.ChatFormList.Add(chatForm)

                    chatForm.Show()
                End If


            Else
                Dim conferenceForm As New ConferenceChatForm

                Dim SelectedIndex = Me.GridView1.GetSelectedRows

                For Each slndx As Integer In SelectedIndex


                    ' Group header rows can be among the selected handles; they carry no contact
                    ' and are skipped.
                    If GridView1.IsGroupRow(slndx) Then Continue For

                    Dim rows = Me.GridView1.GetRow(slndx)
                    Dim users As User = rows

                    conferenceForm.BuddyList.Add(New Contact() With {.ContactNo = 1, .PhoneNumber = users.UserName, .ContactName = users.UserName})

                Next

                GlobalModule.ConferenceChatFormList.Add(conferenceForm)

                ' The conference form runs ShowDialog on its own background STA thread. That gives
                ' it its own message loop without blocking this window, and being a background
                ' thread, it does not keep the process alive on exit.
                Dim th = New Thread(AddressOf conferenceForm.ShowDialog)
                th.SetApartmentState(ApartmentState.STA)
                th.IsBackground = True
                th.Start()

            End If


        Catch ex As Exception

        End Try
    End Sub

    Private Sub HapusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HapusToolStripMenuItem.Click
        Try
            If GridView1.SelectedRowsCount > 0 Then


                ' The delete confirmation runs only when at least one row is selected, and
                ' RefreshData runs only when isUpdateSucces is True.
                If (MsgBox("Apakah anda yakin menghapus kontak ini?", MsgBoxStyle.YesNo, "Hapus Kontak") = MsgBoxResult.Yes) Then
                    Dim isUpdateSucces As Boolean = False
                    Try


                    Catch ex As Exception

                    Finally
                        If isUpdateSucces Then
                            RefreshData()
                        End If
                    End Try
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ChatToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChatToolStripMenuItem.Click
        ' Replays the stored right-click position with Clicks = 2, so the menu's chat item takes
        ' the same path as a double-click on the focused contact.
        olvData_MouseDoubleClick(GridView1, New MouseEventArgs(MouseButtons.Left, 2, X, Y, Delta))

    End Sub

   
    Private Sub SMSIDMultiTypeTextBox_TextChanged(sender As System.Object, e As System.EventArgs) Handles SMSIDMultiTypeTextBox.TextChanged
        ' Each keystroke re-filters GridView1 through MainForm.QuickFilter.
        Call MainForm.QuickFilter(GridView1, SMSIDMultiTypeTextBox.Text)
    End Sub

    ''' <summary>
    ''' SetStatus, SetDisplayName and SetAvailbility each push one profile field to the server and
    ''' do nothing when no client exists.
    ''' </summary>
    Private Sub SetStatus()
        If GarvaRiaClient Is Nothing Then Exit Sub
        GarvaRiaClient.UpdateCustomStatus(CustomStatusMultiTypeTextBox.Text)
    End Sub
    Private Sub SetDisplayName()
        If GarvaRiaClient Is Nothing Then Exit Sub
        GarvaRiaClient.UpdateDisplayName(DisplayNameMultiTypeTextBox.Text)
    End Sub
    Private Sub SetAvailbility()
        If GarvaRiaClient Is Nothing Then Exit Sub
        GarvaRiaClient.UpdateStatus(ImageComboBox1.Text)
    End Sub

    Private Sub CustomStatusMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CustomStatusMultiTypeTextBox.KeyPress
        ' Enter commits the custom status; leaving the box commits it too, so an edit is sent even
        ' without pressing Enter.
        If e.KeyChar = vbCr Then
            SetStatus()
        End If
    End Sub
    Private Sub CustomStatusMultiTypeTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomStatusMultiTypeTextBox.LostFocus
        SetStatus()
    End Sub

    Private Sub CustomStatusMultiTypeTextBox_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomStatusMultiTypeTextBox.MouseEnter
        ' The status box is editable only while the mouse is over it; white marks the editable
        ' state and WhiteSmoke the read-only one.
        CustomStatusMultiTypeTextBox.ReadOnly = False
        CustomStatusMultiTypeTextBox.BackColor = Color.White
    End Sub

    Private Sub CustomStatusMultiTypeTextBox_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomStatusMultiTypeTextBox.MouseLeave
        CustomStatusMultiTypeTextBox.ReadOnly = True
        CustomStatusMultiTypeTextBox.BackColor = Color.WhiteSmoke
    End Sub

    Private Sub CustomStatusMultiTypeTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomStatusMultiTypeTextBox.TextChanged
        

    End Sub

    Private Sub olvData_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

    End Sub

 
    Private Sub ClearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearToolStripMenuItem.Click
        ' Clearing the photo shows the scaled silhouette locally and sends Nothing as the new
        ' image.
        PictureBox1.Image = GetSysImage(SysFileName.q_silhouette)
        PictureBox1.Image = New Bitmap(PictureBox1.Image, PictureBox1.Width, PictureBox1.Height)
        GarvaRiaClient.UpdateImage(Nothing)
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    ''' <summary>
    ''' Lets the user pick a jpg, png or jpeg file, shows it scaled to the PictureBox and uploads
    ''' the scaled picture re-encoded as JPEG.
    ''' </summary>
    Private Sub PictureBox1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDoubleClick
        Using OpenFileDialog As New OpenFileDialog

            OpenFileDialog.FileName = ""
            OpenFileDialog.Filter = "Image Files (*.jpg, *.png, *.jpeg)|*.jpg;*.png;*.jpeg"
            OpenFileDialog.Multiselect = False

            If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' The Using block disposes the loaded file image once the scaled copy is made,
                ' which releases the file.
                Using picked = Image.FromFile(OpenFileDialog.FileName)
                    PictureBox1.Image = New Bitmap(picked, PictureBox1.Width, PictureBox1.Height)
                End Using

                Using ms As New MemoryStream()
                    PictureBox1.Image.Save(ms, Imaging.ImageFormat.Jpeg)

                    ' VB array bounds are inclusive, so an upper bound of Length - 1 gives exactly
                    ' Length bytes: a 2048-byte stream yields outBlob(0 To 2047).
                    Dim outBlob(ms.Length - 1) As Byte
                    ' Save leaves the stream positioned at its end, so it is rewound before the
                    ' bytes are read back.
                    ms.Position = 0
                    ms.Read(outBlob, 0, outBlob.Length)

                    GarvaRiaClient.UpdateImage(outBlob)
                End Using

            End If
        End Using

    End Sub

    Private Sub ImageComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImageComboBox1.SelectedIndexChanged
        SetAvailbility()
    End Sub

    Private Sub DisplayNameMultiTypeTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DisplayNameMultiTypeTextBox.KeyPress
        If e.KeyChar = vbCr Then
            SetDisplayName()
        End If
    End Sub

    Private Sub DisplayNameMultiTypeTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DisplayNameMultiTypeTextBox.LostFocus
        SetDisplayName()
    End Sub

    Private Sub DisplayNameMultiTypeTextBox_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DisplayNameMultiTypeTextBox.MouseEnter
        ' Same hover-to-edit behaviour as the custom status box.
        DisplayNameMultiTypeTextBox.ReadOnly = False
        DisplayNameMultiTypeTextBox.BackColor = Color.White
    End Sub

    Private Sub DisplayNameMultiTypeTextBox_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DisplayNameMultiTypeTextBox.MouseLeave
        DisplayNameMultiTypeTextBox.ReadOnly = True
        DisplayNameMultiTypeTextBox.BackColor = Color.WhiteSmoke
    End Sub

    ''' <summary>
    ''' Draws the silhouette in the Image column for data rows whose buddy has no photo. Negative
    ''' row handles, such as group rows, are skipped.
    ''' </summary>
    Private Sub GridView1_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell

        If (e.RowHandle >= 0) Then

            Dim grid As DevExpress.XtraGrid.Views.Grid.GridView = DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)

            Dim rowObject = grid.GetRow(e.RowHandle)
            Dim bud As Buddy = Nothing

            If TypeOf rowObject Is DataRowView Then
                bud = SQL.ConvertToObject(Of Buddy)(DirectCast(rowObject, DataRowView).Row)
            ElseIf TypeOf rowObject Is DataRow Then
                bud = SQL.ConvertToObject(Of Buddy)(DirectCast(rowObject, DataRow))
            ElseIf TypeOf rowObject Is Account Then
                bud = DirectCast(rowObject, Buddy)
            End If
      

            If Not bud Is Nothing Then

                Select Case e.Column.FieldName
                    Case DbColumns.Image

                        If bud.Image Is Nothing Then
                            ' The silhouette is drawn at point (0, 0) of e.Graphics at its own
                            ' size.
                            e.Graphics.DrawImage(GetSysImage(SysFileName.q_silhouette), New Point(0, 0))
                        End If
                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' A left double-click opens chat like a double-click; any other button goes through the
    ''' right-click handler, which shows the contact menu.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        If e.Button = Windows.Forms.MouseButtons.Left Then

            If e.Clicks = 2 Then
                olvData_MouseDoubleClick(sender, e)
            End If

        Else


            KontakListView_MouseClick(sender, e)
        End If
    End Sub

   
    Private Sub GridView1_CustomDrawGroupRow(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventArgs)

    End Sub

    Private Sub GridView1_CustomDrawGroupRowCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowGroupRowCellEventArgs)

    End Sub


    Private Sub GrupChatToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GrupChatToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' Opens GrouppingChatForm modally in Create mode for the right-clicked buddy, passing the
    ''' current group list. The form is disposed once closed.
    ''' </summary>
    Private Sub TambahGrupToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TambahGrupToolStripMenuItem.Click
        If Not AccHis Is Nothing Then
            Dim group As New GrouppingChatForm
            group.Target = AccHis

            group.ListGroup = GarvaRiaClient.MyGroup
            group.FormType = GrouppingChatForm.Type.Create
            group.ShowDialog()
            group.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same as TambahGrupToolStripMenuItem_Click but in Assign mode, for putting the right-clicked
    ''' buddy into a group.
    ''' </summary>
    Private Sub SetGroupToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SetGroupToolStripMenuItem.Click
        If Not AccHis Is Nothing Then
            Dim group As New GrouppingChatForm
            group.Target = AccHis
            group.ListGroup = GarvaRiaClient.MyGroup
            group.FormType = GrouppingChatForm.Type.Assign
            group.ShowDialog()
            group.Dispose()


        End If
    End Sub

End Class
