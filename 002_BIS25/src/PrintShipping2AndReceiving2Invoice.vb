''' <summary>
''' Bundles shipping and receiving values into one object of read-write properties: identifiers,
''' names, product details, a quantity and four date-time values. Every property maps one-to-one
''' onto a private field and returns exactly what was last assigned. Nothing is validated or
''' derived, and no property depends on another, so they can be set in any order.
''' </summary>
Public Class PrintShipping2AndReceiving2Invoice
    ''' <summary>
    ''' Dim at class level declares private fields, and the single As String at the end types every
    ''' name in the list, so all fourteen are strings and start as Nothing.
    ''' </summary>
    Dim _ShippingNo, _DriverName, _FOB, _Description, _ShipVia, _ProductNo, _FakturNo, _CustomerName, _ProductName, _Unit, _Warehouse, _SerialNumber, _SupplierName, _Receiver As String
    ''' <summary>
    ''' The only numeric field; it reads 0 until a quantity is set.
    ''' </summary>
    Dim _Qty As Decimal
    ''' <summary>
    ''' Date is the VB name for System.DateTime, so these fields hold the DateTime values the
    ''' properties below expose without any conversion; any that are never set read as
    ''' DateTime.MinValue.
    ''' </summary>
    Dim _ShippingDate, _DepartTime, _ArriveTime, _ShipDate As Date

    Public Property ShippingNo() As String
        Get
            Return _ShippingNo
        End Get
        Set(ByVal _ShippingNo As String)
            ' As in every setter here, Me. selects the field, while the bare name is the parameter
            ' that shadows it.
            Me._ShippingNo = _ShippingNo
        End Set
    End Property
    Public Property ShippingDate() As DateTime
        Get
            Return _ShippingDate
        End Get
        Set(ByVal _ShippingDate As DateTime)
            Me._ShippingDate = _ShippingDate
        End Set
    End Property


    Public Property DriverName() As String
        Get
            Return _DriverName
        End Get
        Set(ByVal _DriverName As String)
            Me._DriverName = _DriverName
        End Set
    End Property
    Public Property FOB() As String
        Get
            Return _FOB
        End Get
        Set(ByVal _FOB As String)
            Me._FOB = _FOB
        End Set
    End Property
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal _Description As String)
            Me._Description = _Description
        End Set
    End Property

    ''' <summary>
    ''' DepartTime and ArriveTime are stored independently; nothing checks that arrival comes after
    ''' departure or that either matches ShippingDate.
    ''' </summary>
    Public Property DepartTime() As DateTime
        Get
            Return _DepartTime
        End Get
        Set(ByVal _DepartTime As DateTime)
            Me._DepartTime = _DepartTime
        End Set
    End Property
    Public Property ArriveTime() As DateTime
        Get
            Return _ArriveTime
        End Get
        Set(ByVal _ArriveTime As DateTime)
            Me._ArriveTime = _ArriveTime
        End Set
    End Property
    Public Property ShipVia() As String
        Get
            Return _ShipVia
        End Get
        Set(ByVal _ShipVia As String)
            Me._ShipVia = _ShipVia
        End Set
    End Property
    ''' <summary>
    ''' ShipDate is a separate field from ShippingDate, so setting one leaves the other unchanged.
    ''' </summary>
    Public Property ShipDate() As DateTime
        Get
            Return _ShipDate
        End Get
        Set(ByVal _ShipDate As DateTime)
            Me._ShipDate = _ShipDate
        End Set
    End Property
    Public Property ProductNo() As String
        Get
            Return _ProductNo
        End Get
        Set(ByVal _ProductNo As String)
            Me._ProductNo = _ProductNo
        End Set
    End Property
    Public Property FakturNo() As String
        Get
            Return _FakturNo
        End Get
        Set(ByVal _FakturNo As String)
            Me._FakturNo = _FakturNo
        End Set
    End Property
    Public Property CustomerName() As String
        Get
            Return _CustomerName
        End Get
        Set(ByVal _CustomerName As String)
            Me._CustomerName = _CustomerName
        End Set
    End Property
    Public Property ProductName() As String
        Get
            Return _ProductName
        End Get
        Set(ByVal _ProductName As String)
            Me._ProductName = _ProductName
        End Set
    End Property
    ''' <summary>
    ''' Qty is a Decimal, so fractional quantities such as 2.5 are kept exactly rather than rounded.
    ''' </summary>
    Public Property Qty() As Decimal
        Get
            Return _Qty
        End Get
        Set(ByVal _Qty As Decimal)
            Me._Qty = _Qty
        End Set
    End Property
    Public Property Unit() As String
        Get
            Return _Unit
        End Get
        Set(ByVal _Unit As String)
            Me._Unit = _Unit
        End Set
    End Property
    Public Property Warehouse() As String
        Get
            Return _Warehouse
        End Get
        Set(ByVal _Warehouse As String)
            Me._Warehouse = _Warehouse
        End Set
    End Property
    Public Property SerialNumber() As String
        Get
            Return _SerialNumber
        End Get
        Set(ByVal _SerialNumber As String)
            Me._SerialNumber = _SerialNumber
        End Set
    End Property
    Public Property SupplierName() As String
        Get
            Return _SupplierName
        End Get
        Set(ByVal _SupplierName As String)
            Me._SupplierName = _SupplierName
        End Set
    End Property
    Public Property Receiver() As String
        Get
            Return _Receiver
        End Get
        Set(ByVal _Receiver As String)
            Me._Receiver = _Receiver
        End Set
    End Property

End Class
