''' <summary>
''' One text message to send: the phone number and its text.
''' </summary>
Public Class SMSMessageClass
    Public Property NoHP As String
    Public Property Message As String
End Class
