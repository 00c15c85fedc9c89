' Maps one row of dbo.ItemTransferOutDetails, a line of an outgoing item transfer, to a LINQ to
' SQL entity. It holds its key, an optional parent line, the transfer-out header number and two
' optional account numbers. It also holds the product with its quantity, received quantity, cost
' price, unit and conversion figures. Setters ignore an equal value. For a different value they
' raise PropertyChanging, write the field, then raise PropertyChanged, the order a DataContext
' relies on to see an edit coming. Storage sends loaded column values straight to the fields
' without events.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.ItemTransferOutDetails")>
Public Class ItemTransferOutDetail
    Implements INotifyPropertyChanging, INotifyPropertyChanged
#Region "Properties"

    Private _ItemTransferOutDetailNo As String
    ''' <summary>
    ''' The primary key is fixed-width Char(15), and ItemTransferInDetail has a required Char(15)
    ''' column of the same name. LINQ to SQL tracks objects by this key, so leave it unchanged once
    ''' the object is attached.
    ''' </summary>
    <Column(DBType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True, Storage:="_ItemTransferOutDetailNo")>
    Public Property ItemTransferOutDetailNo() As String
        Get
            Return _ItemTransferOutDetailNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_ItemTransferOutDetailNo, value) Then
                SendPropertyChanging()
                _ItemTransferOutDetailNo = value
                SendPropertyChanged("ItemTransferOutDetailNo")
            End If
        End Set
    End Property

    Private _ParentItemTransferOutDetailNo As String
    ''' <summary>
    ''' This column is nullable, so Nothing is saved as NULL.
    ''' </summary>
    <Column(DBType:="Char(15)", Storage:="_ParentItemTransferOutDetailNo")>
    Public Property ParentItemTransferOutDetailNo() As String
        Get
            Return _ParentItemTransferOutDetailNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_ParentItemTransferOutDetailNo, value) Then
                SendPropertyChanging()
                _ParentItemTransferOutDetailNo = value
                SendPropertyChanged("ParentItemTransferOutDetailNo")
            End If
        End Set
    End Property

    Private _ItemTransferOutNo As String
    ''' <summary>
    ''' The header number is Char(10) while line keys are Char(15). SQL Server pads both with
    ''' spaces, so a padded value read back differs from an unpadded one in the setter's ordinal
    ''' comparison.
    ''' </summary>
    <Column(DBType:="Char(10) NOT NULL", CanBeNull:=False, Storage:="_ItemTransferOutNo")>
    Public Property ItemTransferOutNo() As String
        Get
            Return _ItemTransferOutNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_ItemTransferOutNo, value) Then
                SendPropertyChanging()
                _ItemTransferOutNo = value
                SendPropertyChanged("ItemTransferOutNo")
            End If
        End Set
    End Property

    Private _InventoryAccountNo As String
    <Column(DBType:="Char(10)", Storage:="_InventoryAccountNo")>
    Public Property InventoryAccountNo() As String
        Get
            Return _InventoryAccountNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_InventoryAccountNo, value) Then
                SendPropertyChanging()
                _InventoryAccountNo = value
                SendPropertyChanged("InventoryAccountNo")
            End If
        End Set
    End Property

    Private _GoodsInTransitAccountNo As String
    <Column(DBType:="Char(10)", Storage:="_GoodsInTransitAccountNo")>
    Public Property GoodsInTransitAccountNo() As String
        Get
            Return _GoodsInTransitAccountNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_GoodsInTransitAccountNo, value) Then
                SendPropertyChanging()
                _GoodsInTransitAccountNo = value
                SendPropertyChanged("GoodsInTransitAccountNo")
            End If
        End Set
    End Property

    Private _ProductNo As String
    <Column(DBType:="Char(10) NOT NULL", CanBeNull:=False, Storage:="_ProductNo")>
    Public Property ProductNo() As String
        Get
            Return _ProductNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_ProductNo, value) Then
                SendPropertyChanging()
                _ProductNo = value
                SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    Private _Qty As Decimal
    <Column(DBType:="Decimal(18,5) NOT NULL", Storage:="_Qty")>
    Public Property Qty() As Decimal
        Get
            Return _Qty
        End Get
        Set(ByVal value As Decimal)
            If Not _Qty = value Then
                SendPropertyChanging()
                _Qty = value
                SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    Private _QtyReceived As Decimal
    ''' <summary>
    ''' QtyReceived is a separate required column with the same Decimal(18,5) scale as Qty. No code
    ''' here updates it or checks it against Qty, so this class accepts a value above Qty.
    ''' </summary>
    <Column(DBType:="Decimal(18,5) NOT NULL", Storage:="_QtyReceived")>
    Public Property QtyReceived() As Decimal
        Get
            Return _QtyReceived
        End Get
        Set(ByVal value As Decimal)
            If Not _QtyReceived = value Then
                SendPropertyChanging()
                _QtyReceived = value
                SendPropertyChanged("QtyReceived")
            End If
        End Set
    End Property

    Private _COGSPrice As Decimal
    ''' <summary>
    ''' COGSPrice maps to the SQL Server Money type, which keeps four decimal places, so a Decimal
    ''' such as 10.123456 is saved as 10.1235.
    ''' </summary>
    <Column(DBType:="Money NOT NULL", Storage:="_COGSPrice")>
    Public Property COGSPrice() As Decimal
        Get
            Return _COGSPrice
        End Get
        Set(ByVal value As Decimal)
            ' The guard uses Decimal equality, so 10 and 10.0000 count as the same price and raise
            ' nothing.
            If Not _COGSPrice = value Then
                SendPropertyChanging()
                _COGSPrice = value
                SendPropertyChanged("COGSPrice")
            End If
        End Set
    End Property

    Private _UnitName As String
    ''' <summary>
    ''' UnitName is nullable Char(3), so a two-letter name comes back padded to three characters and
    ''' then differs from the unpadded string in String.Equals.
    ''' </summary>
    <Column(DBType:="Char(3)", Storage:="_UnitName")>
    Public Property UnitName() As String
        Get
            Return _UnitName
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_UnitName, value) Then
                SendPropertyChanging()
                _UnitName = value
                SendPropertyChanged("UnitName")
            End If
        End Set
    End Property

    Private _ConvertionValue As Decimal
    <Column(DBType:="Decimal(18,5) NOT NULL", Storage:="_ConvertionValue")>
    Public Property ConvertionValue() As Decimal
        Get
            Return _ConvertionValue
        End Get
        Set(ByVal value As Decimal)
            If Not _ConvertionValue = value Then
                SendPropertyChanging()
                _ConvertionValue = value
                SendPropertyChanged("ConvertionValue")
            End If
        End Set
    End Property

    Private _TotalQty As Decimal
    ''' <summary>
    ''' TotalQty is stored on its own. This class never derives it from Qty or ConvertionValue, so
    ''' any relation between them depends on the code that assigns all three.
    ''' </summary>
    <Column(DBType:="Decimal(18,5) NOT NULL", Storage:="_TotalQty")>
    Public Property TotalQty() As Decimal
        Get
            Return _TotalQty
        End Get
        Set(ByVal value As Decimal)
            If Not _TotalQty = value Then
                SendPropertyChanging()
                _TotalQty = value
                SendPropertyChanged("TotalQty")
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' One shared args object with an empty name is reused for every PropertyChanging raise in
    ''' every instance, saving an allocation per edit.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field behind the event; when it is Nothing
        ' no listener exists and the raise is skipped.
        If PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' The check also avoids allocating a new PropertyChangedEventArgs when nobody listens.
        If PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
