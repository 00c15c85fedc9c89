''' <summary>
''' Print Komisi Kolektor
''' </summary>
Public Class PrintKomisiKolektor
    ''' <summary>
    ''' The collector fields and the company header fields are independent Strings with no
    ''' validation. Every property below just returns or stores its matching private field, so
    ''' values come back exactly as assigned.
    ''' </summary>
    Private _CollectorID As String
    Private _CollectorName As String
    ''' <summary>
    ''' Commission is a String, not a number. Any formatting is up to the caller, and nothing here
    ''' can add, round or compare it as an amount.
    ''' </summary>
    Private _Commission As String
    ''' <summary>
    ''' These seven company fields mirror the header set in PrintVoucher. Each starts as Nothing
    ''' until a caller fills it.
    ''' </summary>
    Private _CompanyName As String
    Private _CompanyAddress As String
    Private _companyPhone As String
    Private _CompanyNpwp As String
    Private _CompanyWebsite As String
    Private _CompanyEmail As String
    Private _CompanyFax As String

    Public Property CompanyFax() As String
        Get
            Return _CompanyFax
        End Get
        Set(ByVal value As String)
            _CompanyFax = value
        End Set
    End Property
    Public Property CompanyEmail() As String
        Get
            Return _CompanyEmail
        End Get
        Set(ByVal value As String)
            _CompanyEmail = value
        End Set
    End Property
    Public Property CompanyWebsite() As String
        Get
            Return _CompanyWebsite
        End Get
        Set(ByVal value As String)
            _CompanyWebsite = value
        End Set
    End Property
    Public Property CompanyNPWP() As String
        Get
            Return _CompanyNpwp
        End Get
        Set(ByVal value As String)
            _CompanyNpwp = value
        End Set
    End Property
    Public Property CompanyPhone() As String
        Get
            Return _companyPhone
        End Get
        Set(ByVal value As String)
            _companyPhone = value
        End Set
    End Property
    Public Property CompanyAddress() As String
        Get
            Return _CompanyAddress
        End Get
        Set(ByVal value As String)
            _CompanyAddress = value
        End Set
    End Property
    Public Property CompanyName() As String
        Get
            Return _CompanyName
        End Get
        Set(ByVal value As String)
            _CompanyName = value
        End Set
    End Property
    ''' <summary>
    ''' CollectorID and CollectorName are set separately, and nothing here looks one up from the
    ''' other.
    ''' </summary>
    Public Property CollectorID() As String
        Get
            Return _CollectorID
        End Get
        Set(ByVal value As String)
            _CollectorID = value
        End Set
    End Property
    Public Property CollectorName() As String
        Get
            Return _CollectorName
        End Get
        Set(ByVal value As String)
            _CollectorName = value
        End Set
    End Property
    ''' <summary>
    ''' Assigning Nothing is allowed and reads back as Nothing, since the setter stores the value
    ''' without a check.
    ''' </summary>
    Public Property Commission() As String
        Get
            Return _Commission
        End Get
        Set(ByVal value As String)
            _Commission = value
        End Set
    End Property
End Class
