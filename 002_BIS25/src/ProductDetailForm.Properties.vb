' Keeps the product and user log being edited, colours the form's buttons with the main form's
' theme colour, sets opacity from settings, and tracks a status that raises StatusFormChanged only
' when the value actually changes.
Imports DevExpress.XtraReports.UI
Imports IxroRel.Control
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles
Imports ZENTAVIO.AlriVio.Content
Imports IxroRel
Imports ZENTAVIO.AlriVio


Partial Public Class ProductDetailForm
    Inherits DevExpress.XtraEditors.XtraForm


#Region "Property"
    Public Property EditedUserLog As ZENTAVIO.UserLog
    Public Property EditedObject As ZENTAVIO.Product
#End Region

    Public Sub SetbuttonBackColor()
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.SaveButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        Me.BrowseSalesPriceButton.BackColor = MainForm.ThemeColor

        Me.BrowseImageButton.BackColor = MainForm.ThemeColor
        Me.CloseButton.BackColor = MainForm.ThemeColor
        Me.NextButton.BackColor = MainForm.ThemeColor
        Me.DeleteButton.BackColor = MainForm.ThemeColor

        Me.CaptureButton.BackColor = MainForm.ThemeColor
        ' Transparancy is a percentage, so 85 gives an opacity of 0.85.
        Me.Opacity = ZENTAVIO.AlriVio.MySettings.Transparancy / 100
    End Sub

    Public Property Status As StatusForm
        Get
            Return _State
        End Get
        Set(value As StatusForm)
            ' The event fires before _State is assigned, so handlers that read Status still see
            ' the old value.
            If value <> _State Then
                RaiseEvent StatusFormChanged(Me, value)
            End If
            _State = value
        End Set
    End Property

    Private Sub ProductGroupForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form is disposed as soon as it closes, so this instance cannot be shown again.
        Me.Dispose()
    End Sub

End Class
