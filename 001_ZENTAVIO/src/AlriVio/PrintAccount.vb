' Holds one line of account figures for printing: company header text, an account number, name and
' parent, a Decimal value, a group number, name and marker, a period range, and layout flags.
' Every property is a plain read/write wrapper over its field. CloneProperties is the only logic:
' it builds a copy of this line whose property values all come from another line.
Imports System.Security.Cryptography
Imports System.Linq.Expressions

Namespace AlriVio
Public Class PrintAccount

    Private _CompanyFax As String
    Public Property CompanyFax() As String
        Get
            Return _CompanyFax
        End Get
        Set(ByVal value As String)
            _CompanyFax = value
        End Set
    End Property

    Private _CompanyEmail As String
    Public Property CompanyEmail() As String
        Get
            Return _CompanyEmail
        End Get
        Set(ByVal value As String)
            _CompanyEmail = value
        End Set
    End Property

    Private _CompanyWebsite As String
    Public Property CompanyWebsite() As String
        Get
            Return _CompanyWebsite
        End Get
        Set(ByVal value As String)
            _CompanyWebsite = value
        End Set
    End Property

    Private _CompanyNpwp As String
    Public Property CompanyNPWP() As String
        Get
            Return _CompanyNpwp
        End Get
        Set(ByVal value As String)
            _CompanyNpwp = value
        End Set
    End Property

    Private _companyPhone As String
    Public Property CompanyPhone() As String
        Get
            Return _companyPhone
        End Get
        Set(ByVal value As String)
            _companyPhone = value
        End Set
    End Property

    Private _CompanyAddress As String
    Public Property CompanyAddress() As String
        Get
            Return _CompanyAddress
        End Get
        Set(ByVal value As String)
            _CompanyAddress = value
        End Set
    End Property

    Private _CompanyName As String
    Public Property CompanyName() As String
        Get
            Return _CompanyName
        End Get
        Set(ByVal value As String)
            _CompanyName = value
        End Set
    End Property

    ''' <summary>
    ''' AddLine and IsBold are only stored here; no code in this class reads them.
    ''' </summary>
    Private _AddLine As Boolean
    Public Property AddLine() As Boolean
        Get
            Return _AddLine
        End Get
        Set(ByVal value As Boolean)
            _AddLine = value
        End Set
    End Property

    ''' <summary>
    ''' Explicit 0, the same as the Integer default, so a new line starts at index 0.
    ''' </summary>
    Private _Idx As Integer = 0
    Public Property Idx() As Integer
        Get
            Return _Idx
        End Get
        Set(ByVal value As Integer)
            _Idx = value
        End Set
    End Property

    Private _ParentAccount As String
    Public Property ParentAccount() As String
        Get
            Return _ParentAccount
        End Get
        Set(ByVal value As String)
            _ParentAccount = value
        End Set
    End Property


    Private _NoAkun As String
    Public Property NoAkun() As String
        Get
            Return _NoAkun
        End Get
        Set(ByVal value As String)
            _NoAkun = value
        End Set
    End Property

    Private _Akun As String
    Public Property Akun() As String
        Get
            Return _Akun
        End Get
        Set(ByVal value As String)
            _Akun = value
        End Set
    End Property

    ''' <summary>
    ''' Decimal, 0 until set.
    ''' </summary>
    Private _Value As Decimal
    Public Property Value() As Decimal
        Get
            Return _Value
        End Get
        Set(ByVal value As Decimal)
            _Value = value
        End Set
    End Property

    Private _GroupMarker As String
    Public Property GroupMarker() As String
        Get
            Return _GroupMarker
        End Get
        Set(ByVal value As String)
            _GroupMarker = value
        End Set
    End Property

    ''' <summary>
    ''' The backing field is spelled _FromPeriode behind FromPeriod. An unset DateTime reads as
    ''' DateTime.MinValue.
    ''' </summary>
    Private _FromPeriode As DateTime
    Public Property FromPeriod() As DateTime
        Get
            Return _FromPeriode
        End Get
        Set(ByVal value As DateTime)
            _FromPeriode = value
        End Set
    End Property

    Private _EndPeriod As DateTime
    Public Property EndPeriod() As DateTime
        Get
            Return _EndPeriod
        End Get
        Set(ByVal value As DateTime)
            _EndPeriod = value
        End Set
    End Property

    Private _GroupNo As Integer
    Public Property GroupNo() As Integer
        Get
            Return _GroupNo
        End Get
        Set(ByVal value As Integer)
            _GroupNo = value
        End Set
    End Property

    Private _GroupName As String
    Public Property GroupName() As String
        Get
            Return _GroupName
        End Get
        Set(ByVal value As String)
            _GroupName = value
        End Set
    End Property

    Private _IsBold As Boolean
    Public Property IsBold() As Boolean
        Get
            Return _IsBold
        End Get
        Set(ByVal value As Boolean)
            _IsBold = value
        End Set
    End Property


    ''' <summary>
    ''' A copy of this line that takes every property value of Source: the report layout line is
    ''' filled with the figures of the matching account line.
    ''' </summary>
    Public Function CloneProperties(ByVal Source As PrintAccount) As PrintAccount
        ' MemberwiseClone gives a shallow copy with this object's runtime type. The result keeps
        ' that type, and it keeps this line's values for anything the loop below does not
        ' overwrite.
        Dim Copy As PrintAccount = CType(Me.MemberwiseClone(), PrintAccount)
        ' GetType(PrintAccount) lists only properties declared on PrintAccount, so properties a
        ' subclass adds keep this object's values rather than Source's.
        For Each p In GetType(PrintAccount).GetProperties()
            ' Every property here is read/write, so each one is copied, and a Nothing Source makes
            ' GetValue throw. Example: this line has NoAkun "A" and Value 0, and Source has NoAkun
            ' "B" and Value 150. The copy has "B" and 150, and this line is unchanged.
            If p.CanRead AndAlso p.CanWrite Then p.SetValue(Copy, p.GetValue(Source, Nothing), Nothing)
        Next
        Return Copy
    End Function

End Class
End Namespace
