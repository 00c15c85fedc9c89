' Maps rows of dbo.SalesPriceLevels to LINQ to SQL entities, each holding one sales price for a
' product and level number. A setter acts only when the value differs: it raises PropertyChanging,
' writes the field, then raises PropertyChanged with the property name.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.SalesPriceLevels")>
Partial Public Class SalesPriceLevel
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _ProductNo As String

    Private _SalesPriceLevelNo As Byte

    Private _SalesPrice As Decimal

    Public Sub New()
        MyBase.New
    End Sub

    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)> _
    Public Property ProductNo() As String
        Get
            Return Me._ProductNo
        End Get
        Set
            If (String.Equals(Me._ProductNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The level is a Byte stored as TinyInt and forms the key with ProductNo, so a product has at
    ''' most one price for each level number from 0 to 255.
    ''' </summary>
    <Column(Storage:="_SalesPriceLevelNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)> _
    Public Property SalesPriceLevelNo() As Byte
        Get
            Return Me._SalesPriceLevelNo
        End Get
        Set
            If ((Me._SalesPriceLevelNo = value) = false) Then
                Me.SendPropertyChanging
                Me._SalesPriceLevelNo = value
                Me.SendPropertyChanged("SalesPriceLevelNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Money column keeps four decimal places, so a Decimal such as 9.99995 set here is not
    ''' stored with all five places, while the setter compares the unrounded value.
    ''' </summary>
    <Column(Storage:="_SalesPrice", DbType:="Money NOT NULL")>
    Public Property SalesPrice() As Decimal
        Get
            Return Me._SalesPrice
        End Get
        Set
            If ((Me._SalesPrice = value) = false) Then
                Me.SendPropertyChanging
                Me._SalesPrice = value
                Me.SendPropertyChanged("SalesPrice")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Every property shares this one args object, so a listener to PropertyChanging cannot tell
    ''' which property is about to change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
