Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Imports IxroRel.Linq.LinQDataset

''' <summary>
''' Opens, edits and shows a service ticket: the customer with the contact details the ticket carries
''' (saved back to the customer by SaveTicket), category, priority, product and serial number, how many
''' days it runs, its subject and message, the users and/or departments it is sent to, and its files.
''' A new ticket is Open and comes from the user who writes it; replies go through TicketResponForm.
''' </summary>
Public Class TicketForm
    Public Property EditedUserLog As UserLog
    Public Property EditedObject As Ticket
    Public Enum StatusForm
        Add
        Edit
        View
        None
    End Enum
    Public Event StatusFormChanged(ByVal sender As Object, ByVal e As StatusForm)
    Private _State As StatusForm = StatusForm.None
    Private _HasSaved As Boolean = False
    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal value As StatusForm)
            If value <> _State Then RaiseEvent StatusFormChanged(Me, value)
            _State = value
        End Set
    End Property

    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        NextButton.BackColor = MainForm.ThemeColor
        PrintButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Private Sub TicketForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Ticket [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Ticket [View]"
        Else
            Me.Text = "Ticket [Ubah]"
        End If
    End Sub

    Private Sub TicketForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub TicketForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK OrElse _HasSaved Then
            RefreshTicket()
            RefreshMyTicket()
        End If
    End Sub

    Private Sub TicketForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)
        Binding.BindCustomerToComboBox(CustomerMultiColumnComboBox)
        Binding.BindTicketCategoryToComboBox(CategoryMultiColumnComboBox)
        Binding.BindProductToComboBox(ProductMultiColumnComboBox)
        PriorityComboBox.DataSource = [Enum].GetValues(GetType(EnumPriority))
        GridView1.OptionsBehavior.AutoPopulateColumns = False
        GridView2.OptionsBehavior.AutoPopulateColumns = False
        TicketResponForm.CreateColumnsUser(GridView1)
        TicketResponForm.CreateColumnsDepartment(GridView2)
        GridControl1.DataSource = SQL.SelectTable(Of User)()
        GridControl2.DataSource = SQL.SelectTable(Of TicketDepartment)()

        Select Case _State
            Case StatusForm.Edit
                Dim obj As Ticket = SQL.SelectObject(Of Ticket)(DbColumns.TicketNo, EditedObject.TicketNo, "")
                If obj IsNot Nothing Then
                    EditedObject = obj
                    LoadObject(obj)
                End If
            Case StatusForm.View
                If EditedUserLog IsNot Nothing AndAlso EditedUserLog.OldObject IsNot Nothing Then
                    LoadLogData(SQL.DeSerializeXMLToObjectFromSQL(EditedUserLog.OldObject.ToString, ListType))
                ElseIf EditedObject IsNot Nothing Then
                    LoadObject(EditedObject)
                End If
                SaveButton.Enabled = False
                NextButton.Enabled = False
            Case Else
                ClearField()
        End Select
        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub ClearField()
        TicketIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Ticket, DbColumns.TicketID, PrimaryColumns.StrTicket)
        TicketDateTimePicker.Value = Now
        CustomerMultiColumnComboBox.SelectedIndex = -1
        HPMultiTypeTextBox.Text = ""
        HP2MultiTypeTextBox.Text = ""
        EmailMultiTypeTextBox.Text = ""
        AddressMultiTypeTextBox.Text = ""
        CategoryMultiColumnComboBox.SelectedIndex = -1
        PriorityComboBox.SelectedItem = EnumPriority.Medium
        ProductMultiColumnComboBox.SelectedIndex = -1
        SerialNumberMultiTypeTextBox.Text = ""
        DaysNumericUpDown.Value = 0
        IsPrivateCheckBox.Checked = False
        SubjectMultiTypeTextBox.Text = ""
        MessageHtmlRichTextbox.HtmlRichEditControl.Text = ""
        GridView1.ClearSelection()
        GridView2.ClearSelection()
        ListView1.Items.Clear()
        ImageList1.Images.Clear()
        InfoLabel.Visible = False
        TicketIDMultiTypeTextBox.Focus()
    End Sub

    ''' <summary>
    ''' A customer picked fills the contact fields from the customer record.
    ''' </summary>
    Private Sub CustomerMultiColumnComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CustomerMultiColumnComboBox.SelectedIndexChanged
        If _State = StatusForm.View Then Exit Sub
        Dim cust As Customer = TryCast(CustomerMultiColumnComboBox.SelectedItem, Customer)
        If cust Is Nothing Then Exit Sub
        HPMultiTypeTextBox.Text = cust.HP
        HP2MultiTypeTextBox.Text = cust.HP2
        EmailMultiTypeTextBox.Text = cust.Email
        AddressMultiTypeTextBox.Text = cust.Address
    End Sub

    ''' <summary>
    ''' Shows a stored ticket with its recipients and files.
    ''' </summary>
    Private Sub LoadObject(ByVal obj As Ticket)
        Dim no As Object() = {obj.TicketNo}
        Dim where As String = DbColumns.TicketNo & "={0}"
        Dim all As New List(Of Object)(SQL.SelectTable(Of TicketTo)(where, no))
        all.AddRange(SQL.SelectTable(Of TicketDepartmentTo)(where, no))
        all.AddRange(SQL.SelectTable(Of TicketFile)(where, no))
        LoadLogData(New List(Of Object) From {obj}.Concat(all).ToList)
    End Sub

    ''' <summary>
    ''' Fills the form from a ticket and what belongs to it (a logged snapshot or a stored ticket).
    ''' </summary>
    Private Sub LoadLogData(ByVal Allobj As List(Of Object))
        If Allobj Is Nothing OrElse Allobj.Count = 0 Then Exit Sub
        Dim obj As Ticket = Allobj.OfType(Of Ticket).FirstOrDefault
        If obj Is Nothing Then Exit Sub
        InfoLabel.Visible = True
        InfoLabel.Text = "Created By: " & obj.CreatedBy & " On " & obj.CreatedOn.ToString("dd-MM-yy HH:mm:ss")
        InfoLabel.Text = InfoLabel.Text & vbCr & "Edited By: " & obj.UpdateBy & " On " & obj.UpdateOn.ToString("dd-MM-yy HH:mm:ss")
        TicketIDMultiTypeTextBox.Text = obj.TicketID
        TicketDateTimePicker.Value = obj.TicketDate
        CustomerMultiColumnComboBox.SelectedValue = obj.CustomerNo
        HPMultiTypeTextBox.Text = obj.HP
        HP2MultiTypeTextBox.Text = obj.HP2
        EmailMultiTypeTextBox.Text = obj.Email
        AddressMultiTypeTextBox.Text = obj.Address
        CategoryMultiColumnComboBox.SelectedValue = obj.TicketCategoryNo
        PriorityComboBox.SelectedItem = CType(obj.PriorityNo, EnumPriority)
        If obj.ProductNo IsNot Nothing Then ProductMultiColumnComboBox.SelectedValue = obj.ProductNo
        SerialNumberMultiTypeTextBox.Text = obj.ProductSerialNumberID
        DaysNumericUpDown.Value = If(obj.TicketDays, 0)
        IsPrivateCheckBox.Checked = obj.IsPrivate
        SubjectMultiTypeTextBox.Text = obj.TicketSubject
        MessageHtmlRichTextbox.HtmlRichEditControl.HtmlText = obj.TicketMessage

        UserRadioButton.Checked = obj.TicketDestinationNo = EnumTicketDestinationNo.User
        DepartmentRadioButton.Checked = obj.TicketDestinationNo = EnumTicketDestinationNo.Department
        BothRadioButton.Checked = obj.TicketDestinationNo = EnumTicketDestinationNo.Both
        Dim ToUsers As List(Of String) = Allobj.OfType(Of TicketTo).Select(Function(t) t.ToUsername.ToUpper).ToList
        Dim users As List(Of User) = CType(GridControl1.DataSource, List(Of User))
        For i As Integer = 0 To users.Count - 1
            If ToUsers.Contains(users(i).UserName.ToUpper) Then GridView1.SelectRow(i)
        Next
        Dim ToDepartments As List(Of TicketDepartmentTo) = Allobj.OfType(Of TicketDepartmentTo).ToList
        Dim departments As List(Of TicketDepartment) = CType(GridControl2.DataSource, List(Of TicketDepartment))
        For i As Integer = 0 To departments.Count - 1
            Dim dn = departments(i).TicketDepartmentNo
            If ToDepartments.Any(Function(t) t.ToTicketDepartmentNo = dn) Then GridView2.SelectRow(i)
        Next

        ListView1.Items.Clear()
        ImageList1.Images.Clear()
        Dim folder As String = If(Strings.Right(MySettings.ImageFolder, 1) = "\", MySettings.ImageFolder, MySettings.ImageFolder & "\")
        For Each f In Allobj.OfType(Of TicketFile)()
            If f.FileName Is Nothing OrElse Not IO.File.Exists(folder & f.FileName) Then Continue For
            AddFile(folder & f.FileName)
        Next
    End Sub

    Private Function IsImage(fi As IO.FileInfo) As Boolean
        Return {".JPG", ".PNG", ".JPEG"}.Contains(fi.Extension.ToUpper)
    End Function

    Private Sub AddFile(ByVal Path As String)
        Dim fi As New IO.FileInfo(Path)
        If IsImage(fi) Then
            ImageList1.Images.Add(Path, LoadImageCopy(Path))
            ListView1.Items.Add(fi.Name.Replace(fi.Extension, ""), Path).Tag = Path
        Else
            ListView1.Items.Add(IO.Path.GetFileNameWithoutExtension(fi.Name)).Tag = Path
        End If
    End Sub

    Private Sub AddToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddToolStripMenuItem.Click
        Using ofd As New OpenFileDialog With {.Multiselect = True, .Filter = "Image Files (*.jpg, *.png, *.jpeg)|*.jpg;*.png;*.jpeg|All Files (*.*)|*.*"}
            If ofd.ShowDialog() = DialogResult.OK Then
                For Each path As String In ofd.FileNames
                    AddFile(path)
                Next
            End If
        End Using
    End Sub

    Private Sub ListView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListView1.MouseDoubleClick
        Dim itm As ListViewItem = ListView1.GetItemAt(e.X, e.Y)
        If itm IsNot Nothing Then Diagnostics.Process.Start(CStr(itm.Tag))
    End Sub

    ''' <summary>
    ''' The rows checked in a recipient grid, as their entities.
    ''' </summary>
    Private Function SelectedRows(Of T As {New, Class})(ByVal grid As DevExpress.XtraGrid.Views.Grid.GridView) As List(Of T)
        Dim Result As New List(Of T)
        For Each r In grid.GetSelectedRows()
            If grid.IsGroupRow(r) Then Continue For
            Dim d As Object = grid.GetRow(r)
            If TypeOf d Is DataRowView Then
                Result.Add(DataRowToObject(Of T)(CType(d, DataRowView).Row))
            ElseIf TypeOf d Is DataRow Then
                Result.Add(DataRowToObject(Of T)(CType(d, DataRow)))
            Else
                Result.Add(CType(d, T))
            End If
        Next
        Return Result
    End Function

    ''' <summary>
    ''' Checks and saves the ticket. A new one is Open, from the user writing it; an edited one keeps
    ''' its status, sender and read marks, and is deleted and saved again in one posting. Attached files
    ''' are copied into the image folder.
    ''' </summary>
    Private Sub Save(ByVal IsNext As Boolean)
        If _State = StatusForm.View OrElse _State = StatusForm.None Then Exit Sub
        If CustomerMultiColumnComboBox.SelectedValue Is Nothing Then
            MessageBox.ShowCustomerWarning()
            CustomerMultiColumnComboBox.Focus()
            Exit Sub
        End If
        If MessageHtmlRichTextbox.HtmlRichEditControl.Text.Trim = "" Then
            MessageBox.ShowMessageWarning()
            MessageHtmlRichTextbox.HtmlRichEditControl.Focus()
            Exit Sub
        End If
        Dim Users As List(Of User) = If(DepartmentRadioButton.Checked, New List(Of User), SelectedRows(Of User)(GridView1))
        Dim Departments As List(Of TicketDepartment) = If(UserRadioButton.Checked, New List(Of TicketDepartment), SelectedRows(Of TicketDepartment)(GridView2))
        If Not DepartmentRadioButton.Checked AndAlso Users.Count = 0 Then
            MessageBox.ShowTicketUserNoWarning()
            Exit Sub
        End If
        If Not UserRadioButton.Checked AndAlso Departments.Count = 0 Then
            MessageBox.ShowTicketDepartmentNoWarning()
            Exit Sub
        End If

        Dim NewTicket As Ticket
        If _State = StatusForm.Add Then
            If SQL.CheckCode(DbTable.Ticket, DbColumns.TicketID, TicketIDMultiTypeTextBox.Text) Then
                If MessageBox.ShowIDHasBeenUsedContinuous() = MsgBoxResult.Yes Then
                    TicketIDMultiTypeTextBox.Text = SQL.GenerateID(DbTable.Ticket, DbColumns.TicketID, PrimaryColumns.StrTicket)
                Else
                    TicketIDMultiTypeTextBox.Focus()
                    Exit Sub
                End If
            End If
            NewTicket = New Ticket
            NewTicket.TicketNo = SQL.GenerateNo(DbTable.Ticket, DbColumns.TicketNo, PrimaryColumns.StrTicket, 10)
            NewTicket.TicketStatusNo = EnumTicketStatus.Open
            NewTicket.TicketFromNo = EnumTicketDestinationNo.User
            NewTicket.CreatedBy = SQL.LoginUser.UserName
            NewTicket.CreatedOn = Now
        Else
            NewTicket = SQL.SelectObject(Of Ticket)(DbColumns.TicketNo, EditedObject.TicketNo, "")
            If NewTicket Is Nothing Then
                ShowReSave()
                Exit Sub
            End If
            EditedObject = CType(IxroRel.Objects.Reflection.Clone(NewTicket), Ticket)
            If EditedObject.TicketID.ToUpper <> TicketIDMultiTypeTextBox.Text.ToUpper AndAlso
               SQL.CheckCode(DbTable.Ticket, DbColumns.TicketID, TicketIDMultiTypeTextBox.Text) Then
                MessageBox.ShowIDHasBeenUsed()
                TicketIDMultiTypeTextBox.Focus()
                Exit Sub
            End If
        End If

        NewTicket.TicketID = TicketIDMultiTypeTextBox.Text
        NewTicket.TicketDate = TicketDateTimePicker.Value
        NewTicket.CustomerNo = CustomerMultiColumnComboBox.SelectedValue.ToString
        NewTicket.HP = HPMultiTypeTextBox.Text
        NewTicket.HP2 = HP2MultiTypeTextBox.Text
        NewTicket.Email = EmailMultiTypeTextBox.Text
        NewTicket.Address = AddressMultiTypeTextBox.Text
        If CategoryMultiColumnComboBox.SelectedValue IsNot Nothing Then NewTicket.TicketCategoryNo = CByte(CategoryMultiColumnComboBox.SelectedValue)
        NewTicket.PriorityNo = CByte(CType(PriorityComboBox.SelectedItem, EnumPriority))
        NewTicket.ProductNo = If(ProductMultiColumnComboBox.SelectedValue Is Nothing, Nothing, ProductMultiColumnComboBox.SelectedValue.ToString)
        NewTicket.ProductSerialNumberID = SerialNumberMultiTypeTextBox.Text
        If DaysNumericUpDown.Value > 0 Then
            NewTicket.TicketDays = CInt(DaysNumericUpDown.Value)
            NewTicket.ExpiredDate = NewTicket.TicketDate.Date.AddDays(NewTicket.TicketDays.Value)
        Else
            NewTicket.TicketDays = Nothing
            NewTicket.ExpiredDate = Nothing
        End If
        NewTicket.IsPrivate = IsPrivateCheckBox.Checked
        NewTicket.TicketSubject = SubjectMultiTypeTextBox.Text
        NewTicket.TicketMessage = MessageHtmlRichTextbox.HtmlRichEditControl.HtmlText
        NewTicket.TicketDestinationNo = If(UserRadioButton.Checked, EnumTicketDestinationNo.User, If(DepartmentRadioButton.Checked, EnumTicketDestinationNo.Department, EnumTicketDestinationNo.Both))
        NewTicket.UpdateBy = SQL.LoginUser.UserName
        NewTicket.UpdateOn = Now

        Dim SentToUser As List(Of TicketTo) = Users.Select(Function(u) New TicketTo With {.TicketNo = NewTicket.TicketNo, .ToUsername = u.UserName}).ToList
        Dim SentToDept As List(Of TicketDepartmentTo) = Departments.Select(Function(d) New TicketDepartmentTo With {.TicketNo = NewTicket.TicketNo, .ToTicketDepartmentNo = d.TicketDepartmentNo}).ToList
        Dim Files As New List(Of TicketFile)
        For Each item As ListViewItem In ListView1.Items
            Dim fi As New IO.FileInfo(CStr(item.Tag))
            Dim target As String = MySettings.ImageFolder & "\" & fi.Name
            If CStr(item.Tag) <> target AndAlso Not IO.File.Exists(target) AndAlso fi.Exists Then IO.File.Copy(fi.FullName, target)
            Files.Add(New TicketFile With {.TicketNo = NewTicket.TicketNo, .FileName = fi.Name})
        Next

        Dim oldxml As XElement = Nothing
        Dim result As Boolean
        If _State = StatusForm.Add Then
            Dim FromUser As New List(Of TicketFromUser) From {New TicketFromUser With {.TicketNo = NewTicket.TicketNo, .FromUsername = SQL.LoginUser.UserName}}
            result = SQL.SaveTicket(NewTicket, Files, oldxml, True, SentToDept, SentToUser, Nothing, FromUser)
        Else
            ' The senders are kept as they were; DeleteTicket removes them with the rest.
            Dim no As Object() = {NewTicket.TicketNo}
            Dim senders As New List(Of Object)(SQL.SelectTable(Of TicketFromUser)(DbColumns.TicketNo & "={0}", no))
            senders.AddRange(SQL.SelectTable(Of TicketFromDepartment)(DbColumns.TicketNo & "={0}", no))
            result = SQL.DeleteTicket(EditedObject, oldxml, False) AndAlso
                     SQL.SaveTicket(NewTicket, Files, oldxml, False, SentToDept, SentToUser, senders.OfType(Of TicketFromDepartment).ToList, senders.OfType(Of TicketFromUser).ToList)
        End If
        If Not result Then
            MessageBox.ShowSaveFailed()
            Exit Sub
        End If
        EditedObject = NewTicket
        If IsNext AndAlso MessageBox.ShowSaveAndContinue() = MsgBoxResult.Yes Then
            _HasSaved = True
            Status = StatusForm.Add
            EditedObject = Nothing
            ClearField()
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Prints the ticket slip (the ticket invoice template) with the customer, product and message.
    ''' </summary>
    Private Sub Print()
        Dim Templates As List(Of InvoiceTemplate) = If(SQL.AllInvoiceTemplate, New List(Of InvoiceTemplate)).Where(Function(p) p.InvoiceTemplateTypeNo = EnumInvoiceTemplateType.Ticket).ToList
        Dim Template As InvoiceTemplate = If(Templates.FirstOrDefault(Function(p) p.IsDefault), Templates.FirstOrDefault)
        Dim ReportName As String = If(Template Is Nothing, "", Template.FileName)
        If InStr(ReportName, ".repx", CompareMethod.Text) <= 0 Then ReportName &= ".repx"
        ReportName = MySettings.ReportFolder & "\" & ReportName
        If Not My.Computer.FileSystem.FileExists(ReportName) Then
            ShowReportNotFindWarning()
            Exit Sub
        End If
        Dim cust As Customer = TryCast(CustomerMultiColumnComboBox.SelectedItem, Customer)
        Dim prod As Product = TryCast(ProductMultiColumnComboBox.SelectedItem, Product)
        Dim slip As New PrintTicketInvoice
        slip.TicketID = TicketIDMultiTypeTextBox.Text
        slip.TicketDate = TicketDateTimePicker.Value
        slip.Title = SubjectMultiTypeTextBox.Text
        slip.Message = MessageHtmlRichTextbox.HtmlRichEditControl.Text
        slip.TicketCategoryName = CategoryMultiColumnComboBox.Text
        slip.Priority = PriorityComboBox.Text
        slip.ExpiredDay = CInt(DaysNumericUpDown.Value)
        If cust IsNot Nothing Then
            slip.CustomerNo = cust.CustomerID
            slip.CustomerName = cust.CustomerName
        End If
        slip.CustomerHP = HPMultiTypeTextBox.Text
        slip.Phone = HP2MultiTypeTextBox.Text
        slip.CustomerAddress = AddressMultiTypeTextBox.Text
        If prod IsNot Nothing Then
            slip.ProductNo = prod.ProductID
            slip.ProductName = prod.ProductName
        End If
        slip.ProductSerialNumberID = SerialNumberMultiTypeTextBox.Text
        slip.Createdby = SQL.LoginUser.UserName
        If SQL.TheCompanyProfile IsNot Nothing Then slip.CompanyName = SQL.TheCompanyProfile.CompanyName
        slip.TotalPrint = If(EditedObject Is Nothing, 0, EditedObject.TotalPrint)

        Dim frm As New ReportForm
        Dim report As New DevExpress.XtraReports.UI.XtraReport
        report.LoadLayout(ReportName)
        report.DataSource = New List(Of PrintTicketInvoice) From {slip}
        frm.ReportPath = ReportName
        frm.DocumentViewer1.DocumentSource = report
        ShowForm(frm, Nothing)
        SelectForm(frm)
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub
    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Save(True)
    End Sub
    Private Sub PrintButton_Click(sender As Object, e As EventArgs) Handles PrintButton.Click
        Print()
    End Sub
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
End Class
