' Holds the data for one printed voucher: the issuing company's header details plus the voucher's
' identifier, amount and expiry. Each property only reads and writes its own private backing
' field, with no validation, conversion or change notification. Whatever a caller assigns is
' returned unchanged.
Namespace AlriVio
Public Class PrintVoucher
    ''' <summary>
    ''' The identifier is a String, so it can hold letters and leading zeros. An unset value is
    ''' Nothing.
    ''' </summary>
    Private _VoucherId As String
    ''' <summary>
    ''' Decimal keeps the amount exact, with no binary rounding, and it is zero until set.
    ''' </summary>
    Private _Amount As Decimal
    ''' <summary>
    ''' The expiry is a String, not a Date. Its format is whatever the caller supplies, and nothing
    ''' here parses or checks it.
    ''' </summary>
    Private _ExpiredDate As String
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
    Public Property VoucherId() As String
        Get
            Return _VoucherId
        End Get
        Set(ByVal value As String)
            _VoucherId = value
        End Set
    End Property
    Public Property Amount() As Decimal
        Get
            Return _Amount
        End Get
        Set(ByVal value As Decimal)
            _Amount = value
        End Set
    End Property
    Public Property ExpiredDate() As String
        Get
            Return _ExpiredDate
        End Get
        Set(ByVal value As String)
            _ExpiredDate = value
        End Set
    End Property
End Class
End Namespace
