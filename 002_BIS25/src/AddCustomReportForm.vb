' Dialog that asks for a numeric report number and, when a report object is present, replaces any
' stored report having that number by deleting the old one before inserting. Each failure path
' sets DialogResult to None so the dialog stays open, and only a completed save returns OK.
Imports ZENTAVIO
Imports ZENTAVIO.AlriVio
Imports IxroRel
Imports IxroRel.AdoNetOOP

Public Class AddCustomReportForm
  Public Sub SetButtonBackColor()
    CloseButton.BackColor = MainForm.ThemeColor
    OKButton.BackColor = MainForm.ThemeColor

    ' Transparancy is read as a percentage, so 80 gives an Opacity of 0.8.
    Me.Opacity = MySettings.Transparancy / 100
  End Sub
  Private Sub AddCustomReportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Call SetButtonBackColor()
    My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
    SetFormIcon(Me)

  End Sub
  Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
    If IsNullOrEmptyString(TextBoxReportNo.Text) Then
      MsgBox("Report No tidak boleh kosong", MsgBoxStyle.Critical, MessageboxTitle)
      Me.DialogResult = Windows.Forms.DialogResult.None
      Exit Sub
    End If

    If Not IsNumeric(TextBoxReportNo.Text) Then
      MsgBox("Report No tidak valid", MsgBoxStyle.Critical, MessageboxTitle)
      Me.DialogResult = Windows.Forms.DialogResult.None
      Exit Sub
    End If

    ' CInt rounds numeric text, so "2.5" becomes 2.
    Dim ReportNo As Integer = CInt(TextBoxReportNo.Text)
    Try
      Dim CustomReport As CustomReport = Nothing
      If CustomReport IsNot Nothing Then
        ' Any existing report with this number is removed first so the insert never leaves two
        ' with the same number.
        Dim y = SQL.SelectObject(Of CustomReport)(DbColumns.ReportNo, ReportNo, "")
        If y IsNot Nothing Then
          SQL.Delete(y)
        End If
        SQL.Insert(CustomReport)
      Else
        MsgBox("Custom Report belum tersedia", MsgBoxStyle.Critical, MessageboxTitle)
        Me.DialogResult = Windows.Forms.DialogResult.None
        Exit Sub
      End If
    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Critical, MessageboxTitle)
      Me.DialogResult = Windows.Forms.DialogResult.None
      Exit Sub
    End Try

    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
    ' Cancel tells the caller nothing was saved.
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub
End Class
