''' <summary>
''' Print record for a sales order, with header and single-line fields in one instance. Callers must
''' use the class name exactly as spelled, PrintSelesOrderInvoice.
''' </summary>
Public Class PrintSelesOrderInvoice

    ''' <summary>
    ''' SalesOrderNo and SalesOrderID are separate strings, and nothing here keeps them related or
    ''' requires either to be set.
    ''' </summary>
    Private _SalesOrderNo As String
    Private _SalesOrderID As String
    Private _CustomerNo As String
    Private _CustomerName As String
    ''' <summary>
    ''' Currency is text and Rate a Decimal, and neither changes any amount field; converting
    ''' amounts is left to the caller.
    ''' </summary>
    Private _Currency As String
    Private _Rate As Decimal
    Private _ShipTo As String
    ''' <summary>
    ''' An OrderDate that is never assigned reads as Date.MinValue, the same default that applies to
    ''' ExpectedDate.
    ''' </summary>
    Private _OrderDate As Date
    Private _Terms As String
    Private _ShipmentNo As String
    Private _ShippingTypeNo As String
    ''' <summary>
    ''' An ExpectedDate that is never set reads as 1 January 0001.
    ''' </summary>
    Private _ExpectedDate As Date
    Private _SubTotal As Decimal
    ''' <summary>
    ''' Discount is text, while DiscountValue is a Decimal. ItemsDiscount is a separate text field
    ''' for the line. Nothing here relates the three.
    ''' </summary>
    Private _Discount As String
    Private _DiscountValue As Decimal
    Private _Tax As Decimal
    Private _TaxValue As Decimal
    ''' <summary>
    ''' The field name _Freight is the one the Freght property reads and writes.
    ''' </summary>
    Private _Freight As Decimal
    Private _GrandTotal As Decimal
    Private _Description As String

    ''' <summary>
    ''' TotalPrint is an Integer that starts at 0; nothing in the class increments it, so any count
    ''' of prints must be stored by the caller.
    ''' </summary>
    Private _TotalPrint As Integer

    ''' <summary>
    ''' The line fields share the instance with the header fields, so each product line needs its
    ''' own instance carrying the order header values.
    ''' </summary>
    Private _ProductNo As String
    ''' <summary>
    ''' The field is spelled _ProducName, but the public member is ProductName.
    ''' </summary>
    Private _ProducName As String
    Private _Qty As Decimal
    Private _UnitName As String
    Private _Price As Decimal
    Private _ItemsDiscount As String
    ''' <summary>
    ''' IsTaxable is text rather than a Boolean, so any string is stored as given.
    ''' </summary>
    Private _IsTaxable As String
    Private _Total As Decimal

    Public Property SalesOrderNo() As String
        Get
            Return _SalesOrderNo
        End Get
        Set(ByVal Value As String)
            _SalesOrderNo = Value
        End Set
    End Property

    Public Property SalesOrderID() As String
        Get
            Return _SalesOrderID
        End Get
        Set(ByVal Value As String)
            _SalesOrderID = Value
        End Set
    End Property
    Public Property CustomerNo() As String
        Get
            Return _CustomerNo
        End Get
        Set(ByVal Value As String)
            _CustomerNo = Value
        End Set
    End Property
    Public Property CustomerName() As String
        Get
            Return _CustomerName
        End Get
        Set(ByVal Value As String)
            _CustomerName = Value
        End Set
    End Property

    Public Property Currency() As String
        Get
            Return _Currency
        End Get
        Set(ByVal Value As String)
            _Currency = Value
        End Set
    End Property
    Public Property Rate() As Decimal
        Get
            Return _Rate
        End Get
        Set(ByVal Value As Decimal)
            _Rate = Value
        End Set
    End Property
    Public Property ShipTo() As String
        Get
            Return _ShipTo
        End Get
        Set(ByVal Value As String)
            _ShipTo = Value
        End Set
    End Property
    Public Property OrderDate() As Date
        Get
            Return _OrderDate
        End Get
        Set(ByVal Value As Date)
            _OrderDate = Value
        End Set
    End Property
    Public Property Terms() As String
        Get
            Return _Terms
        End Get
        Set(ByVal Value As String)
            _Terms = Value
        End Set
    End Property
    Public Property ShipmentNo() As String
        Get
            Return _ShipmentNo
        End Get
        Set(ByVal Value As String)
            _ShipmentNo = Value
        End Set
    End Property
    Public Property ShippingTypeNo() As String
        Get
            Return _ShippingTypeNo
        End Get
        Set(ByVal Value As String)
            _ShippingTypeNo = Value
        End Set
    End Property
    Public Property ExpectedDate() As Date
        Get
            Return _ExpectedDate
        End Get
        Set(ByVal Value As Date)
            _ExpectedDate = Value
        End Set
    End Property
    Public Property SubTotal() As Decimal
        Get
            Return _SubTotal
        End Get
        Set(ByVal Value As Decimal)
            _SubTotal = Value
        End Set
    End Property
    ''' <summary>
    ''' ItemsDiscount and DiscountValue are independent; setting the line discount text changes
    ''' neither the Decimal discount value nor any total.
    ''' </summary>
    Public Property ItemsDiscount() As String
        Get
            Return _ItemsDiscount
        End Get
        Set(ByVal Value As String)
            _ItemsDiscount = Value
        End Set
    End Property
    Public Property DiscountValue() As Decimal
        Get
            Return _DiscountValue
        End Get
        Set(ByVal Value As Decimal)
            _DiscountValue = Value
        End Set
    End Property
    Public Property Tax() As Decimal
        Get
            Return _Tax
        End Get
        Set(ByVal Value As Decimal)
            _Tax = Value
        End Set
    End Property
    ''' <summary>
    ''' TaxValue is stored apart from Tax, and assigning either does not recalculate the other or
    ''' GrandTotal.
    ''' </summary>
    Public Property TaxValue() As Decimal
        Get
            Return _TaxValue
        End Get
        Set(ByVal Value As Decimal)
            _TaxValue = Value
        End Set
    End Property
    ''' <summary>
    ''' The public name is Freght while the field is _Freight. Anything referring to the member by
    ''' name must use Freght.
    ''' </summary>
    Public Property Freght() As Decimal
        Get
            Return _Freight
        End Get
        Set(ByVal Value As Decimal)
            _Freight = Value
        End Set
    End Property
    ''' <summary>
    ''' GrandTotal is stored as given, not derived from SubTotal, DiscountValue, TaxValue and
    ''' Freght.
    ''' </summary>
    Public Property GrandTotal() As Decimal
        Get
            Return _GrandTotal
        End Get
        Set(ByVal Value As Decimal)
            _GrandTotal = Value
        End Set
    End Property
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property
    ''' <summary>
    ''' The setter stores any Integer, zero and negative values included, without a range check.
    ''' </summary>
    Public Property TotalPrint() As Integer
        Get
            Return _TotalPrint
        End Get
        Set(ByVal Value As Integer)
            _TotalPrint = Value
        End Set
    End Property
    Public Property ProductNo() As String
        Get
            Return _ProductNo
        End Get
        Set(ByVal Value As String)
            _ProductNo = Value
        End Set
    End Property

    Public Property ProductName() As String
        Get
            Return _ProducName
        End Get
        Set(ByVal Value As String)
            _ProducName = Value
        End Set
    End Property

    ''' <summary>
    ''' Qty accepts fractional, zero and negative Decimals unchanged, and setting it does not update
    ''' Total.
    ''' </summary>
    Public Property Qty() As Decimal
        Get
            Return _Qty
        End Get
        Set(ByVal Value As Decimal)
            _Qty = Value
        End Set
    End Property
    Public Property UnitName() As String
        Get
            Return _UnitName
        End Get
        Set(ByVal Value As String)
            _UnitName = Value
        End Set
    End Property
    Public Property Price() As Decimal
        Get
            Return _Price
        End Get
        Set(ByVal Value As Decimal)
            _Price = Value
        End Set
    End Property
    ''' <summary>
    ''' Discount backs the header text field _Discount even though it is declared among the line
    ''' properties.
    ''' </summary>
    Public Property Discount() As String
        Get
            Return _Discount
        End Get
        Set(ByVal Value As String)
            _Discount = Value
        End Set
    End Property


    Public Property IsTaxable() As String
        Get
            Return _IsTaxable
        End Get
        Set(ByVal Value As String)
            _IsTaxable = Value
        End Set
    End Property
    ''' <summary>
    ''' Total is supplied by the caller and not computed from Qty and Price.
    ''' </summary>
    Public Property Total() As Decimal
        Get
            Return _Total
        End Get
        Set(ByVal Value As Decimal)
            _Total = Value
        End Set
    End Property

End Class
