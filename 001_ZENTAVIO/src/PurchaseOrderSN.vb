' Maps one row of dbo.PurchaseOrderSN for LINQ to SQL, pairing a purchase order detail number with
' a product serial number number and holding a quantity and a received quantity for that pair. The
' row's key is composite: PurchaseOrderDetailNo and ProductSerialNumberNo together. Each setter
' raises PropertyChanging, writes its field and raises PropertyChanged, but only when the new
' value differs from the stored one.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.PurchaseOrderSN")>  _
Public Class PurchaseOrderSN

    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' A single shared empty-name argument object is used for every PropertyChanging raise, so that
    ''' event never reports which property changes.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _PurchaseOrderDetailNo As String

    Private _ProductSerialNumberNo As String

    Private _PurchaseOrderNo As String

    Private _Qty As Decimal

    Private _QtyReceived As Decimal

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged


    ''' <summary>
    ''' First half of the composite key. Char(15) is fixed-length, so a shorter value comes back
    ''' from SQL Server padded with spaces and no longer compares equal to the unpadded text in the
    ''' setter.
    ''' </summary>
    <Column(Storage:="_PurchaseOrderDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property PurchaseOrderDetailNo() As String
        Get
            Return Me._PurchaseOrderDetailNo
        End Get
        Set
            If (String.Equals(Me._PurchaseOrderDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._PurchaseOrderDetailNo = value
                Me.SendPropertyChanged("PurchaseOrderDetailNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Second half of the key; the pair with PurchaseOrderDetailNo, not either value alone,
    ''' identifies a row.
    ''' </summary>
    <Column(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property ProductSerialNumberNo() As String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set
            If (String.Equals(Me._ProductSerialNumberNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductSerialNumberNo = value
                Me.SendPropertyChanged("ProductSerialNumberNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mapped as NOT NULL but outside the key, so several rows may share one value.
    ''' </summary>
    <Column(Storage:="_PurchaseOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property PurchaseOrderNo() As String
        Get
            Return Me._PurchaseOrderNo
        End Get
        Set
            If (String.Equals(Me._PurchaseOrderNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._PurchaseOrderNo = value
                Me.SendPropertyChanged("PurchaseOrderNo")
            End If
        End Set
    End Property

    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get
        Set
            If ((Me._Qty = value) = False) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    <Column(Storage:="_QtyReceived", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtyReceived() As Decimal
        Get
            Return Me._QtyReceived
        End Get
        Set
            ' No range check is applied, and nothing here relates QtyReceived to Qty; any Decimal
            ' is accepted. Decimal equality means 1.0 replacing 1.00 raises no event.
            If ((Me._QtyReceived = value) = False) Then
                Me.SendPropertyChanging()
                Me._QtyReceived = value
                Me.SendPropertyChanged("QtyReceived")
            End If
        End Set
    End Property

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Skips raising when no handler is attached. Setters call it before the write, so change
    ''' tracking sees the old state.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
