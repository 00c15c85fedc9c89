Option Strict On
Option Explicit On

Imports System

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ProductSerialNumber")>  _
Public Class ProductSerialNumber
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
    
    Private _ProductSerialNumberNo As String
    
    Private _ProductSerialNumberID As String
    
    Private _ProductNo As String
    
    Private _Qty As Decimal
    
    Private _QtyPO As Decimal
    
    Private _QtySO As Decimal
    
    Private _QtyRI As Decimal
    
    Private _QtyDO As Decimal
    
    Private _QtyTransfer As Decimal
    
    Private _QtyShipped As Decimal
    
    Private _QtyReceived As Decimal
    
    Private _ExpiredDate As System.Nullable(Of Date)
    
    Private _RefNo As String
    
    Private _LastSalesPrice As Decimal
    
    Private _LastPurchasePrice As Decimal
    
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property ProductSerialNumberNo() As String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set
            If (String.Equals(Me._ProductSerialNumberNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ProductSerialNumberNo = value
                Me.SendPropertyChanged("ProductSerialNumberNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberID", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)>  _
    Public Property ProductSerialNumberID() As String
        Get
            Return Me._ProductSerialNumberID
        End Get
        Set
            If (String.Equals(Me._ProductSerialNumberID, value) = false) Then
                Me.SendPropertyChanging
                Me._ProductSerialNumberID = value
                Me.SendPropertyChanged("ProductSerialNumberID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get
        Set
            If ((Me._Qty = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyPO", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property QtyPO() As Decimal
        Get
            Return Me._QtyPO
        End Get
        Set
            If ((Me._QtyPO = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._QtyPO = value
                Me.SendPropertyChanged("QtyPO")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtySO", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property QtySO() As Decimal
        Get
            Return Me._QtySO
        End Get
        Set
            If ((Me._QtySO = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._QtySO = value
                Me.SendPropertyChanged("QtySO")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyRI", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property QtyRI() As Decimal
        Get
            Return Me._QtyRI
        End Get
        Set
            If ((Me._QtyRI = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._QtyRI = value
                Me.SendPropertyChanged("QtyRI")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyDO", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property QtyDO() As Decimal
        Get
            Return Me._QtyDO
        End Get
        Set
            If ((Me._QtyDO = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._QtyDO = value
                Me.SendPropertyChanged("QtyDO")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyTransfer", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property QtyTransfer() As Decimal
        Get
            Return Me._QtyTransfer
        End Get
        Set
            If ((Me._QtyTransfer = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._QtyTransfer = value
                Me.SendPropertyChanged("QtyTransfer")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyShipped", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property QtyShipped() As Decimal
        Get
            Return Me._QtyShipped
        End Get
        Set
            If ((Me._QtyShipped = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._QtyShipped = value
                Me.SendPropertyChanged("QtyShipped")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyReceived", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property QtyReceived() As Decimal
        Get
            Return Me._QtyReceived
        End Get
        Set
            If ((Me._QtyReceived = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._QtyReceived = value
                Me.SendPropertyChanged("QtyReceived")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ExpiredDate", DbType:="Date")>  _
    Public Property ExpiredDate() As System.Nullable(Of Date)
        Get
            Return Me._ExpiredDate
        End Get
        Set
            If (Me._ExpiredDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ExpiredDate = value
                Me.SendPropertyChanged("ExpiredDate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property RefNo() As String
        Get
            Return Me._RefNo
        End Get
        Set
            If (String.Equals(Me._RefNo, value) = false) Then
                Me.SendPropertyChanging
                Me._RefNo = value
                Me.SendPropertyChanged("RefNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LastSalesPrice", DbType:="Money NOT NULL")>  _
    Public Property LastSalesPrice() As Decimal
        Get
            Return Me._LastSalesPrice
        End Get
        Set
            If ((Me._LastSalesPrice = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._LastSalesPrice = value
                Me.SendPropertyChanged("LastSalesPrice")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LastPurchasePrice", DbType:="Money NOT NULL")>  _
    Public Property LastPurchasePrice() As Decimal
        Get
            Return Me._LastPurchasePrice
        End Get
        Set
            If ((Me._LastPurchasePrice = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._LastPurchasePrice = value
                Me.SendPropertyChanged("LastPurchasePrice")
            End If
        End Set
    End Property
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
