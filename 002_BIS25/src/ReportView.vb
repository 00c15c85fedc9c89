''' <summary>
''' A report as listed in the report tabs (read from their grid rows by column name).
''' </summary>
Public Class ReportView
    Public Property ReportNo As Integer
    Public Property ReportType As Integer
End Class
