' Asks for a username and password, encrypts the password with TripleDES under LoginForm's key,
' looks up the matching User through SQL and exposes it via User. Load applies theme colors,
' opacity, icon and image and locks the size; OK validates, then closes with OK, and Close returns
' Cancel.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel.Cryptography

Public Class AuthorizationForm

#Region "Private Variable"
    Private _user As User = Nothing
#End Region


    Public ReadOnly Property User() As User
        Get
            Return Me._user
        End Get
    End Property

    Public Sub SetbuttonBackColor()
        Me.OKButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        ' The setting is a percentage, so 80 becomes 0.8 opacity.
        Me.Opacity = MySettings.Transparancy / 100.0
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        'Check TexBox is filled 

        If UserNameVTextbox.Text.Trim() = "" Then
            MessageBox.ShowUserNameWarning()
            UserNameVTextbox.Focus()
            Exit Sub
        End If

        If PasswordMultiTypeTextBox.Text.Trim() = "" Then
            MessageBox.ShowPasswordWarning()
            PasswordMultiTypeTextBox.Focus()
            Exit Sub
        End If

        'Code Utama
        Try
            ' Set before Encrypt so the ciphertext is compared against the Password column.
            TripleDES.Key = LoginForm.PasswordKey
            TripleDES.IV = ""

            Dim password As String = TripleDES.Encrypt(Me.PasswordMultiTypeTextBox.Text)

            Me._user = SQL.SelectTable(Of User)(DbColumns.UserName, DbColumns.Password, Me.UserNameVTextbox.Text, password, "")

            ' Reached only if nothing above throws; an exception shows its message and leaves the
            ' dialog open.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub AuthorizationForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)
        PasswordMultiTypeTextBox.Clear()
        PictureBox1.Image = GetSysImage(SysFileName.Author, PictureBox1.Height, PictureBox1.Width)

        ' Equal minimum and maximum sizes stop resizing.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size
        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub
End Class
