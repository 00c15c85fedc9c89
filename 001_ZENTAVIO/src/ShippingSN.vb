' Maps one row of dbo.ShippingSN for LINQ to SQL, identified by the pair ShippingDetailNo and
' ProductSerialNumberNo together with a quantity. It uses the same setter pattern as the other
' entities: compare, raise PropertyChanging, store, then raise PropertyChanged, and do nothing
' when the value is unchanged. Loaded rows fill the private Storage fields directly.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.ShippingSN")>
Public Class ShippingSN
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    Public Sub New()
    End Sub

    Private _ShippingDetailNo As System.String

    Private _ProductSerialNumberNo As System.String

    Private _ShippingNo As System.String

    Private _Qty As System.Decimal

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Both this column and ProductSerialNumberNo carry IsPrimaryKey, so the two values together
    ''' identify a row. The same shipping detail can repeat once per serial number, and the
    ''' DataContext's identity cache keys on the pair.
    ''' </summary>
    <Column(Storage:="_ShippingDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ShippingDetailNo As System.String
        Get
            Return Me._ShippingDetailNo
        End Get
        Set(ByVal value As System.String)
            If (String.Equals(Me._ShippingDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ShippingDetailNo = value
                Me.SendPropertyChanged("ShippingDetailNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' LINQ to SQL rejects a change to either key part on an object it already tracks. Both values
    ''' must be set before the object is attached or inserted.
    ''' </summary>
    <Column(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ProductSerialNumberNo As System.String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set(ByVal value As System.String)
            If (String.Equals(Me._ProductSerialNumberNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductSerialNumberNo = value
                Me.SendPropertyChanged("ProductSerialNumberNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ShippingNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ShippingNo As System.String
        Get
            Return Me._ShippingNo
        End Get
        Set(ByVal value As System.String)
            If (String.Equals(Me._ShippingNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ShippingNo = value
                Me.SendPropertyChanged("ShippingNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds up to 5 decimal places. Assigning the value it already has raises no events.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Qty As System.Decimal
        Get
            Return Me._Qty
        End Get
        Set(ByVal value As System.Decimal)
            If (Me._Qty <> value) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Overridable, so a derived class can intercept or suppress the notice that comes before the
    ''' field is written.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not PropertyChangingEvent Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not PropertyChangedEvent Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    ''' <summary>
    ''' Built once and shared by every instance and every property change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs([String].Empty)

End Class
