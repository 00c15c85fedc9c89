' Maps one row of dbo.ItemTransferInDetails, a line of an incoming item transfer, to a LINQ to SQL
' entity. Its columns tie the line to its transfer-in header, to a transfer-out line and header
' number, and to an optional parent line. They also carry two optional account numbers, a product,
' quantities and a unit. Every setter keeps the same guard: an equal value does nothing. A
' different value raises PropertyChanging, writes the field, then raises PropertyChanged with the
' property's name. LINQ to SQL fills the fields through Storage when loading, so loaded rows fire
' no events.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.ItemTransferInDetails")>
Public Class ItemTransferInDetail
    Implements INotifyPropertyChanging, INotifyPropertyChanged
#Region "Properties"

    Private _ItemTransferInDetailNo As String
    ''' <summary>
    ''' The key is a fixed-width Char(15) string. LINQ to SQL identifies tracked objects by their
    ''' key, so set it before the object is attached and leave it unchanged afterwards.
    ''' </summary>
    <Column(DBType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True, Storage:="_ItemTransferInDetailNo")>
    Public Property ItemTransferInDetailNo() As String
        Get
            Return _ItemTransferInDetailNo
        End Get
        Set(ByVal value As String)
            ' String.Equals here is ordinal and null-aware: Nothing equals Nothing, but Nothing
            ' differs from an empty string and "A" differs from "a", so each of those assignments
            ' fires both events.
            If Not String.Equals(_ItemTransferInDetailNo, value) Then
                SendPropertyChanging()
                _ItemTransferInDetailNo = value
                SendPropertyChanged("ItemTransferInDetailNo")
            End If
        End Set
    End Property

    Private _ParentItemTransferInDetailNo As String
    ''' <summary>
    ''' This column has neither NOT NULL nor CanBeNull:=False, so Nothing is allowed and is stored
    ''' as NULL.
    ''' </summary>
    <Column(DBType:="Char(15)", Storage:="_ParentItemTransferInDetailNo")>
    Public Property ParentItemTransferInDetailNo() As String
        Get
            Return _ParentItemTransferInDetailNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_ParentItemTransferInDetailNo, value) Then
                SendPropertyChanging()
                _ParentItemTransferInDetailNo = value
                SendPropertyChanged("ParentItemTransferInDetailNo")
            End If
        End Set
    End Property

    Private _ItemTransferInNo As String
    ''' <summary>
    ''' Header numbers are Char(10) and detail numbers Char(15), both fixed-width. SQL Server pads
    ''' shorter values with spaces, so comparing a padded value read back with an unpadded one in a
    ''' setter counts as a change.
    ''' </summary>
    <Column(DBType:="Char(10) NOT NULL", CanBeNull:=False, Storage:="_ItemTransferInNo")>
    Public Property ItemTransferInNo() As String
        Get
            Return _ItemTransferInNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(_ItemTransferInNo, value) Then
                SendPropertyChanging()
                _ItemTransferInNo = value
                SendPropertyChanged("ItemTransferInNo")
            End If
        End Set
    End Property

    Private _ItemTransferOutDetailNo As String
    ''' <summary>
    ''' Both transfer-out numbers are NOT NULL, so the table rejects an incoming line that leaves
    ''' either one as Nothing.
    ''' </summary>
    <Column(DBType:="Char(15) NOT NULL", CanBeNull:=False, Storage:="_ItemTransferOutDetailNo")>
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

    Private _ItemTransferOutNo As String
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
    ''' <summary>
    ''' Both account numbers are nullable, unlike the required product number below.
    ''' </summary>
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
    ''' <summary>
    ''' Quantities use Decimal(18,5), keeping five decimal places, so 2.123456 is stored as 2.12346
    ''' once the database rounds it.
    ''' </summary>
    <Column(DBType:="Decimal(18,5) NOT NULL", Storage:="_Qty")>
    Public Property Qty() As Decimal
        Get
            Return _Qty
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality ignores trailing zeros, so setting 1.50 while the field holds 1.5
            ' raises no events.
            If Not _Qty = value Then
                SendPropertyChanging()
                _Qty = value
                SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    Private _UnitName As String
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
    ''' TotalQty is its own column. Nothing in this class computes it from Qty or ConvertionValue,
    ''' so whatever code assigns the three must keep any relation between them.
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

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field behind the event; testing it skips
        ' the raise when no DataContext or other listener is subscribed.
        If PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
