' Converts between strings and UTF-8 byte arrays, which HierarchySerializer uses to move XML text
' through memory streams.
Namespace Extension
Class utilitiesString
    Public Shared Function UTF8ByteArrayToString(ByVal bytes As Byte()) As String
        Dim encoding As System.Text.UTF8Encoding = New System.Text.UTF8Encoding()
        Return encoding.GetString(bytes)
    End Function

    Public Shared Function StringToUTF8ByteArray(ByVal chars As String) As Byte()
        Dim encoding As System.Text.UTF8Encoding = New System.Text.UTF8Encoding()
        Return encoding.GetBytes(chars)
    End Function

End Class
End Namespace
