''' <summary>
''' Collects a title and a message: Save rejects blank fields, stores the text in the title and
''' message properties and returns OK, which makes closing call RefreshLoker. Load applies the theme
''' colour, the opacity setting and the form icon, and sets the status only when IsInitializing is
''' false. LoadData enables Save only when SQL.CanUpdate allows it.
''' </summary>
Public Class CallingForm

    Private _title As String
    Private _message As String
    Public Property title() As String
        Get
            Return _title
        End Get
        Set(ByVal value As String)
            _title = value
        End Set
    End Property
    Public Property message() As String
        Get
            Return _message
        End Get
        Set(ByVal value As String)
            _message = value
        End Set
    End Property


    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Public Sub SetbuttonBackColor()
        SaveButton.BackColor = MainForm.ThemeColor
        ' The setting is treated as a percentage, so 80 gives opacity 0.8.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub
    Private Sub CategoryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CategoryForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A Cancel result skips the refresh.
        If DialogResult = System.Windows.Forms.DialogResult.OK Then
            RefreshLoker()
        End If
    End Sub
    Public Sub LoadData()
        SaveButton.Enabled = SQL.CanUpdate(86, ZENTAVIO.AlriVio.Query.ObjectTypes.Menu)
    End Sub

    Private Sub CategoryForm_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        If Not IsInitializing Then SetStatusLoading()
        SetbuttonBackColor()
        SetFormIcon(Me)
        If Not IsInitializing Then SetStatusReady()
    End Sub

    Private Sub ClearField()
        TitleMultiTypeTextBox.Clear()
        TitleMultiTypeTextBox.Focus()
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As System.EventArgs) Handles SaveButton.Click
        ' Trimming makes whitespace-only input count as blank, and the title is checked first, so
        ' only one warning appears.
        If TitleMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowTitleWarning()
            Exit Sub
        ElseIf MessageMultiTypeTextBox.Text.Trim = "" Then
            MessageBox.ShowMessageWarning()
            Exit Sub
        End If
        ' The untrimmed text is stored.
        title = TitleMultiTypeTextBox.Text
        message = MessageMultiTypeTextBox.Text

        ' On a form shown with ShowDialog, setting DialogResult closes it.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
