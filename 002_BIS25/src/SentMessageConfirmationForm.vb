' Lets the user pick one of three destinations in a modal dialog. Each choice button stores its
' choice in _destination and sets DialogResult to OK, which closes the dialog, while cancel
' returns No. Callers should check for OK before reading destination.
Imports ZENTAVIO.AlriVio

Public Class SentMessageConfirmationForm
    Public Enum SentDestination As Byte
        sentemail = 0
        sentsms = 1
        sentboth = 2
    End Enum

    ''' <summary>
    ''' Holds zero, so sentemail, until a choice button is clicked.
    ''' </summary>
    Private _destination As SentDestination

    Public ReadOnly Property destination() As SentDestination
        Get
            Return _destination
        End Get
    End Property

    ''' <summary>
    ''' Set the button color and the transparency of the form
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetbuttonBackColor()
        Me.SentEmailButton.BackColor = MainForm.ThemeColor
        Me.SendSmsButton.BackColor = MainForm.ThemeColor
        Me.SentBothButton.BackColor = MainForm.ThemeColor
        Me.ButtonCancel.BackColor = MainForm.ThemeColor
        ' Transparancy is read as a percentage, so 80 gives an Opacity of 0.8.
        Me.Opacity = MySettings.Transparancy / 100
    End Sub

    Private Sub CategoryForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Runs on Load, so colors and opacity are applied before the form appears.
        SetbuttonBackColor()
        SetFormIcon(Me)
    End Sub

    Private Sub SaveButton_Click(sender As System.Object, e As System.EventArgs) Handles SentEmailButton.Click
        SetStatusLoading()
        _destination = SentDestination.sentemail
        ' On a modal form this closes it once the handler returns.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        SetStatusReady()
    End Sub

    Private Sub SendSmsButton_Click(sender As Object, e As EventArgs) Handles SendSmsButton.Click
        SetStatusLoading()
        _destination = SentDestination.sentsms
        Me.DialogResult = Windows.Forms.DialogResult.OK
        SetStatusReady()
    End Sub

    Private Sub SentBothButton_Click(sender As Object, e As EventArgs) Handles SentBothButton.Click
        SetStatusLoading()
        _destination = SentDestination.sentboth
        Me.DialogResult = Windows.Forms.DialogResult.OK
        SetStatusReady()
    End Sub


    Private Sub CancelButton_Click(sender As System.Object, e As System.EventArgs) Handles ButtonCancel.Click
        ' Leaves _destination unchanged.
        Me.DialogResult = Windows.Forms.DialogResult.No
    End Sub

End Class
