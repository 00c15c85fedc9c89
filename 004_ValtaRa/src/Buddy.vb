''' <summary>
''' Holds one account's state: credentials, profile fields (display name, custom status,
''' availability, image bytes), session flags and a contact list. It is marked Serializable so
''' instances can be serialized, as when IServer.ContactInformation returns one. The constructor
''' sets only the password and login flag and creates an empty contact list. UserName, Visible and
''' the profile fields stay at their defaults (Nothing or False) until set through their properties.
''' </summary>
<Serializable()> _
Public Class Buddy
    Private _password As String
    Private _Image As Byte()
    Private _CustomStatus As String
    Private _isLoggedIn As Boolean
    Private _visible As Boolean
    ''' <summary>
    ''' The constructor creates this empty, so Contacts is never Nothing unless the setter assigns
    ''' Nothing. ArrayList is untyped, so nothing enforces what kind of element is stored.
    ''' </summary>
    Private _contacts As ArrayList
    Private _UserName As String
    Private _DisplayName As String
    Private _Availbility As String

    Public Property Availbility() As String
        Get
            Return _Availbility
        End Get
        Set(ByVal value As String)
            _Availbility = value
        End Set
    End Property

    Public Property DisplayName() As String
        Get
            Return _DisplayName
        End Get
        Set(ByVal value As String)
            _DisplayName = value
        End Set
    End Property

    ''' <summary>
    ''' Both values pass through the property setters. UserName is not a parameter, so callers must
    ''' assign it separately.
    ''' </summary>
    Public Sub New(ByVal password As String, ByVal isLoggedIn As Boolean)
        Me.Password = password
        Me.IsLoggedIn = isLoggedIn
        _contacts = New ArrayList()
    End Sub

    Public Property UserName() As String
        Get
            Return _UserName
        End Get
        Set(ByVal value As String)
            _UserName = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return _password
        End Get
        Set(ByVal value As String)
            _password = value
        End Set
    End Property

    ''' <summary>
    ''' Arrays are reference types, so the getter hands out the stored array itself, and writes into
    ''' it change this Buddy's image.
    ''' </summary>
    Public Property Image() As Byte()
        Get
            Return _Image
        End Get
        Set(ByVal value As Byte())
            _Image = value
        End Set
    End Property

    Public Property CustomStatus() As String
        Get
            Return _CustomStatus
        End Get
        Set(ByVal value As String)
            _CustomStatus = value
        End Set
    End Property

    Public Property IsLoggedIn() As Boolean
        Get
            Return _isLoggedIn
        End Get
        Set(ByVal value As Boolean)
            _isLoggedIn = value
        End Set
    End Property

    Public Property Visible() As Boolean
        Get
            Return _visible
        End Get
        Set(ByVal value As Boolean)
            _visible = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the live list, so adding to or removing from the result edits this
    ''' Buddy's contacts directly. The setter replaces the whole list and accepts Nothing.
    ''' </summary>
    Public Property Contacts() As ArrayList
        Get
            Return _contacts
        End Get
        Set(ByVal value As ArrayList)
            _contacts = value
        End Set
    End Property
End Class
