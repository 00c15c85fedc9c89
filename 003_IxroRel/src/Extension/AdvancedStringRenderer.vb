Option Strict On
Imports Antlr.StringTemplate

Namespace Extension
''' <summary>
''' Renders String attributes. The format names "upper" and "lower" change the case, and "xml"
''' escapes the text for the XML and HTML exports; any other name leaves the text as it is.
''' </summary>
Public Class AdvancedStringRenderer
    Implements IAttributeRenderer
    Public Function ToString(ByVal o As Object) As String Implements IAttributeRenderer.ToString
        Return ToString(o, Nothing)
    End Function
    Public Function ToString(ByVal o As Object, ByVal formatName As String) As String Implements IAttributeRenderer.ToString
        If o Is Nothing Then
            Return Nothing
        End If
        Select Case formatName
            Case "upper"
                Return o.ToString().ToUpper()
            Case "lower"
                Return o.ToString().ToLower()
            Case "xml"
                Return System.Security.SecurityElement.Escape(o.ToString())
            Case Else
                Return o.ToString()
        End Select
    End Function
End Class
End Namespace
