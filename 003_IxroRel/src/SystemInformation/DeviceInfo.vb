Namespace SystemInformation
''' <summary>
''' One serial port or modem found by MyComputer.
''' </summary>
Public Class DeviceInfo
    Public Property PortName As String
    Public Property Caption As String
    Public Property Description As String
End Class
End Namespace
