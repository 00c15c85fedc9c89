''' <summary>
''' Shows the program's name, version, copyright and description as the assembly states them.
''' </summary>
Public Class AboutForm
    Inherits DevExpress.XtraEditors.XtraForm

    Private ReadOnly InfoLabel As New Label With {.Dock = DockStyle.Fill, .Padding = New Padding(12)}
    Private WithEvents OKButton As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}

    Public Sub New()
        Text = "Tentang " & My.Application.Info.ProductName
        ClientSize = New Size(360, 180)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        AcceptButton = OKButton
        Controls.Add(InfoLabel)
        Controls.Add(OKButton)
        With My.Application.Info
            InfoLabel.Text = .ProductName & vbCrLf & "Versi " & .Version.ToString & vbCrLf & .Copyright & vbCrLf & vbCrLf & .Description
        End With
    End Sub
End Class
