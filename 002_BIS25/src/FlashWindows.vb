''' <summary>
''' Draws attention to a window by flashing its caption: the title alternates with a marked one
''' the given number of times, or until StopFlashing.
''' </summary>
Public Class FlashWindows
    Public Enum enuFlashOptions
        FLASHW_STOP = 0
        FLASHW_CAPTION = 1
        FLASHW_TRAY = 2
        FLASHW_ALL = 3
    End Enum

    Private Const Mark As String = "* "
    Private ReadOnly Timers As New Dictionary(Of Form, System.Windows.Forms.Timer)

    Public Sub FlashWindow(ByVal frm As Form, ByVal options As enuFlashOptions, ByVal count As Integer)
        StopFlashing(frm)
        If options = enuFlashOptions.FLASHW_STOP OrElse count <= 0 Then Return
        Dim remaining As Integer = count * 2
        Dim t As New System.Windows.Forms.Timer With {.Interval = 500}
        AddHandler t.Tick, Sub()
                               If frm.Text.StartsWith(Mark) Then frm.Text = frm.Text.Substring(Mark.Length) Else frm.Text = Mark & frm.Text
                               remaining -= 1
                               If remaining <= 0 Then StopFlashing(frm)
                           End Sub
        Timers(frm) = t
        t.Start()
    End Sub

    Public Sub StopFlashing(ByVal frm As Form)
        Dim t As System.Windows.Forms.Timer = Nothing
        If Timers.TryGetValue(frm, t) Then
            t.Dispose()
            Timers.Remove(frm)
        End If
        If frm.Text.StartsWith(Mark) Then frm.Text = frm.Text.Substring(Mark.Length)
    End Sub
End Class
