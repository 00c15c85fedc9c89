' Adds to RoleAdvanceReport an IsChecked flag, which is False by default, and a ReportName string.
' Both are plain properties over private fields, with no validation or change notification.
Namespace AlriVio
Public Class RoleAdvanceReportInherit
    Inherits RoleAdvanceReport
    Private _IsChecked As Boolean
    Private _ReportName As String

    Public Property IsChecked() As Boolean
        Get
            Return _IsChecked
        End Get
        Set(ByVal value As Boolean)
            _IsChecked = value
        End Set
    End Property
    Public Property ReportName() As String
        Get
            Return _ReportName
        End Get
        Set(ByVal value As String)
            _ReportName = value
        End Set
    End Property

End Class
End Namespace
