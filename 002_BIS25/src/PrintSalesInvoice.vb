''' <summary>
''' Holds the values of one sales invoice for printing, all on one object. These cover header data
''' such as customer, salesman, dates, accounts and totals, the company's own details, and item data
''' such as product, quantity, price and warehouse. Each public property reads and writes one
''' private field directly, with no validation, conversion or computation. Whatever fills the object
''' therefore decides every value, including keeping Subtotal, DiscountValue, TaxValue and
''' GrandTotal consistent with each other. No call order is required. A property that is never set
''' returns its field's default: Nothing for strings, zero for numbers and Date.MinValue for dates.
''' </summary>
Public Class PrintSalesInvoice
    ''' <summary>
    ''' Holds whatever position the caller assigns and starts at zero; the class never numbers rows
    ''' itself and never checks the value against anything.
    ''' </summary>
    Private _RowIndex As Integer
    Private _SalesID As String
    ''' <summary>
    ''' Kept apart from _SalesID, so setting InvoiceNo leaves SalesID unchanged and the reverse
    ''' holds too.
    ''' </summary>
    Private _InvoiceNo As String
    ''' <summary>
    ''' Separate storage from _CustomerID further down, each behind its own property; filling
    ''' CustomerNo leaves CustomerID as Nothing until it is set on its own.
    ''' </summary>
    Private _CustomerNo As String
    Private _CustomerName As String
    ''' <summary>
    ''' The Address property reads this field, while CustomerAddress reads _customerAddress; the two
    ''' never share a value, so setting one leaves the other Nothing.
    ''' </summary>
    Private _Address As String
    Private _HP As String
    Private _Phone As String
    ''' <summary>
    ''' The rate and the currency text in _CurrencyConvertion sit side by side, and no amount in
    ''' this class is multiplied or divided by the rate.
    ''' </summary>
    Private _Rate As Decimal
    Private _CurrencyConvertion As String
    Private _ARAccountNo As String
    Private _ARAccountName As String
    Private _SalesmanNo As String
    Private _SalesmanName As String
    ''' <summary>
    ''' Date is a value type, so an unset date holds Date.MinValue (midnight, 1 January of year 1)
    ''' rather than Nothing; a check for Nothing cannot tell that a date was never assigned.
    ''' </summary>
    Private _SalesDate As Date
    Private _TermNo As String
    Private _ShippingTypeNo As String
    Private _ShippingTypeName As String
    Private _ShipmentNo As String
    Private _ShipDate As Date
    Private _SalesDiscountAccountNo As String
    Private _DP As Decimal
    Private _RealizeAccountNo As String
    Private _FreightAccountNo As String
    ''' <summary>
    ''' Typed as String, unlike the other dates, so no parsing or range check applies and any text,
    ''' including Nothing, passes through.
    ''' </summary>
    Private _RecurringDate As String
    ''' <summary>
    ''' Subtotal, Tax, Freight and GrandTotal are stored exactly as given; for example Subtotal 100
    ''' with GrandTotal 0 is accepted, because nothing here recomputes one from the others.
    ''' </summary>
    Private _Subtotal As Decimal
    ''' <summary>
    ''' The discount is kept as text here and as a Decimal in _DiscountValue; the two are filled
    ''' independently and never converted into each other.
    ''' </summary>
    Private _Discount As String
    Private _Tax As Decimal
    Private _Freight As Decimal
    Private _GrandTotal As Decimal
    Private _Description As String
    Private _DueDate As Date
    Private _MustPay As Decimal
    Private _PaidAmount As Decimal
    ''' <summary>
    ''' An Integer that starts at zero and changes only through its setter; the class never counts
    ''' prints on its own.
    ''' </summary>
    Private _TotalPrint As Integer
    Private _DiscountValue As Decimal
    Private _TaxValue As Decimal
    Private _Image As Byte()
    Private _Terbilang As String
    ''' <summary>
    ''' The product and line fields start here and share the object with the header fields above;
    ''' one instance carries one set of each.
    ''' </summary>
    Private _ProductNo As String
    Private _ProductName As String
    ''' <summary>
    ''' Stored apart from _QtyString, so setting Qty to 2.5 leaves QtyString at its previous value,
    ''' or Nothing.
    ''' </summary>
    Private _Qty As Decimal
    Private _QtyString As String
    Private _UnitName As String
    Private _Price As Decimal
    ''' <summary>
    ''' Both the item discount and the tax flag are Strings, not a Decimal or Boolean, so any text
    ''' is accepted and no rule decides which values count as taxed.
    ''' </summary>
    Private _ItemsDiscount As String
    Private _IsTax As String
    ''' <summary>
    ''' Not derived from _Qty, _Price or _ItemsDiscount; for example Qty 3 and Price 10 do not make
    ''' ItemsTotal 30 unless the filler assigns it.
    ''' </summary>
    Private _ItemsTotal As Decimal
    Private _Warehouse As String
    Private _SerialNumber As String
    Private _RefNo As String
    ''' <summary>
    ''' _ConvertionValue, _Weight and _TotalGram are three independent Decimals; TotalGram is never
    ''' worked out from Weight and quantity here.
    ''' </summary>
    Private _ConvertionValue As Decimal
    Private _Weight As Decimal
    Private _TotalGram As Decimal
    Private _CompanyName As String
    Private _CompanyAddress As String
    ''' <summary>
    ''' Reached through the CompanyPhoneNumber1 property, not through a property of the same name as
    ''' the field.
    ''' </summary>
    Private _CompanyPhone1 As String
    Private _Fax As String
    Private _CustomerID As String
    Private _OtherDescription As String
    Private _UserName As String
    Private _SONo As String
    Private _TermName As String
    ''' <summary>
    ''' Visual Basic identifiers ignore case, so adding a field spelled _CustomerAddress would clash
    ''' with this one.
    ''' </summary>
    Private _customerAddress As String
    Private _CompleteProductDescription As String
    ''' <summary>
    ''' The three tax-number fields are free text with no format or length check.
    ''' </summary>
    Private _CompanyNPWP As String
    Private _CustomerNPWP As String
    Private _CustomerNPPKP As String
    Private _CustomerCompanyName As String

    Public Property CustomerCompanyName() As String
        Get
            Return _CustomerCompanyName
        End Get
        Set(ByVal Value As String)
            _CustomerCompanyName = Value
        End Set
    End Property
    ''' <summary>
    ''' Exposes the row position unchanged; assigning a negative number is accepted.
    ''' </summary>
    Public Property RowIndex() As Integer
        Get
            Return _RowIndex
        End Get
        Set(ByVal Value As Integer)
            _RowIndex = Value
        End Set
    End Property
    Public Property CompanyNPWP() As String
        Get
            Return _CompanyNPWP
        End Get
        Set(ByVal Value As String)
            _CompanyNPWP = Value
        End Set
    End Property
    Public Property CustomerNPWP() As String
        Get
            Return _CustomerNPWP
        End Get
        Set(ByVal Value As String)
            _CustomerNPWP = Value
        End Set
    End Property
    Public Property CustomerNPPKP() As String
        Get
            Return _CustomerNPPKP
        End Get
        Set(ByVal Value As String)
            _CustomerNPPKP = Value
        End Set
    End Property
    ''' <summary>
    ''' Visual Basic ignores case, so code written against CompleteProductDescription reaches this
    ''' property; a by-name lookup that compares case exactly must use this spelling.
    ''' </summary>
    Public Property COmpleteProductDescription() As String
        Get
            Return _CompleteProductDescription
        End Get
        Set(ByVal Value As String)
            _CompleteProductDescription = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads _customerAddress, not _Address, so the printed customer address comes only from what
    ''' is assigned here.
    ''' </summary>
    Public Property CustomerAddress() As String
        Get
            Return _customerAddress
        End Get
        Set(ByVal Value As String)
            _customerAddress = Value
        End Set
    End Property
    Public Property TermName() As String
        Get
            Return _TermName
        End Get
        Set(ByVal Value As String)
            _TermName = Value
        End Set
    End Property

    Public Property SONo() As String
        Get
            Return _SONo
        End Get
        Set(ByVal Value As String)
            _SONo = Value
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

    ''' <summary>
    ''' HP and Phone are separate strings; assigning one leaves the other untouched.
    ''' </summary>
    Public Property HP() As String
        Get
            Return _HP
        End Get
        Set(ByVal Value As String)
            _HP = Value
        End Set
    End Property
    Public Property Phone() As String
        Get
            Return _Phone
        End Get
        Set(ByVal Value As String)
            _Phone = Value
        End Set
    End Property

    Public Property Address() As String
        Get
            Return _Address
        End Get
        Set(ByVal Value As String)
            _Address = Value
        End Set
    End Property

    Public Property CustomerID() As String
        Get
            Return _CustomerID
        End Get
        Set(ByVal Value As String)
            _CustomerID = Value
        End Set
    End Property


    Public Property TotalGram() As Decimal
        Get
            Return _TotalGram
        End Get
        Set(ByVal Value As Decimal)
            _TotalGram = Value
        End Set
    End Property

    Public Property Weight() As Decimal
        Get
            Return _Weight
        End Get
        Set(ByVal Value As Decimal)
            _Weight = Value
        End Set
    End Property


    Public Property ConvertionValue() As Decimal
        Get
            Return _ConvertionValue
        End Get
        Set(ByVal Value As Decimal)
            _ConvertionValue = Value
        End Set
    End Property

    Public Property SalesID() As String
        Get
            Return _SalesID
        End Get
        Set(ByVal Value As String)
            _SalesID = Value
        End Set
    End Property
    Public Property InvoiceNo() As String
        Get
            Return _InvoiceNo
        End Get
        Set(ByVal Value As String)
            _InvoiceNo = Value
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
    Public Property Rate() As Decimal
        Get
            Return _Rate
        End Get
        Set(ByVal Value As Decimal)
            _Rate = Value
        End Set
    End Property
    Public Property CurrencyConvertion() As String
        Get
            Return _CurrencyConvertion
        End Get
        Set(ByVal Value As String)
            _CurrencyConvertion = Value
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
    Public Property SalesmanNo() As String
        Get
            Return _SalesmanNo
        End Get
        Set(ByVal Value As String)
            _SalesmanNo = Value
        End Set
    End Property
    Public Property SalesmanName() As String
        Get
            Return _SalesmanName
        End Get
        Set(ByVal Value As String)
            _SalesmanName = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns Date.MinValue when unset, as every Date property in this class does.
    ''' </summary>
    Public Property SalesDate() As Date
        Get
            Return _SalesDate
        End Get
        Set(ByVal Value As Date)
            _SalesDate = Value
        End Set
    End Property
    Public Property TermNo() As String
        Get
            Return _TermNo
        End Get
        Set(ByVal Value As String)
            _TermNo = Value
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
    Public Property ShippingTypeName() As String
        Get
            Return _ShippingTypeName
        End Get
        Set(ByVal Value As String)
            _ShippingTypeName = Value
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
    Public Property ShipDate() As Date
        Get
            Return _ShipDate
        End Get
        Set(ByVal Value As Date)
            _ShipDate = Value
        End Set
    End Property
    Public Property SalesDiscountAccountNo() As String
        Get
            Return _SalesDiscountAccountNo
        End Get
        Set(ByVal Value As String)
            _SalesDiscountAccountNo = Value
        End Set
    End Property
    Public Property DP() As Decimal
        Get
            Return _DP
        End Get
        Set(ByVal Value As Decimal)
            _DP = Value
        End Set
    End Property
    Public Property RealizeAccountNo() As String
        Get
            Return _RealizeAccountNo
        End Get
        Set(ByVal Value As String)
            _RealizeAccountNo = Value
        End Set
    End Property
    Public Property FreightAccountNo() As String
        Get
            Return _FreightAccountNo
        End Get
        Set(ByVal Value As String)
            _FreightAccountNo = Value
        End Set
    End Property
    Public Property RecurringDate() As String
        Get
            Return _RecurringDate
        End Get
        Set(ByVal Value As String)
            _RecurringDate = Value
        End Set
    End Property
    Public Property Subtotal() As Decimal
        Get
            Return _Subtotal
        End Get
        Set(ByVal Value As Decimal)
            _Subtotal = Value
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
    ''' Backed by _Freight; a lookup by property name must use Freght, and renaming it changes what
    ''' such a lookup finds.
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
    ''' Returns the stored total as is; it is not the sum of Subtotal, TaxValue and Freght minus
    ''' DiscountValue unless the filler made it so.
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
    Public Property DueDate() As Date
        Get
            Return _DueDate
        End Get
        Set(ByVal Value As Date)
            _DueDate = Value
        End Set
    End Property
    ''' <summary>
    ''' MustPay and PaidAmount are independent; no remaining balance is computed from them.
    ''' </summary>
    Public Property MustPay() As Decimal
        Get
            Return _MustPay
        End Get
        Set(ByVal Value As Decimal)
            _MustPay = Value
        End Set
    End Property
    Public Property PaidAmount() As Decimal
        Get
            Return _PaidAmount
        End Get
        Set(ByVal Value As Decimal)
            _PaidAmount = Value
        End Set
    End Property
    ''' <summary>
    ''' A count the caller sets; the getter does not raise it when read.
    ''' </summary>
    Public Property TotalPrint() As Integer
        Get
            Return _TotalPrint
        End Get
        Set(ByVal Value As Integer)
            _TotalPrint = Value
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
    ''' Decimal, so fractional quantities such as 0.5 are kept exactly.
    ''' </summary>
    Public Property Qty() As Decimal
        Get
            Return _Qty
        End Get
        Set(ByVal Value As Decimal)
            _Qty = Value
        End Set
    End Property
    Public Property QtyString() As String
        Get
            Return _QtyString
        End Get
        Set(ByVal Value As String)
            _QtyString = Value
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
    ''' Plain stored value; changing Qty or Price later does not refresh it.
    ''' </summary>
    Public Property ItemsTotal() As Decimal
        Get
            Return _ItemsTotal
        End Get
        Set(ByVal Value As Decimal)
            _ItemsTotal = Value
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
    Public Property SerialNumber() As String
        Get
            Return _SerialNumber
        End Get
        Set(ByVal Value As String)
            _SerialNumber = Value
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
    Public Property CompanyName() As String
        Get
            Return _CompanyName
        End Get
        Set(ByVal Value As String)
            _CompanyName = Value
        End Set
    End Property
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
    ''' Reads _CompanyPhone1; the field and the property carry different names.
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
    ''' <summary>
    ''' Stored exactly as assigned; nothing in the class builds this text from any other field.
    ''' </summary>
    Public Property Terbilang() As String
        Get
            Return _Terbilang
        End Get
        Set(ByVal Value As String)
            _Terbilang = Value
        End Set
    End Property
End Class
