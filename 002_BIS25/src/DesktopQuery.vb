''' <summary>
''' Extends the base Query so that a successful desktop login also writes a login log entry and a
''' user session holding the machine's IPv4 address.
''' </summary>
Public Class DesktopQuery
    Inherits ZENTAVIO.AlriVio.Query

    Public Sub New()
    End Sub

    Public Sub New(ByVal Path As String)
        MyBase.New(Path)
        Me.UseEncryption = True
    End Sub

    ''' <summary>
    ''' Because this Shadows rather than overrides, calling Login through a base Query reference
    ''' skips both records.
    ''' </summary>
    Public Shadows Function Login(ByVal UserName As String, ByVal Pass As String) As Boolean
        If MyBase.Login(UserName, Pass) Then
            InsertLog(ZENTAVIO.AlriVio.Query.EnumActionType.Login, "Login from " & My.Computer.Name, Nothing, ZENTAVIO.AlriVio.Query.EnumSource.Desktop, Nothing, Nothing, Nothing)
            InsertUserSession(IxroRel.SystemInformation.MyComputer.IPAddressV4())
            Return True
        Else
            Return False
        End If
    End Function

End Class
