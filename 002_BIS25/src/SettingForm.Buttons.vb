' Backs the settings dialog's buttons, check boxes and template menu items. Most handlers open a
' standard dialog, a formula editor or a browse form and copy the accepted result back into a
' control on this form; a cancelled dialog leaves the control as it was. The printer button fills
' PrinterNameLabel, and the create button reads that label to choose which printer gets a new
' paper size. The "use default" check boxes turn the matching inputs on or off and fill in a path
' under the application folder. The menu-item handlers insert a TemplateParameter token into
' whichever template editor currently has focus.
Imports IxroRel
Imports ZENTAVIO.AlriVio
Imports IxroRel.HardwareController
Imports IxroRel.Cryptography
Imports DevExpress.XtraEditors

Partial Public Class SettingForm
    Inherits XtraForm

    ''' <summary>
    ''' Returns an empty string, without calling TripleDES.Decrypt, when Str is Nothing or only
    ''' whitespace. Otherwise it passes the untrimmed Str to Decrypt and returns that result, so "
    ''' " gives "" but " abc" goes to Decrypt as is.
    ''' </summary>
    Private Function DecryptPassword(ByVal Str As String) As String
        Dim val As String = ""
        If Str Is Nothing OrElse Str.Trim = "" Then
            Return val
        Else
            val = TripleDES.Decrypt(Str)
        End If
        Return val
    End Function

    Private Sub BatalButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Setting DialogResult to Cancel lets a caller that used ShowDialog see the cancel. Close then
    ''' shuts the form.
    ''' </summary>
    Private Sub BatalButton_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BatalButton.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        ' The dialog opens on the saved MySettings.ListViewFont. The chosen font is stored on
        ' BrowseButton.Font, so the button itself holds the pending selection until something
        ' reads it back.
        Using dialog As New FontDialog
            dialog.Font = MySettings.ListViewFont
            If dialog.ShowDialog() = DialogResult.OK Then
                BrowseButton.Font = dialog.Font
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Scroll is raised only when the user moves the slider by mouse or keyboard. Setting
    ''' TransparancyTrackBar.Value in code does not refresh this label, so any code that sets the
    ''' value must also set the label text.
    ''' </summary>
    Private Sub TransparancyTrackBar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransparancyTrackBar.Scroll
        TransparancyLabel.Text = TransparancyTrackBar.Value.ToString
    End Sub

    ''' <summary>
    ''' The chosen printer name goes only into PrinterNameLabel. CreateButton_Click reads it from
    ''' there, so the label acts as the selected-printer state for paper creation.
    ''' </summary>
    Private Sub ChoosePrinterButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChoosePrinterButton.Click
        Using pd As New PrintDialog()
            If pd.ShowDialog() = DialogResult.OK Then
                PrinterNameLabel.Text = pd.PrinterSettings.PrinterName
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Creates a paper size on the printer in PrinterNameLabel. In custom mode it checks name,
    ''' height and width in that order, and the first blank one stops the click with its own warning
    ''' and focus. For example, a name of "A" with a blank height shows the height warning and never
    ''' looks at width. Otherwise it registers the preset sizes that are ticked.
    ''' </summary>
    Private Sub CreateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateButton.Click
        ' If no printer has been chosen, the click does nothing and shows no message.
        If PrinterNameLabel.Text.Trim = "" Then Exit Sub
        If CustomRadioButton.Checked Then
            If PaperNameTextBox.Text.Trim = "" Then
                MessageBox.ShowPaperNameWarning()
                PaperNameTextBox.Focus()
                Exit Sub
            End If
            If PaperHeightMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowPaperHeightWarning()
                PaperHeightMultiTypeTextBox.Focus()
                Exit Sub
            End If
            If PaperWidthNameMultiTypeTextBox.Text.Trim = "" Then
                MessageBox.ShowPaperWidthWarning()
                PaperWidthNameMultiTypeTextBox.Focus()
                Exit Sub
            End If
            ' The arguments go as width then height, which is the reverse of the order the fields
            ' are checked above. Each decimal is narrowed to Single by CSng, so values with more
            ' than about seven significant digits are rounded.
            Printer.AddCustomPaperSize(PrinterNameLabel.Text.Trim, PaperNameTextBox.Text.Trim, CSng(PaperWidthNameMultiTypeTextBox.TextToDecimal), CSng(PaperHeightMultiTypeTextBox.TextToDecimal))
            MessageBox.ShowPaperCreatedWarning()
        Else
            ' created makes sure the success message appears only when at least one preset was
            ' actually added. If nothing is ticked, the click does nothing and shows no message.
            Dim created As Boolean = False
            If FakturCheckBox.Checked Then
                ' The paper name is the check box's caption text, so changing FakturCheckBox.Text
                ' changes the name registered on the printer.
                Printer.AddCustomPaperSize(PrinterNameLabel.Text.Trim, FakturCheckBox.Text, 215.9F, 139.7F)
                created = True
            End If
            If created Then
                MessageBox.ShowPaperCreatedWarning()
            End If

        End If


    End Sub

    Private Sub BrowsePathButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowsePathButton.Click
        ' Unlike ImageButton_Click, this dialog is not started at the current ReportPathTextBox
        ' value, and new folders cannot be created from it.
        Using dialog As New FolderBrowserDialog
            dialog.Description = "Pilih Lokasi Laporan"
            dialog.ShowNewFolderButton = False
            If dialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ReportPathTextBox.Text = dialog.SelectedPath
            End If
        End Using
    End Sub

    Private Sub ImageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImageButton.Click
        Using dialog As New FolderBrowserDialog
            dialog.ShowNewFolderButton = False
            ' A non-blank current path is used as the start folder, so the dialog reopens where
            ' the user last pointed it.
            If ImageTextBox.Text.Trim <> "" Then
                dialog.SelectedPath = ImageTextBox.Text
            End If
            If dialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ImageTextBox.Text = dialog.SelectedPath
            End If
        End Using
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub IsDefaultPrinterCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IsDefaultPrinterCheckBox.CheckedChanged
        ' When the system default printer is chosen, the explicit printer combo is locked, but its
        ' selection is kept.
        PrinterComboBox.Enabled = Not IsDefaultPrinterCheckBox.Checked
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' No filter is set, so any file type can be picked as the logo. RestoreDirectory puts the
        ' process's current directory back after the dialog closes.
        Using dialog As New OpenFileDialog
            dialog.Multiselect = False
            dialog.RestoreDirectory = True
            If dialog.ShowDialog() = DialogResult.OK Then
                LogoTextBox.Text = dialog.FileName
            End If
        End Using
    End Sub

    Private Sub PointFormulaButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PointFormulaButton.Click
        ' Each formula button follows the same pattern: set the editor's FormulaType, load the
        ' current text into RichTextBox1, and on OK write back the trimmed result. Cancel leaves
        ' the text box untouched. The form is disposed explicitly because a form shown with
        ' ShowDialog is not disposed when it closes.
        Dim frmEditFormula As New FormulaEditorForm
        frmEditFormula.FormulaType = FormulaEditorForm.FormulaTypes.Poin
        frmEditFormula.RichTextBox1.Text = PointFormulaMultiTypeTextBox.Text
        If frmEditFormula.ShowDialog = DialogResult.OK Then
            PointFormulaMultiTypeTextBox.Text = frmEditFormula.RichTextBox1.Text.Trim
        End If
        frmEditFormula.Dispose()
    End Sub

    Private Sub IsDefaultReportCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IsDefaultReportCheckBox.CheckedChanged
        ' Ticking the box locks the path input and the browse button and forces the path to the
        ' Report folder under the application directory. Unticking unlocks them but keeps that
        ' forced path until the user changes it.
        ReportPathTextBox.Enabled = Not IsDefaultReportCheckBox.Checked
        BrowsePathButton.Enabled = Not IsDefaultReportCheckBox.Checked
        If IsDefaultReportCheckBox.Checked Then ReportPathTextBox.Text = My.Application.Info.DirectoryPath & "\Report"
    End Sub

    ''' <summary>
    ''' Holds the image-folder toggle logic apart from the event, so the same rules can run without
    ''' an event. Nothing changes while IsDefaultImageCheckBox is disabled, so the image inputs keep
    ''' whatever state they had.
    ''' </summary>
    Private Sub IsDefaultImageCheckBoxCheckedChanged()
        If IsDefaultImageCheckBox.Enabled Then
            ImageButton.Enabled = Not IsDefaultImageCheckBox.Checked
            ImageTextBox.Enabled = Not IsDefaultImageCheckBox.Checked
            ' When ticked, the folder is forced to the Image folder under the application
            ' directory. Unticking keeps that path in the box.
            If IsDefaultImageCheckBox.Checked Then ImageTextBox.Text = My.Application.Info.DirectoryPath & "\Image"
        End If
    End Sub

    Private Sub IsDefaultImageCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IsDefaultImageCheckBox.CheckedChanged
        ' Forwards to the parameterless method that holds the logic.
        IsDefaultImageCheckBoxCheckedChanged()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseProductButton.Click
        ' Lists all inventory items. SelectedObject must be a ZENTAVIO.Product, otherwise CType
        ' throws InvalidCastException.
        Dim frmBrowse As New BrowseForm
        frmBrowse.BrowseType = BrowseForm.BrowseTypes.AllInventoryItems
        If frmBrowse.ShowDialog = DialogResult.OK Then
            ' The combo is rebound with the chosen product first, so the SelectedValue set on the
            ' next line can find a matching ProductNo in its list.
            Binding.RebindingProductComboBox(CType(frmBrowse.SelectedObject, ZENTAVIO.Product), ProductDefaultMembershipMultiColumnComboBox)
            ProductDefaultMembershipMultiColumnComboBox.SelectedValue = CType(frmBrowse.SelectedObject, ZENTAVIO.Product).ProductNo
        End If
        frmBrowse.Dispose()
    End Sub

    Private Sub FormulaEditorButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormulaEditorDiscButton.Click
        ' Same edit-and-copy-back pattern as PointFormulaButton_Click, using the Disc formula type
        ' and the discount formula box.
        Dim frmEditFormula As New FormulaEditorForm
        frmEditFormula.FormulaType = FormulaEditorForm.FormulaTypes.Disc
        frmEditFormula.RichTextBox1.Text = DiscFormulaMultiTypeTextBox.Text
        If frmEditFormula.ShowDialog = DialogResult.OK Then
            DiscFormulaMultiTypeTextBox.Text = frmEditFormula.RichTextBox1.Text.Trim
        End If
        frmEditFormula.Dispose()
    End Sub

    Private Sub FormulaEditorSalesmanButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormulaEditorSalesmanButton.Click
        ' Same pattern with the Saleman formula type, editing the salesman commission formula
        ' text.
        Dim frmEditFormula As New FormulaEditorForm
        frmEditFormula.FormulaType = FormulaEditorForm.FormulaTypes.Saleman
        frmEditFormula.RichTextBox1.Text = SalesmanKomisiMultiTypeTextBox.Text
        If frmEditFormula.ShowDialog = DialogResult.OK Then
            SalesmanKomisiMultiTypeTextBox.Text = frmEditFormula.RichTextBox1.Text.Trim
        End If
        frmEditFormula.Dispose()
    End Sub

    Private Sub FormulaEditorKolektorButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormulaEditorKolektorButton.Click
        ' Same pattern with the Collector formula type, editing the collector commission formula
        ' text.
        Dim frmEditFormula As New FormulaEditorForm
        frmEditFormula.FormulaType = FormulaEditorForm.FormulaTypes.Collector
        frmEditFormula.RichTextBox1.Text = KolektorKomisiMultiTypeTextBox.Text
        If frmEditFormula.ShowDialog = DialogResult.OK Then
            KolektorKomisiMultiTypeTextBox.Text = frmEditFormula.RichTextBox1.Text.Trim
        End If
        frmEditFormula.Dispose()
    End Sub

    Private Sub VoucherFormulaButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VoucherFormulaButton.Click
        ' Same pattern with the Voucher formula type and the voucher formula box.
        Dim frmEditFormula As New FormulaEditorForm
        frmEditFormula.FormulaType = FormulaEditorForm.FormulaTypes.Voucher
        frmEditFormula.RichTextBox1.Text = VoucherFormulaMultiTypeTextBox.Text
        If frmEditFormula.ShowDialog = DialogResult.OK Then
            VoucherFormulaMultiTypeTextBox.Text = frmEditFormula.RichTextBox1.Text.Trim
        End If
        frmEditFormula.Dispose()
    End Sub

    Private Sub LotteryFormulaButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LotteryFormulaButton.Click
        ' Same pattern with the Lottery formula type and the lottery formula box.
        Dim frmEditFormula As New FormulaEditorForm
        frmEditFormula.FormulaType = FormulaEditorForm.FormulaTypes.Lottery
        frmEditFormula.RichTextBox1.Text = LotteryFormulaMultiTypeTextBox.Text
        If frmEditFormula.ShowDialog = DialogResult.OK Then
            LotteryFormulaMultiTypeTextBox.Text = frmEditFormula.RichTextBox1.Text.Trim
        End If
        frmEditFormula.Dispose()
    End Sub

    ''' <summary>
    ''' Each menu handler checks a fixed list of editors and inserts its token into any that has
    ''' focus. If none of the listed editors is focused, nothing is inserted. The sales date token
    ''' is offered only to the cancel and void mail editors.
    ''' </summary>
    Private Sub TanggalPenjualanToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TanggalPenjualanToolStripMenuItem.Click
        If CancelMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.SalesDate)
            ' After inserting, the caret moves to the end of the document, not just past the new
            ' token, so text after the old caret position is skipped over.
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If VoidMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.SalesDate)
            VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' The sales number token is offered to six rich editors: cancel, void, ticket, ticket
    ''' response, SWO and SWO-from-ticket.
    ''' </summary>
    Private Sub NoPenjualanToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NoPenjualanToolStripMenuItem.Click
        If CancelMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.SalesNo)
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If VoidMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.SalesNo)
            VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If TicketMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.SalesNo)
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.SalesNo)
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If SWOMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.SalesNo)
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.SalesNo)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' The customer name token is the only one offered to the technician field report, both its
    ''' title box and its rich body, and it also goes to the same six mail editors as the sales
    ''' number.
    ''' </summary>
    Private Sub NamaPelangganToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NamaPelangganToolStripMenuItem.Click
        If TechnicianFieldReportTitleTextBox.Focused Then
            ' A plain TextBox has no insert-at-caret call, so the text is rebuilt with
            ' String.Insert at SelectionStart. An active selection is not replaced, and the token
            ' lands before it.
            TechnicianFieldReportTitleTextBox.Text = TechnicianFieldReportTitleTextBox.Text.Insert(TechnicianFieldReportTitleTextBox.SelectionStart, TemplateParameter.CustomerName)
            ' Length + 1 is past the end, and TextBox puts the caret after the last character in
            ' that case, so the caret ends at the end of the text.
            TechnicianFieldReportTitleTextBox.SelectionStart = TechnicianFieldReportTitleTextBox.Text.Length + 1
        End If
        If TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.CustomerName)
            TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TechnicianFieldReportHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If CancelMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.CustomerName)
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If VoidMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.CustomerName)
            VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If TicketMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.CustomerName)
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.CustomerName)
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If SWOMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.CustomerName)
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.CustomerName)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' The subtotal token is offered only to the cancel and void mail editors.
    ''' </summary>
    Private Sub SubTotalPenjualanToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SubTotalPenjualanToolStripMenuItem.Click
        If CancelMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.SubTotal)
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If VoidMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.SubTotal)
            VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' The grand total token goes to the cancel and void editors, the three subject text boxes
    ''' (ticket, SWO from ticket and SWO), and the ticket, ticket response and two SWO rich editors.
    ''' </summary>
    Private Sub GrandTotaPenjualanlToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrandTotaPenjualanlToolStripMenuItem.Click
        If CancelMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.GrandTotal)
            CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = CancelMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If VoidMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.GrandTotal)
            VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = VoidMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If TicketSubjectTextBox.Focused Then
            ' Subject boxes are plain text boxes, so the token is spliced into the string at
            ' SelectionStart and the caret is then pushed to the end, the same way as the
            ' technician title.
            TicketSubjectTextBox.Text = TicketSubjectTextBox.Text.Insert(TicketSubjectTextBox.SelectionStart, TemplateParameter.GrandTotal)
            TicketSubjectTextBox.SelectionStart = TicketSubjectTextBox.Text.Length + 1
        End If
        If ServiceWorkOrderFromTicketSubjectTextBox.Focused Then
            ServiceWorkOrderFromTicketSubjectTextBox.Text = ServiceWorkOrderFromTicketSubjectTextBox.Text.Insert(ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart, TemplateParameter.GrandTotal)
            ServiceWorkOrderFromTicketSubjectTextBox.SelectionStart = ServiceWorkOrderFromTicketSubjectTextBox.Text.Length + 1
        End If
        If ServiceWorkOrderSubjectTextBox.Focused Then
            ServiceWorkOrderSubjectTextBox.Text = ServiceWorkOrderSubjectTextBox.Text.Insert(ServiceWorkOrderSubjectTextBox.SelectionStart, TemplateParameter.GrandTotal)
            ServiceWorkOrderSubjectTextBox.SelectionStart = ServiceWorkOrderSubjectTextBox.Text.Length + 1
        End If
        If TicketMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.GrandTotal)
            TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Focused Then
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.GrandTotal)
            TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = TicketResponseTemplateHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If SWOMailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.GrandTotal)
            SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
        If SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Focused Then
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.GrandTotal)
            SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = SWOMailFromTicketHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub


End Class
