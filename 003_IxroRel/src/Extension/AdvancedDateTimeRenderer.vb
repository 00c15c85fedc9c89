' Renders attributes for StringTemplate. A null value gives Nothing. With no format name it
' returns the value's own ToString. Otherwise it converts the value to Date and applies the format
' name, such as "yyyy-MM-dd".
Option Strict On
Imports Antlr.StringTemplate

Namespace Extension
Public Class AdvancedDateTimeRenderer
    Implements IAttributeRenderer
    Public Function ToString(ByVal o As Object) As String Implements IAttributeRenderer.ToString
        Return ToString(o, Nothing)
    End Function
    Public Function ToString(ByVal o As Object, ByVal formatName As String) As String Implements IAttributeRenderer.ToString
        If o Is Nothing Then
            Return Nothing
        End If
        If formatName Is Nothing Then
            Return o.ToString()
        End If
        Dim d As Date = Convert.ToDateTime(o)
        Return String.Format("{0:" & formatName & "}", d)
    End Function
End Class
End Namespace
