' Maps each row of the dbo.ShippingDetails table to one object through LINQ to SQL attributes,
' with one property per column. Every setter follows the same sequence: compare the new value with
' the stored one, raise PropertyChanging, write the field, then raise PropertyChanged with the
' column's property name. A LINQ to SQL DataContext can listen to PropertyChanging to learn that
' an entity is about to be modified. Because of the equality check, assigning an equal value
' leaves the object unchanged and raises no events.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

''' <summary>
''' The table name here and the Column attributes below are the only mapping, so renaming a property
''' does not change the column it binds to.
''' </summary>
<Table(Name:="dbo.ShippingDetails")>
Public Class ShippingDetail
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' These backing fields are named in each Column's Storage argument, so LINQ to SQL writes
    ''' loaded rows straight into them without running the setters or raising any events.
    ''' </summary>
    Private _ShippingDetailNo As String
    Private _ShippingNo As String
    Private _SalesNo As String
    Private _SalesDetailNo As String
    Private _ProductNo As String
    Private _ProductName As String
    Private _Qty As Decimal
    Private _ConvertionValue As Decimal
    Private _TotalQty As Decimal
    Private _UnitName As String
    Private _WarehouseNo As String
    ''' <summary>
    ''' The four measurement fields are Nullable because their columns have no NOT NULL, so Nothing
    ''' stands for a database NULL rather than zero.
    ''' </summary>
    Private _Weight As System.Nullable(Of Decimal)
    Private _Length As System.Nullable(Of Decimal)
    Private _Width As System.Nullable(Of Decimal)
    Private _Height As System.Nullable(Of Decimal)
    ''' <summary>
    ''' Leaves every string field Nothing and every Decimal zero, so callers must fill the NOT NULL
    ''' text columns before the row is inserted.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' This key identifies the row for updates and deletes, and LINQ to SQL refuses a change to an
    ''' identity member once the object is being tracked.
    ''' </summary>
    <Column(Storage:="_ShippingDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ShippingDetailNo() As String
        Get
            Return Me._ShippingDetailNo
        End Get
        Set(value As String)
            ' String.Equals is ordinal and case-sensitive and accepts Nothing on either side, so
            ' "ab" and "AB" count as a change while Nothing compared with Nothing does not.
            If Not String.Equals(Me._ShippingDetailNo, value) Then
                SendPropertyChanging()
                Me._ShippingDetailNo = value
                SendPropertyChanged("ShippingDetailNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ShippingNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ShippingNo() As String
        Get
            Return Me._ShippingNo
        End Get
        Set(value As String)
            If Not String.Equals(Me._ShippingNo, value) Then
                SendPropertyChanging()
                Me._ShippingNo = value
                SendPropertyChanged("ShippingNo")
            End If
        End Set
    End Property

    <Column(Storage:="_SalesNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property SalesNo() As String
        Get
            Return Me._SalesNo
        End Get
        Set(value As String)
            If Not String.Equals(Me._SalesNo, value) Then
                SendPropertyChanging()
                Me._SalesNo = value
                SendPropertyChanged("SalesNo")
            End If
        End Set
    End Property

    <Column(Storage:="_SalesDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False)>
    Public Property SalesDetailNo() As String
        Get
            Return Me._SalesDetailNo
        End Get
        Set(value As String)
            If Not String.Equals(Me._SalesDetailNo, value) Then
                SendPropertyChanging()
                Me._SalesDetailNo = value
                SendPropertyChanged("SalesDetailNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ProductNo() As String
        Get
            Return Me._ProductNo
        End Get
        Set(value As String)
            If Not String.Equals(Me._ProductNo, value) Then
                SendPropertyChanging()
                Me._ProductNo = value
                SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar keeps the length that was stored, unlike the fixed Char columns, whose values come
    ''' back padded with trailing spaces.
    ''' </summary>
    <Column(Storage:="_ProductName", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)>
    Public Property ProductName() As String
        Get
            Return Me._ProductName
        End Get
        Set(value As String)
            If Not String.Equals(Me._ProductName, value) Then
                SendPropertyChanging()
                Me._ProductName = value
                SendPropertyChanged("ProductName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' These Decimal columns have no CanBeNull, so LINQ to SQL takes nullability from the
    ''' non-nullable Decimal type, and a new object holds 0 until it is set.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get
        Set(value As Decimal)
            ' Decimal.Equals compares numeric value and ignores scale, so replacing 2.0 with 2.00
            ' raises nothing.
            If Not Decimal.Equals(Me._Qty, value) Then
                SendPropertyChanging()
                Me._Qty = value
                SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    <Column(Storage:="_ConvertionValue", DbType:="Decimal(18,5) NOT NULL")>
    Public Property ConvertionValue() As Decimal
        Get
            Return Me._ConvertionValue
        End Get
        Set(value As Decimal)
            If Not Decimal.Equals(Me._ConvertionValue, value) Then
                SendPropertyChanging()
                Me._ConvertionValue = value
                SendPropertyChanged("ConvertionValue")
            End If
        End Set
    End Property

    ''' <summary>
    ''' No setter recomputes TotalQty from Qty or ConvertionValue, so whatever code changes one of
    ''' them must keep the three consistent itself.
    ''' </summary>
    <Column(Storage:="_TotalQty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property TotalQty() As Decimal
        Get
            Return Me._TotalQty
        End Get
        Set(value As Decimal)
            If Not Decimal.Equals(Me._TotalQty, value) Then
                SendPropertyChanging()
                Me._TotalQty = value
                SendPropertyChanged("TotalQty")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(3) pads shorter values, so "KG" comes back as "KG " and a later assignment of "KG"
    ''' counts as a change.
    ''' </summary>
    <Column(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=False)>
    Public Property UnitName() As String
        Get
            Return Me._UnitName
        End Get
        Set(value As String)
            If Not String.Equals(Me._UnitName, value) Then
                SendPropertyChanging()
                Me._UnitName = value
                SendPropertyChanged("UnitName")
            End If
        End Set
    End Property

    <Column(Storage:="_WarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=False)>
    Public Property WarehouseNo() As String
        Get
            Return Me._WarehouseNo
        End Get
        Set(value As String)
            If Not String.Equals(Me._WarehouseNo, value) Then
                SendPropertyChanging()
                Me._WarehouseNo = value
                SendPropertyChanged("WarehouseNo")
            End If
        End Set
    End Property

    <Column(Storage:="_Weight", DbType:="Decimal(18,5)")>
    Public Property Weight() As System.Nullable(Of Decimal)
        Get
            Return Me._Weight
        End Get
        Set(value As System.Nullable(Of Decimal))
            ' Nullable.Equals treats two Nothings as equal and Nothing versus 0 as different, so
            ' clearing a value of 0 still raises both events.
            If Not Me._Weight.Equals(value) Then
                SendPropertyChanging()
                Me._Weight = value
                SendPropertyChanged("Weight")
            End If
        End Set
    End Property

    <Column(Storage:="_Length", DbType:="Decimal(18,5)")>
    Public Property Length() As System.Nullable(Of Decimal)
        Get
            Return Me._Length
        End Get
        Set(value As System.Nullable(Of Decimal))
            If Not Me._Length.Equals(value) Then
                SendPropertyChanging()
                Me._Length = value
                SendPropertyChanged("Length")
            End If
        End Set
    End Property

    <Column(Storage:="_Width", DbType:="Decimal(18,5)")>
    Public Property Width() As System.Nullable(Of Decimal)
        Get
            Return Me._Width
        End Get
        Set(value As System.Nullable(Of Decimal))
            If Not Me._Width.Equals(value) Then
                SendPropertyChanging()
                Me._Width = value
                SendPropertyChanged("Width")
            End If
        End Set
    End Property

    <Column(Storage:="_Height", DbType:="Decimal(18,5)")>
    Public Property Height() As System.Nullable(Of Decimal)
        Get
            Return Me._Height
        End Get
        Set(value As System.Nullable(Of Decimal))
            If Not Me._Height.Equals(value) Then
                SendPropertyChanging()
                Me._Height = value
                SendPropertyChanged("Height")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Subscribers get this before the field is written, so reading the property in the handler
    ''' returns the old value.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Uses the shared empty-name args, so a handler learns that the object is changing but not
    ''' which property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Allocates fresh args carrying the exact property name only when at least one handler is
    ''' attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

    ''' <summary>
    ''' One instance is shared by every object of this class, since its name is always String.Empty
    ''' and nothing writes to it.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
End Class
