''' <summary>
''' Bundles the values of one bill-of-material line into one object. It groups product fields (name,
''' result name, number, quantity, unit, warehouse) with conversion-cost fields (number, name, hour,
''' price, quantity cost, total cost) and a description. Each property is a plain get/set over its
''' own private field, so the object keeps exactly what was last assigned and computes nothing.
''' Unset strings read as Nothing and unset numbers as zero. Callers may fill the properties in any
''' order, and the object holds no reference to any other object.
''' </summary>
Public Class PrintBillOfMaterialInvoice

    Private _BillOfMaterialNo As String
    Private _BillOfMaterialName As String
    Private _ProductName As String
    ''' <summary>
    ''' Separate from ProductName: setting one never changes the other, so a caller that needs both
    ''' must assign each.
    ''' </summary>
    Private _ProductNameResult As String
    Private _ProductNo As String
    Private _Qty As Decimal
    Private _Unit As String
    Private _Warehouse As String
    ''' <summary>
    ''' An Integer, unlike the String BillOfMaterialNo and ProductNo, so only whole numbers can be
    ''' stored here and an unset number reads as 0.
    ''' </summary>
    Private _ConvertionCostNo As Integer
    Private _ConvertionCostName As String
    ''' <summary>
    ''' Holds whole numbers only. An assignment from a Decimal has to convert it, and CInt rounds
    ''' half to even, so 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Private _Hour As Integer
    Private _Price As Decimal
    Private _QtyCost As Decimal
    Private _TotalCost As Decimal
    Private _Description As String

    Public Property BillOfMaterialNo() As String
        Get
            Return _BillOfMaterialNo
        End Get
        Set(ByVal Value As String)
            _BillOfMaterialNo = Value
        End Set
    End Property

    Public Property BillOfMaterialName() As String
        Get
            Return _BillOfMaterialName
        End Get
        Set(ByVal Value As String)
            _BillOfMaterialName = Value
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

    Public Property ProductNameResult() As String
        Get
            Return _ProductNameResult
        End Get
        Set(ByVal Value As String)
            _ProductNameResult = Value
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

    Public Property Warehouse() As String
        Get
            Return _Warehouse
        End Get
        Set(ByVal Value As String)
            _Warehouse = Value
        End Set
    End Property


    Public Property ConvertionCostNo() As Integer
        Get
            Return _ConvertionCostNo
        End Get
        Set(ByVal Value As Integer)
            _ConvertionCostNo = Value
        End Set
    End Property

    Public Property ConvertionCostName() As String
        Get
            Return _ConvertionCostName
        End Get
        Set(ByVal Value As String)
            _ConvertionCostName = Value
        End Set
    End Property

    Public Property Hour() As Integer
        Get
             Return _Hour
        End Get
        Set(ByVal Value As Integer)
             _Hour = Value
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
    ''' Stored as given, not computed from Qty, Hour or Price.
    ''' </summary>
    Public Property QtyCost() As Decimal
        Get
            Return _QtyCost
        End Get
        Set(ByVal Value As Decimal)
            _QtyCost = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored, not derived: no property combines Hour, Price or QtyCost, so TotalCost stays 0 until
    ''' a caller assigns it.
    ''' </summary>
    Public Property TotalCost() As Decimal
        Get
            Return _TotalCost
        End Get
        Set(ByVal Value As Decimal)
            _TotalCost = Value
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
End Class
