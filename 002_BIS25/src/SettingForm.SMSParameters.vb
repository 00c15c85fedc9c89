' Click handlers for a placeholder menu on the settings form: each menu item puts one template
' token at the caret of whichever template editor has focus. Plain and rich text boxes take the
' token by rebuilding their Text with String.Insert at SelectionStart and then moving the caret to
' the end. HTML editors take it through their inner rich edit control's Document.InsertText at the
' caret. Each handler checks a fixed list of editors, so a token reaches only the templates that
' list it, and a click does nothing when the focused control is not listed. A separate button
' opens a modal formula editor for the default salesman formula and writes its trimmed result back
' on OK.
Imports ZENTAVIO.AlriVio
Partial Public Class SettingForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Inserts the customer-name token. The ticket SMS box takes it from TemplateParameter; the
    ''' birthday, sales-due-date reminder and member-expired boxes take it from SMSParameter. The If
    ''' blocks are independent rather than ElseIf, but only one control can hold focus at a time, so
    ''' at most one block runs per click.
    ''' </summary>
    Private Sub NamaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NamaToolStripMenuItem.Click
        ' Focused is read at click time, so the token goes to the box the user was typing in
        ' before opening the menu. If no listed box is focused, the text stays unchanged.
        If SMSTicketRichTextBox.Focused Then
            ' Insert splices the token in at the caret and removes no selected text. For example,
            ' with Text "Dear ," and SelectionStart 5, the result is "Dear " followed by the token
            ' and then ",". The whole Text is then reassigned in one step.
            SMSTicketRichTextBox.Text = SMSTicketRichTextBox.Text.Insert(SMSTicketRichTextBox.SelectionStart, TemplateParameter.CustomerName)
            ' Length + 1 is one past the last position, so the caret ends at the end of the
            ' message rather than just after the token. Typing then continues at the end even when
            ' the token went into the middle.
            SMSTicketRichTextBox.SelectionStart = SMSTicketRichTextBox.Text.Length + 1
        End If
        If BirthdaySMSRichTextBox.Focused Then
            ' Birthday template: the same splice as above, using the SMSParameter token instead of
            ' the TemplateParameter one.
            BirthdaySMSRichTextBox.Text = BirthdaySMSRichTextBox.Text.Insert(BirthdaySMSRichTextBox.SelectionStart, SMSParameter.CustomerName)
            BirthdaySMSRichTextBox.SelectionStart = BirthdaySMSRichTextBox.Text.Length + 1
        End If
        If ReminderSalesDueDateRichTextBox.Focused Then
            ' Sales-due-date reminder template, using the SMSParameter customer-name token.
            ReminderSalesDueDateRichTextBox.Text = ReminderSalesDueDateRichTextBox.Text.Insert(ReminderSalesDueDateRichTextBox.SelectionStart, SMSParameter.CustomerName)
            ReminderSalesDueDateRichTextBox.SelectionStart = ReminderSalesDueDateRichTextBox.Text.Length + 1
        End If
        If MemberExpiredRichTextBox.Focused Then
            ' Member-expired template, using the SMSParameter customer-name token.
            MemberExpiredRichTextBox.Text = MemberExpiredRichTextBox.Text.Insert(MemberExpiredRichTextBox.SelectionStart, SMSParameter.CustomerName)
            MemberExpiredRichTextBox.SelectionStart = MemberExpiredRichTextBox.Text.Length + 1
        End If
    End Sub

    ''' <summary>
    ''' Wired to the customer-ID menu item, and inserts SMSParameter.CustomerID. Only the birthday,
    ''' reminder and member-expired boxes are checked, so clicking this item while the ticket SMS
    ''' box has focus changes nothing.
    ''' </summary>
    Private Sub AlamatToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomerIDToolStripMenuItem.Click
        If BirthdaySMSRichTextBox.Focused Then
            ' Same splice-at-caret then caret-to-end pattern as the customer-name handler.
            BirthdaySMSRichTextBox.Text = BirthdaySMSRichTextBox.Text.Insert(BirthdaySMSRichTextBox.SelectionStart, SMSParameter.CustomerID)
            BirthdaySMSRichTextBox.SelectionStart = BirthdaySMSRichTextBox.Text.Length + 1
        End If
        If ReminderSalesDueDateRichTextBox.Focused Then
            ReminderSalesDueDateRichTextBox.Text = ReminderSalesDueDateRichTextBox.Text.Insert(ReminderSalesDueDateRichTextBox.SelectionStart, SMSParameter.CustomerID)
            ReminderSalesDueDateRichTextBox.SelectionStart = ReminderSalesDueDateRichTextBox.Text.Length + 1
        End If
        If MemberExpiredRichTextBox.Focused Then
            MemberExpiredRichTextBox.Text = MemberExpiredRichTextBox.Text.Insert(MemberExpiredRichTextBox.SelectionStart, SMSParameter.CustomerID)
            MemberExpiredRichTextBox.SelectionStart = MemberExpiredRichTextBox.Text.Length + 1
        End If
    End Sub

    ''' <summary>
    ''' The sales expired-date token is offered to the sales-due-date reminder box alone; every
    ''' other focused control is ignored.
    ''' </summary>
    Private Sub TglExpiredToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TglExpiredToolStripMenuItem.Click
        If ReminderSalesDueDateRichTextBox.Focused Then
            ReminderSalesDueDateRichTextBox.Text = ReminderSalesDueDateRichTextBox.Text.Insert(ReminderSalesDueDateRichTextBox.SelectionStart, SMSParameter.SalesExpiredDate)
            ReminderSalesDueDateRichTextBox.SelectionStart = ReminderSalesDueDateRichTextBox.Text.Length + 1
        End If
    End Sub

    ''' <summary>
    ''' Remarks token. The ticket SMS box gets the TemplateParameter version and the reminder box
    ''' gets the SMSParameter version. The birthday and member-expired boxes are not checked.
    ''' </summary>
    Private Sub RemarksToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemarksToolStripMenuItem1.Click
        If SMSTicketRichTextBox.Focused Then
            SMSTicketRichTextBox.Text = SMSTicketRichTextBox.Text.Insert(SMSTicketRichTextBox.SelectionStart, TemplateParameter.Remarks)
            SMSTicketRichTextBox.SelectionStart = SMSTicketRichTextBox.Text.Length + 1
        End If
        If ReminderSalesDueDateRichTextBox.Focused Then
            ReminderSalesDueDateRichTextBox.Text = ReminderSalesDueDateRichTextBox.Text.Insert(ReminderSalesDueDateRichTextBox.SelectionStart, SMSParameter.Remarks)
            ReminderSalesDueDateRichTextBox.SelectionStart = ReminderSalesDueDateRichTextBox.Text.Length + 1
        End If
    End Sub

    ''' <summary>
    ''' Sales-number token, offered to three boxes: ticket SMS (from TemplateParameter), reminder
    ''' and member-expired (both from SMSParameter).
    ''' </summary>
    Private Sub NoPenjualanToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoPenjualanToolStripMenuItem1.Click
        If SMSTicketRichTextBox.Focused Then
            SMSTicketRichTextBox.Text = SMSTicketRichTextBox.Text.Insert(SMSTicketRichTextBox.SelectionStart, TemplateParameter.SalesNo)
            SMSTicketRichTextBox.SelectionStart = SMSTicketRichTextBox.Text.Length + 1
        End If
        If ReminderSalesDueDateRichTextBox.Focused Then
            ReminderSalesDueDateRichTextBox.Text = ReminderSalesDueDateRichTextBox.Text.Insert(ReminderSalesDueDateRichTextBox.SelectionStart, SMSParameter.SalesNo)
            ReminderSalesDueDateRichTextBox.SelectionStart = ReminderSalesDueDateRichTextBox.Text.Length + 1
        End If
        If MemberExpiredRichTextBox.Focused Then
            MemberExpiredRichTextBox.Text = MemberExpiredRichTextBox.Text.Insert(MemberExpiredRichTextBox.SelectionStart, SMSParameter.SalesNo)
            MemberExpiredRichTextBox.SelectionStart = MemberExpiredRichTextBox.Text.Length + 1
        End If
    End Sub

    ''' <summary>
    ''' The sales-date token goes only to the reminder box, which together with the expired-date
    ''' token lets that template carry both dates of a sale.
    ''' </summary>
    Private Sub TanggalPenjualanToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TanggalPenjualanToolStripMenuItem1.Click
        If ReminderSalesDueDateRichTextBox.Focused Then
            ReminderSalesDueDateRichTextBox.Text = ReminderSalesDueDateRichTextBox.Text.Insert(ReminderSalesDueDateRichTextBox.SelectionStart, SMSParameter.SalesDate)
            ReminderSalesDueDateRichTextBox.SelectionStart = ReminderSalesDueDateRichTextBox.Text.Length + 1
        End If
    End Sub

    ''' <summary>
    ''' The birth-date token goes only to the birthday template.
    ''' </summary>
    Private Sub TglLahirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TglLahirToolStripMenuItem.Click
        If BirthdaySMSRichTextBox.Focused Then
            BirthdaySMSRichTextBox.Text = BirthdaySMSRichTextBox.Text.Insert(BirthdaySMSRichTextBox.SelectionStart, SMSParameter.BirthDate)
            BirthdaySMSRichTextBox.SelectionStart = BirthdaySMSRichTextBox.Text.Length + 1
        End If
    End Sub

    ''' <summary>
    ''' Product-name token for the member-expired box (from SMSParameter) and the ticket SMS box
    ''' (from TemplateParameter). The member-expired box is checked first here, but with a single
    ''' focus holder the order does not change the result.
    ''' </summary>
    Private Sub ProductNameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProductNameToolStripMenuItem.Click
        If MemberExpiredRichTextBox.Focused Then
            MemberExpiredRichTextBox.Text = MemberExpiredRichTextBox.Text.Insert(MemberExpiredRichTextBox.SelectionStart, SMSParameter.ProductName)
            MemberExpiredRichTextBox.SelectionStart = MemberExpiredRichTextBox.Text.Length + 1
        End If
        If SMSTicketRichTextBox.Focused Then
            SMSTicketRichTextBox.Text = SMSTicketRichTextBox.Text.Insert(SMSTicketRichTextBox.SelectionStart, TemplateParameter.ProductName)
            SMSTicketRichTextBox.SelectionStart = SMSTicketRichTextBox.Text.Length + 1
        End If
    End Sub

    ''' <summary>
    ''' The member expired-date token goes only to the member-expired template.
    ''' </summary>
    Private Sub TglExpiredMemberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TglExpiredMemberToolStripMenuItem.Click
        If MemberExpiredRichTextBox.Focused Then
            MemberExpiredRichTextBox.Text = MemberExpiredRichTextBox.Text.Insert(MemberExpiredRichTextBox.SelectionStart, SMSParameter.MemberExpiredDate)
            MemberExpiredRichTextBox.SelectionStart = MemberExpiredRichTextBox.Text.Length + 1
        End If
    End Sub

    ''' <summary>
    ''' The remaining-days token goes only to the member-expired template. It is inserted as a
    ''' literal token, not a computed number.
    ''' </summary>
    Private Sub SisaHariToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SisaHariToolStripMenuItem.Click
        If MemberExpiredRichTextBox.Focused Then
            MemberExpiredRichTextBox.Text = MemberExpiredRichTextBox.Text.Insert(MemberExpiredRichTextBox.SelectionStart, SMSParameter.RemainDays)
            MemberExpiredRichTextBox.SelectionStart = MemberExpiredRichTextBox.Text.Length + 1
        End If
    End Sub

    ''' <summary>
    ''' The start-recurring-date token goes only to the member-expired template.
    ''' </summary>
    Private Sub TglStartRecurringToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TglStartRecurringToolStripMenuItem.Click
        If MemberExpiredRichTextBox.Focused Then
            MemberExpiredRichTextBox.Text = MemberExpiredRichTextBox.Text.Insert(MemberExpiredRichTextBox.SelectionStart, SMSParameter.StartRecurringDate)
            MemberExpiredRichTextBox.SelectionStart = MemberExpiredRichTextBox.Text.Length + 1
        End If
    End Sub

    ''' <summary>
    ''' Customer-address token, offered to the same three SMSParameter boxes as the customer-ID
    ''' item.
    ''' </summary>
    Private Sub AlamatPelangganToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlamatPelangganToolStripMenuItem.Click
        If BirthdaySMSRichTextBox.Focused Then
            BirthdaySMSRichTextBox.Text = BirthdaySMSRichTextBox.Text.Insert(BirthdaySMSRichTextBox.SelectionStart, SMSParameter.CustomerAddress)
            BirthdaySMSRichTextBox.SelectionStart = BirthdaySMSRichTextBox.Text.Length + 1
        End If
        If ReminderSalesDueDateRichTextBox.Focused Then
            ReminderSalesDueDateRichTextBox.Text = ReminderSalesDueDateRichTextBox.Text.Insert(ReminderSalesDueDateRichTextBox.SelectionStart, SMSParameter.CustomerAddress)
            ReminderSalesDueDateRichTextBox.SelectionStart = ReminderSalesDueDateRichTextBox.Text.Length + 1
        End If
        If MemberExpiredRichTextBox.Focused Then
            MemberExpiredRichTextBox.Text = MemberExpiredRichTextBox.Text.Insert(MemberExpiredRichTextBox.SelectionStart, SMSParameter.CustomerAddress)
            MemberExpiredRichTextBox.SelectionStart = MemberExpiredRichTextBox.Text.Length + 1
        End If
    End Sub

    ''' <summary>
    ''' Edits the default salesman formula in a modal dialog. On OK the result is copied back into
    ''' the settings text box; on any other dialog result the existing formula stays as it was.
    ''' </summary>
    Private Sub SalesmanORFormulaEditorButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesmanORFormulaEditorButton.Click
        ' A fresh editor is built on each click, and FormulaType is set to Saleman before the
        ' dialog is shown.
        Dim Form As New FormulaEditorForm()
        Form.FormulaType = FormulaEditorForm.FormulaTypes.Saleman
        ' The editor is seeded with the current formula so the user changes it rather than
        ' retyping it.
        Form.RichTextBox1.Text = DefaultSalesmanORFormulaMultiTypeTextBox.Text
        ' Only DialogResult.OK writes back. Trim removes leading and trailing spaces and line
        ' breaks from the edited formula before it is stored.
        If Form.ShowDialog() = DialogResult.OK Then
            DefaultSalesmanORFormulaMultiTypeTextBox.Text = Form.RichTextBox1.Text.Trim
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' its text has been read.
        Form.Dispose()
    End Sub

    ''' <summary>
    ''' Ticket-ID token, shared by the ticket, response, technician-report and
    ''' work-order-from-ticket templates. Four plain text boxes use the String.Insert pattern. Four
    ''' HTML editors use document insertion.
    ''' </summary>
    Private Sub NoTicketToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoTicketToolStripMenuItem.Click
        ' Technician field report title: a plain text box, spliced at SelectionStart.
        If TechnicianFieldReportTitleTextBox.Focused Then
            TechnicianFieldReportTitleTextBox.Text = TechnicianFieldReportTitleTextBox.Text.Insert(TechnicianFieldReportTitleTextBox.SelectionStart, TemplateParameter.TicketID)
            TechnicianFieldReportTitleTextBox.SelectionStart = TechnicianFieldReportTitleTextBox.Text.Length + 1
        End If
        ' For HTML editors, focus is tested on the inner HtmlRichEditControl, the control whose
        ' Document receives the text.
        If TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Focused Then
            ' InsertText adds the token at the caret within the document model. Unlike reassigning
            ' Text, this leaves the rest of the formatted content in place.
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.TicketID)
            ' Range.End moves the caret to the end of the document after the insert, just as the
            ' plain boxes move theirs to the end of the text.
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' Ticket subject box, spliced as plain text.
        If TicketSubjectTextBox.Focused Then
            TicketSubjectTextBox.Text = TicketSubjectTextBox.Text.Insert(TicketSubjectTextBox.SelectionStart, TemplateParameter.TicketID)
            TicketSubjectTextBox.SelectionStart = TicketSubjectTextBox.Text.Length + 1
        End If
        ' Ticket response subject box, spliced as plain text.
        If TicketResponeseSubjectTextBox.Focused Then
            TicketResponeseSubjectTextBox.Text = TicketResponeseSubjectTextBox.Text.Insert(TicketResponeseSubjectTextBox.SelectionStart, TemplateParameter.TicketID)
            TicketResponeseSubjectTextBox.SelectionStart = TicketResponeseSubjectTextBox.Text.Length + 1
        End If
        ' Subject for a service work order created from a ticket, spliced as plain text.
        If ServiceWorkOrderFromTicketSubjectTextBox.Focused Then
            ServiceWorkOrderFromTicketSubjectTextBox.Text = ServiceWorkOrderFromTicketSubjectTextBox.Text.Insert(ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart, TemplateParameter.TicketID)
            ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart = ServiceWorkOrderFromTicketSubjectTextBox.Text.Length + 1
        End If
        ' Ticket mail body, an HTML editor.
        If TicketMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.TicketID)
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' Ticket response template body, an HTML editor.
        If TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.TicketID)
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' Service work order mail created from a ticket, an HTML editor.
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.TicketID)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' Service-work-order-number token for the technician report, both work-order subjects and both
    ''' work-order mails. The ticket-only subjects and mails are not checked, so clicking this item
    ''' there does nothing.
    ''' </summary>
    Private Sub NoServisWorkOrderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoServisWorkOrderToolStripMenuItem.Click
        If TechnicianFieldReportTitleTextBox.Focused Then
            TechnicianFieldReportTitleTextBox.Text = TechnicianFieldReportTitleTextBox.Text.Insert(TechnicianFieldReportTitleTextBox.SelectionStart, TemplateParameter.ServiceWorkOrderNo)
            TechnicianFieldReportTitleTextBox.SelectionStart = TechnicianFieldReportTitleTextBox.Text.Length + 1
        End If
        ' Technician report body: document insertion at the caret, then the caret moves to the
        ' document end.
        If TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.ServiceWorkOrderNo)
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' Work-order-from-ticket subject, spliced as plain text.
        If ServiceWorkOrderFromTicketSubjectTextBox.Focused Then
            ServiceWorkOrderFromTicketSubjectTextBox.Text = ServiceWorkOrderFromTicketSubjectTextBox.Text.Insert(ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart, TemplateParameter.ServiceWorkOrderNo)
            ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart = ServiceWorkOrderFromTicketSubjectTextBox.Text.Length + 1
        End If
        ' Standalone service work order subject, spliced as plain text.
        If ServiceWorkOrderSubjectTextBox.Focused Then
            ServiceWorkOrderSubjectTextBox.Text = ServiceWorkOrderSubjectTextBox.Text.Insert(ServiceWorkOrderSubjectTextBox.SelectionStart, TemplateParameter.ServiceWorkOrderNo)
            ServiceWorkOrderSubjectTextBox.SelectionStart = ServiceWorkOrderSubjectTextBox.Text.Length + 1
        End If
        ' Standalone service work order mail body, an HTML editor.
        If SWOMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.ServiceWorkOrderNo)
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' Work-order-from-ticket mail body, an HTML editor.
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.ServiceWorkOrderNo)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' Service-date token, offered to the same six editors as the work-order number, in the same
    ''' order.
    ''' </summary>
    Private Sub TanggalServisToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TanggalServisToolStripMenuItem.Click
        If TechnicianFieldReportTitleTextBox.Focused Then
            TechnicianFieldReportTitleTextBox.Text = TechnicianFieldReportTitleTextBox.Text.Insert(TechnicianFieldReportTitleTextBox.SelectionStart, TemplateParameter.ServiceWorkOrderDate)
            TechnicianFieldReportTitleTextBox.SelectionStart = TechnicianFieldReportTitleTextBox.Text.Length + 1
        End If
        ' Technician report body: document insertion at the caret.
        If TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.ServiceWorkOrderDate)
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If ServiceWorkOrderFromTicketSubjectTextBox.Focused Then
            ServiceWorkOrderFromTicketSubjectTextBox.Text = ServiceWorkOrderFromTicketSubjectTextBox.Text.Insert(ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart, TemplateParameter.ServiceWorkOrderDate)
            ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart = ServiceWorkOrderFromTicketSubjectTextBox.Text.Length + 1
        End If
        ' Standalone work-order subject, spliced as plain text.
        If ServiceWorkOrderSubjectTextBox.Focused Then
            ServiceWorkOrderSubjectTextBox.Text = ServiceWorkOrderSubjectTextBox.Text.Insert(ServiceWorkOrderSubjectTextBox.SelectionStart, TemplateParameter.ServiceWorkOrderDate)
            ServiceWorkOrderSubjectTextBox.SelectionStart = ServiceWorkOrderSubjectTextBox.Text.Length + 1
        End If
        ' Standalone work-order mail body, an HTML editor.
        If SWOMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.ServiceWorkOrderDate)
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.ServiceWorkOrderDate)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' The status token is offered only to the two service work order mail editors. The subjects
    ''' and the technician report are not checked.
    ''' </summary>
    Private Sub MenjadiStatusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenjadiStatusToolStripMenuItem.Click
        ' Standalone work-order mail: insert at the caret, then move the caret to the end.
        If SWOMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.ServiceWorkOrdertostatus)
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' Work-order-from-ticket mail: insert at the caret, then move the caret to the end.
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.ServiceWorkOrdertostatus)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' Ticket-date token, offered to the same eight editors as the ticket-ID item, in the same
    ''' order.
    ''' </summary>
    Private Sub TanggalTicketToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TanggalTicketToolStripMenuItem.Click
        If TechnicianFieldReportTitleTextBox.Focused Then
            TechnicianFieldReportTitleTextBox.Text = TechnicianFieldReportTitleTextBox.Text.Insert(TechnicianFieldReportTitleTextBox.SelectionStart, TemplateParameter.TicketDate)
            TechnicianFieldReportTitleTextBox.SelectionStart = TechnicianFieldReportTitleTextBox.Text.Length + 1
        End If
        ' Technician report body: document insertion at the caret.
        If TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.TicketDate)
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' Ticket subject box, spliced as plain text.
        If TicketSubjectTextBox.Focused Then
            TicketSubjectTextBox.Text = TicketSubjectTextBox.Text.Insert(TicketSubjectTextBox.SelectionStart, TemplateParameter.TicketDate)
            TicketSubjectTextBox.SelectionStart = TicketSubjectTextBox.Text.Length + 1
        End If
        If TicketResponeseSubjectTextBox.Focused Then
            TicketResponeseSubjectTextBox.Text = TicketResponeseSubjectTextBox.Text.Insert(TicketResponeseSubjectTextBox.SelectionStart, TemplateParameter.TicketDate)
            TicketResponeseSubjectTextBox.SelectionStart = TicketResponeseSubjectTextBox.Text.Length + 1
        End If
        If ServiceWorkOrderFromTicketSubjectTextBox.Focused Then
            ServiceWorkOrderFromTicketSubjectTextBox.Text = ServiceWorkOrderFromTicketSubjectTextBox.Text.Insert(ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart, TemplateParameter.TicketDate)
            ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart = ServiceWorkOrderFromTicketSubjectTextBox.Text.Length + 1
        End If
        ' Ticket mail body, an HTML editor.
        If TicketMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.TicketDate)
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' Ticket response template body, an HTML editor.
        If TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.TicketDate)
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' Work-order-from-ticket mail: the last editor checked, using the same caret-then-end
        ' pattern.
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.TicketDate)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

End Class
