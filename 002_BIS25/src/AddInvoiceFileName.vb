''' <summary>
''' Collects a report name and a .repx file name for an invoice template, either building a new
''' template or changing one the caller supplies. The caller sets FormState, InvoiceType and, for
''' editing, Template before showing the form, and Load copies an existing template's names into the
''' text boxes in Edit mode. OK checks that both fields are filled, writes them and the invoice type
''' into Template, and closes with DialogResult.OK so the caller can read Template back. Cancel
''' closes with DialogResult.Cancel and leaves Template untouched.
''' </summary>
Public Class AddInvoiceFileName

    Public Enum EnumState As Byte
        ADD = 1
        Edit = 2
    End Enum

    Private _Template As ZENTAVIO.InvoiceTemplate
    Private _InvoiceType As ZENTAVIO.AlriVio.Query.EnumInvoiceTemplateType
    ''' <summary>
    ''' Defaults to ADD, so a caller that never sets FormState gets a new template when OK is
    ''' pressed.
    ''' </summary>
    Private _FormState As EnumState = EnumState.ADD


    Private Sub SetBackButtonColor()
        BrowseButton.BackColor = MainForm.ThemeColor
        OKButton.BackColor = MainForm.ThemeColor
        BatalButton.BackColor = MainForm.ThemeColor
    End Sub

    Public Property FormState() As EnumState
        Get
            Return _FormState
        End Get
        Set(value As EnumState)
            _FormState = value
        End Set
    End Property

    Public Property InvoiceType() As ZENTAVIO.AlriVio.Query.EnumInvoiceTemplateType
        Get
            Return _InvoiceType
        End Get
        Set(value As ZENTAVIO.AlriVio.Query.EnumInvoiceTemplateType)
            _InvoiceType = value
        End Set
    End Property

    Public Property Template() As ZENTAVIO.InvoiceTemplate
        Get
            Return _Template
        End Get
        Set(value As ZENTAVIO.InvoiceTemplate)
            _Template = value
        End Set
    End Property

    Private Sub AddInvoiceFileName_Load(sender As Object, e As EventArgs) Handles Me.Load

        SetBackButtonColor()

        SetFormIcon(Me)

        ' Fixing both limits to the current size stops the user from resizing the dialog.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size

        ' In ADD mode, or in Edit mode with no Template, the boxes keep their designer text.
        If _FormState = EnumState.Edit Then
            If _Template IsNot Nothing Then
                ReportNameMultiTypeTextBox.Text = _Template.ReportName
                FileNameMultiTypeTextBox.Text = _Template.FileName
            End If
        End If

    End Sub

    Private Sub BrowseButton_Click(sender As Object, e As EventArgs) Handles BrowseButton.Click
        Using ofd = New OpenFileDialog
            ofd.InitialDirectory = ZENTAVIO.AlriVio.MySettings.ReportFolder
            ofd.Filter = "Report files (*.repx)|*.repx"
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' SafeFileName keeps only the name and extension, so a file picked outside
                ' ReportFolder is stored without its folder.
                FileNameMultiTypeTextBox.Text = ofd.SafeFileName
            End If
            ofd.Dispose()
        End Using
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        ' Text that is only whitespace counts as empty, but the untrimmed text is what gets
        ' stored.
        If ReportNameMultiTypeTextBox.Text.Trim = "" Then
            ReportNameMultiTypeTextBox.Focus()
            ShowInvoiceReportNameIsEmptydWarning()
            Exit Sub
        End If

        If FileNameMultiTypeTextBox.Text.Trim = "" Then
            FileNameMultiTypeTextBox.Focus()
            ShowFileNameIsEmptydWarning()
            Exit Sub
        End If

        ' In ADD mode a fresh non-default template replaces whatever Template held; in Edit mode
        ' the caller's own object is changed in place.
        If _FormState = EnumState.ADD Then
            _Template = New ZENTAVIO.InvoiceTemplate
            _Template.IsDefault = False
        ElseIf _FormState = EnumState.Edit Then

        End If

        _Template.FileName = FileNameMultiTypeTextBox.Text
        _Template.ReportName = ReportNameMultiTypeTextBox.Text
        _Template.InvoiceTemplateTypeNo = _InvoiceType
        _Template.FormType = "Form"

        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BatalButton_Click(sender As Object, e As EventArgs) Handles BatalButton.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
