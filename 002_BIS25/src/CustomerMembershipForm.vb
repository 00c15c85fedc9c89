' Looks up one customer by customer ID or member number and shows their details in a read-only
' info box. Pressing Enter in the input box or clicking OK runs the lookup, which queries the
' customers, then either fills and reveals the info box or shows a not-found warning. Browse only
' fills the input box from a picker, so the lookup still needs OK or Enter. Button colours and
' form opacity follow the main form's theme and settings on load.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio

Public Class CustomerMembershipForm
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Sub SetbuttonBackColor()
        OKButton.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor

        ' The setting is a percentage, so 85 gives an opacity of 0.85.
        Opacity = MySettings.Transparancy / 100

    End Sub

    Private Sub CategoryForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CategoryForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub CategoryForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not IsInitializing Then SetStatusLoading()

        SetbuttonBackColor()
        SetFormIcon(Me)

        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub ClearField()
        CustomerNoMultiTypeTextBox.Clear()
        CustomerNoMultiTypeTextBox.Focus()

    End Sub

    Private Sub GenerateCustomerInfo()
        ' The previous result is hidden and blanked first, so a failed lookup never leaves an
        ' earlier customer on screen.
        InfoTextBox.Visible = False
        InfoTextBox.Text = ""

        If CustomerNoMultiTypeTextBox.Text <> "" Then
            Dim obj As Customer = Nothing
            ' Single quotes are doubled so the typed value stays inside its quoted literal. The
            ' text is matched against either column.
            Dim lst As List(Of Customer) = SQL.SelectTable(Of Customer)(DbColumns.CustomerID & " = '" & CustomerNoMultiTypeTextBox.Text.Replace("'", "''") & "' OR " & DbColumns.MemberNo & " ='" & CustomerNoMultiTypeTextBox.Text.Replace("'", "''") & "'", -1, "")
            If Not lst Is Nothing AndAlso lst.Count > 0 Then
                ' If several rows match, only the first is shown.
                obj = lst(0)
            End If

            If Not obj Is Nothing Then
                ShowInfo(obj)
            Else
                MessageBox.ShowCustomernotFoundWarning()
            End If
            ' The input is cleared whether or not a customer was found.
            CustomerNoMultiTypeTextBox.Clear()
        End If
    End Sub

    Private Sub CustomerNoMultiTypeTextBox_KeyDown(sender As Object, e As KeyEventArgs) Handles CustomerNoMultiTypeTextBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            GenerateCustomerInfo()
        End If
    End Sub


    Private Sub ShowInfo(obj As Customer)
        InfoTextBox.Text = SQL.ShowCustomerInfo(obj, Nothing)
        CustomerNoMultiTypeTextBox.Clear()
        InfoTextBox.Visible = True
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        GenerateCustomerInfo()
    End Sub

    Private Sub BrowseButton_Click(sender As Object, e As EventArgs) Handles BrowseButton.Click
        Dim frm As New BrowseForm
        frm.BrowseType = BrowseForm.BrowseTypes.Customer
        If frm.ShowDialog() = DialogResult.OK Then
            ' This only fills the box. The details appear after OK or Enter.
            CustomerNoMultiTypeTextBox.Text = CType(frm.SelectedObject, Customer).CustomerID
            CustomerNoMultiTypeTextBox.Focus()
        End If

        frm.Dispose()
    End Sub
End Class
