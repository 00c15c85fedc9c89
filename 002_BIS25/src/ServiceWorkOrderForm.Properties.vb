' Holds the shared behavior of the service work order form: theming its buttons, tracking the mode
' that drives the window caption, closing, and resetting the entry fields. Setting Status raises
' StatusFormChanged, and the handler here retitles the form for add, view or edit mode. The two
' reset routines blank every input and draw a fresh work order ID from SQL.GenerateID. They differ
' only in whether the selected ticket and the info label are also cleared.
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Partial Public Class ServiceWorkOrderForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Property EditedUserLog As UserLog
    Public Property SelectedTicket As Ticket
    ''' <summary>
    ''' Copies MainForm.ThemeColor onto each browse, action and menu button at the moment of the
    ''' call. It then sets opacity from the transparency setting read as a percentage, so a setting
    ''' of 80 gives an opacity of 0.8.
    ''' </summary>
    Public Sub SetbuttonBackColor()
        Me.BrowseProductButton.BackColor = MainForm.ThemeColor
        Me.BrowseCustomerButton.BackColor = MainForm.ThemeColor
        Me.BrowseSalesmanButton.BackColor = MainForm.ThemeColor
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        Me.BrowseTechnicianButton.BackColor = MainForm.ThemeColor
        Me.BrowseDPButton.BackColor = MainForm.ThemeColor
        Me.BrowseSNButton.BackColor = MainForm.ThemeColor
        Me.GetTicketButton.BackColor = MainForm.ThemeColor
        Me.SplitButton2.BackColor = MainForm.ThemeColor
        Me.CancelTicketButton.BackColor = MainForm.ThemeColor
        Me.SaveandPrintToolStripMenuItem.BackColor = MainForm.ThemeColor
        Me.PreviewToolStripMenuItem.BackColor = MainForm.ThemeColor
        Me.PrintToolStripMenuItem.BackColor = MainForm.ThemeColor
        Me.BrowseCustomerDetailButton.BackColor = MainForm.ThemeColor

        Me.Opacity = MySettings.Transparancy / 100
    End Sub
    Public Property Status() As StatusForm
        Get
            Status = _State
        End Get
        Set(value As StatusForm)
            ' The event fires only on a real change, and before _State is stored, so a handler
            ' that reads Status still sees the old mode; the handler below uses the event argument
            ' instead.
            If Not value = _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property
    Private Sub CustomerForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close means a closed instance cannot be shown again, so callers must create
        ' a new form each time.
        Me.Dispose()
    End Sub
    Private Sub CategoryForm_StatusFormChanged(sender As Object, e As StatusForm) Handles Me.StatusFormChanged
        If e = StatusForm.Add Then
            Me.Text = "Servis Work Order [Baru]"
        ElseIf e = StatusForm.View Then
            Me.Text = "Servis Work Order [View]"
        Else
            Me.Text = "Servis Work Order [Ubah]"
        End If
    End Sub
    Private Sub CloseButton_Click(sender As System.Object, e As System.EventArgs) Handles CloseButton.Click
        ' Setting DialogResult before closing lets a caller that used ShowDialog get Cancel as the
        ' result.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True when any service in List has the ID typed in IdServiceTextBox. An empty
    ''' list returns False.
    ''' </summary>
    Private Function CheckCode(ByVal List As List(Of Service)) As Boolean
        Dim query = From obj In List Where obj.ServiceID = IdServiceTextBox.Text Select obj
        If query.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Sub ClearField()
        Me.SalesMultiTypeTextBox.Text = ""
        Me.Hp2TextBox.Text = ""
        Me.AddressMultiTextBox.Text = ""
        Me.HPMultiTypeTextBox.Text = ""
        Me.CustomerMultiColumnComboBox.SelectedIndex = -1
        Me.AddressMultiTextBox.Text = ""
        Me.ProductMultiColumnComboBox.SelectedIndex = -1
        Me.SerialNumberTextBox.Text = ""
        Me.DescriptionMultiTypeTextBox.Text = ""
        Me.ServiceDateTimePicker.Value = Now
        Me.DPMultiColumnComboBox.SelectedIndex = -1
        Me.TechnicianMultiColumnComboBox.SelectedIndex = -1
        Me.EmailMultiTypeTextBox.Text = ""
        Me.TitleMultiTypeTextBox.Text = ""
        Me.SalesmanMultiColumnComboBox.SelectedIndex = -1
        Me.AliasMultiTypeTextBox.Text = ""

        ' Only this reset drops the selected ticket and hides and empties the info label;
        ' ClearFieldAdd leaves both as they were.
        SelectedTicket = Nothing

        Me.IdServiceTextBox.Focus()
        Me.ListView1.Clear()
        ' The ID is generated after the inputs are blanked, so the form ends showing a newly
        ' generated work order number in place of the old one.
        Me.IdServiceTextBox.Text = SQL.GenerateID(DbTable.ServiceWorkOrder, DbColumns.ServiceWorkOrderID, PrimaryColumns.StrNoServiceWorkOrder)
        InfoLabel.Visible = False
        InfoLabel.Text = ""

    End Sub
    Private Sub ClearFieldAdd()
        Me.SalesMultiTypeTextBox.Text = ""
        Me.Hp2TextBox.Text = ""
        Me.AddressMultiTextBox.Text = ""
        Me.HPMultiTypeTextBox.Text = ""
        Me.CustomerMultiColumnComboBox.SelectedIndex = -1
        Me.AddressMultiTextBox.Text = ""
        Me.ProductMultiColumnComboBox.SelectedIndex = -1
        Me.SerialNumberTextBox.Text = ""
        Me.DescriptionMultiTypeTextBox.Text = ""
        Me.ServiceDateTimePicker.Value = Now
        Me.DPMultiColumnComboBox.SelectedIndex = -1
        Me.TechnicianMultiColumnComboBox.SelectedIndex = -1
        Me.EmailMultiTypeTextBox.Text = ""
        Me.TitleMultiTypeTextBox.Text = ""
        Me.SalesmanMultiColumnComboBox.SelectedIndex = -1
        Me.AliasMultiTypeTextBox.Text = ""
        Me.IdServiceTextBox.Focus()
        Me.ListView1.Clear()
        Me.IdServiceTextBox.Text = SQL.GenerateID(DbTable.ServiceWorkOrder, DbColumns.ServiceWorkOrderID, PrimaryColumns.StrNoServiceWorkOrder)
    End Sub

#Region "Properties"

    Public Property EditedObject As ServiceWorkOrder

#End Region

End Class
