' Shows the contact list in a DevExpress grid grouped by group number and opens chat windows from
' it. RefreshData loads the groups into AllGroups and binds a fresh contact table, and the Load
' handler seeds FotoImageList with a "Default" image before that first refresh; CreateGroupTitle
' and CreateImage depend on that state. Double clicks and the Chat and Grup Chat menu items lead
' either to doubleclickcell or to the conference path, and both show each chat window on its own
' STA background thread after registering it in a GlobalModule list. The custom status text is
' saved to settings on Enter or when its box loses focus.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports System.ComponentModel

Public Class SMSMainForm

    ''' <summary>
    ''' Group records loaded by RefreshData; CreateGroupTitle searches this list, so it stays
    ''' Nothing until the first refresh.
    ''' </summary>
    Private AllGroups As List(Of Group) = Nothing

    Public Sub New()
        InitializeComponent()
        AddHandler GrupChatToolStripMenuItem.Click, AddressOf GrupChatToolStripMenuItem_Click
    End Sub

    ''' <summary>
    ''' Returns an image key for the row: "Default" when the file name is empty, otherwise the
    ''' contact number. The image is loaded from the image folder only the first time a contact
    ''' number is seen and is then reused from FotoImageList.
    ''' </summary>
    Public Function CreateImage(rowObject As Object) As String
        Dim rowitem As DataRow = CType(rowObject, DataRowView).Row
        If IsDBNull(DbColumns.FileName) Then
            Return "Default"
        Else
            If rowitem(DbColumns.FileName).ToString = "" Then
                Return "Default"
            End If
            If Not FotoImageList.Images.ContainsKey(rowitem(DbColumns.ContactNo).ToString) Then
                FotoImageList.Images.Add(rowitem(DbColumns.ContactNo).ToString, LoadImageCopy(MySettings.ImageFolder & "\" & rowitem(DbColumns.FileName).ToString))
            End If
            Return rowitem(DbColumns.ContactNo).ToString
        End If
    End Function

    ''' <summary>
    ''' Gives the group key for a row as text, using "-1" for contacts without a group so
    ''' CreateGroupTitle can label them.
    ''' </summary>
    Public Function CreateGroup(rowObject As Object) As String
        Dim rowitem As DataRow = CType(rowObject, DataRowView).Row
        If IsDBNull(rowitem(DbColumns.GroupNo)) Then
            Return "-1"
        End If
        Return rowitem(DbColumns.GroupNo).ToString
    End Function

    ''' <summary>
    ''' Turns a group key into a caption. For example, key "3" with a loaded group 3 named "Kantor"
    ''' gives "Kantor", while "-1" or a number with no matching group gives "Ungroup".
    ''' </summary>
    Public Function CreateGroupTitle(ByVal rowObject As Object) As String

        If CInt(rowObject) = -1 Then
            Return "Ungroup"
        End If
        Dim OK = From p In AllGroups Where p.GroupNo = CInt(rowObject) Select p
        If OK.Count > 0 Then
            ' Only the first match is used if several groups share the number.
            Return OK.ToList()(0).GroupName
        End If

        Return "Ungroup"
    End Function

    ''' <summary>
    ''' Rebuilds the grid from scratch: group list, columns, grouping and data source are all
    ''' replaced on each call, so edits made elsewhere show up only after this runs.
    ''' </summary>
    Private Sub RefreshData()
        AllGroups = SQL.SelectTable(Of Group)(Nothing)
        GridView1.ClearGrouping()
        ' Columns are cleared and added by hand, with AutoPopulateColumns off, so the grid shows
        ' only these four fields.
        GridView1.Columns.Clear()
        Dim dt As DataTable = SQL.SelectInherit(EnumSelectInheritType.ContactGroupInherit, "", False)
        dt.TableName = "Contacts"
        Dim ds As New DataSet
        ds.Tables.Add(dt)

        GridView1.OptionsBehavior.AutoPopulateColumns = False
        GridView1.Columns.Add(New GridColumn With {.VisibleIndex = 1, .FieldName = DbColumns.GroupNo})
        GridView1.Columns.Add(New GridColumn With {.FieldName = DbColumns.GroupName, .VisibleIndex = 1, .Caption = "Nama Grup"})
        GridView1.Columns.Add(New GridColumn With {.VisibleIndex = 2, .FieldName = DbColumns.ContactName, .Caption = "Nama Kontak"})
        GridView1.Columns.Add(New GridColumn With {.VisibleIndex = 3, .FieldName = DbColumns.PhoneNumber, .Caption = "Phone No"})

        ' The GroupNo column must be added above before it can be found here by field name and
        ' grouped.
        GridView1.Columns(DbColumns.GroupNo).Group()
        GridControl1.DataSource = ds.Tables(0)
    End Sub

    Private Sub SMSMainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Removes this form from MainForm's owned forms so that closing it leaves no reference
        ' behind there.
        MainForm.RemoveOwnedForm(Me)
    End Sub
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If

        ' Locks the largest window size to the design size.
        Me.MaximumSize = Me.Size
        SMSIDMultiTypeTextBox.Focus()
        SetFormIcon(Me)
        NotifyIcon1.Visible = True
        ' The "Default" key must exist before RefreshData binds rows, because CreateImage returns
        ' it for contacts without a photo.
        FotoImageList.Images.Add("Default", GetSysImage(SysFileName.q_silhouette))
        CustomStatusMultiTypeTextBox.Text = MySettings.SMSCustomStatus
        RefreshData()
        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    Private Sub KontakListView_MouseClick(sender As Object, e As MouseEventArgs)
    End Sub
    Private Sub olvData_MouseDoubleClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)

    End Sub
    ''' <summary>
    ''' Opens the edit form for every selected data row in turn, skipping group header rows. Any
    ''' exception is caught and discarded, so the handler ends without a message.
    ''' </summary>
    Private Sub UbahToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UbahToolStripMenuItem.Click
        Try
            Dim HasUpdate As Boolean = False
            Dim selectedIndices = GridView1.GetSelectedRows()
            For Each selectedIndex In selectedIndices
                If GridView1.IsGroupRow(selectedIndex) Then Continue For
                Dim item = GridView1.GetRow(selectedIndex)
                Dim row = CType(item, DataRowView).Row
                EditContactForm(row)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, converts each selected data row to a Contact and hands it to the
    ''' stored-procedure delete. HasUpdate turns true if any call reports success, and only then is
    ''' the grid reloaded.
    ''' </summary>
    Private Sub HapusToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HapusToolStripMenuItem.Click
        Try
            If GridView1.SelectedRowsCount > 0 Then
                If MsgBox("Apakah anda yakin menghapus kontak ini?", MsgBoxStyle.YesNo, "Hapus Kontak") = MsgBoxResult.Yes Then

                    Dim HasUpdate As Boolean = False

                    Dim al As New List(Of ZENTAVIO.Contact)
                    Dim selectedIndices = GridView1.GetSelectedRows()
                    For Each selectedIndex In selectedIndices
                        If GridView1.IsGroupRow(selectedIndex) Then Continue For
                        Dim row = CType(GridView1.GetRow(selectedIndex), DataRowView).Row
                        Dim AccObj = SQL.ConvertToObject(Of ZENTAVIO.Contact)(row)
                        al.Add(AccObj)
                        If SQL.DeleteContactWithSP(al, Nothing, True) Then HasUpdate = True
                    Next

                    If HasUpdate Then
                        RefreshData()
                    End If

                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ChatToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChatToolStripMenuItem.Click
        doubleclickcell()
    End Sub

    ''' <summary>
    ''' Grup Chat opens one conference chat with every selected contact, as a double click on
    ''' several selected rows does.
    ''' </summary>
    Private Sub GrupChatToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim f As New ConferenceChatForm
        For Each s In GridView1.GetSelectedRows()
            If GridView1.IsGroupRow(s) Then Continue For
            f.BuddyList.Add(SQL.ConvertToObject(Of Contact)(CType(GridView1.GetRow(s), DataRowView).Row))
        Next
        GlobalModule.ConferenceChatFormList.Add(f)
        Dim t As New System.Threading.Thread(AddressOf f.ShowDialog)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.IsBackground = True
        t.Start()
    End Sub

    ''' <summary>
    ''' Re-filters the grid on every change to the search box.
    ''' </summary>
    Private Sub SMSIDMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles SMSIDMultiTypeTextBox.TextChanged
        MainForm.QuickFilter(GridView1, SMSIDMultiTypeTextBox.Text)
    End Sub

    ''' <summary>
    ''' Copies the status text into the settings and writes them out at once; the Enter key and
    ''' LostFocus both come here.
    ''' </summary>
    Private Sub SetStatus()
        MySettings.SMSCustomStatus = CustomStatusMultiTypeTextBox.Text
        MyConfig.SaveSettings()

    End Sub
    Private Sub CustomStatusMultiTypeTextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CustomStatusMultiTypeTextBox.KeyPress
        ' Chr(13) is the Enter key.
        If e.KeyChar = Chr(13) Then
            SetStatus()
        End If
    End Sub

    Private Sub CustomStatusMultiTypeTextBox_LostFocus(sender As Object, e As EventArgs) Handles CustomStatusMultiTypeTextBox.LostFocus
        SetStatus()
    End Sub

    Private Sub CustomStatusMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles CustomStatusMultiTypeTextBox.TextChanged

    End Sub

    Private Sub olvData_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Rechecks permissions each time the menu opens. Edit is shown only when updating is allowed;
    ''' Delete is disabled when delete access is NoAccess. Tying Available to Enabled hides a denied
    ''' item instead of greying it out.
    ''' </summary>
    Private Sub KontakContextMenuStrip_Opening(sender As Object, e As CancelEventArgs) Handles KontakContextMenuStrip.Opening
        UbahToolStripMenuItem.Enabled = SQL.CanUpdate(ModuleItemTypes.Contact, Query.ObjectTypes.DefaultSystem)
        UbahToolStripMenuItem.Available = UbahToolStripMenuItem.Enabled
        If SQL.CanDelete(ModuleItemTypes.Contact, Query.ObjectTypes.DefaultSystem) = Query.AuthorizeType.NoAccess Then HapusToolStripMenuItem.Enabled = False
        HapusToolStripMenuItem.Available = HapusToolStripMenuItem.Enabled
    End Sub

    ''' <summary>
    ''' A right click is passed to RightClick for the context menu, and a left double click opens
    ''' chat for the current selection.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        RightClick(sender, e)
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 2 Then
                doubleclickcell()
            End If
        End If
    End Sub

    Private X As Integer
    Private Y As Integer
    Private Delta As Integer
    ''' <summary>
    ''' Contact under the last right click, set by RightClick.
    ''' </summary>
    Private AccHis As Contact = Nothing

    ''' <summary>
    ''' Records the click position and converts the focused row into a Contact, whether the grid
    ''' hands back a DataRow, a DataRowView or a Contact. The menu opens at the click point only
    ''' when a contact was found. If the cast throws, the catch ends the handler without showing the
    ''' menu.
    ''' </summary>
    Public Sub RightClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs)
        If e.Button = MouseButtons.Right Then
            Try
                X = e.X
                Y = e.Y
                Delta = e.Delta
                Dim o As Object = GridView1.GetFocusedRow

                If TypeOf o Is DataRow Then
                    Dim r As DataRow = CType(o, DataRow)
                    AccHis = SQL.ConvertToObject(Of Contact)(r)
                ElseIf TypeOf o Is DataRowView Then
                    Dim de As DataRowView = CType(o, DataRowView)
                    AccHis = SQL.ConvertToObject(Of Contact)(de.Row)
                Else
                    AccHis = CType(o, Contact)
                End If

                If Not AccHis Is Nothing Then
                    GrupChatToolStripMenuItem.Enabled = True
                    GrupChatToolStripMenuItem.Visible = True
                    KontakContextMenuStrip.Show(GridControl1, e.Location)
                End If

            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' With exactly one selected row, reuses the open ChatForm whose Name equals the contact's
    ''' phone number, or creates one. Otherwise the selected data rows go into a new conference
    ''' chat.
    ''' </summary>
    Public Sub doubleclickcell()
        Try
            If GridView1.SelectedRowsCount = 1 Then
                Dim r As DataRow = CType(GridView1.GetFocusedRow, DataRowView).Row
                Dim AccObj = SQL.ConvertToObject(Of Contact)(r)
                Dim chatFrm As ChatForm
                Dim HasFound = False
                Dim OK = From p In GlobalModule.ChatFormList Where p.Name = AccObj.PhoneNumber Select p
                ' An existing window is brought forward and its message box focused, so a contact
                ' never gets a second ChatForm from this path.
                If OK.Count > 0 Then
                    chatFrm = OK(0)
                    chatFrm.Select()
                    chatFrm.Activate()
                    chatFrm.PesanTextBox.Focus()
                Else
                    chatFrm = New ChatForm
                    ' The phone number becomes the form name, which is the key used in the lookup
                    ' above.
                    chatFrm.Name = AccObj.PhoneNumber
                    chatFrm.Contact = AccObj
                    GlobalModule.ChatFormList.Add(chatFrm)
                    ' ShowDialog runs on its own STA thread so the window gets its own message
                    ' loop without blocking this form. IsBackground lets the process exit while
                    ' chats are open.
                    Dim t As New System.Threading.Thread(AddressOf chatFrm.ShowDialog)
                    t.SetApartmentState(Threading.ApartmentState.STA)
                    t.IsBackground = True
                    ' For example, phone "0812" and name "Ani" give the thread name "0812 -Ani".
                    t.Name = AccObj.PhoneNumber & " -" & AccObj.ContactName
                    t.Start()
                End If
            Else
                Dim f As New ConferenceChatForm
                For Each s In GridView1.GetSelectedRows()
                    ' Group header rows have no DataRowView behind them, so they are skipped
                    ' before the cast.
                    If GridView1.IsGroupRow(s) Then Continue For
                    Dim r As DataRow = CType(GridView1.GetRow(s), DataRowView).Row
                    Dim AccObj = SQL.ConvertToObject(Of Contact)(r)
                    f.BuddyList.Add(AccObj)
                Next
                GlobalModule.ConferenceChatFormList.Add(f)
                Dim t As New System.Threading.Thread(AddressOf f.ShowDialog)
                t.SetApartmentState(Threading.ApartmentState.STA)
                t.IsBackground = True
                t.Start()

            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
