''' <summary>
''' Print record for a sales return. It carries no freight or print-count field, unlike the invoice
''' record. Setters store values unchecked.
''' </summary>
Public Class PrintSalesReturnInvoice

    ''' <summary>
    ''' Every String field here holds Nothing until its setter runs, since the class has no
    ''' constructor to give defaults; a record read before it is filled yields Nothing for text,
    ''' zero for Decimal and the Date default.
    ''' </summary>
    Private _SalesReturnID As String
    Private _CustomerNo As String
    Private _CustomerName As String
    ''' <summary>
    ''' CurrencyConvertion is a Decimal here, but a String in PrintSalesInvoice. Copying between the
    ''' two records needs an explicit conversion.
    ''' </summary>
    Private _CurrencyConvertion As Decimal
    ''' <summary>
    ''' Left unset, this reads as Date.MinValue, so a printed return date of the first day of year 1
    ''' means the caller never assigned it.
    ''' </summary>
    Private _SalesReturnDate As Date
    Private _ARAccountNo As String
    Private _ARAccountName As String
    ''' <summary>
    ''' SalesDiscount is text and separate from Discount and DiscountValue.
    ''' </summary>
    Private _SalesDiscount As String
    Private _RealizeAccount As String
    Private _SubTotal As Decimal
    ''' <summary>
    ''' Discount is text and DiscountValue a Decimal, and nothing here keeps them consistent.
    ''' </summary>
    Private _Discount As String
    ''' <summary>
    ''' Tax and TaxValue are two independent Decimals; assigning one leaves the other untouched, so
    ''' a caller that changes either must set the other to match itself.
    ''' </summary>
    Private _Tax As Decimal
    Private _GrandTotal As Decimal
    Private _Description As String
    Private _DiscountValue As Decimal
    ''' <summary>
    ''' No setter here recalculates GrandTotal, so TaxValue and DiscountValue can change without
    ''' GrandTotal changing.
    ''' </summary>
    Private _TaxValue As Decimal

    ''' <summary>
    ''' The product fields sit in the same instance as the header fields, so one instance carries
    ''' one product line; a return with several items needs one instance per item.
    ''' </summary>
    Private _ProductNo As String
    Private _ProductName As String
    Private _Qty As Decimal
    Private _UnitName As String
    Private _Price As Decimal
    Private _ItemsDiscount As String
    ''' <summary>
    ''' IsTax is free text rather than a Boolean, so any string is accepted and nothing here decides
    ''' what counts as taxable.
    ''' </summary>
    Private _IsTax As String
    ''' <summary>
    ''' The line amount here is ItemsSubtotal, where the invoice record names it ItemsTotal.
    ''' </summary>
    Private _ItemsSubtotal As Decimal
    Private _Warehouse As String
    Private _RefNo As String
    ''' <summary>
    ''' SerialNumber is a single string per instance, so one line holds at most one serial value
    ''' unless the caller packs several into the text.
    ''' </summary>
    Private _SerialNumber As String

    ''' <summary>
    ''' The user and company fields are stored per instance like every other field, so each line
    ''' record carries its own copy of them.
    ''' </summary>
    Private _UserName As String
    Private _CompanyName As String
    Private _CompanyAddress As String
    Private _CompanyPhone1 As String
    Private _Fax As String
    Private _OtherDescription As String
    ''' <summary>
    ''' RowIndex has no range check and reads 0 until set.
    ''' </summary>
    Private _RowIndex As Integer

    ''' <summary>
    ''' The setter accepts any Integer, negative values included, and nothing in the class assigns
    ''' RowIndex, so ordering lines by it depends entirely on the caller.
    ''' </summary>
    Public Property RowIndex() As Integer
        Get
            Return _RowIndex
        End Get
        Set(ByVal Value As Integer)
            _RowIndex = Value
        End Set
    End Property

    Public Property SalesReturnID() As String
        Get
            Return _SalesReturnID
        End Get
        Set(ByVal Value As String)
            _SalesReturnID = Value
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

    ''' <summary>
    ''' Setting CurrencyConvertion changes no other value; Subtotal, GrandTotal and the line amounts
    ''' stay exactly as the caller stored them.
    ''' </summary>
    Public Property CurrencyConvertion() As Decimal
        Get
            Return _CurrencyConvertion
        End Get
        Set(ByVal Value As Decimal)
            _CurrencyConvertion = Value
        End Set
    End Property
    Public Property SalesReturnDate() As Date
        Get
            Return _SalesReturnDate
        End Get
        Set(ByVal Value As Date)
            _SalesReturnDate = Value
        End Set
    End Property
    Public Property ARAccountNo() As String
        Get
            Return _ARAccountNo
        End Get
        Set(ByVal Value As String)
            _ARAccountNo = Value
        End Set
    End Property
    Public Property ARAccountName() As String
        Get
            Return _ARAccountName
        End Get
        Set(ByVal Value As String)
            _ARAccountName = Value
        End Set
    End Property

    ''' <summary>
    ''' SalesDiscount keeps whatever text it is given, including Nothing, with no parsing or format
    ''' check.
    ''' </summary>
    Public Property SalesDiscount() As String
        Get
            Return _SalesDiscount
        End Get
        Set(ByVal Value As String)
            _SalesDiscount = Value
        End Set
    End Property

    Public Property RealizeAccount() As String
        Get
            Return _RealizeAccount
        End Get
        Set(ByVal Value As String)
            _RealizeAccount = Value
        End Set
    End Property
    ''' <summary>
    ''' The property Subtotal reads and writes the field _SubTotal. Only the property's spelling is
    ''' public.
    ''' </summary>
    Public Property Subtotal() As Decimal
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
    Public Property Tax() As Decimal
        Get
            Return _Tax
        End Get
        Set(ByVal Value As Decimal)
            _Tax = Value
        End Set
    End Property

    ''' <summary>
    ''' GrandTotal is stored as given and never derived from Subtotal, DiscountValue and TaxValue.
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
    ''' DiscountValue is not read from the Discount text; for example, storing the text of a
    ''' percentage in Discount leaves DiscountValue at zero until it is set separately.
    ''' </summary>
    Public Property DiscountValue() As Decimal
        Get
            Return _DiscountValue
        End Get
        Set(ByVal Value As Decimal)
            _DiscountValue = Value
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
            Return _ProductName
        End Get
        Set(ByVal Value As String)
            _ProductName = Value
        End Set
    End Property

    ''' <summary>
    ''' Qty is a Decimal, so fractional quantities pass through unchanged, and zero or negative
    ''' values are accepted as well.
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
    Public Property ItemsDiscount() As String
        Get
            Return _ItemsDiscount
        End Get
        Set(ByVal Value As String)
            _ItemsDiscount = Value
        End Set
    End Property
    Public Property IsTax() As String
        Get
            Return _IsTax
        End Get
        Set(ByVal Value As String)
            _IsTax = Value
        End Set
    End Property
    ''' <summary>
    ''' ItemsSubtotal is not computed from Qty, Price and ItemsDiscount; with Qty 2 and Price 5 it
    ''' stays zero until the caller stores 10 or any other value.
    ''' </summary>
    Public Property ItemsSubtotal() As Decimal
        Get
            Return _ItemsSubtotal
        End Get
        Set(ByVal Value As Decimal)
            _ItemsSubtotal = Value
        End Set
    End Property
    Public Property Warehouse() As String
        Get
            Return _Warehouse
        End Get
        Set(ByVal Value As String)
            _Warehouse = Value
        End Set
    End Property

    Public Property RefNo() As String
        Get
            Return _RefNo
        End Get
        Set(ByVal Value As String)
            _RefNo = Value
        End Set
    End Property
    Public Property SerialNumber() As String
        Get
            Return _SerialNumber
        End Get
        Set(ByVal Value As String)
            _SerialNumber = Value
        End Set
    End Property
    Public Property UserName() As String
        Get
            Return _UserName
        End Get
        Set(ByVal Value As String)
            _UserName = Value
        End Set
    End Property
    Public Property CompanyName() As String
        Get
            Return _CompanyName
        End Get
        Set(ByVal Value As String)
            _CompanyName = Value
        End Set
    End Property
    ''' <summary>
    ''' OtherDescription is a separate text field from Description; setting one never fills the
    ''' other.
    ''' </summary>
    Public Property OtherDescription() As String
        Get
            Return _OtherDescription
        End Get
        Set(ByVal Value As String)
            _OtherDescription = Value
        End Set
    End Property
    Public Property CompanyAddress() As String
        Get
            Return _CompanyAddress
        End Get
        Set(ByVal Value As String)
            _CompanyAddress = Value
        End Set
    End Property
    ''' <summary>
    ''' The public name CompanyPhoneNumber1 differs from the field _CompanyPhone1, so anything that
    ''' finds the member by name must use CompanyPhoneNumber1.
    ''' </summary>
    Public Property CompanyPhoneNumber1() As String
        Get
            Return _CompanyPhone1
        End Get
        Set(ByVal Value As String)
            _CompanyPhone1 = Value
        End Set
    End Property
    Public Property Fax() As String
        Get
            Return _Fax
        End Get
        Set(ByVal Value As String)
            _Fax = Value
        End Set
    End Property
End Class
