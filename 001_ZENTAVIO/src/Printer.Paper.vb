''' <summary>
''' SettingForm adds a paper size to a printer through the printer row's class. That is a call to
''' the Windows print spooler's list of forms, which this program does not reach (it runs under Mono
''' here); it refuses plainly rather than pretend the paper was made.
''' </summary>
Partial Public Class Printer
    Public Shared Sub AddCustomPaperSize(ByVal PrinterName As String, ByVal PaperName As String, ByVal Width As Single, ByVal Height As Single)
        Throw New PlatformNotSupportedException("Adding the paper size '" & PaperName & "' to printer '" & PrinterName & "' needs the Windows print spooler, which this build does not reach.")
    End Sub
End Class
