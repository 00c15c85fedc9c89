' Inserts template placeholder tokens from TemplateParameter into whichever ticket, service work
' order or technician field report editor on the form has focus when a menu item is clicked. Every
' handler has the same shape: a run of separate If blocks, one per editor that accepts that token,
' each testing Focused and inserting only into the editor that has it. Plain text boxes are edited
' by rebuilding their Text string at the caret. The HTML rich editors insert through their
' document at the caret position. The handlers share no state beyond the form's controls, and each
' offers its token to a different set of editors, so a new editor needs its own block in every
' handler whose token it should accept.
Imports ZENTAVIO.AlriVio

Partial Public Class SettingForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Offers TemplateParameter.DPNo to the three subject text boxes and the four HTML mail and
    ''' response template editors, but not to TicketResponeseSubjectTextBox or the technician field
    ''' report editors. If none of the listed editors reports Focused when the item is clicked,
    ''' nothing changes.
    ''' </summary>
    Private Sub DPNOToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DPNOToolStripMenuItem.Click
        ' The blocks are separate Ifs rather than ElseIf. Since Windows Forms gives input focus to
        ' a single control at a time, at most one of them matches, so the order of the checks does
        ' not change the result.
        If TicketSubjectTextBox.Focused Then
            ' String.Insert puts the token at SelectionStart without removing any selected text,
            ' so a highlighted selection stays and the token lands in front of it. Assigning Text
            ' replaces the whole string and resets the caret, which is why the next line sets it
            ' again.
            TicketSubjectTextBox.Text = TicketSubjectTextBox.Text.Insert(TicketSubjectTextBox.SelectionStart, TemplateParameter.DPNo)
            ' Length + 1 is past the last character, so the caret goes to the end of the whole
            ' text, not just after the token. With text "AB CD", the caret at 2 and a 4-character
            ' token, the new text has 9 characters and position 10 leaves the caret after "CD".
            TicketSubjectTextBox.SelectionStart = (TicketSubjectTextBox.Text.Length + 1)
        End If
        If ServiceWorkOrderFromTicketSubjectTextBox.Focused Then
            ServiceWorkOrderFromTicketSubjectTextBox.Text = ServiceWorkOrderFromTicketSubjectTextBox.Text.Insert(ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart, TemplateParameter.DPNo)
            ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart = (ServiceWorkOrderFromTicketSubjectTextBox.Text.Length + 1)
        End If
        If ServiceWorkOrderSubjectTextBox.Focused Then
            ServiceWorkOrderSubjectTextBox.Text = ServiceWorkOrderSubjectTextBox.Text.Insert(ServiceWorkOrderSubjectTextBox.SelectionStart, TemplateParameter.DPNo)
            ServiceWorkOrderSubjectTextBox.SelectionStart = (ServiceWorkOrderSubjectTextBox.Text.Length + 1)
        End If
        ' Focus is tested on the inner HtmlRichEditControl, since that is the control that
        ' actually receives keyboard input, rather than on the wrapper that holds it.
        If TicketMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            ' The caret position is read before the insert, so the token lands where the user left
            ' the caret. InsertText adds the token as plain text and leaves any selected content
            ' in place.
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.DPNo)
            ' Document.Range.End is the end of the whole document, so after the insert the caret
            ' jumps past all content rather than stopping after the token, the same behaviour as
            ' the text box blocks.
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.DPNo)
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        'SWOMailFromTicketHtmlRichTextbox 
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            ' Same two steps as the other rich editors. The order of insert first and reposition
            ' second matters: moving the caret first would put the token at the end of the
            ' document instead of at the user's position.
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.DPNo)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If SWOMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.DPNo)
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If


    End Sub

    ''' <summary>
    ''' Offers TemplateParameter.LastRemarks only to four service work order editors: the two
    ''' subject text boxes and the two SWO HTML mail editors. Focus in any ticket or technician
    ''' field report editor makes the click a no-op.
    ''' </summary>
    Private Sub LastRemarksToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LastRemarksToolStripMenuItem.Click
        If ServiceWorkOrderFromTicketSubjectTextBox.Focused Then
            ServiceWorkOrderFromTicketSubjectTextBox.Text = ServiceWorkOrderFromTicketSubjectTextBox.Text.Insert(ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart, TemplateParameter.LastRemarks)
            ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart = (ServiceWorkOrderFromTicketSubjectTextBox.Text.Length + 1)
        End If
        If ServiceWorkOrderSubjectTextBox.Focused Then
            ServiceWorkOrderSubjectTextBox.Text = ServiceWorkOrderSubjectTextBox.Text.Insert(ServiceWorkOrderSubjectTextBox.SelectionStart, TemplateParameter.LastRemarks)
            ServiceWorkOrderSubjectTextBox.SelectionStart = (ServiceWorkOrderSubjectTextBox.Text.Length + 1)
        End If
        If SWOMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.LastRemarks)
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        'SWOMailFromTicketHtmlRichTextbox
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.LastRemarks)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' Offers TemplateParameter.RefNo to all ten editors this file handles. That set includes the
    ''' technician field report title and body and TicketResponeseSubjectTextBox, which the DPNo
    ''' handler skips.
    ''' </summary>
    Private Sub RefNOToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RefNOToolStripMenuItem.Click
        ' The technician field report editors are checked first here. Because only one control
        ' holds focus, that order has no effect on which editor receives the token.
        If TechnicianFieldReportTitleTextBox.Focused Then
            TechnicianFieldReportTitleTextBox.Text = TechnicianFieldReportTitleTextBox.Text.Insert(TechnicianFieldReportTitleTextBox.SelectionStart, TemplateParameter.RefNo)
            TechnicianFieldReportTitleTextBox.SelectionStart = (TechnicianFieldReportTitleTextBox.Text.Length + 1)
        End If
        ' The field report body follows the rich-editor pattern: insert at Document.CaretPosition,
        ' then move the caret to Document.Range.End.
        If TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.RefNo)
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If TicketSubjectTextBox.Focused Then
            TicketSubjectTextBox.Text = TicketSubjectTextBox.Text.Insert(TicketSubjectTextBox.SelectionStart, TemplateParameter.RefNo)
            TicketSubjectTextBox.SelectionStart = (TicketSubjectTextBox.Text.Length + 1)
        End If
        'TicketResponeseSubjectTextBox
        If TicketResponeseSubjectTextBox.Focused Then
            TicketResponeseSubjectTextBox.Text = TicketResponeseSubjectTextBox.Text.Insert(TicketResponeseSubjectTextBox.SelectionStart, TemplateParameter.RefNo)
            TicketResponeseSubjectTextBox.SelectionStart = (TicketResponeseSubjectTextBox.Text.Length + 1)
        End If
        'ServiceWorkOrderFromTicketSubjectTextBox
        If ServiceWorkOrderFromTicketSubjectTextBox.Focused Then
            ServiceWorkOrderFromTicketSubjectTextBox.Text = ServiceWorkOrderFromTicketSubjectTextBox.Text.Insert(ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart, TemplateParameter.RefNo)
            ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart = (ServiceWorkOrderFromTicketSubjectTextBox.Text.Length + 1)
        End If
        If ServiceWorkOrderSubjectTextBox.Focused Then
            ServiceWorkOrderSubjectTextBox.Text = ServiceWorkOrderSubjectTextBox.Text.Insert(ServiceWorkOrderSubjectTextBox.SelectionStart, TemplateParameter.RefNo)
            ServiceWorkOrderSubjectTextBox.SelectionStart = (ServiceWorkOrderSubjectTextBox.Text.Length + 1)
        End If
        'TicketMailHtmlRichTextbox
        If TicketMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.RefNo)
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.RefNo)
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If

        ' When the SWO mail editor has focus, the token goes in at its caret position and the
        ' caret is then sent to the end of that document. This does not touch the separate
        ' SWOMailFromTicket editor checked below.
        If SWOMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.RefNo)
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If

        'SWOMailFromTicketHtmlRichTextbox
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.RefNo)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If


    End Sub

    ''' <summary>
    ''' Offers TemplateParameter.CustomerCompanyName to the same ten editors as the RefNo handler,
    ''' using identical insert and caret steps. The two lists are written out separately, so an
    ''' editor added to one is not picked up by the other.
    ''' </summary>
    Private Sub CustomerCompanyNameToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CustomerCompanyNameToolStripMenuItem.Click
        If TechnicianFieldReportTitleTextBox.Focused Then
            TechnicianFieldReportTitleTextBox.Text = TechnicianFieldReportTitleTextBox.Text.Insert(TechnicianFieldReportTitleTextBox.SelectionStart, TemplateParameter.CustomerCompanyName)
            TechnicianFieldReportTitleTextBox.SelectionStart = (TechnicianFieldReportTitleTextBox.Text.Length + 1)
        End If
        If TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.CustomerCompanyName)
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If TicketSubjectTextBox.Focused Then
            TicketSubjectTextBox.Text = TicketSubjectTextBox.Text.Insert(TicketSubjectTextBox.SelectionStart, TemplateParameter.CustomerCompanyName)
            TicketSubjectTextBox.SelectionStart = (TicketSubjectTextBox.Text.Length + 1)
        End If
        'TicketResponeseSubjectTextBox
        If TicketResponeseSubjectTextBox.Focused Then
            TicketResponeseSubjectTextBox.Text = TicketResponeseSubjectTextBox.Text.Insert(TicketResponeseSubjectTextBox.SelectionStart, TemplateParameter.CustomerCompanyName)
            TicketResponeseSubjectTextBox.SelectionStart = (TicketResponeseSubjectTextBox.Text.Length + 1)
        End If

        'ServiceWorkOrderFromTicketSubjectTextBox
        If ServiceWorkOrderFromTicketSubjectTextBox.Focused Then
            ServiceWorkOrderFromTicketSubjectTextBox.Text = ServiceWorkOrderFromTicketSubjectTextBox.Text.Insert(ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart, TemplateParameter.CustomerCompanyName)
            ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart = (ServiceWorkOrderFromTicketSubjectTextBox.Text.Length + 1)
        End If
        If ServiceWorkOrderSubjectTextBox.Focused Then
            ServiceWorkOrderSubjectTextBox.Text = ServiceWorkOrderSubjectTextBox.Text.Insert(ServiceWorkOrderSubjectTextBox.SelectionStart, TemplateParameter.CustomerCompanyName)
            ServiceWorkOrderSubjectTextBox.SelectionStart = (ServiceWorkOrderSubjectTextBox.Text.Length + 1)
        End If
        'TicketMailHtmlRichTextbox
        If TicketMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.CustomerCompanyName)
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.CustomerCompanyName)
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If

        If SWOMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.CustomerCompanyName)
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If

        'SWOMailFromTicketHtmlRichTextbox
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.CustomerCompanyName)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If

    End Sub

    ''' <summary>
    ''' Offers TemplateParameter.Subject to eight editors: the four HTML mail and response template
    ''' editors, checked first, then the four subject text boxes. The technician field report title
    ''' and body are not among them, so clicking while either has focus does nothing.
    ''' </summary>
    Private Sub SubjectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SubjectToolStripMenuItem.Click
        If TicketMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.Subject)
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.Subject)
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If SWOMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.Subject)
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        'SWOMailFromTicketHtmlRichTextbox
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.Subject)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If TicketSubjectTextBox.Focused Then
            TicketSubjectTextBox.Text = TicketSubjectTextBox.Text.Insert(TicketSubjectTextBox.SelectionStart, TemplateParameter.Subject)
            ' Because the caret ends at the end of the text, a second click inserts the next token
            ' at the end of the string rather than beside the first. With "Re: " plus one
            ' 6-character token (10 characters), the next token starts at index 10.
            TicketSubjectTextBox.SelectionStart = (TicketSubjectTextBox.Text.Length + 1)
        End If
        'TicketResponeseSubjectTextBox
        If TicketResponeseSubjectTextBox.Focused Then
            TicketResponeseSubjectTextBox.Text = TicketResponeseSubjectTextBox.Text.Insert(TicketResponeseSubjectTextBox.SelectionStart, TemplateParameter.Subject)
            TicketResponeseSubjectTextBox.SelectionStart = (TicketResponeseSubjectTextBox.Text.Length + 1)
        End If
        If ServiceWorkOrderFromTicketSubjectTextBox.Focused Then
            ServiceWorkOrderFromTicketSubjectTextBox.Text = ServiceWorkOrderFromTicketSubjectTextBox.Text.Insert(ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart, TemplateParameter.Subject)
            ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart = (ServiceWorkOrderFromTicketSubjectTextBox.Text.Length + 1)
        End If
        If ServiceWorkOrderSubjectTextBox.Focused Then
            ServiceWorkOrderSubjectTextBox.Text = ServiceWorkOrderSubjectTextBox.Text.Insert(ServiceWorkOrderSubjectTextBox.SelectionStart, TemplateParameter.Subject)
            ServiceWorkOrderSubjectTextBox.SelectionStart = (ServiceWorkOrderSubjectTextBox.Text.Length + 1)
        End If
    End Sub

    ''' <summary>
    ''' Offers TemplateParameter.ServiceWorkOrderFromstatus only to the two SWO HTML mail editors.
    ''' None of the subject text boxes receive it, so the click has no effect while a subject box
    ''' has focus.
    ''' </summary>
    Private Sub SeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SeToolStripMenuItem.Click
        If SWOMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.ServiceWorkOrderFromstatus)
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' The check on the second mail editor runs even when the first one has already matched.
        ' Since only one control can hold focus, the token is still inserted at most once per
        ' click.
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.ServiceWorkOrderFromstatus)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If


    End Sub

    ''' <summary>
    ''' Offers TemplateParameter.TotalEstimateDay to the same four service work order editors as the
    ''' LastRemarks handler: the two subject text boxes, then the two SWO HTML mail editors.
    ''' </summary>
    Private Sub TotalEstimateDaysToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TotalEstimateDaysToolStripMenuItem.Click
        If ServiceWorkOrderFromTicketSubjectTextBox.Focused Then
            ServiceWorkOrderFromTicketSubjectTextBox.Text = ServiceWorkOrderFromTicketSubjectTextBox.Text.Insert(ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart, TemplateParameter.TotalEstimateDay)
            ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart = (ServiceWorkOrderFromTicketSubjectTextBox.Text.Length + 1)
        End If
        If ServiceWorkOrderSubjectTextBox.Focused Then
            ServiceWorkOrderSubjectTextBox.Text = ServiceWorkOrderSubjectTextBox.Text.Insert(ServiceWorkOrderSubjectTextBox.SelectionStart, TemplateParameter.TotalEstimateDay)
            ServiceWorkOrderSubjectTextBox.SelectionStart = (ServiceWorkOrderSubjectTextBox.Text.Length + 1)
        End If
        If SWOMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.TotalEstimateDay)
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' The last block follows the same insert-then-move-to-end pattern. If a non-listed editor
        ' has focus, every condition here is false and the document and text boxes are left
        ' unchanged.
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.TotalEstimateDay)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If


    End Sub


End Class
