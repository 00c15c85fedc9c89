' Extends ProductSerialNumber with a line reference, a warehouse, and invoice and return
' quantities. An instance can be built empty or filled from a ProductSerialNumberInheritView. That
' constructor copies the view's fields onto both this class's properties and the inherited ones.
Namespace AlriVio
Public Class ProductSerialNumberInherit
    Inherits ProductSerialNumber
    Private _DetailNo As String
    Private _QtyReturn As Decimal
    Private _QtyInvoice As Decimal
    Private _WarehouseNo As String

    ''' <summary>
    ''' Declaring the view constructor removes VB's implicit parameterless one, so this empty
    ''' constructor keeps New ProductSerialNumberInherit() available.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies a row of the stored procedures' serial-number result set.
    ''' </summary>
    Public Sub New(ByVal View As ProductSerialNumberInheritView)
        ' Passing Nothing throws a NullReferenceException on this first read. QtyInvoice and
        ' QtyReturn are not copied, so they stay 0.
        DetailNo = View.DetailNo
        ProductNo = View.ProductNo
        ProductSerialNumberID = View.ProductSerialNumberID
        ProductSerialNumberNo = View.ProductSerialNumberNo
        Qty = View.Qty
        RefNo = View.RefNo
        WarehouseNo = View.WarehouseNo
    End Sub

    Public Property QtyInvoice() As Decimal
        Get
            Return _QtyInvoice
        End Get
        Set(ByVal value As Decimal)
            _QtyInvoice = value
        End Set
    End Property
    Public Property QtyReturn() As Decimal
        Get
            Return _QtyReturn
        End Get
        Set(ByVal value As Decimal)
            _QtyReturn = value
        End Set
    End Property

    Public Property DetailNo() As String
        Get
            Return _DetailNo
        End Get
        Set(ByVal value As String)
            _DetailNo = value
        End Set
    End Property

    ''' <summary>
    ''' The warehouse the serial moves from or into on its line.
    ''' </summary>
    Public Property WarehouseNo() As String
        Get
            Return _WarehouseNo
        End Get
        Set(ByVal value As String)
            _WarehouseNo = value
        End Set
    End Property

End Class
End Namespace
