''' <summary>
''' Holds one record of values in plain read-write properties. Each property returns or replaces its
''' own private field, with no checks, conversion or computed values.
''' </summary>
Public Class PrintBarangBelumDiambil

    Private _SalesId, _ProductName As String
    ''' <summary>
    ''' TotalQty is stored as given, not derived from Qty or QtyShipped, and all three read 0 until
    ''' set.
    ''' </summary>
    Private _Qty, _QtyShipped, _TotalQty As Decimal
    Private _SalesDate As DateTime

    Public Property SalesDate() As DateTime
        Get
            Return _SalesDate
        End Get
        Set(ByVal _SalesDate As DateTime)
            ' The setter parameter has the same name as the field and hides it, so Me. is what
            ' makes this write the field; without it the value would go to the parameter and be
            ' lost.
            Me._SalesDate = _SalesDate
        End Set
    End Property
    Public Property SalesId() As String
        Get
            Return _SalesId
        End Get
        Set(ByVal _SalesId As String)
            Me._SalesId = _SalesId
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
    Public Property Qty() As Decimal
        Get
            Return _Qty
        End Get
        Set(ByVal _Qty As Decimal)
            Me._Qty = _Qty
        End Set
    End Property

    Public Property QtyShipped() As Decimal
        Get
            Return _QtyShipped
        End Get
        Set(ByVal _QtyShipped As Decimal)
            Me._QtyShipped = _QtyShipped
        End Set
    End Property

    Public Property TotalQty() As Decimal
        Get
            Return _TotalQty
        End Get
        Set(ByVal _TotalQty As Decimal)
            Me._TotalQty = _TotalQty
        End Set
    End Property


End Class
