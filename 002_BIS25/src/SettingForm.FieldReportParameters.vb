' Lets the settings form insert template placeholders into its subject and body editors, manage
' the sales, purchase and sales-return invoice template lists, edit the delivery formula, and
' switch between local and online image sources. Each placeholder menu handler checks a fixed set
' of editors for focus and inserts one TemplateParameter token at the caret of each focused
' editor, then moves the caret to the end. Invoice lists share three paths: an add button opens
' AddInvoiceFileName for one template type, the Delete key goes through RemoveInvoiceTemplate, and
' a double-click hands the list and its type to EditInvoiceTemplate. The formula editor and the
' add dialogs are modal, and each is disposed once its result has been copied back.
Imports ZENTAVIO.AlriVio
Imports ZENTAVIO.AlriVio.Query
Partial Public Class SettingForm
    Inherits DevExpress.XtraEditors.XtraForm
    ''' <summary>
    ''' Inserts the RefSubject token into whichever of nine editors has focus: four plain subject
    ''' boxes, one title box and four HTML rich editors. Each editor is tested on its own rather
    ''' than with ElseIf, so the token goes into every editor that reports focus. With no focused
    ''' editor nothing changes. RefMessageToolStripMenuItem_Click checks the same nine editors, so
    ''' an editor added to one list should be added to the other.
    ''' </summary>
    Private Sub RefSubjectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefSubjectToolStripMenuItem.Click
        If TechnicianFieldReportTitleTextBox.Focused Then
            ' The token goes in at SelectionStart and any selected text is kept, not replaced. For
            ' example, with Text "Job " and SelectionStart 4, the token is appended after the
            ' space. Assigning Text resets the caret, which is why the next line sets it again.
            TechnicianFieldReportTitleTextBox.Text = TechnicianFieldReportTitleTextBox.Text.Insert(TechnicianFieldReportTitleTextBox.SelectionStart, TemplateParameter.RefSubject)
            ' The caret goes to the end of the whole text, not to just after the token, so an
            ' insert in the middle leaves the caret past any trailing text. Length + 1 is one past
            ' the last position, so this relies on the control treating an oversized value as the
            ' end.
            TechnicianFieldReportTitleTextBox.SelectionStart = TechnicianFieldReportTitleTextBox.Text.Length + 1
        End If
        ' Rich editors are reached through their HtmlRichEditControl, and focus is tested on that
        ' inner control, not on the wrapper.
        If TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Focused Then
            ' The token is inserted as plain text at the document caret, and any selected range is
            ' left in place.
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.RefSubject)
            ' Setting the caret to Range.End puts it after all document content, which matches
            ' what the plain text boxes do.
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If TicketSubjectTextBox.Focused Then
            TicketSubjectTextBox.Text = TicketSubjectTextBox.Text.Insert(TicketSubjectTextBox.SelectionStart, TemplateParameter.RefSubject)
            TicketSubjectTextBox.SelectionStart = TicketSubjectTextBox.Text.Length + 1
        End If
        ' The control name is spelled as it stands in the designer, so renaming it here alone
        ' would break the reference.
        If TicketResponeseSubjectTextBox.Focused Then
            TicketResponeseSubjectTextBox.Text = TicketResponeseSubjectTextBox.Text.Insert(TicketResponeseSubjectTextBox.SelectionStart, TemplateParameter.RefSubject)
            TicketResponeseSubjectTextBox.SelectionStart = TicketResponeseSubjectTextBox.Text.Length + 1
        End If
        If TicketMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.RefSubject)
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.RefSubject)
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' Both service work order subject boxes take the same token, so a service work order
        ' subject can use it whether or not it comes from a ticket.
        If ServiceWorkOrderFromTicketSubjectTextBox.Focused Then
            ServiceWorkOrderFromTicketSubjectTextBox.Text = ServiceWorkOrderFromTicketSubjectTextBox.Text.Insert(ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart, TemplateParameter.RefSubject)
            ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart = ServiceWorkOrderFromTicketSubjectTextBox.Text.Length + 1
        End If
        If ServiceWorkOrderSubjectTextBox.Focused Then
            ServiceWorkOrderSubjectTextBox.Text = ServiceWorkOrderSubjectTextBox.Text.Insert(ServiceWorkOrderSubjectTextBox.SelectionStart, TemplateParameter.RefSubject)
            ServiceWorkOrderSubjectTextBox.SelectionStart = ServiceWorkOrderSubjectTextBox.Text.Length + 1
        End If
        ' The two service work order mail bodies are rich editors, handled the same way as the
        ' ticket mail editors above.
        If SWOMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.RefSubject)
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.RefSubject)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If

    End Sub
    ''' <summary>
    ''' Same nine-editor focus scan as RefSubjectToolStripMenuItem_Click, but it inserts the
    ''' RefMessage token.
    ''' </summary>
    Private Sub RefMessageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefMessageToolStripMenuItem.Click
        If TechnicianFieldReportTitleTextBox.Focused Then
            ' Same insert-at-selection, caret-to-end pattern as the RefSubject handler, so a
            ' selection is kept and the caret ends after all text.
            TechnicianFieldReportTitleTextBox.Text = TechnicianFieldReportTitleTextBox.Text.Insert(TechnicianFieldReportTitleTextBox.SelectionStart, TemplateParameter.RefMessage)
            TechnicianFieldReportTitleTextBox.SelectionStart = TechnicianFieldReportTitleTextBox.Text.Length + 1
        End If
        If TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.RefMessage)
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If TicketSubjectTextBox.Focused Then
            TicketSubjectTextBox.Text = TicketSubjectTextBox.Text.Insert(TicketSubjectTextBox.SelectionStart, TemplateParameter.RefMessage)
            TicketSubjectTextBox.SelectionStart = TicketSubjectTextBox.Text.Length + 1
        End If
        If TicketResponeseSubjectTextBox.Focused Then
            TicketResponeseSubjectTextBox.Text = TicketResponeseSubjectTextBox.Text.Insert(TicketResponeseSubjectTextBox.SelectionStart, TemplateParameter.RefMessage)
            TicketResponeseSubjectTextBox.SelectionStart = TicketResponeseSubjectTextBox.Text.Length + 1
        End If
        If TicketMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.RefMessage)
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.RefMessage)
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If ServiceWorkOrderFromTicketSubjectTextBox.Focused Then
            ServiceWorkOrderFromTicketSubjectTextBox.Text = ServiceWorkOrderFromTicketSubjectTextBox.Text.Insert(ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart, TemplateParameter.RefMessage)
            ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart = ServiceWorkOrderFromTicketSubjectTextBox.Text.Length + 1
        End If
        If ServiceWorkOrderSubjectTextBox.Focused Then
            ServiceWorkOrderSubjectTextBox.Text = ServiceWorkOrderSubjectTextBox.Text.Insert(ServiceWorkOrderSubjectTextBox.SelectionStart, TemplateParameter.RefMessage)
            ServiceWorkOrderSubjectTextBox.SelectionStart = ServiceWorkOrderSubjectTextBox.Text.Length + 1
        End If
        If SWOMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.RefMessage)
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.RefMessage)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub
    ''' <summary>
    ''' JobType is offered only in the technician field report title and body. If a ticket or
    ''' service work order editor has focus, this handler does nothing.
    ''' </summary>
    Private Sub JobTypeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JobTypeToolStripMenuItem.Click
        If TechnicianFieldReportTitleTextBox.Focused Then
            ' Inserts before any selected text, and the following line moves the caret to the end
            ' of the title.
            TechnicianFieldReportTitleTextBox.Text = TechnicianFieldReportTitleTextBox.Text.Insert(TechnicianFieldReportTitleTextBox.SelectionStart, TemplateParameter.JobType)
            TechnicianFieldReportTitleTextBox.SelectionStart = TechnicianFieldReportTitleTextBox.Text.Length + 1
        End If
        If TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.JobType)
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub
    ''' <summary>
    ''' Like JobType, this handler targets only the two technician field report editors.
    ''' </summary>
    Private Sub JobTitleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JobTitleToolStripMenuItem.Click
        If TechnicianFieldReportTitleTextBox.Focused Then
            TechnicianFieldReportTitleTextBox.Text = TechnicianFieldReportTitleTextBox.Text.Insert(TechnicianFieldReportTitleTextBox.SelectionStart, TemplateParameter.JobTitle)
            TechnicianFieldReportTitleTextBox.SelectionStart = TechnicianFieldReportTitleTextBox.Text.Length + 1
        End If
        If TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.JobTitle)
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub
    ''' <summary>
    ''' Inserts the Question token into the field report title or body, whichever has focus, using
    ''' the same caret handling.
    ''' </summary>
    Private Sub QuestionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuestionToolStripMenuItem.Click
        If TechnicianFieldReportTitleTextBox.Focused Then
            TechnicianFieldReportTitleTextBox.Text = TechnicianFieldReportTitleTextBox.Text.Insert(TechnicianFieldReportTitleTextBox.SelectionStart, TemplateParameter.Question)
            TechnicianFieldReportTitleTextBox.SelectionStart = TechnicianFieldReportTitleTextBox.Text.Length + 1
        End If
        If TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.Question)
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub
    ''' <summary>
    ''' The menu item's handler name differs in spelling from the ApprovedBy token it inserts; both
    ''' are used as they stand.
    ''' </summary>
    Private Sub ApproveByToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApproveByToolStripMenuItem.Click
        If TechnicianFieldReportTitleTextBox.Focused Then
            TechnicianFieldReportTitleTextBox.Text = TechnicianFieldReportTitleTextBox.Text.Insert(TechnicianFieldReportTitleTextBox.SelectionStart, TemplateParameter.ApprovedBy)
            TechnicianFieldReportTitleTextBox.SelectionStart = TechnicianFieldReportTitleTextBox.Text.Length + 1
        End If
        If TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.ApprovedBy)
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub
    ''' <summary>
    ''' The token depends on the target. The field report editors get CreatedBy, while the ticket
    ''' response template body gets TicketResponseCreatedBy. The same menu item therefore yields a
    ''' different placeholder depending on focus.
    ''' </summary>
    Private Sub CrerateByToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CrerateByToolStripMenuItem.Click
        If TechnicianFieldReportTitleTextBox.Focused Then
            TechnicianFieldReportTitleTextBox.Text = TechnicianFieldReportTitleTextBox.Text.Insert(TechnicianFieldReportTitleTextBox.SelectionStart, TemplateParameter.CreatedBy)
            TechnicianFieldReportTitleTextBox.SelectionStart = TechnicianFieldReportTitleTextBox.Text.Length + 1
        End If
        If TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.CreatedBy)
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' The ticket response template gets its own creator token rather than the field report
        ' one.
        If TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.TicketResponseCreatedBy)
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub
    ''' <summary>
    ''' Mirrors CrerateByToolStripMenuItem_Click: CreatedOn goes into field report editors, and
    ''' TicketResponseCreatedOn goes into the ticket response template body.
    ''' </summary>
    Private Sub CreateOnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateOnToolStripMenuItem.Click
        If TechnicianFieldReportTitleTextBox.Focused Then
            TechnicianFieldReportTitleTextBox.Text = TechnicianFieldReportTitleTextBox.Text.Insert(TechnicianFieldReportTitleTextBox.SelectionStart, TemplateParameter.CreatedOn)
            TechnicianFieldReportTitleTextBox.SelectionStart = TechnicianFieldReportTitleTextBox.Text.Length + 1
        End If
        If TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.CreatedOn)
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' Ticket response template variant of the created-on placeholder.
        If TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.TicketResponseCreatedOn)
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub
    ''' <summary>
    ''' Only the two field report editors accept the UpdateBy token.
    ''' </summary>
    Private Sub UpdateByToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateByToolStripMenuItem.Click
        If TechnicianFieldReportTitleTextBox.Focused Then
            TechnicianFieldReportTitleTextBox.Text = TechnicianFieldReportTitleTextBox.Text.Insert(TechnicianFieldReportTitleTextBox.SelectionStart, TemplateParameter.UpdateBy)
            TechnicianFieldReportTitleTextBox.SelectionStart = TechnicianFieldReportTitleTextBox.Text.Length + 1
        End If
        If TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.UpdateBy)
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub
    ''' <summary>
    ''' Only the two field report editors accept the UpdateOn token; other focused editors are left
    ''' unchanged.
    ''' </summary>
    Private Sub UpdateOnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateOnToolStripMenuItem.Click
        If TechnicianFieldReportTitleTextBox.Focused Then
            TechnicianFieldReportTitleTextBox.Text = TechnicianFieldReportTitleTextBox.Text.Insert(TechnicianFieldReportTitleTextBox.SelectionStart, TemplateParameter.UpdateOn)
            TechnicianFieldReportTitleTextBox.SelectionStart = TechnicianFieldReportTitleTextBox.Text.Length + 1
        End If
        If TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.UpdateOn)
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub
    ''' <summary>
    ''' Inserts the FieldReportDate token into the field report title or body, with the same caret
    ''' handling as the other field report placeholders.
    ''' </summary>
    Private Sub FieldReportDateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FieldReportDateToolStripMenuItem.Click
        If TechnicianFieldReportTitleTextBox.Focused Then
            TechnicianFieldReportTitleTextBox.Text = TechnicianFieldReportTitleTextBox.Text.Insert(TechnicianFieldReportTitleTextBox.SelectionStart, TemplateParameter.FieldReportDate)
            TechnicianFieldReportTitleTextBox.SelectionStart = TechnicianFieldReportTitleTextBox.Text.Length + 1
        End If
        If TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.FieldReportDate)
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub
    ''' <summary>
    ''' JobDescription goes only into the field report title or body, so there is no path for it
    ''' into ticket or service work order templates.
    ''' </summary>
    Private Sub JobDescriptionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JobDescriptionToolStripMenuItem.Click
        If TechnicianFieldReportTitleTextBox.Focused Then
            TechnicianFieldReportTitleTextBox.Text = TechnicianFieldReportTitleTextBox.Text.Insert(TechnicianFieldReportTitleTextBox.SelectionStart, TemplateParameter.JobDescription)
            TechnicianFieldReportTitleTextBox.SelectionStart = TechnicianFieldReportTitleTextBox.Text.Length + 1
        End If
        If TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.JobDescription)
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub
    ''' <summary>
    ''' Round-trips the delivery formula through a modal editor. The current text is copied in, and
    ''' it is copied back only when the dialog returns OK. Cancel or close leaves
    ''' DeliveryFormulaMultiTypeTextBox as it was.
    ''' </summary>
    Private Sub DeliveryFormulaEditorButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeliveryFormulaEditorButton.Click
        Dim FormulaEditor As New FormulaEditorForm
        ' FormulaType is set before the dialog is shown so the editor opens in delivery mode.
        FormulaEditor.FormulaType = FormulaEditorForm.FormulaTypes.Delivery
        FormulaEditor.RichTextBox1.Text = DeliveryFormulaMultiTypeTextBox.Text
        If FormulaEditor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Surrounding whitespace is trimmed on the way back, so "  qty * 2 " followed by a
            ' line break is stored as "qty * 2".
            DeliveryFormulaMultiTypeTextBox.Text = FormulaEditor.RichTextBox1.Text.Trim
        End If
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is released
        ' here after its text has been read.
        FormulaEditor.Dispose()
    End Sub
    Private Sub XtraTabPage5_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles XtraTabPage5.Paint

    End Sub
    Private Sub MultiColumnComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiscountMemberValidForMultiColumnComboBox.SelectedIndexChanged

    End Sub
    Private Sub Label145_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label145.Click

    End Sub
    ''' <summary>
    ''' Handles CheckedChanged from both radio buttons, so a single switch can raise it twice. Each
    ''' run derives every Enabled value from the current Checked states, so repeated runs give the
    ''' same result. Local enables the checkbox, path box and browse button, while Online enables
    ''' the two URL boxes.
    ''' </summary>
    Private Sub LocalRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LocalRadioButton.CheckedChanged, OnlineRadioButton.CheckedChanged
        IsDefaultImageCheckBox.Enabled = LocalRadioButton.Checked
        ImageTextBox.Enabled = LocalRadioButton.Checked
        ImageButton.Enabled = LocalRadioButton.Checked
        ' Called after the default-image checkbox's Enabled state changes, so logic tied to that
        ' checkbox runs again under the new local/online choice.
        IsDefaultImageCheckBoxCheckedChanged()
        ImageURLTextBox.Enabled = OnlineRadioButton.Checked
        UploadImageURLTextBox.Enabled = OnlineRadioButton.Checked
    End Sub
    ''' <summary>
    ''' Appends the template object to the list without any duplicate check, so adding the same
    ''' template twice shows it twice.
    ''' </summary>
    Private Sub AddInvoiceTemplate(Listbox As ListBox, Data As Object)
        Listbox.Items.Add(Data)
    End Sub
    ''' <summary>
    ''' Removes the selected template, or does nothing when there is no selection. When the list
    ''' holds only one item it shows a warning and keeps the item, so through this path a list never
    ''' drops below one template.
    ''' </summary>
    Private Sub RemoveInvoiceTemplate(ByVal Listbox As ListBox)
        If Listbox.SelectedItem IsNot Nothing Then
            Dim SelectedRow As ZENTAVIO.InvoiceTemplate = Listbox.SelectedItem
            ' Example: with a single template in the list, the warning is shown and the method
            ' exits before the removal. With two templates, the selected one is removed.
            If Listbox.Items.Count = 1 Then
                MessageBox.ShowCannotDeleteLastInvoiceTemplateWarning()
                Exit Sub
            End If
            ' Removes by value rather than by index, so the selected object itself is passed to
            ' Items.Remove.
            Listbox.Items.Remove(Listbox.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Opens AddInvoiceFileName for the Sales type and adds its Template to SalesInvoiceListBox.
    ''' Cancel, or OK with no template, leaves the list unchanged.
    ''' </summary>
    Private Sub SalesInvoiceAddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesInvoiceAddButton.Click
        Dim AddInvoice As New AddInvoiceFileName
        ' InvoiceType is set before the dialog is shown so the chosen template is tied to sales.
        AddInvoice.InvoiceType = EnumInvoiceTemplateType.Sales
        If AddInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' A dialog that returns OK without building a template adds nothing, so the list never
            ' receives Nothing.
            If AddInvoice.Template IsNot Nothing Then
                AddInvoiceTemplate(SalesInvoiceListBox, AddInvoice.Template)
            End If
        End If
        ' The dialog is disposed after its Template has been read. The template object itself
        ' stays in the list box.
        AddInvoice.Dispose()
    End Sub
    ''' <summary>
    ''' Same add flow as the sales button, but it uses the Purchase type and PurchaseInvoiceListBox.
    ''' </summary>
    Private Sub PurchaseInvoiceAddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseInvoiceAddButton.Click
        Dim AddInvoice As New AddInvoiceFileName
        AddInvoice.InvoiceType = EnumInvoiceTemplateType.Purchase
        If AddInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            If AddInvoice.Template IsNot Nothing Then
                AddInvoiceTemplate(PurchaseInvoiceListBox, AddInvoice.Template)
            End If
        End If
        AddInvoice.Dispose()
    End Sub
    ''' <summary>
    ''' Double-clicking the purchase list opens editing for the selected template with the Purchase
    ''' type, so the list and its type stay paired.
    ''' </summary>
    Private Sub PurchaseInvoiceListBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PurchaseInvoiceListBox.DoubleClick
        EditInvoiceTemplate(PurchaseInvoiceListBox, EnumInvoiceTemplateType.Purchase)
    End Sub
    ''' <summary>
    ''' The Delete key removes the selected purchase template through RemoveInvoiceTemplate, so the
    ''' last-template warning applies here too.
    ''' </summary>
    Private Sub PurchaseInvoiceListBox_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles PurchaseInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(PurchaseInvoiceListBox)
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the sales return list edits its selected template under the SalesReturn
    ''' type.
    ''' </summary>
    Private Sub SalesReturnInvoiceListBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SalesReturnInvoiceListBox.DoubleClick
        EditInvoiceTemplate(SalesReturnInvoiceListBox, EnumInvoiceTemplateType.SalesReturn)
    End Sub
    ''' <summary>
    ''' Delete removes the selected sales return template, and it refuses to remove the last one.
    ''' </summary>
    Private Sub SalesReturnListBox_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles SalesReturnInvoiceListBox.KeyDown
        If e.KeyCode = Keys.Delete Then
            RemoveInvoiceTemplate(SalesReturnInvoiceListBox)
        End If
    End Sub
    ''' <summary>
    ''' Adds a template to the sales return list through the same dialog flow, with the SalesReturn
    ''' type.
    ''' </summary>
    Private Sub SalesReturnButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesReturnInvoiceAddButton.Click
        Dim AddInvoice As New AddInvoiceFileName
        AddInvoice.InvoiceType = EnumInvoiceTemplateType.SalesReturn
        If AddInvoice.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Only a non-empty Template from an OK result is added to SalesReturnInvoiceListBox.
            If AddInvoice.Template IsNot Nothing Then
                AddInvoiceTemplate(SalesReturnInvoiceListBox, AddInvoice.Template)
            End If
        End If
        ' The dialog is released whether or not a template was added.
        AddInvoice.Dispose()
    End Sub
End Class
