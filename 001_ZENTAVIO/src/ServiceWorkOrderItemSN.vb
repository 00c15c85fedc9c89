Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel

''' <summary>
''' Links a serial number to a service work order item detail line. The key is the detail number
''' plus the serial number, so each pair can appear only once.
''' </summary>
<Table(Name:="dbo.ServiceWorkOrderItemSN")>
Public Class ServiceWorkOrderItemSN
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Properties"
    Private _ServiceWorkOrderItemDetailNo As String
    <Column(Storage:="_ServiceWorkOrderItemDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ServiceWorkOrderItemDetailNo() As String
        Get
            Return Me._ServiceWorkOrderItemDetailNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._ServiceWorkOrderItemDetailNo, value) Then
                ' This is raised before the assignment so the change tracker still sees the
                ' original value.
                Me.SendPropertyChanging()
                Me._ServiceWorkOrderItemDetailNo = value
                Me.SendPropertyChanged("ServiceWorkOrderItemDetailNo")
            End If
        End Set
    End Property

    Private _ProductSerialNumberNo As String
    <Column(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ProductSerialNumberNo() As String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._ProductSerialNumberNo, value) Then
                Me.SendPropertyChanging()
                Me._ProductSerialNumberNo = value
                Me.SendPropertyChanged("ProductSerialNumberNo")
            End If
        End Set
    End Property

    Private _ServiceWorkOrderNo As String
    ''' <summary>
    ''' This column is not part of the key, so many rows can share one order number.
    ''' </summary>
    <Column(Storage:="_ServiceWorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ServiceWorkOrderNo() As String
        Get
            Return Me._ServiceWorkOrderNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._ServiceWorkOrderNo, value) Then
                Me.SendPropertyChanging()
                Me._ServiceWorkOrderNo = value
                Me.SendPropertyChanged("ServiceWorkOrderNo")
            End If
        End Set
    End Property

    Private _Qty As Decimal
    ''' <summary>
    ''' Decimal(18,5) keeps five decimal places, so SQL Server rounds 1.123456 to 1.12346 on save.
    ''' It allows at most 13 digits before the point.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get
        Set(ByVal value As Decimal)
            If Me._Qty <> value Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property
#End Region

#Region "Implements"
    ''' <summary>
    ''' One shared instance with an empty name serves every property, so listeners cannot tell which
    ''' property is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region

End Class
