' Menu item handlers insert the user-name or password template token into whichever
' forgot-password editor has focus: the HTML email body, the email subject box or the SMS text
' box. Each handler checks focus first, so a click does nothing when none of its target editors is
' focused.
Imports ZENTAVIO.AlriVio

Partial Public Class SettingForm
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Forgot Password Email > Insert User Name & Password"

    Private Sub UserNameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UserNameToolStripMenuItem.Click

        ' The token goes in at the rich editor's caret, and the caret is then set to the document
        ' end rather than just after the token.
        If ForgotPasswordHtmlRichTextbox.HtmlRichEditControl.Focused = True Then
            ForgotPasswordHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(ForgotPasswordHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.UserName)
            ForgotPasswordHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = ForgotPasswordHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If

        If ForgetPaswwordSubjectTextBox.Focused = True Then
            ' Text.Insert adds the token at SelectionStart without removing any selected text, and
            ' the whole text is then reassigned.
            ForgetPaswwordSubjectTextBox.Text = ForgetPaswwordSubjectTextBox.Text.Insert(ForgetPaswwordSubjectTextBox.SelectionStart, TemplateParameter.UserName)
            ForgetPaswwordSubjectTextBox.SelectionStart = ForgetPaswwordSubjectTextBox.Text.Length + 1
        End If

    End Sub

    Private Sub PasswordToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasswordToolStripMenuItem.Click

        ' Only the HTML body takes the password token; unlike the user-name handler, the subject
        ' box is not checked here.
        If ForgotPasswordHtmlRichTextbox.HtmlRichEditControl.Focused = True Then
            ForgotPasswordHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(ForgotPasswordHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.Password)
            ForgotPasswordHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = ForgotPasswordHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If

    End Sub

    Private Sub UserNameToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles UserNameToolStripMenuItem1.Click
        ' Same insert-at-caret pattern as the subject box, applied to the SMS message text.
        If ForgetPasswordSMSRichTextBox.Focused = True Then
            ForgetPasswordSMSRichTextBox.Text = ForgetPasswordSMSRichTextBox.Text.Insert(ForgetPasswordSMSRichTextBox.SelectionStart, TemplateParameter.UserName)
            ForgetPasswordSMSRichTextBox.SelectionStart = ForgetPasswordSMSRichTextBox.Text.Length + 1
        End If
    End Sub

    Private Sub PasswordToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PasswordToolStripMenuItem1.Click
        ' The SMS box takes both tokens, each through its own menu item.
        If ForgetPasswordSMSRichTextBox.Focused = True Then
            ForgetPasswordSMSRichTextBox.Text = ForgetPasswordSMSRichTextBox.Text.Insert(ForgetPasswordSMSRichTextBox.SelectionStart, TemplateParameter.Password)
            ForgetPasswordSMSRichTextBox.SelectionStart = ForgetPasswordSMSRichTextBox.Text.Length + 1
        End If
    End Sub


#End Region


End Class
