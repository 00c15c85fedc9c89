''' <summary>
''' The custom settings file (MyAppConfig.CustomPath), kept like config.xml: one column per member
''' of CustomQuery.CustomSettings other than None, holding the value read into and saved from
''' Values.
''' </summary>
Public Class CustomMyAppConfig
    Inherits MyAppConfig

    Public ReadOnly Values As New Dictionary(Of CustomQuery.CustomSettings, String)

    Public Sub New(ByVal Path As String)
        MyBase.New(Path)
    End Sub

    Private Function Settings() As IEnumerable(Of CustomQuery.CustomSettings)
        Return [Enum].GetValues(GetType(CustomQuery.CustomSettings)).Cast(Of CustomQuery.CustomSettings).Where(Function(s) s <> CustomQuery.CustomSettings.None)
    End Function

    Public Sub AddCustomSettings()
        For Each s In Settings()
            AddSettings(s.ToString)
        Next
    End Sub

    Public Sub LoadCustomSettings()
        For Each s In Settings()
            Values(s) = ReadValue(s.ToString, "").ToString
        Next
    End Sub

    Public Sub SaveCustomSettings()
        For Each s In Settings()
            SetValue(s.ToString, If(Values.ContainsKey(s), Values(s), ""))
        Next
        Save()
    End Sub
End Class
