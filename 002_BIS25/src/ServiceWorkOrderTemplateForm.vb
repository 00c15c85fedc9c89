' Lets a user edit the message templates attached to one service work order status: an HTML email
' body, an SMS text, a title and a send flag. The caller sets editedobject before showing the
' form. On load the form re-reads that status row from the database by its number and fills the
' editors from it. On save it re-reads the row again, copies the editor contents into it and
' passes it to SQL.SaveServiceWorkOrderStatusTemplate. A successful save closes with DialogResult
' OK, which FormClosed takes as the signal to refresh the status templates, and the many menu
' handlers each insert one TemplateParameter placeholder at the caret of the focused editor.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports IxroRel.AdoNetOOP
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.DXErrorProvider
Public Class ServiceWorkOrderTemplateForm
    Inherits XtraForm
    ''' <summary>
    ''' Holds the caller's status object until Load swaps it for the freshly read database row, so
    ''' after a successful load it no longer refers to the caller's instance.
    ''' </summary>
    Private _editedobj As ServiceWorkOrderStatus

    ''' <summary>
    ''' Must be set before the form is shown, because Load and Save read ServiceWorkOrderStatusNo
    ''' from it as the lookup key. If it is Nothing, Load leaves every editor at its designer
    ''' default and Save does nothing at all.
    ''' </summary>
    Public Property editedobject As ServiceWorkOrderStatus
        Get
            Return _editedobj
        End Get
        Set(value As ServiceWorkOrderStatus)
            _editedobj = value
        End Set
    End Property

    ''' <summary>
    ''' Called from Load so the theme colour and opacity are applied before the form first appears.
    ''' </summary>
    Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        CancelButton2.BackColor = MainForm.ThemeColor
        MenuStrip1.BackColor = MainForm.ThemeColor
        ' The setting is a percentage while Opacity is a fraction, so a stored 85 gives an opacity
        ' of 0.85 and a stored 100 gives a fully opaque form.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    ''' <summary>
    ''' Refreshes only after a save, because only SaveButton_Click sets DialogResult to OK. Cancel,
    ''' a not-found close during Load and a failed save that the user then abandons all skip the
    ''' refresh.
    ''' </summary>
    Private Sub CategoryForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        If Me.DialogResult = DialogResult.OK Then
            BISGlobalFunction.RefreshServiceWorkOrderStatusTemplate()
        End If
    End Sub

    ''' <summary>
    ''' Loading status is shown only outside initialization and is paired with SetStatusReady at the
    ''' end of the method.
    ''' </summary>
    Private Sub CategoryForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If IsInitializing = False Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        If editedobject IsNot Nothing Then
            ' The row is read again by its number rather than trusting the caller's copy, so the
            ' editors show what is currently stored.
            Dim obj As ServiceWorkOrderStatus = SQL.SelectObject(Of ServiceWorkOrderStatus)(DbColumns.ServiceWorkOrderStatusNo, _editedobj.ServiceWorkOrderStatusNo, "")
            ' The checkbox is set only after editedobject is replaced, so it shows ISSend from the
            ' row just read, not from the caller's object.
            If obj IsNot Nothing Then
                editedobject = obj
                IsSendMailCheckBox.Checked = obj.ISSend

                ' Each template field is copied only when it is not Nothing, so a missing template
                ' leaves that editor at its designer default instead of clearing it.
                If obj.EmailTemplate IsNot Nothing Then
                    ' The email template is stored as HTML, so it is loaded through HtmlText,
                    ' matching the HTML that Save writes back through GetHtmlText.
                    MailHtmlRichTextbox.HtmlRichEditControl.HtmlText = obj.EmailTemplate
                End If
                If obj.SMSTemplate IsNot Nothing Then
                    SMSRichTextBox.Text = obj.SMSTemplate
                End If
                ' The comparison reads as (Title.Trim = "") = False, so the title is copied only
                ' when it has visible characters. A title of "   " leaves the text box unchanged.
                If obj.Title IsNot Nothing AndAlso obj.Title.Trim = "" = False Then
                    TitleTextBox.Text = obj.Title
                End If
            Else
                ' Ready status is restored before the warning dialog so that the status bar does
                ' not stay in its loading state while the message is shown.
                If IsInitializing = False Then
                    SetStatusReady()
                End If
                ' Here obj is Nothing, so the name shown comes from the caller's object, which
                ' Load has not replaced.
                MessageBox.ShowStatusNotFoundWarning(editedobject.ServiceWorkOrderStatusName)
                ' The form closes without setting DialogResult to OK, so FormClosed does not
                ' refresh the templates.
                Me.Close()
            End If
        End If


        ' This step also runs after the not-found branch has already called SetStatusReady and
        ' Close, because the Else branch does not return early.
        If IsInitializing = False Then
            SetStatusReady()
        End If
    End Sub

    Private Sub ClearField()
    End Sub
    ''' <summary>
    ''' The status row is re-read instead of saving editedobject directly, so only the five template
    ''' fields below are overwritten and every other column keeps its stored value.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        If editedobject IsNot Nothing Then
            Dim obj As ServiceWorkOrderStatus = SQL.SelectObject(Of ServiceWorkOrderStatus)(DbColumns.ServiceWorkOrderStatusNo, editedobject.ServiceWorkOrderStatusNo, "")
            If obj IsNot Nothing Then
                ' Only the template-related fields are taken from the editors. Nothing else on the
                ' row is touched.
                obj.ISSend = IsSendMailCheckBox.Checked
                obj.SMSTemplate = SMSRichTextBox.Text
                ' The email is stored twice: EmailTemplate keeps the HTML markup from GetHtmlText,
                ' and EmailText keeps the control's plain text with the formatting removed.
                obj.EmailTemplate = MailHtmlRichTextbox.GetHtmlText
                obj.EmailText = MailHtmlRichTextbox.HtmlRichEditControl.Text
                obj.Title = TitleTextBox.Text
                ' On success DialogResult is set before Close, so FormClosed sees OK and refreshes
                ' the templates. On failure the form stays open with the user's edits intact so
                ' the save can be retried.
                If SQL.SaveServiceWorkOrderStatusTemplate(obj) Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    MessageBox.SaveSuccess()
                    Me.Close()
                Else
                    MessageBox.ShowSaveFailed()
                End If
            Else
                ' If the status row has disappeared since the form loaded, the warning is shown
                ' and the form stays open. DialogResult is not changed.
                MessageBox.ShowStatusNotFoundWarning(editedobject.ServiceWorkOrderStatusName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every placeholder handler follows the same pattern: it checks the title box, the SMS box and
    ''' the HTML email editor in turn and inserts the placeholder only into the one that reports
    ''' focus. If none is focused, the click changes nothing. This handler inserts the service work
    ''' order date placeholder.
    ''' </summary>
    Private Sub ToolStripMenuItem16_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem16.Click
        If TitleTextBox.Focused Then
            ' String.Insert at SelectionStart puts the placeholder at the caret. With "Order
            ' ready" and the caret at 6, the result is "Order " + placeholder + "ready". Any
            ' selected text is kept rather than replaced.
            TitleTextBox.Text = TitleTextBox.Text.Insert(TitleTextBox.SelectionStart, TemplateParameter.ServiceWorkOrderDate)
            ' Text.Length + 1 lies one past the end, so the caret is moved to the end of the whole
            ' text rather than to just after the inserted placeholder.
            TitleTextBox.SelectionStart = TitleTextBox.Text.Length + 1
        End If
        ' This uses the same string insertion as the title box, but the whole Text of the SMS box
        ' is reassigned.
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.ServiceWorkOrderDate)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        ' The HTML editor is checked through its inner HtmlRichEditControl, because focus lies
        ' there rather than on the wrapper control.
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            ' The placeholder is inserted into the document at the caret position, so it lands in
            ' the text and not inside the HTML markup.
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.ServiceWorkOrderDate)
            ' After the insert the caret is placed at the end of the document.
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' This handler inserts the sales number placeholder into the focused editor, using the same
    ''' three-branch pattern as the date handler.
    ''' </summary>
    Private Sub ToolStripMenuItem17_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem17.Click
        If TitleTextBox.Focused Then
            TitleTextBox.Text = TitleTextBox.Text.Insert(TitleTextBox.SelectionStart, TemplateParameter.SalesNo)
            TitleTextBox.SelectionStart = TitleTextBox.Text.Length + 1
        End If
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.SalesNo)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.SalesNo)
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' This handler inserts the customer name placeholder, using the same pattern.
    ''' </summary>
    Private Sub ToolStripMenuItem18_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem18.Click
        If TitleTextBox.Focused Then
            TitleTextBox.Text = TitleTextBox.Text.Insert(TitleTextBox.SelectionStart, TemplateParameter.CustomerName)
            TitleTextBox.SelectionStart = TitleTextBox.Text.Length + 1
        End If
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.CustomerName)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.CustomerName)
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' This handler inserts the grand total placeholder, using the same pattern.
    ''' </summary>
    Private Sub ToolStripMenuItem20_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem20.Click
        If TitleTextBox.Focused Then
            TitleTextBox.Text = TitleTextBox.Text.Insert(TitleTextBox.SelectionStart, TemplateParameter.GrandTotal)
            TitleTextBox.SelectionStart = TitleTextBox.Text.Length + 1
        End If
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.GrandTotal)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.GrandTotal)
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' This handler inserts the login user name placeholder. It has no title-box branch, so when
    ''' the title box is focused this item inserts nothing. Only the SMS and email editors receive
    ''' it.
    ''' </summary>
    Private Sub ToolStripMenuItem22_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem22.Click
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.LoginUserName)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.LoginUserName)
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' This handler inserts the date-time placeholder into the focused title, SMS or email editor.
    ''' </summary>
    Private Sub ToolStripMenuItem23_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem23.Click
        If TitleTextBox.Focused Then
            TitleTextBox.Text = TitleTextBox.Text.Insert(TitleTextBox.SelectionStart, TemplateParameter.DateTime)
            TitleTextBox.SelectionStart = TitleTextBox.Text.Length + 1
        End If
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.DateTime)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.DateTime)
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' This handler inserts the remarks placeholder, using the same pattern.
    ''' </summary>
    Private Sub ToolStripMenuItem24_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem24.Click
        If TitleTextBox.Focused Then
            TitleTextBox.Text = TitleTextBox.Text.Insert(TitleTextBox.SelectionStart, TemplateParameter.Remarks)
            TitleTextBox.SelectionStart = TitleTextBox.Text.Length + 1
        End If
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.Remarks)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.Remarks)
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' This handler inserts the product ID placeholder, using the same pattern.
    ''' </summary>
    Private Sub ToolStripMenuItem27_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem27.Click
        If TitleTextBox.Focused Then
            TitleTextBox.Text = TitleTextBox.Text.Insert(TitleTextBox.SelectionStart, TemplateParameter.ProductID)
            TitleTextBox.SelectionStart = TitleTextBox.Text.Length + 1
        End If
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.ProductID)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.ProductID)
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' This handler inserts the product name placeholder, using the same pattern.
    ''' </summary>
    Private Sub ToolStripMenuItem28_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem28.Click
        If TitleTextBox.Focused Then
            TitleTextBox.Text = TitleTextBox.Text.Insert(TitleTextBox.SelectionStart, TemplateParameter.ProductName)
            TitleTextBox.SelectionStart = TitleTextBox.Text.Length + 1
        End If
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.ProductName)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.ProductName)
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' This handler inserts the service work order number placeholder, using the same pattern.
    ''' </summary>
    Private Sub NoServiceWorkOrderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NoServiceWorkOrderToolStripMenuItem.Click
        If TitleTextBox.Focused Then
            TitleTextBox.Text = TitleTextBox.Text.Insert(TitleTextBox.SelectionStart, TemplateParameter.ServiceWorkOrderNo)
            TitleTextBox.SelectionStart = TitleTextBox.Text.Length + 1
        End If
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.ServiceWorkOrderNo)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.ServiceWorkOrderNo)
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' This handler inserts the "from status" placeholder of a status update, using the same
    ''' pattern. It pairs with the "to status" item below.
    ''' </summary>
    Private Sub UpdateFromToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpdateFromToolStripMenuItem.Click
        If TitleTextBox.Focused Then
            TitleTextBox.Text = TitleTextBox.Text.Insert(TitleTextBox.SelectionStart, TemplateParameter.ServiceWorkOrderFromstatus)
            TitleTextBox.SelectionStart = TitleTextBox.Text.Length + 1
        End If
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.ServiceWorkOrderFromstatus)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.ServiceWorkOrderFromstatus)
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' This handler inserts the "to status" placeholder of a status update, using the same pattern.
    ''' </summary>
    Private Sub UpdateToToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpdateToToolStripMenuItem.Click
        If TitleTextBox.Focused Then
            TitleTextBox.Text = TitleTextBox.Text.Insert(TitleTextBox.SelectionStart, TemplateParameter.ServiceWorkOrdertostatus)
            TitleTextBox.SelectionStart = TitleTextBox.Text.Length + 1
        End If
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.ServiceWorkOrdertostatus)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.ServiceWorkOrdertostatus)
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' This handler inserts the total estimated days placeholder, using the same pattern.
    ''' </summary>
    Private Sub EstimatedDaysToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EstimatedDaysToolStripMenuItem.Click
        If TitleTextBox.Focused Then
            TitleTextBox.Text = TitleTextBox.Text.Insert(TitleTextBox.SelectionStart, TemplateParameter.TotalEstimateDay)
            TitleTextBox.SelectionStart = TitleTextBox.Text.Length + 1
        End If
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.TotalEstimateDay)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.TotalEstimateDay)
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' Cancel is set explicitly so FormClosed skips the template refresh, and nothing typed into
    ''' the editors is saved.
    ''' </summary>
    Private Sub CancelButton2_Click(sender As Object, e As EventArgs) Handles CancelButton2.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' This handler inserts the DPNo placeholder into the focused editor, using the same pattern.
    ''' </summary>
    Private Sub DPNoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DPNoToolStripMenuItem.Click
        If TitleTextBox.Focused Then
            TitleTextBox.Text = TitleTextBox.Text.Insert(TitleTextBox.SelectionStart, TemplateParameter.DPNo)
            TitleTextBox.SelectionStart = TitleTextBox.Text.Length + 1
        End If
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.DPNo)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.DPNo)
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' This handler inserts the last remarks placeholder, using the same pattern.
    ''' </summary>
    Private Sub LastRemarksToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LastRemarksToolStripMenuItem.Click
        If TitleTextBox.Focused Then
            TitleTextBox.Text = TitleTextBox.Text.Insert(TitleTextBox.SelectionStart, TemplateParameter.LastRemarks)
            TitleTextBox.SelectionStart = TitleTextBox.Text.Length + 1
        End If
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.LastRemarks)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.LastRemarks)
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' This handler inserts the reference number placeholder, using the same pattern.
    ''' </summary>
    Private Sub RefNoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefNoToolStripMenuItem.Click
        If TitleTextBox.Focused Then
            TitleTextBox.Text = TitleTextBox.Text.Insert(TitleTextBox.SelectionStart, TemplateParameter.RefNo)
            TitleTextBox.SelectionStart = TitleTextBox.Text.Length + 1
        End If
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.RefNo)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.RefNo)
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' This handler inserts the customer company name placeholder, using the same pattern.
    ''' </summary>
    Private Sub CustomerCompanyNameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CustomerCompanyNameToolStripMenuItem.Click
        If TitleTextBox.Focused Then
            TitleTextBox.Text = TitleTextBox.Text.Insert(TitleTextBox.SelectionStart, TemplateParameter.CustomerCompanyName)
            TitleTextBox.SelectionStart = TitleTextBox.Text.Length + 1
        End If
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.CustomerCompanyName)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.CustomerCompanyName)
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' This handler inserts the ticket ID placeholder, using the same pattern.
    ''' </summary>
    Private Sub TicketNoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TicketNoToolStripMenuItem.Click
        If TitleTextBox.Focused Then
            TitleTextBox.Text = TitleTextBox.Text.Insert(TitleTextBox.SelectionStart, TemplateParameter.TicketID)
            TitleTextBox.SelectionStart = TitleTextBox.Text.Length + 1
        End If
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.TicketID)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.TicketID)
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' This handler inserts the subject placeholder, using the same pattern.
    ''' </summary>
    Private Sub SubjectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SubjectToolStripMenuItem.Click
        If TitleTextBox.Focused Then
            TitleTextBox.Text = TitleTextBox.Text.Insert(TitleTextBox.SelectionStart, TemplateParameter.Subject)
            TitleTextBox.SelectionStart = TitleTextBox.Text.Length + 1
        End If
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.Subject)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.Subject)
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' This handler inserts the ticket date placeholder, using the same pattern.
    ''' </summary>
    Private Sub TanggalTicketToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TanggalTicketToolStripMenuItem.Click
        If TitleTextBox.Focused Then
            TitleTextBox.Text = TitleTextBox.Text.Insert(TitleTextBox.SelectionStart, TemplateParameter.TicketDate)
            TitleTextBox.SelectionStart = TitleTextBox.Text.Length + 1
        End If
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.TicketDate)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.TicketDate)
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub


    ''' <summary>
    ''' This handler inserts the reference subject placeholder, using the same pattern.
    ''' </summary>
    Private Sub RefSubjectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefSubjectToolStripMenuItem.Click
        If TitleTextBox.Focused Then
            TitleTextBox.Text = TitleTextBox.Text.Insert(TitleTextBox.SelectionStart, TemplateParameter.RefSubject)
            TitleTextBox.SelectionStart = TitleTextBox.Text.Length + 1
        End If
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.RefSubject)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.RefSubject)
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    ''' <summary>
    ''' This handler inserts the reference message placeholder, using the same pattern.
    ''' </summary>
    Private Sub RefMessageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefMessageToolStripMenuItem.Click
        If TitleTextBox.Focused Then
            TitleTextBox.Text = TitleTextBox.Text.Insert(TitleTextBox.SelectionStart, TemplateParameter.RefMessage)
            TitleTextBox.SelectionStart = TitleTextBox.Text.Length + 1
        End If
        If SMSRichTextBox.Focused Then
            SMSRichTextBox.Text = SMSRichTextBox.Text.Insert(SMSRichTextBox.SelectionStart, TemplateParameter.RefMessage)
            SMSRichTextBox.SelectionStart = SMSRichTextBox.Text.Length + 1
        End If
        If MailHtmlRichTextbox.HtmlRichEditControl.Focused Then
            MailHtmlRichTextbox.HtmlRichEditControl.Document.InsertText(MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition, TemplateParameter.RefMessage)
            MailHtmlRichTextbox.HtmlRichEditControl.Document.CaretPosition = MailHtmlRichTextbox.HtmlRichEditControl.Document.Range.End
        End If
    End Sub

    Private Sub SMSRichTextBox_TextChanged(sender As Object, e As EventArgs) Handles SMSRichTextBox.TextChanged

    End Sub
End Class
