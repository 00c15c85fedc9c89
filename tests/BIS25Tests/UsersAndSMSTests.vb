Imports Xunit

''' <summary>Supervisor authorization and SMS from the lists (issue 38), driven through the forms without a server.</summary>
Public Class UsersAndSMSTests
    <Fact>
    Public Sub SupervisorPasswordIsEncryptedUnderTheKeyLoginChecksWith()
        ' No SQL Server here: each form's lookup fails and its message is closed, after the form has set its key.
        Using login As New BIS25.LoginForm
            Part(Of Control)(login, "UserNameVTextbox").Text = "admin"
            Part(Of Control)(login, "PasswordMultiTypeTextBox").Text = "admin"
            POSSalesFormTests.Messages(login, "OKButton_Click", Nothing, EventArgs.Empty)
        End Using
        Dim loginPassword = IxroRel.Cryptography.TripleDES.Encrypt("admin")
        Using f As New BIS25.AuthorizationForm
            Part(Of Control)(f, "UserNameVTextbox").Text = "admin"
            Part(Of Control)(f, "PasswordMultiTypeTextBox").Text = "admin"
            POSSalesFormTests.Messages(f, "OKButton_Click", Nothing, EventArgs.Empty)
        End Using
        ' The supervisor's password is matched as login stores it, and ChangePassForm and UserForm still encrypt so after it.
        Assert.True(IxroRel.Cryptography.TripleDES.Encrypt("admin") = loginPassword, "AuthorizationForm encrypts under another key than LoginForm")
    End Sub
End Class
