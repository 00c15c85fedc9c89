''' <summary>
''' Holds the values of one sales quotation for printing, all on one object. These cover header data
''' such as number, date, recipient, customer, currency, rate and totals, and item data such as
''' product, quantity, unit, price and line total. Each property is a direct getter and setter over
''' one private field, with no checks and no calculation. Totals, discount and tax figures therefore
''' appear exactly as the filler supplied them. Unset strings read as Nothing, numbers as zero and
''' the quote date as Date.MinValue, and no property depends on another being set first.
''' </summary>
Public Class PrintSalesQuotation

    Private _SalesQuotationNo As String
    Private _SalesQuotationID As String
    Private _QuoteDate As Date
    Private _QuoteTo As String
    Private _CustomerNo As String
    Private _CustomerName As String
    ''' <summary>
    ''' The currency text and _Rate are stored side by side; no amount here is converted by the
    ''' rate.
    ''' </summary>
    Private _Currency As String
    Private _Rate As Decimal
    Private _SubTotal As Decimal
    ''' <summary>
    ''' The discount is kept as text, with its numeric form in _DiscountValue; the two are assigned
    ''' separately and never reconciled.
    ''' </summary>
    Private _Discount As String
    Private _DiscountValue As Decimal
    Private _Tax As Decimal
    Private _TaxValue As Decimal
    Private _Freight As Decimal
    Private _GrandTotal As Decimal
    Private _Description As String

    ''' <summary>
    ''' Starts at zero and changes only through its setter.
    ''' </summary>
    Private _TotalPrint As Integer

    ''' <summary>
    ''' The item fields start here and share the object with the quotation header fields above.
    ''' </summary>
    Private _ProductNo As String
    ''' <summary>
    ''' Read and written through the ProductName property, whose name differs from this field's.
    ''' </summary>
    Private _ProducName As String
    Private _Qty As Decimal
    Private _UnitName As String
    Private _Price As Decimal
    Private _ItemsDiscount As String
    ''' <summary>
    ''' A String flag, not a Boolean, so any text is stored and nothing here interprets it.
    ''' </summary>
    Private _IsTaxable As String
    ''' <summary>
    ''' Not derived from _Qty, _Price or _ItemsDiscount; Qty 4 and Price 25 do not yield Total 100
    ''' unless it is assigned.
    ''' </summary>
    Private _Total As Decimal
    Private _CompleteProductDescription As String

    Public Property CompleteProductDescription() As String
        Get
            Return _CompleteProductDescription
        End Get
        Set(ByVal Value As String)
            _CompleteProductDescription = Value
        End Set
    End Property
    Public Property SalesQuotationNo() As String
        Get
            Return _SalesQuotationNo
        End Get
        Set(ByVal Value As String)
            _SalesQuotationNo = Value
        End Set
    End Property

    Public Property SalesQuotationID() As String
        Get
            Return _SalesQuotationID
        End Get
        Set(ByVal Value As String)
            _SalesQuotationID = Value
        End Set
    End Property
    ''' <summary>
    ''' Visual Basic ignores case, so QuoteDate and Quotedate resolve to this same property; an
    ''' exact-case lookup by name must use this spelling.
    ''' </summary>
    Public Property Quotedate() As Date
        Get
            Return _QuoteDate
        End Get
        Set(ByVal Value As Date)
            _QuoteDate = Value
        End Set
    End Property
    Public Property QuoteTo() As String
        Get
            Return _QuoteTo
        End Get
        Set(ByVal Value As String)
            _QuoteTo = Value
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
    Public Property SubTotal() As Decimal
        Get
            Return _SubTotal
        End Get
        Set(ByVal Value As Decimal)
            _SubTotal = Value
        End Set
    End Property

    Public Property Discount() As String
        Get
            Return _Discount
        End Get
        Set(ByVal Value As String)
            _Discount = Value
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
    Public Property TaxValue() As Decimal
        Get
            Return _TaxValue
        End Get
        Set(ByVal Value As Decimal)
            _TaxValue = Value
        End Set
    End Property
    Public Property Freight() As Decimal
        Get
            Return _Freight
        End Get
        Set(ByVal Value As Decimal)
            _Freight = Value
        End Set
    End Property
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

    ''' <summary>
    ''' Backed by _ProducName, so renaming the field must keep this getter and setter in step.
    ''' </summary>
    Public Property ProductName() As String
        Get
            Return _ProducName
        End Get
        Set(ByVal Value As String)
            _ProducName = Value
        End Set
    End Property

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
    Public Property ItemsDiscount() As String
        Get
            Return _ItemsDiscount
        End Get
        Set(ByVal Value As String)
            _ItemsDiscount = Value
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
    ''' Stored line total returned unchanged; later changes to Qty or Price do not update it.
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
