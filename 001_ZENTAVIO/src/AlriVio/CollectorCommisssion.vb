' Holds one commission row as plain state. Every getter returns its backing field, and every
' setter stores the value unchanged, with no validation, rounding or side effects. Callers create
' an instance with the implicit parameterless constructor, assign whichever properties they need
' in any order, and read them back. No member depends on another having run first. Unset strings
' read as Nothing and unset decimals as 0, so a missing value cannot be told apart from an
' assigned Nothing or zero.
Namespace AlriVio
    ''' <summary>
    ''' One commission line per customer payment, with the company contact fields repeated on every
    ''' row for report headers.
    ''' </summary>
    Public Class CollectorCommisssion
        ''' <summary>
        ''' These backing fields are Public, so code can write a field directly and skip the
        ''' property. Since the setters do nothing else, both paths end in the same storage.
        ''' </summary>
        Public _CustomerPaymentNo As String
        ''' <summary>
        ''' CustomerPaymentID and CustomerPaymentNo are separate strings. Nothing here checks that
        ''' they refer to the same payment or that either is unique across rows.
        ''' </summary>
        Public _CustomerPaymentID As String
        ''' <summary>
        ''' CustomerPaymentDate is non-nullable and reads as Date.MinValue when never set.
        ''' </summary>
        Public _CustomerPaymentDate As Date
        Public _CustomerID As String
        Public _CustomerName As String
        ''' <summary>
        ''' CollectorID, CollectorNo and CollectorName are likewise independent, so a row can carry
        ''' an ID whose name was never filled and still read back without error.
        ''' </summary>
        Public _CollectorID As String
        Public _CollectorNo As String
        Public _CollectorName As String
        ''' <summary>
        ''' Commission and GrandTotal are stored separately, and neither is computed from the other
        ''' here.
        ''' </summary>
        Public _Commission As Decimal
        Public _GrandTotal As Decimal
        ''' <summary>
        ''' Unlike the payment fields above, the company fields are Private and reachable only
        ''' through their properties.
        ''' </summary>
        Private _CompanyName As String
        Private _CompanyAddress As String
        ''' <summary>
        ''' The lower-case start of _companyPhone is only spelling. VB names are case-insensitive,
        ''' so a second field named _CompanyPhone could not also be declared in this class.
        ''' </summary>
        Private _companyPhone As String
        Private _CompanyNpwp As String
        Private _CompanyWebsite As String
        Private _CompanyEmail As String
        Private _CompanyFax As String
        ''' <summary>
        ''' Every company property stores whatever it receives, including Nothing or an empty
        ''' string. The caller must assign all seven on each instance for a row to carry them.
        ''' </summary>
        Public Property CompanyFax As String
            Get
                Return _CompanyFax
            End Get
            Set(value As String)
                _CompanyFax = value
            End Set
        End Property
        Public Property CompanyEmail As String
            Get
                Return _CompanyEmail
            End Get
            Set(value As String)
                _CompanyEmail = value
            End Set
        End Property
        Public Property CompanyWebsite As String
            Get
                Return _CompanyWebsite
            End Get
            Set(value As String)
                _CompanyWebsite = value
            End Set
        End Property
        Public Property CompanyNPWP As String
            Get
                Return _CompanyNpwp
            End Get
            Set(value As String)
                _CompanyNpwp = value
            End Set
        End Property
        Public Property CompanyPhone As String
            Get
                Return _companyPhone
            End Get
            Set(value As String)
                _companyPhone = value
            End Set
        End Property
        Public Property CompanyAddress As String
            Get
                Return _CompanyAddress
            End Get
            Set(value As String)
                _CompanyAddress = value
            End Set
        End Property
        Public Property CompanyName As String
            Get
                Return _CompanyName
            End Get
            Set(value As String)
                _CompanyName = value
            End Set
        End Property

        Public Property CustomerPaymentNo As String
            Get
                Return _CustomerPaymentNo
            End Get
            Set(value As String)
                _CustomerPaymentNo = value
            End Set
        End Property

        Public Property CustomerPaymentID As String
            Get
                Return _CustomerPaymentID
            End Get
            Set(value As String)
                _CustomerPaymentID = value
            End Set
        End Property

        ''' <summary>
        ''' The setter keeps the time part of the Date it receives. Nothing here truncates it to
        ''' midnight, so two payments on the same day can hold different times.
        ''' </summary>
        Public Property CustomerPaymentDate As Date
            Get
                Return _CustomerPaymentDate
            End Get
            Set(value As Date)
                _CustomerPaymentDate = value
            End Set
        End Property

        Public Property CustomerID As String
            Get
                Return _CustomerID
            End Get
            Set(value As String)
                _CustomerID = value
            End Set
        End Property

        Public Property CustomerName As String
            Get
                Return _CustomerName
            End Get
            Set(value As String)
                _CustomerName = value
            End Set
        End Property

        Public Property CollectorID As String
            Get
                Return _CollectorID
            End Get
            Set(value As String)
                _CollectorID = value
            End Set
        End Property

        Public Property CollectorNo As String
            Get
                Return _CollectorNo
            End Get
            Set(value As String)
                _CollectorNo = value
            End Set
        End Property

        Public Property CollectorName As String
            Get
                Return _CollectorName
            End Get
            Set(value As String)
                _CollectorName = value
            End Set
        End Property

        ''' <summary>
        ''' Commission accepts any Decimal, including negative values or values larger than
        ''' GrandTotal. No range check exists here.
        ''' </summary>
        Public Property Commission As Decimal
            Get
                Return _Commission
            End Get
            Set(value As Decimal)
                _Commission = value
            End Set
        End Property

        ''' <summary>
        ''' GrandTotal defaults to 0 like Commission, so a row that was never given a total reads
        ''' the same as a payment of zero.
        ''' </summary>
        Public Property GrandTotal As Decimal
            Get
                Return _GrandTotal
            End Get
            Set(value As Decimal)
                _GrandTotal = value
            End Set
        End Property

    End Class
End Namespace
