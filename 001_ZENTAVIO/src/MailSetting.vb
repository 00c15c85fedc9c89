''' <summary>
''' Holds connection settings for mail: HostName (backed by _Host), Port, SSL, UserName and
''' Password. SSL starts True and is the only field given a starting value. Port starts at 0 and the
''' strings start as Nothing, so they carry no usable default. The password is kept as a plain
''' String.
''' </summary>
Public Class MailSetting

    Private _Host As String
    Public Property HostName() As String
        Get
            Return _Host
        End Get
        Set(ByVal value As String)
            _Host = value
        End Set
    End Property

    Private _Port As Integer
    Public Property Port() As Integer
        Get
            Return _Port
        End Get
        Set(ByVal value As Integer)
            _Port = value
        End Set
    End Property


    Private _SSL As Boolean = True
    Public Property SSL() As Boolean
        Get
            Return _SSL
        End Get
        Set(ByVal value As Boolean)
            _SSL = value
        End Set
    End Property

    Private _UserName As String
    Public Property UserName() As String
        Get
            Return _UserName
        End Get
        Set(ByVal value As String)
            _UserName = value
        End Set
    End Property

    Private _Password As String
    Public Property Password() As String
        Get
            Return _Password
        End Get
        Set(ByVal value As String)
            _Password = value
        End Set
    End Property
End Class
