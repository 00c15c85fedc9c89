' Maps each row of the dbo.ShippingDetails2 table with the same columns, key, types and setter
' logic as ShippingDetail. The two classes share no code, so a change made to one is not reflected
' in the other. Each setter skips equal values, raises PropertyChanging, stores the new value and
' then raises PropertyChanged with the property's name. The regions only group members and do not
' affect behaviour.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

''' <summary>
''' Only this Table name separates the mapping from ShippingDetail, so both tables need identical
''' column definitions for this class to load rows.
''' </summary>
<Table(Name:="dbo.ShippingDetails2")>
Public Class ShippingDetails2
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Each field is the Storage target of its Column, so rows materialised by LINQ to SQL fill
    ''' these directly and no change notifications fire during loading.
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
    ''' Nothing in these Nullable fields is written as NULL in the matching optional measurement
    ''' columns.
    ''' </summary>
    Private _Weight As System.Nullable(Of Decimal)
    Private _Length As System.Nullable(Of Decimal)
    Private _Width As System.Nullable(Of Decimal)
    Private _Height As System.Nullable(Of Decimal)

#Region "Constructors"
    ''' <summary>
    ''' Initialises nothing, so the key and other NOT NULL strings start as Nothing until the caller
    ''' assigns them.
    ''' </summary>
    Public Sub New()

    End Sub
#End Region

#Region "Public Properties"

    ''' <summary>
    ''' The primary key: LINQ to SQL uses it to find the row on update or delete and does not allow
    ''' it to change on a tracked object.
    ''' </summary>
    <Column(Storage:="_ShippingDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ShippingDetailNo() As String
        Get
            Return Me._ShippingDetailNo
        End Get
        Set(value As String)
            ' The ordinal compare treats Nothing and String.Empty as different, so changing
            ' Nothing to "" raises both events.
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

    ''' <summary>
    ''' Char(15) values read from the database carry trailing spaces up to 15 characters, which the
    ''' ordinal compare in the setter treats as significant.
    ''' </summary>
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
    ''' Variable-length column, so values keep no padding, and text over 200 characters is not
    ''' shortened by this setter.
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
    ''' The Decimal type makes the column non-nullable for LINQ to SQL; the declared Decimal(18,5)
    ''' allows five fractional digits.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get
        Set(value As Decimal)
            ' Compares numbers rather than representations, so 1.50 to 1.5 is no change and no
            ' notification is sent.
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
    ''' The setter stores TotalQty as given and never derives it from Qty and ConvertionValue, so
    ''' those values can disagree.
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
    ''' As a fixed Char(3), a stored value such as "PC" comes back as "PC " and no longer equals
    ''' "PC".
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

    ''' <summary>
    ''' Char(5) is fixed-width like the other code columns, so reloaded values are space-padded to
    ''' five characters.
    ''' </summary>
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
            ' Nullable.Equals returns True only when both are Nothing or both hold equal numbers,
            ' so moving between Nothing and any number notifies.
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

#End Region

#Region "INotifyPropertyChanging, INotifyPropertyChanged"

    ''' <summary>
    ''' Raised before the field is overwritten, which lets a listener record the old state first.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable so a subclass can add behaviour before each change; the base version sends args
    ''' with no property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' The name passed must match the property exactly, since listeners that bind by name use this
    ''' string.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

#End Region

    ''' <summary>
    ''' A single static instance serves every PropertyChanging event of every object of this class,
    ''' which avoids an allocation on each change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
End Class
