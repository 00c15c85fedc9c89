''' <summary>
''' Holds the values of one service work order for printing, all on one object. These cover the work
''' order and ticket identifiers, dates, customer contact details, technician, company, creator,
''' description and the serviced product with its unit, warehouse, serial number and quantity. Each
''' property reads and writes one private field with no validation. Several properties expose fields
''' under different names, so the property name, not the field name, is what outside code uses.
''' Unset strings read as Nothing, numbers as zero and dates as Date.MinValue.
''' </summary>
Public Class PrintServiceWorkOrderInvoice
    Private _ServiceWorkOrderID As String
    Private _ServiceDate As Date
    ''' <summary>
    ''' Exposed through the CustomerNo property; no property named CustomerID exists on this class.
    ''' </summary>
    Private _CustomerID As String
    Private _CustomerName As String
    Private _Description As String
    Private _TotalPrint As Integer
    Private _ProductNo As String
    Private _ProductName As String
    Private _UnitName As String
    ''' <summary>
    ''' Reached through WarehouseName, and _SerialNumber through ProductSerialNumberID, not through
    ''' properties matching the field names.
    ''' </summary>
    Private _Warehouse As String
    Private _SerialNumber As String
    ''' <summary>
    ''' An Integer, unlike the Decimal quantities used for sales lines, so it holds whole numbers
    ''' only.
    ''' </summary>
    Private _qty As Integer
    ''' <summary>
    ''' Separate from _ServiceDate; each is set on its own and both default to Date.MinValue.
    ''' </summary>
    Private _SWODate As Date
    Private _CustomerAddress As String
    Private _CustomerHP As String
    Private _Phone As String
    ''' <summary>
    ''' A Decimal stored as assigned and never offset against any other amount in this class.
    ''' </summary>
    Private _DP As Decimal
    Private _TicketID As String
    Private _Title As String
    Private _TechnicianName As String
    Private _TechnicianID As String
    Private _CompanyName As String
    Private _CreatedBy As String

    ''' <summary>
    ''' Visual Basic ignores case, so CreatedBy also resolves here; an exact-case lookup by name
    ''' must use Createdby.
    ''' </summary>
    Public Property Createdby() As String
        Get
            Return _CreatedBy
        End Get
        Set(ByVal value As String)
            _CreatedBy = value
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
    Public Property TechnicianID() As String
        Get
            Return _TechnicianID
        End Get
        Set(ByVal value As String)
            _TechnicianID = value
        End Set
    End Property

    Public Property TechnicianName() As String
        Get
            Return _TechnicianName
        End Get
        Set(ByVal value As String)
            _TechnicianName = value
        End Set
    End Property
    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal value As String)
            _Title = value
        End Set
    End Property
    Public Property TicketID() As String
        Get
            Return _TicketID
        End Get
        Set(ByVal value As String)
            _TicketID = value
        End Set
    End Property
    Public Property DP() As Decimal
        Get
            Return _DP
        End Get
        Set(ByVal value As Decimal)
            _DP = value
        End Set
    End Property
    Public Property Phone() As String
        Get
            Return _Phone
        End Get
        Set(ByVal value As String)
            _Phone = value
        End Set
    End Property
    Public Property CustomerHP() As String
        Get
            Return _CustomerHP
        End Get
        Set(ByVal Value As String)
            _CustomerHP = Value
        End Set
    End Property
    Public Property CustomerAddress() As String
        Get
            Return _CustomerAddress
        End Get
        Set(ByVal Value As String)
            _CustomerAddress = Value
        End Set
    End Property

    Public Property SwoDate() As Date
        Get
            Return _SWODate
        End Get
        Set(ByVal value As Date)
            _SWODate = value
        End Set
    End Property
    ''' <summary>
    ''' Its lower-case first letter matters only to by-name lookups that compare case exactly.
    ''' </summary>
    Public Property serviceWorkOrderID() As String
        Get
            Return _ServiceWorkOrderID
        End Get
        Set(ByVal value As String)
            _ServiceWorkOrderID = value
        End Set
    End Property
    ''' <summary>
    ''' The property and field both hold whole numbers; in code a fractional quantity cannot reach
    ''' this value.
    ''' </summary>
    Public Property qty() As Integer
        Get
            Return _qty
        End Get
        Set(ByVal value As Integer)
            _qty = value
        End Set
    End Property
    Public Property ServiceDate() As Date
        Get
            Return _ServiceDate
        End Get
        Set(ByVal Value As Date)
            _ServiceDate = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes _CustomerID, so the customer number and the customer ID here are one value.
    ''' </summary>
    Public Property CustomerNo() As String
        Get
            Return _CustomerID
        End Get
        Set(ByVal Value As String)
            _CustomerID = Value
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

    Public Property ProductName() As String
        Get
            Return _ProductName
        End Get
        Set(ByVal Value As String)
            _ProductName = Value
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
    ''' Backed by _Warehouse, so renaming the field must keep this property's getter and setter in
    ''' step.
    ''' </summary>
    Public Property WarehouseName() As String
        Get
            Return _Warehouse
        End Get
        Set(ByVal Value As String)
            _Warehouse = Value
        End Set
    End Property
    ''' <summary>
    ''' Backed by _SerialNumber; outside code refers to it only by the property name.
    ''' </summary>
    Public Property ProductSerialNumberID() As String
        Get
            Return _SerialNumber
        End Get
        Set(ByVal Value As String)
            _SerialNumber = Value
        End Set
    End Property
End Class
