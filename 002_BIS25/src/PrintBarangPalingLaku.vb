''' <summary>
''' Carries product and category values as independent read-write properties, each backed by one
''' private field and copied straight through on get and set, with nothing computed between them.
''' </summary>
Public Class PrintBarangPalingLaku

    Private _ProductNo, _ProductName, _CategoryName As String
    ''' <summary>
    ''' Qty and JumlahQty are separate stored values; neither is calculated from the other, and both
    ''' read 0 until assigned.
    ''' </summary>
    Private _Qty, _JumlahQty As Decimal
    ''' <summary>
    ''' CategoryNo is an Integer and defaults to 0, unlike the String ProductNo, which is Nothing
    ''' until assigned.
    ''' </summary>
    Private _CategoryNo As Integer

    Public Property ProductNo() As String
        Get
            Return _ProductNo
        End Get
        Set(ByVal _ProductNo As String)
            Me._ProductNo = _ProductNo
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
    Public Property JumlahQty() As Decimal
        Get
            Return _JumlahQty
        End Get
        Set(ByVal _JumlahQty As Decimal)
            Me._JumlahQty = _JumlahQty
        End Set
    End Property
    Public Property CategoryNo() As Integer
        Get
            Return _CategoryNo
        End Get
        Set(ByVal _CategoryNo As Integer)
            Me._CategoryNo = _CategoryNo
        End Set
    End Property
    Public Property CategoryName() As String
        Get
            Return _CategoryName
        End Get
        Set(ByVal _CategoryName As String)
            Me._CategoryName = _CategoryName
        End Set
    End Property
End Class
