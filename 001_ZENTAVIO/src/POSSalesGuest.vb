' Maps rows of the dbo.POSSalesGuest table to objects through LINQ to SQL attributes, holding the
' guest details attached to one point-of-sale sale. Each column attribute names the private field
' that LINQ to SQL reads and writes directly, so loading a row fills the fields without running
' the property setters. The class raises no change events, so a DataContext must compare each
' object against the original values it kept to find edits.
Imports System.Data.Linq.Mapping

''' <summary>
''' No column here carries IsPrimaryKey, and POSSalesNo is the only column declared NOT NULL; every
''' other column accepts Nothing.
''' </summary>
<Table(Name:="dbo.POSSalesGuest")>
Public Class POSSalesGuest

    Private _POSSalesNo As Long
    Private _ReferralNo As String
    Private _GuestName As String
    Private _GuestAddress As String
    Private _GuestContact As String
    Private _IsMale As System.Nullable(Of Boolean)
    Private _Description As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_POSSalesNo", DbType:="BigInt NOT NULL")>
    Public Property POSSalesNo() As Long
        Get
            Return Me._POSSalesNo
        End Get
        Set(value As Long)
            If ((Me._POSSalesNo = value) = False) Then
                Me._POSSalesNo = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) is fixed width, so a stored "R1" comes back as "R1" followed by eight spaces, and
    ''' comparing it with the unpadded "R1" finds them different.
    ''' </summary>
    <Column(Storage:="_ReferralNo", DbType:="Char(10)")>
    Public Property ReferralNo() As String
        Get
            Return Me._ReferralNo
        End Get
        Set(value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so
            ' changing "Guest" to "guest" still counts as a change.
            If (String.Equals(Me._ReferralNo, value) = False) Then
                Me._ReferralNo = value
            End If
        End Set
    End Property

    <Column(Storage:="_GuestName", DbType:="VarChar(50)")>
    Public Property GuestName() As String
        Get
            Return Me._GuestName
        End Get
        Set(value As String)
            If (String.Equals(Me._GuestName, value) = False) Then
                Me._GuestName = value
            End If
        End Set
    End Property

    <Column(Storage:="_GuestAddress", DbType:="VarChar(200)")>
    Public Property GuestAddress() As String
        Get
            Return Me._GuestAddress
        End Get
        Set(value As String)
            If (String.Equals(Me._GuestAddress, value) = False) Then
                Me._GuestAddress = value
            End If
        End Set
    End Property

    <Column(Storage:="_GuestContact", DbType:="VarChar(50)")>
    Public Property GuestContact() As String
        Get
            Return Me._GuestContact
        End Get
        Set(value As String)
            If (String.Equals(Me._GuestContact, value) = False) Then
                Me._GuestContact = value
            End If
        End Set
    End Property

    <Column(Storage:="_IsMale", DbType:="Bit")>
    Public Property IsMale() As System.Nullable(Of Boolean)
        Get
            Return Me._IsMale
        End Get
        Set(value As System.Nullable(Of Boolean))
            ' A Nullable with no value equals Nothing, so Nothing to Nothing leaves the field
            ' untouched, while Nothing to True assigns it.
            If (Me._IsMale.Equals(value) = False) Then
                Me._IsMale = value
            End If
        End Set
    End Property

    <Column(Storage:="_Description", DbType:="VarChar(MAX)")>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me._Description = value
            End If
        End Set
    End Property
End Class
