' Carries one row of salesman commission data: the salesman, the commission amount, the customer
' and sale it relates to, the sale's date and grand total, and the issuing company's contact
' details. Every property just stores and returns a private field, so nothing is calculated here.
' Company details are stored on each instance rather than shared, so every row holds its own copy,
' and rows filled from different sources can differ.
Namespace AlriVio
    Public Class SalesmanCommission
        Private _SalesmanNo As String
        Private _SalesmanID As String
        Private _SalesmanName As String
        ''' <summary>
        ''' Decimal keeps exact base-ten digits, so 0.1 + 0.2 equals 0.3. The value is 0 when never
        ''' set.
        ''' </summary>
        Private _Commission As Decimal
        Private _CustomerID As String
        Private _CustomerName As String
        Private _SalesNo As String
        Private _SalesID As String
        ''' <summary>
        ''' DateTime is a value type, so an unset row holds DateTime.MinValue, not Nothing, and a
        ''' missing date cannot be told apart from that value.
        ''' </summary>
        Private _SalesDate As DateTime
        Private _GrandTotal As Decimal
        Private _CompanyName As String
        Private _CompanyAddress As String
        ''' <summary>
        ''' The lower-case c differs from the CompanyPhone property name. VB names are
        ''' case-insensitive, so _CompanyPhone refers to this same field, just as _CompanyNpwp
        ''' matches the CompanyNPWP property.
        ''' </summary>
        Private _companyPhone As String
        Private _CompanyNpwp As String
        Private _CompanyWebsite As String
        Private _CompanyEmail As String
        Private _CompanyFax As String

        Public Property CompanyFax As String
            Get
                Return _CompanyFax
            End Get
            Set(ByVal value As String)
                _CompanyFax = value
            End Set
        End Property

        Public Property CompanyEmail As String
            Get
                Return _CompanyEmail
            End Get
            Set(ByVal value As String)
                _CompanyEmail = value
            End Set
        End Property

        Public Property CompanyWebsite As String
            Get
                Return _CompanyWebsite
            End Get
            Set(ByVal value As String)
                _CompanyWebsite = value
            End Set
        End Property

        Public Property CompanyNPWP As String
            Get
                Return _CompanyNpwp
            End Get
            Set(ByVal value As String)
                _CompanyNpwp = value
            End Set
        End Property

        Public Property CompanyPhone As String
            Get
                Return _companyPhone
            End Get
            Set(ByVal value As String)
                _companyPhone = value
            End Set
        End Property

        Public Property CompanyAddress As String
            Get
                Return _CompanyAddress
            End Get
            Set(ByVal value As String)
                _CompanyAddress = value
            End Set
        End Property

        Public Property CompanyName As String
            Get
                Return _CompanyName
            End Get
            Set(ByVal value As String)
                _CompanyName = value
            End Set
        End Property

        ''' <summary>
        ''' SalesmanNo and SalesmanID are separate strings. Nothing here keeps them consistent, so
        ''' callers must fill both from the same record.
        ''' </summary>
        Public Property SalesmanNo As String
            Get
                Return _SalesmanNo
            End Get
            Set(ByVal value As String)
                _SalesmanNo = value
            End Set
        End Property

        Public Property SalesmanID As String
            Get
                Return _SalesmanID
            End Get
            Set(ByVal value As String)
                _SalesmanID = value
            End Set
        End Property
        Public Property SalesmanName As String
            Get
                Return _SalesmanName
            End Get
            Set(ByVal value As String)
                _SalesmanName = value
            End Set
        End Property

        Public Property Commission As Decimal
            Get
                Return _Commission
            End Get
            Set(ByVal value As Decimal)
                _Commission = value
            End Set
        End Property

        Public Property CustomerID As String
            Get
                Return _CustomerID
            End Get
            Set(ByVal value As String)
                _CustomerID = value
            End Set
        End Property

        Public Property CustomerName As String
            Get
                Return _CustomerName
            End Get
            Set(ByVal value As String)
                _CustomerName = value
            End Set
        End Property

        ''' <summary>
        ''' SalesNo and SalesID are likewise independent strings. This type never checks that they
        ''' refer to the same sale.
        ''' </summary>
        Public Property SalesNo As String
            Get
                Return _SalesNo
            End Get
            Set(ByVal value As String)
                _SalesNo = value
            End Set
        End Property

        Public Property SalesID As String
            Get
                Return _SalesID
            End Get
            Set(ByVal value As String)
                _SalesID = value
            End Set
        End Property

        Public Property SalesDate As DateTime
            Get
                Return _SalesDate
            End Get
            Set(ByVal value As DateTime)
                _SalesDate = value
            End Set
        End Property

        ''' <summary>
        ''' GrandTotal and Commission are independent Decimals with no rate applied between them.
        ''' For example, setting GrandTotal to 1000 leaves Commission at whatever was last assigned.
        ''' </summary>
        Public Property GrandTotal As Decimal
            Get
                Return _GrandTotal
            End Get
            Set(ByVal value As Decimal)
                _GrandTotal = value
            End Set
        End Property

    End Class

End Namespace
