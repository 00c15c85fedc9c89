' Maps rows of dbo.DeliveryOrderDetailCombinations to objects for LINQ to SQL, keyed by the pair
' DeliveryOrderDetailNo and CombinationNo, with a DeliveryOrderNo and three quantities. Each
' setter compares the new value with its backing field and, only when they differ, raises
' PropertyChanging, stores the value, then raises PropertyChanged with the property's name. Each
' Column names a Storage field, so LINQ to SQL fills the fields directly when loading rows and
' raises no events then.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel


<Table(Name:="dbo.DeliveryOrderDetailCombinations")>
Public Class DeliveryOrderDetailCombination
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    Private _DeliveryOrderDetailNo As String

    Private _CombinationNo As Long

    Private _DeliveryOrderNo As String

    Private _Qty As Decimal

    Private _QtyInvoice As Decimal

    Private _QtyReturn As Decimal

    ''' <summary>
    ''' With CombinationNo this forms a two-column primary key; Char(15) is fixed length, so shorter
    ''' values come back from SQL Server padded with trailing spaces.
    ''' </summary>
    <Column(Storage:="_DeliveryOrderDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property DeliveryOrderDetailNo As String
        Get
            Return Me._DeliveryOrderDetailNo
        End Get
        Set(ByVal value As String)
            ' String.Equals is ordinal and case-sensitive and accepts Nothing on either side, so
            ' replacing "ab" with "AB" counts as a change and raises both events.
            If (String.Equals(Me._DeliveryOrderDetailNo, value) = False) Then
                ' Raised before the write so a listener still sees the old value.
                Me.SendPropertyChanging()
                Me._DeliveryOrderDetailNo = value
                Me.SendPropertyChanged("DeliveryOrderDetailNo")
            End If
        End Set
    End Property

    <Column(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property CombinationNo As Long
        Get
            Return Me._CombinationNo
        End Get
        Set(ByVal value As Long)
            If (Me._CombinationNo <> value) Then
                Me.SendPropertyChanging()
                Me._CombinationNo = value
                Me.SendPropertyChanged("CombinationNo")
            End If
        End Set
    End Property

    <Column(Storage:="_DeliveryOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property DeliveryOrderNo As String
        Get
            Return Me._DeliveryOrderNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._DeliveryOrderNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._DeliveryOrderNo = value
                Me.SendPropertyChanged("DeliveryOrderNo")
            End If
        End Set
    End Property

    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Qty As Decimal
        Get
            Return Me._Qty
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality is by value, so assigning 1.5 over a stored 1.50 raises nothing;
            ' the column holds up to 13 digits before the point and 5 after.
            If (Me._Qty <> value) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    <Column(Storage:="_QtyInvoice", DbType:="Decimal(18,5) NOT NULL")>
    Public Property QtyInvoice As Decimal
        Get
            Return Me._QtyInvoice
        End Get
        Set(ByVal value As Decimal)
            If (Me._QtyInvoice <> value) Then
                Me.SendPropertyChanging()
                Me._QtyInvoice = value
                Me.SendPropertyChanged("QtyInvoice")
            End If
        End Set
    End Property

    <Column(Storage:="_QtyReturn", DbType:="Decimal(18,5) NOT NULL")>
    Public Property QtyReturn As Decimal
        Get
            Return Me._QtyReturn
        End Get
        Set(ByVal value As Decimal)
            If (Me._QtyReturn <> value) Then
                Me.SendPropertyChanging()
                Me._QtyReturn = value
                Me.SendPropertyChanged("QtyReturn")
            End If
        End Set
    End Property
#Region "INotifyPropertyChanging Members"
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    ''' <summary>
    ''' One shared instance with an empty property name serves every setter, avoiding an allocation
    ''' per change.
    ''' </summary>
    Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the delegate field VB generates for the event and is Nothing
        ' until a handler is attached.
        If (Not (PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region
End Class
