' Edits one string, a column name or a format, on a themed dialog. Callers set Type and
' EditedObject before showing it. Load picks the caption and label from Type and fills the text
' box. Save or Enter writes the text back into EditedObject before closing with OK.
Imports ZENTAVIO.AlriVio

Public Class RenameForm
    Public Sub SetbuttonBackColor()
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CancelsButton.BackColor = MainForm.ThemeColor
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Enum RenameType As Byte
        Column = 1
        Columnformat = 2
    End Enum

    Property Type As RenameType = RenameType.Column
    Property EditedObject As String

    Private Sub CategoryForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Disposes on every close path, so an instance is shown only once.
        Me.Dispose()
    End Sub

    Private Sub RenameForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then

        End If
    End Sub

    Private Sub CategoryForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Status calls run only when IsInitializing is False, bracketing the load work.
        If Not IsInitializing Then
            SetStatusLoading()
        End If
        SetbuttonBackColor()
        SetFormIcon(Me)
        ' Type defaults to Column; values outside the enum leave the designer's caption and label
        ' unchanged.
        If _Type = RenameType.Column Then
            Me.Text = "Rename"
            Me.RenameLabel.Text = "Nama Kolom"
        ElseIf _Type = RenameType.Columnformat Then
            Me.Text = "Formatting"
            Me.RenameLabel.Text = "Format"
        End If
        Me.RenameMultiTypeTextBox.Text = _EditedObject
        If Not IsInitializing Then
            SetStatusReady()
        End If
    End Sub

    Private Sub ClearField()
        RenameMultiTypeTextBox.Clear()
        RenameMultiTypeTextBox.Focus()
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        ' Copied before DialogResult is set, because setting OK closes a modal form.
        _EditedObject = Me.RenameMultiTypeTextBox.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub CancelsButton_Click(sender As Object, e As EventArgs) Handles CancelsButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub RenameMultiTypeTextBox_KeyDown(sender As Object, e As KeyEventArgs) Handles RenameMultiTypeTextBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            SaveButton_Click(Nothing, Nothing)
        End If
    End Sub
End Class
