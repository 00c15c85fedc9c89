' Inserts template placeholder values from ZENTAVIO.AlriVio.TemplateParameter into whichever mail
' template field has focus when a placeholder menu item is clicked. Each handler walks its own
' fixed list of fields with separate If checks, so which fields a placeholder can reach depends
' only on which blocks that handler contains. Rich HTML body editors are changed through their
' document at the caret. Subject boxes are changed by splicing into Text at SelectionStart. Both
' paths then move the caret to the end of the field, and the handlers keep no state of their own
' beyond the form's editor controls.
Imports System.Windows.Forms

Partial Public Class SettingForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Inserts the CashierBy placeholder into the cancel and void mail bodies only.
    ''' DibatalkanOlehToolStripMenuItem inserts this same CashierBy placeholder, but into the cancel
    ''' body alone.
    ''' </summary>
    Private Sub NamaKasirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NamaKasirToolStripMenuItem.Click
        ' The test is on the inner HtmlRichEditControl, so the branch runs only when that editing
        ' surface itself holds input focus. If none of the fields this handler lists has focus,
        ' the click leaves every template unchanged.
        If CancelMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            ' The placeholder is inserted as text at the current caret position of the focused
            ' document.
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.CashierBy)
            ' The caret moves to the end of the whole document, not just past the inserted text.
            ' After an insert in the middle of a template, further typing continues at the very
            ' end.
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' This is a separate If rather than ElseIf. Input focus rests on one control at a time, so
        ' normally only one of these blocks acts on a given click.
        If VoidMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            ' The caret position is read at the moment of insertion. A caret at 0 puts the
            ' placeholder before all existing body text, and a caret at the end appends it.
            VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.CashierBy)
            ' The void body gets the same end-of-document caret move as the cancel body, so both
            ' bodies behave the same after an insert.
            VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' Inserts LoginUserName into all seven rich body editors. No subject box is listed, so the
    ''' click does nothing while a subject box has focus.
    ''' </summary>
    Private Sub VoidOlehToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VoidOlehToolStripMenuItem.Click
        ' LoginUserName lands at the caret of the cancel body. For example, with the caret between
        ' two words of an existing sentence, the placeholder goes between them and the following
        ' words shift right by its length.
        If CancelMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.LoginUserName)
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' The void body is checked on its own. It accepts both LoginUserName and CashierBy, and a
        ' template holding both can show two different people.
        If VoidMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.LoginUserName)
            VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' Among the handlers here, only this one and the DateTime handler can write into the
        ' technician field report body. Remarks, ProductName, ProductID and the cancel-only items
        ' all skip it.
        If TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.LoginUserName)
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' Only the ticket mail body is listed here, not TicketSubjectTextBox. With the subject box
        ' focused, this menu item inserts nothing.
        If TicketMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.LoginUserName)
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' The ticket response body is a different control from TicketResponeseSubjectTextBox. Each
        ' needs its own branch, and only the body is listed in this handler.
        If TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.LoginUserName)
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' The service work order body is listed, but ServiceWorkOrderSubjectTextBox is not. Focus
        ' in that subject box leaves it unchanged on this click.
        If SWOMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.LoginUserName)
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' This is the last of the seven rich bodies. A new body template accepts this placeholder
        ' only after a block like this one is added for it.
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.LoginUserName)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' Inserts the DateTime placeholder into all seven rich body editors and no subject box. The
    ''' cancel-only CancelOn placeholder comes from TanggalJamDibatalkanToolStripMenuItem instead.
    ''' </summary>
    Private Sub TanggalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TanggalToolStripMenuItem.Click
        ' DateTime uses the same seven-body list as the LoginUserName handler. A body added to one
        ' list and not the other would accept one placeholder but not the other.
        If CancelMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.DateTime)
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' The void body takes the general DateTime here. Nothing in these handlers gives it a
        ' separate void-specific date placeholder.
        If VoidMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.DateTime)
            VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' This is the technician field report body's second and final entry point among these
        ' handlers, after LoginUserName.
        If TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.DateTime)
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' The ticket mail body gets DateTime at its caret; the ticket subject box is not checked.
        If TicketMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.DateTime)
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' The ticket response body takes DateTime through the same insert-then-jump-to-end steps
        ' as every other rich branch.
        If TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.DateTime)
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' If the caret is at position 0 of this body, DateTime becomes its first text and the
        ' caret then jumps past everything that was already there.
        If SWOMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.DateTime)
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' The service work order body created from a ticket is checked last. Its order in the list
        ' does not matter, because at most one focused control can match.
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.DateTime)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' Remarks can go into both service work order subject boxes. It does not reach the ticket and
    ''' ticket response subject boxes or the technician field report body.
    ''' </summary>
    Private Sub RemarksToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemarksToolStripMenuItem.Click
        ' Remarks starts with the two rich cancel and void bodies. Further down it uses the
        ' plain-text path for the two service work order subject boxes.
        If CancelMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.Remarks)
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' The void body accepts Remarks through the same caret-based insert as the cancel body.
        If VoidMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.Remarks)
            VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If ServiceWorkOrderFromTicketSubjectTextBox.Focused Then
            ' String.Insert puts the placeholder at SelectionStart and leaves any selected text in
            ' place after it. Assigning Text replaces the whole contents, which also clears the
            ' selection. SelectionStart is read before the assignment, while it still lies within
            ' 0 to Text.Length, so Insert gets a valid index.
            ServiceWorkOrderFromTicketSubjectTextBox.Text = ServiceWorkOrderFromTicketSubjectTextBox.Text.Insert(ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart, ZENTAVIO.AlriVio.TemplateParameter.Remarks)
            ' A SelectionStart past the text length leaves the caret at the end. The caret
            ' therefore lands after the last character, not directly after the placeholder. For
            ' example, inserting a placeholder into "A B" at index 1 still leaves the caret after
            ' the final "B".
            ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart = ServiceWorkOrderFromTicketSubjectTextBox.Text.Length + 1
        End If
        ' This is the same splice as the branch above. For example, Text "Job 7" with
        ' SelectionStart 4 and a placeholder P becomes "Job P7", and the caret then goes to the
        ' end.
        If ServiceWorkOrderSubjectTextBox.Focused Then
            ServiceWorkOrderSubjectTextBox.Text = ServiceWorkOrderSubjectTextBox.Text.Insert(ServiceWorkOrderSubjectTextBox.SelectionStart, ZENTAVIO.AlriVio.TemplateParameter.Remarks)
            ' For a six-character result the value assigned is 7, so the caret rests after the
            ' sixth character.
            ServiceWorkOrderSubjectTextBox.SelectionStart = ServiceWorkOrderSubjectTextBox.Text.Length + 1
        End If
        ' From here the handler is back on the rich-document path for the four remaining bodies.
        If TicketMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.Remarks)
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' The ticket response body accepts Remarks, but TicketResponeseSubjectTextBox does not.
        If TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.Remarks)
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' A placeholder inserted here moves the caret to the body's end. A second Remarks click
        ' right after therefore appends rather than following the first one.
        If SWOMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.Remarks)
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' The service work order body created from a ticket takes Remarks, as does its subject box
        ' above.
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.Remarks)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' This inserts the same CashierBy value as NamaKasirToolStripMenuItem, but only into the
    ''' cancel mail body. A template cannot tell which of the two menu items produced the
    ''' placeholder.
    ''' </summary>
    Private Sub DibatalkanOlehToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DibatalkanOlehToolStripMenuItem.Click
        ' Only the cancel body is checked. With focus anywhere else, including the void body, this
        ' click changes nothing.
        If CancelMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.CashierBy)
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' CancelOn is offered only for the cancel mail body. Void and other templates use the general
    ''' DateTime placeholder.
    ''' </summary>
    Private Sub TanggalJamDibatalkanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TanggalJamDibatalkanToolStripMenuItem.Click
        ' CancelOn goes in at the caret, and the caret then jumps to the end of the cancel body.
        ' Inserting CancelOn and then another placeholder in a row puts the second one at the end,
        ' not directly after CancelOn.
        If CancelMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.CancelOn)
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' SalesDetailNo goes only into the cancel mail body. The void body, which shares the cashier
    ''' and date items, does not get this one.
    ''' </summary>
    Private Sub NoDetailPenjualanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NoDetailPenjualanToolStripMenuItem.Click
        ' SalesDetailNo has no subject-box branch, so it is never spliced into any Text property.
        ' A focused subject box gets nothing.
        If CancelMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.SalesDetailNo)
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' Qty goes only into the cancel mail body, with no subject box or other body listed.
    ''' </summary>
    Private Sub QtyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QtyToolStripMenuItem.Click
        ' Qty shares the single cancel-body branch shape with SalesDetailNo, CancelOn and the
        ' DibatalkanOleh item. These four placeholders can only be composed into the cancel
        ' template.
        If CancelMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.Qty)
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' ProductName reaches all four subject boxes and every rich body except the void mail and
    ''' technician field report bodies. NoProdukToolStripMenuItem lists the same nine fields, so
    ''' keep the two handlers in step when adding or removing a template.
    ''' </summary>
    Private Sub NamaProdukToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NamaProdukToolStripMenuItem.Click
        ' In file order, ProductName is the first placeholder that reaches the ticket and ticket
        ' response subject boxes. No handler above it touches TicketSubjectTextBox or
        ' TicketResponeseSubjectTextBox.
        If CancelMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.ProductName)
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' The subject boxes take the plain-text path, so the placeholder is spliced into Text
        ' rather than into a rich document.
        If TicketSubjectTextBox.Focused Then
            ' For example, Text "RE " with the caret at 3 becomes "RE " followed by the
            ' placeholder. With the caret at 0, the placeholder goes in front, ahead of "RE ".
            TicketSubjectTextBox.Text = TicketSubjectTextBox.Text.Insert(TicketSubjectTextBox.SelectionStart, ZENTAVIO.AlriVio.TemplateParameter.ProductName)
            ' The caret is parked past the end rather than after the inserted placeholder. A
            ' second insert from this menu then splices at the end of the subject.
            TicketSubjectTextBox.SelectionStart = TicketSubjectTextBox.Text.Length + 1
        End If
        ' The ticket response subject is a plain box, separate from the response body checked
        ' below, so it uses the Text splice rather than a document insert.
        If TicketResponeseSubjectTextBox.Focused Then
            TicketResponeseSubjectTextBox.Text = TicketResponeseSubjectTextBox.Text.Insert(TicketResponeseSubjectTextBox.SelectionStart, ZENTAVIO.AlriVio.TemplateParameter.ProductName)
            TicketResponeseSubjectTextBox.SelectionStart = TicketResponeseSubjectTextBox.Text.Length + 1
        End If
        ' The service work order subject boxes receive ProductName the same way they receive
        ' Remarks, with the same splice and caret handling.
        If ServiceWorkOrderFromTicketSubjectTextBox.Focused Then
            ServiceWorkOrderFromTicketSubjectTextBox.Text = ServiceWorkOrderFromTicketSubjectTextBox.Text.Insert(ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart, ZENTAVIO.AlriVio.TemplateParameter.ProductName)
            ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart = ServiceWorkOrderFromTicketSubjectTextBox.Text.Length + 1
        End If
        ' If the subject is empty, SelectionStart is 0 and Insert returns just the placeholder.
        ' The caret then goes after it.
        If ServiceWorkOrderSubjectTextBox.Focused Then
            ServiceWorkOrderSubjectTextBox.Text = ServiceWorkOrderSubjectTextBox.Text.Insert(ServiceWorkOrderSubjectTextBox.SelectionStart, ZENTAVIO.AlriVio.TemplateParameter.ProductName)
            ServiceWorkOrderSubjectTextBox.SelectionStart = ServiceWorkOrderSubjectTextBox.Text.Length + 1
        End If
        ' Back on the rich bodies, the handler checks the ticket mail body, then the ticket
        ' response body, then both service work order bodies.
        If TicketMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.ProductName)
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' The response body accepts ProductName in addition to its subject box above, so a
        ' response template can name the product in both places.
        If TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.ProductName)
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' The service work order body takes ProductName at its caret, and the caret then goes to
        ' the document's end.
        If SWOMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.ProductName)
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.ProductName)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' ProductID covers the same fields as the ProductName handler: the cancel body, the four
    ''' subject boxes, and the ticket, ticket response and both service work order bodies.
    ''' </summary>
    Private Sub NoProdukToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NoProdukToolStripMenuItem.Click
        ' The cancel body accepts ProductID alongside SalesDetailNo and Qty, so a cancel template
        ' can identify a product by both ID and name.
        If CancelMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.ProductID)
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' For example, Text "Item" with the caret at 4 becomes "Item" followed by the placeholder,
        ' and the caret ends after the last character.
        If TicketSubjectTextBox.Focused Then
            TicketSubjectTextBox.Text = TicketSubjectTextBox.Text.Insert(TicketSubjectTextBox.SelectionStart, ZENTAVIO.AlriVio.TemplateParameter.ProductID)
            TicketSubjectTextBox.SelectionStart = TicketSubjectTextBox.Text.Length + 1
        End If
        ' The ticket response subject box gets ProductID through the same Text splice used for
        ' ProductName.
        If TicketResponeseSubjectTextBox.Focused Then
            TicketResponeseSubjectTextBox.Text = TicketResponeseSubjectTextBox.Text.Insert(TicketResponeseSubjectTextBox.SelectionStart, ZENTAVIO.AlriVio.TemplateParameter.ProductID)
            TicketResponeseSubjectTextBox.SelectionStart = TicketResponeseSubjectTextBox.Text.Length + 1
        End If
        ' This branch matches the ProductName handler for this subject box, except for the
        ' TemplateParameter member inserted.
        If ServiceWorkOrderFromTicketSubjectTextBox.Focused Then
            ServiceWorkOrderFromTicketSubjectTextBox.Text = ServiceWorkOrderFromTicketSubjectTextBox.Text.Insert(ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart, ZENTAVIO.AlriVio.TemplateParameter.ProductID)
            ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart = ServiceWorkOrderFromTicketSubjectTextBox.Text.Length + 1
        End If
        ' If a subject box and a rich body are both listed, only the control holding focus
        ' changes, because each test reads Focused independently.
        If ServiceWorkOrderSubjectTextBox.Focused Then
            ServiceWorkOrderSubjectTextBox.Text = ServiceWorkOrderSubjectTextBox.Text.Insert(ServiceWorkOrderSubjectTextBox.SelectionStart, ZENTAVIO.AlriVio.TemplateParameter.ProductID)
            ServiceWorkOrderSubjectTextBox.SelectionStart = ServiceWorkOrderSubjectTextBox.Text.Length + 1
        End If
        ' If the caret sits at the start of the ticket body, ProductID becomes its first text and
        ' the caret then jumps past everything already there.
        If TicketMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.ProductID)
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' The ticket response body accepts ProductID, mirroring its ProductName branch.
        If TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.ProductID)
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' The service work order body takes ProductID with the same insert and caret steps as its
        ' ProductName branch.
        If SWOMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.ProductID)
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        ' The last branch covers the service work order body created from a ticket. The void and
        ' technician bodies have no ProductID branch.
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, ZENTAVIO.AlriVio.TemplateParameter.ProductID)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub
End Class
