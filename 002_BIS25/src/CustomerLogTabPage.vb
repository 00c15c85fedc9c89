' Shows one customer's log entries as plain text and lets the user edit or delete a history point.
' On Load, it selects the customer's logs whose source is a ticket or a ticket response, orders
' them by reference date and writes each one into the rich text box. Customer must be set before
' Load, because the query reads Customer.CustomerNo. Filter, RefreshData and QuickFilter all end
' in SetInfo, which clears the main form's status label. The edit and delete menu items act on the
' history point held in the his field.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class CustomerLogTabPage
    Private _Customer As Customer = Nothing
    Private his As HistoryPoint = Nothing

    Public Property Customer() As Customer
        Get
            Return _Customer
        End Get
        Set(ByVal value As Customer)
            _Customer = value
            ' Setting Customer also retitles the page from CustomerName, so a Nothing value fails
            ' here.
            Text = "Daftar Log Percakapan " + _Customer.CustomerName
        End Set
    End Property

    Public Sub RefreshData()
        QuickFilter()
    End Sub

    Private Sub HistoryTabPage_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Dispose()
    End Sub

    Private Sub HistoryTabPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        SetInfo()
    End Sub

    Private Sub TabPage_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetInfo()
    End Sub


    ''' <summary>
    ''' Both branches end in QuickFilter, which only calls SetInfo, so the setting only chooses the
    ''' path taken.
    ''' </summary>
    Public Sub Filter()
        If MySettings.RefreshWhenQuickFilter Then
            RefreshData()
        Else
            QuickFilter()
        End If
    End Sub

    Sub QuickFilter()
        SetInfo()
    End Sub

    Sub SetInfo()
        ' Clears the main form's shared status label whenever this page gains focus, is activated
        ' or is filtered.
        MainForm.InfoToolStripStatusLabel.Text = ""
    End Sub

    Private Sub FilterMultiTypeTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If MySettings.PressEnterToSearch Then
            Filter()
        End If
    End Sub

    Private Sub FilterMultiTypeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub FastDataListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Select Case e.KeyCode
            Case Keys.Delete
        End Select
    End Sub

    Private Sub FastDataListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If his IsNot Nothing Then
            End If
        End If
    End Sub

    Private Sub FastDataListView1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
        End If
    End Sub

    Private Sub HistoryTabPage_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The loading and ready markers are skipped while IsInitializing is set, so the status bar
        ' is left alone during start-up.
        If Not IsInitializing Then
            SetStatusLoading()
        End If

        SetFormIcon(Me)

        Dim mywhere As String = ""
        ' Keeps only rows whose SourceNo equals the byte value of EnumSource.Ticket or
        ' EnumSource.TicketRespon; each enum value passes through CByte before it becomes text.
        mywhere &= " AND (" & DbTable.CustomerLogs & "." & DbColumns.SourceNo & " = " & CStr(CByte(EnumSource.Ticket)) & " OR " & DbTable.CustomerLogs & "." & DbColumns.SourceNo & " = " & CStr(CByte(EnumSource.TicketRespon)) & " ) "

        ' ORDER BY sits at the end of mywhere, so mywhere must be appended after the customer
        ' condition.
        mywhere &= " ORDER BY " & DbTable.CustomerLogs & "." & DbColumns.RefDate
        ' Doubling single quotes keeps CustomerNo inside its SQL string literal. Each log then
        ' becomes two lines, its date and then its remarks, in query order.
        Dim mylist As List(Of CustomerLog) = SQL.SelectTable(Of CustomerLog)(DbColumns.CustomerNo & " = '" & Replace(Customer.CustomerNo, "'", "''") & "'" & mywhere, -1, "")
        For Each log As CustomerLog In mylist
            DataRichTextBox.AppendText(log.RefDate & vbNewLine)
            DataRichTextBox.AppendText(log.Remarks & vbNewLine)
        Next

        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    Private Sub EditHistoryPointToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditHistoryPointToolStripMenuItem.Click
        If his IsNot Nothing Then
            EditHistoryPointForm(his, _Customer)
        End If
    End Sub

    Private Sub DeleteHistoryPointToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteHistoryPointToolStripMenuItem.Click
        If his IsNot Nothing Then
            ' A system history point is never deleted; a critical message names its HistoryPointNo
            ' instead. Any other point needs confirmation, and answering No returns before the
            ' delete call.
            If his.IsSystem = False Then
                If ShowDeletePrompt() = MsgBoxResult.No Then Return
                SQL.DeleteHistoryPoint(his, Nothing, True)
            Else
                MsgBox("Point History No " & his.HistoryPointNo & " tidak dapat dihapus.", MsgBoxStyle.Critical, MessageboxTitle)
            End If
        End If
    End Sub
End Class
