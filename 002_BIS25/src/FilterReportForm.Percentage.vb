' Clamps the percentage text box to the range 0 to 100 whenever it or the day text box changes.
Imports BISFramework
Imports IxroRel

Partial Public Class FilterReportForm
  Inherits DevExpress.XtraEditors.XtraForm

  Private Sub PersenMultiTypeTextBox_TextChanged(sender As Object, e As EventArgs) Handles PersenMultiTypeTextBox.TextChanged, DayMultiTypeTextBox.TextChanged
    If CType(PersenMultiTypeTextBox, TextBox).Text.Trim <> "" Then
      If PersenMultiTypeTextBox.TextToInteger < 0 Then
        CType(PersenMultiTypeTextBox, TextBox).Text = "0"
      ElseIf PersenMultiTypeTextBox.TextToInteger > 100 Then
        ' For example "150" becomes "100"; this rewrite raises TextChanged again, but the new
        ' value is in range.
        CType(PersenMultiTypeTextBox, TextBox).Text = "100"
      End If
    End If
  End Sub

End Class
