''' <summary>
''' Carries the values of one item-transfer-in line together with the document, user and company
''' fields that go with it. The document fields are number, warehouse and date; the product fields
''' are number, name, quantity, unit and serial number; the company fields are name, address, phone
''' and fax. Each property simply stores into or returns its private field with no checks. A caller
''' can therefore fill only what it needs and leave the rest at Nothing, zero or Date.MinValue. The
''' company fields belong to each instance rather than being shared, so every object has to be given
''' them separately.
''' </summary>
Public Class PrintItemTransferInInvoice
    Private _TransferInNo As String
    Private _Warehouse As String
    ''' <summary>
    ''' A Date, so an unset value reads as Date.MinValue rather than Nothing.
    ''' </summary>
    Private _TransferInDate As Date
    Private _ProductNo As String
    Private _ProductName As String
    Private _Qty As Decimal
    ''' <summary>
    ''' A free-form string with no link to Qty: a quantity of 5 can sit beside one serial number or
    ''' none.
    ''' </summary>
    Private _SerialNumber As String
    Private _Description As String
    Private _Unit As String
    Private _UserName As String
    Private _CompanyName As String
    Private _CompanyAddress As String
    Private _CompanyPhone1 As String
    Private _Fax As String
    ''' <summary>
    ''' Stored and returned independently of Description; assigning one leaves the other unchanged.
    ''' </summary>
    Private _OtherDescription As String

    Public Property TransferInNo() As String
        Get
            Return _TransferInNo
        End Get
        Set(ByVal Value As String)
            _TransferInNo = Value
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

    Public Property TransferInDate() As Date
        Get
            Return _TransferInDate
        End Get
        Set(ByVal Value As Date)
            _TransferInDate = Value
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

    Public Property Qty() As Decimal
        Get
            Return _Qty
        End Get
        Set(ByVal Value As Decimal)
            _Qty = Value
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

    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property

    Public Property Unit() As String
        Get
            Return _Unit
        End Get
        Set(ByVal Value As String)
            _Unit = Value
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
    ''' The property is named CompanyPhoneNumber1 while its field is _CompanyPhone1, so callers must
    ''' use the property name.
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
