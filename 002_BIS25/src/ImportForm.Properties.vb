' Styles the import form from shared theme settings, raises an event only when its status changes,
' and guards closing while the background worker runs.
Imports System.Threading.Thread
Imports Microsoft.VisualBasic.FileIO
Imports System.ComponentModel
Imports DevExpress.Spreadsheet

Partial Public Class ImportForm
    Inherits DevExpress.XtraEditors.XtraForm

    Public Sub SetbuttonBackColor()
        ImportButton.BackColor = MainForm.ThemeColor
        CloseButton.BackColor = MainForm.ThemeColor
        BrowseButton.BackColor = MainForm.ThemeColor
        RetrieveButton.BackColor = MainForm.ThemeColor
        ' A setting of 80 gives an opacity of 0.8.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

    Public Property Status() As StatusForm
        Get
            Return _State
        End Get
        Set(ByVal Value As StatusForm)
            If Not Value = _State Then
                ' Handlers run before _State is updated, so reading Status inside them still
                ' returns the old value.
                RaiseEvent StatusFormChanged(Me, Value)
            End If
            _State = Value
        End Set
    End Property

    Private Sub ImportForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Settings are saved first, so they are stored even when closing is cancelled below.
        MyConfig.Save()

        If BackgroundWorker1.IsBusy Then
            If MessageBox.ShowIsBusyWarning() = vbNo Then
                e.Cancel = True
            Else
                ' This only requests cancellation, and the form closes without waiting for the
                ' worker to stop.
                BackgroundWorker1.CancelAsync()
            End If
        End If
    End Sub
End Class
