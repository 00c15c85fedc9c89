' Holds a property name, its display name and a format string.
Namespace Extension
Public Class ExportProps
    Property NameProp As String
    Property DisplayNameProp As String
    Property Format As String

End Class
End Namespace
