' Switches the import form's connection inputs into a local .mdf file mode and lets the user pick
' that file. Checking the local option disables the server, user and password boxes, shows the
' file box and browse button, and hides the database list.
Partial Public Class ImportForm2
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub LocalDBRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LocalDBRadioButton.CheckedChanged
        If LocalDBRadioButton.Checked = True Then
            ServerNameVTextbox.Enabled = False
            UserNameVTextbox.Enabled = False
            PasswordMultiTypeTextBox.Enabled = False
            BrowseMdfButton.Visible = LocalDBRadioButton.Checked
            MdfFileVTextbox.Visible = LocalDBRadioButton.Checked
            DatabaseComboBox.Visible = False
        Else
            ' The Else branch changes visibility only; it does not set the enabled state of the
            ' server, user or password boxes.
            BrowseMdfButton.Visible = LocalDBRadioButton.Checked
            MdfFileVTextbox.Visible = LocalDBRadioButton.Checked
            DatabaseComboBox.Visible = True
        End If
    End Sub

    Private Sub BrowseMdfButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseMdfButton.Click
        Dim open As OpenFileDialog = New OpenFileDialog
        open.AddExtension = True
        open.AutoUpgradeEnabled = True
        ' The filter has one entry, so index 1 selects it.
        open.FilterIndex = 1
        open.Filter = "SQL Server Database Files (*.mdf) | *.mdf"
        ' Cancelling leaves any earlier path in the text box unchanged.
        If open.ShowDialog = DialogResult.OK Then
            MdfFileVTextbox.Text = open.FileName
        End If
        open.Dispose()
    End Sub

End Class
