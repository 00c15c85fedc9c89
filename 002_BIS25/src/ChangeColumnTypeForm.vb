' A dialog for picking an unbound column data type: on load it lists every UnboundColumnType value
' except Bound and preselects the incoming DataType. Save writes the chosen value back to DataType
' and returns OK, while Close returns Cancel. Callers set DataType before showing the dialog and
' read it after an OK result.
Imports DevExpress.Data
Imports ZENTAVIO.AlriVio
Public Class ChangeColumnTypeForm
    Public Property DataType As UnboundColumnType?

    Private Sub ChangeColumnTypeForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        ' Pinning both size limits to the current size stops the user from resizing the dialog.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size

        Dim blackList = {UnboundColumnType.Bound}
        For Each t As UnboundColumnType In [Enum].GetValues(GetType(UnboundColumnType))
            If Array.IndexOf(blackList, t) >= 0 Then
                Continue For
            Else
                ChangeDataTypeMultiColumnComboBox.Items.Add(t)
            End If
        Next
        ChangeDataTypeMultiColumnComboBox.SelectedItem = Me.DataType
        SetStatusReady()
    End Sub

    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        ' Transparancy is a percentage, so a setting of 80 gives an opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Private Sub ChangeColumnTypeForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Save(ByVal IsNext As Boolean)
        ' With no selection, DialogResult stays unset, so the dialog remains open.
        If ChangeDataTypeMultiColumnComboBox.SelectedItem Is Nothing Then
            ChangeDataTypeMultiColumnComboBox.Focus()
            Exit Sub
        End If

        DataType = CType(ChangeDataTypeMultiColumnComboBox.SelectedItem, UnboundColumnType)
        ' Setting DialogResult closes a modal dialog.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Save(False)
    End Sub
End Class
