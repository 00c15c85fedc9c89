' Shows sending state and SMS errors in the main form's status bar and applies theme and settings
' values to its strips and grids. Public status methods pass their arguments through Invoke to
' private handlers that write ToolStripStatusLabel1, and TextPutar scrolls strText using the
' intAwal offset.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.AppLogging
Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Sub SetStatusMainform(ByVal HPNo As String, ByVal IsSend As Boolean)

        If Not Me.InvokeRequired Then

            Return

        End If


        ' Invoke blocks until SetStatusSendingTo2 has run on the UI thread, and the array's order
        ' must match its parameters.
        Dim objFunk As MainFormStatus = New MainFormStatus(AddressOf SetStatusSendingTo2)
        Me.Invoke(objFunk, New Object() {HPNo, IsSend})

    End Sub
    Private Sub SetStatusSendingTo2(ByVal DestinationNo As String, ByVal Issend As Boolean)

        If Issend Then
            Me.ToolStripStatusLabel1.Text = SendingStatusString + DestinationNo
        Else
            Me.ToolStripStatusLabel1.Text = ReadyStatusString
        End If

    End Sub
    ''' <summary>
    ''' SMSShowError's work on the UI thread: the SMS error text goes to the status bar, as
    ''' SetStatusSendingTo2 shows the sending state there.
    ''' </summary>
    Private Sub bzt(ByVal ErrorText As String)
        Me.ToolStripStatusLabel1.Text = ErrorText
    End Sub
    Public Sub SMSShowError(ByVal ErrorText As String)

        If Not Me.InvokeRequired Then

            Return

        End If


        Dim objFunk As MainFormSMSError = New MainFormSMSError(AddressOf bzt)
        Me.Invoke(objFunk, New Object() {ErrorText})

    End Sub
    Public Sub SetbuttonBackColor()
        MenuStrip1.BackColor = Me.BackColor
        ToolStrip1.BackColor = Me.BackColor
        StatusStrip1.BackColor = Me.BackColor

        ' VB's / gives a Double, so a Transparancy of 80 sets Opacity to 0.8.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100

    End Sub
    Public ReadOnly Property ThemeColor As Color
        Get
            Return Me.BackColor

        End Get
    End Property


    Public Sub TextPutar()
        ' intAwal stays within 1 to the text length: for "abc" it goes 1, 2, 3, 1, showing
        ' "bcabc", "cabc", "abc".
        If intAwal = strText.Length Then intAwal = 0
        intAwal += 1
        txtPutar.Text = (strText.Substring(intAwal)) + (strText)

    End Sub

    Public Shared Sub SelectAll(IsChecked As Boolean, ListView As DevExpress.XtraGrid.Views.Grid.GridView)
        ' An empty grid is left untouched.
        If ListView.RowCount <= 0 Then Return

        If IsChecked Then
            ListView.ExpandAllGroups()
            ListView.SelectAll()

        Else
            ListView.ClearSelection()
        End If

    End Sub
    Public Shared Sub ApplyListViewSetting(Listview As DevExpress.XtraGrid.Views.Grid.GridView)
        Listview.Appearance.Row.Font = ZENTAVIO.AlriVio.MySettings.ListViewFont

    End Sub
    Public Shared Sub ApplyToolStripSetting(ts As IxroRel.Control.ToolStripTextBox)
        ts.CueText = ZENTAVIO.AlriVio.MySettings.SearchCueText

    End Sub

End Class
