''' <summary>
''' A single object carries the delivery header, company details and one product line, so the header
''' and company fields are set again on every line.
''' </summary>
Public Class PrintDOInvoice
    ''' <summary>
    ''' DeliveryOrderID is text copied onto each product line object. Lines of one delivery order
    ''' match only if the caller gives each of them the same value.
    ''' </summary>
    Private _DeliveryOrderID As String
    Private _DeliveryDate As Date
    Private _CustomerNo As String
    Private _CustomerName As String
    ''' <summary>
    ''' ShippingTypeNo and ShipmentNo are separate strings with no lookup or check between them.
    ''' </summary>
    Private _ShippingTypeNo As String
    Private _ShipmentNo As String
    Private _ShipDate As Date
    ''' <summary>
    ''' Description is a single header string. This class stores it as given, with no trimming and
    ''' no length limit.
    ''' </summary>
    Private _Description As String
    ''' <summary>
    ''' Defaults to 0 when never set.
    ''' </summary>
    Private _TotalPrint As Integer
    Private _ProductNo As String
    Private _ProductName As String
    ''' <summary>
    ''' Qty is a Decimal, so fractional quantities such as 2.5 are kept as given. The setter accepts
    ''' zero and negative values too.
    ''' </summary>
    Private _Qty As Decimal
    ''' <summary>
    ''' UnitName is free text and is not tied to ProductNo. A caller that changes the product must
    ''' also set the unit.
    ''' </summary>
    Private _UnitName As String
    Private _Warehouse As String
    Private _PONo As String
    Private _SerialNumber As String
    ''' <summary>
    ''' CompanyName, CompanyAddress, CompanyPhone1 and Fax read as Nothing until set, and this holds
    ''' for each object separately. Filling them on the first line does not fill later lines.
    ''' </summary>
    Private _CompanyName As String
    Private _CompanyAddress As String
    Private _CompanyPhone1 As String
    Private _Fax As String
    ''' <summary>
    ''' CustomerID and CustomerNo are separate members that nothing here ties together, so each must
    ''' be set.
    ''' </summary>
    Private _CustomerID As String
    Private _SONo As String
    ''' <summary>
    ''' CustomerAddress is stored on each object and is not looked up from CustomerID or CustomerNo.
    ''' </summary>
    Private _customerAddress As String
    Private _CompleteProductDescription As String
    ''' <summary>
    ''' TanggalSO, DeliveryDate and ShipDate default to Date.MinValue when unset.
    ''' </summary>
    Private _TanggalSO As Date
    ''' <summary>
    ''' Text set by the caller, not derived from Qty. Changing Qty alone leaves this wording as it
    ''' was.
    ''' </summary>
    Private _QtyTerbilang As String


    Public Property Fax() As String
        Get
            Return _Fax
        End Get
        Set(ByVal Value As String)
            _Fax = Value
        End Set
    End Property
    Public Property CompanyPhone1() As String
        Get
            Return _CompanyPhone1
        End Get
        Set(ByVal Value As String)
            _CompanyPhone1 = Value
        End Set
    End Property
    Public Property QtyTerbilang() As String
        Get
            Return _QtyTerbilang
        End Get
        Set(ByVal Value As String)
            _QtyTerbilang = Value
        End Set
    End Property

    ''' <summary>
    ''' TanggalSO is not compared with DeliveryDate or ShipDate, so these dates are accepted in any
    ''' order.
    ''' </summary>
    Public Property TanggalSO() As Date
        Get
            Return _TanggalSO
        End Get
        Set(ByVal Value As Date)
            _TanggalSO = Value
        End Set
    End Property

    ''' <summary>
    ''' Spelled with a capital O. VB code compiles with any casing, but Type.GetProperty without
    ''' IgnoreCase needs this exact spelling.
    ''' </summary>
    Public Property COmpleteProductDescription() As String
        Get
            Return _CompleteProductDescription
        End Get
        Set(ByVal Value As String)
            _CompleteProductDescription = Value
        End Set
    End Property
    Public Property CustomerAddress() As String
        Get
            Return _customerAddress
        End Get
        Set(ByVal Value As String)
            _customerAddress = Value
        End Set
    End Property

    ''' <summary>
    ''' SONo and PONo are independent strings, and assigning one never affects the other.
    ''' </summary>
    Public Property SONo() As String
        Get
            Return _SONo
        End Get
        Set(ByVal Value As String)
            _SONo = Value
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

    Public Property CompanyName() As String
        Get
            Return _CompanyName
        End Get
        Set(ByVal Value As String)
            _CompanyName = Value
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
    ''' As with every property here, the setter only replaces the field. The last assignment wins
    ''' and nothing is validated.
    ''' </summary>
    Public Property DeliveryOrderID() As String
        Get
            Return _DeliveryOrderID
        End Get
        Set(ByVal Value As String)
            _DeliveryOrderID = Value
        End Set
    End Property

    ''' <summary>
    ''' DeliveryDate keeps the time of day along with the date, exactly as passed to the setter.
    ''' </summary>
    Public Property DeliveryDate() As Date
        Get
            Return _DeliveryDate
        End Get
        Set(ByVal Value As Date)
            _DeliveryDate = Value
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

    ''' <summary>
    ''' CustomerName is kept on each line object. A later change to CustomerNo does not refresh it.
    ''' </summary>
    Public Property CustomerName() As String
        Get
            Return _CustomerName
        End Get
        Set(ByVal Value As String)
            _CustomerName = Value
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


    Public Property ShipmentNo() As String
        Get
            Return _ShipmentNo
        End Get
        Set(ByVal Value As String)
            _ShipmentNo = Value
        End Set
    End Property

    ''' <summary>
    ''' ShipDate is set on its own, so assigning ShipmentNo does not give it a value.
    ''' </summary>
    Public Property ShipDate() As Date
        Get
            Return _ShipDate
        End Get
        Set(ByVal Value As Date)
            _ShipDate = Value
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

    ''' <summary>
    ''' ProductNo, ProductName and COmpleteProductDescription are set separately. Renaming a product
    ''' means updating each text the line should show.
    ''' </summary>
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

    ''' <summary>
    ''' Warehouse is a string on each line, so lines of one delivery can name different warehouses.
    ''' </summary>
    Public Property Warehouse() As String
        Get
            Return _Warehouse
        End Get
        Set(ByVal Value As String)
            _Warehouse = Value
        End Set
    End Property

    ''' <summary>
    ''' PONo is copied to each line as given and may differ between lines of one delivery.
    ''' </summary>
    Public Property PONo() As String
        Get
            Return _PONo
        End Get
        Set(ByVal Value As String)
            _PONo = Value
        End Set
    End Property

    ''' <summary>
    ''' A single string per line. Several serial numbers on a line have to be joined by the caller.
    ''' </summary>
    Public Property SerialNumber() As String
        Get
            Return _SerialNumber
        End Get
        Set(ByVal Value As String)
            ' The setter stores the string whole, with no splitting or checking of the serial
            ' numbers it contains.
            _SerialNumber = Value
        End Set
    End Property

End Class
