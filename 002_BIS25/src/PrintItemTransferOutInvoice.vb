''' <summary>
''' Carries the values of one item-transfer-out line together with its document, user and company
''' fields. The document fields are number, source and destination warehouse, and date; the product
''' fields are number, name, quantity, unit and serial number; the company fields are name, address,
''' phone and fax. Every property is a plain get/set over its own private field. Nothing is
''' validated, converted or computed, so unset values stay at Nothing, zero or Date.MinValue. The
''' set of fields matches the transfer-in class apart from the two warehouses and the name of the
''' number property, which keeps code that fills either class parallel.
''' </summary>
Public Class PrintItemTransferOutInvoice
    ''' <summary>
    ''' Named NoTransferOut, with the word order reversed compared with TransferInNo in the
    ''' transfer-in class. Code switching between the two classes must use each name as it stands.
    ''' </summary>
    Private _NoTransferOut As String
    ''' <summary>
    ''' FromWarehouse and ToWarehouse are independent strings. Nothing stops them from being equal
    ''' or checks either one against a list.
    ''' </summary>
    Private _FromWarehouse As String
    Private _ToWarehouse As String
    ''' <summary>
    ''' A Date, so an unset value reads as Date.MinValue rather than Nothing.
    ''' </summary>
    Private _TransferOutDate As Date
    Private _ProductNo As String
    Private _ProductName As String
    Private _Qty As Decimal
    Private _Unit As String
    Private _SerialNumber As String
    Private _Description As String
    Private _UserName As String
    Private _CompanyName As String
    Private _CompanyAddress As String
    Private _CompanyPhone1 As String
    Private _Fax As String
    Private _OtherDescription As String

    Public Property NoTransferOut() As String
        Get
            Return _NoTransferOut
        End Get
        Set(ByVal Value As String)
            _NoTransferOut = Value
        End Set
    End Property

    Public Property FromWarehouse() As String
        Get
            Return _FromWarehouse
        End Get
        Set(ByVal Value As String)
            _FromWarehouse = Value
        End Set
    End Property

    Public Property ToWarehouse() As String
        Get
            Return _ToWarehouse
        End Get
        Set(ByVal Value As String)
            _ToWarehouse = Value
        End Set
    End Property

    Public Property TransferOutDate() As Date
        Get
            Return _TransferOutDate
        End Get
        Set(ByVal Value As Date)
            _TransferOutDate = Value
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

    Public Property Unit() As String
        Get
            Return _Unit
        End Get
        Set(ByVal Value As String)
            _Unit = Value
        End Set
    End Property


    ''' <summary>
    ''' Free-form text with no link to Qty.
    ''' </summary>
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
    ''' The property is named CompanyPhoneNumber1 while its field is _CompanyPhone1; callers must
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
