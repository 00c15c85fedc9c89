Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ServiceHistory")>  _
Public Class ServiceHistory
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _ServiceHistoryNo As String
    
    Private _ServiceNo As String
    
    Private _ServiceHistoryID As String
    
    Private _ServiceHistoryDate As Date
    
    Private _Technician As String
    
    Private _ExchangeProductNo As String
    
    Private _StockWarehouseNo As String
    
    Private _ScrapWarehouseNo As String
    
    Private _SerialNumber As String
    
    Private _ServiceStatusNo As Byte
    
    Private _CreatedBy As String
    
    Private _CreatedOn As Date
    
    Private _UpdateBy As String
    
    Private _UpdateOn As Date
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceHistoryNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
    Public Property ServiceHistoryNo() As String
        Get
            Return Me._ServiceHistoryNo
        End Get
        Set
            If (String.Equals(Me._ServiceHistoryNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ServiceHistoryNo = value
                Me.SendPropertyChanged("ServiceHistoryNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property ServiceNo() As String
        Get
            Return Me._ServiceNo
        End Get
        Set
            If (String.Equals(Me._ServiceNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ServiceNo = value
                Me.SendPropertyChanged("ServiceNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceHistoryID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property ServiceHistoryID() As String
        Get
            Return Me._ServiceHistoryID
        End Get
        Set
            If (String.Equals(Me._ServiceHistoryID, value) = false) Then
                Me.SendPropertyChanging
                Me._ServiceHistoryID = value
                Me.SendPropertyChanged("ServiceHistoryID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceHistoryDate", DbType:="Date NOT NULL")>  _
    Public Property ServiceHistoryDate() As Date
        Get
            Return Me._ServiceHistoryDate
        End Get
        Set
            If ((Me._ServiceHistoryDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ServiceHistoryDate = value
                Me.SendPropertyChanged("ServiceHistoryDate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Technician", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property Technician() As String
        Get
            Return Me._Technician
        End Get
        Set
            If (String.Equals(Me._Technician, value) = false) Then
                Me.SendPropertyChanging
                Me._Technician = value
                Me.SendPropertyChanged("Technician")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ExchangeProductNo", DbType:="Char(10)")>  _
    Public Property ExchangeProductNo() As String
        Get
            Return Me._ExchangeProductNo
        End Get
        Set
            If (String.Equals(Me._ExchangeProductNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ExchangeProductNo = value
                Me.SendPropertyChanged("ExchangeProductNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StockWarehouseNo", DbType:="Char(5)")>  _
    Public Property StockWarehouseNo() As String
        Get
            Return Me._StockWarehouseNo
        End Get
        Set
            If (String.Equals(Me._StockWarehouseNo, value) = false) Then
                Me.SendPropertyChanging
                Me._StockWarehouseNo = value
                Me.SendPropertyChanged("StockWarehouseNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ScrapWarehouseNo", DbType:="Char(5)")>  _
    Public Property ScrapWarehouseNo() As String
        Get
            Return Me._ScrapWarehouseNo
        End Get
        Set
            If (String.Equals(Me._ScrapWarehouseNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ScrapWarehouseNo = value
                Me.SendPropertyChanged("ScrapWarehouseNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SerialNumber", DbType:="VarChar(100)")>  _
    Public Property SerialNumber() As String
        Get
            Return Me._SerialNumber
        End Get
        Set
            If (String.Equals(Me._SerialNumber, value) = false) Then
                Me.SendPropertyChanging
                Me._SerialNumber = value
                Me.SendPropertyChanged("SerialNumber")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceStatusNo", DbType:="TinyInt NOT NULL")>  _
    Public Property ServiceStatusNo() As Byte
        Get
            Return Me._ServiceStatusNo
        End Get
        Set
            If ((Me._ServiceStatusNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ServiceStatusNo = value
                Me.SendPropertyChanged("ServiceStatusNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set
            If (String.Equals(Me._CreatedBy, value) = false) Then
                Me.SendPropertyChanging
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>  _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set
            If ((Me._CreatedOn = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set
            If (String.Equals(Me._UpdateBy, value) = false) Then
                Me.SendPropertyChanging
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>  _
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set
            If ((Me._UpdateOn = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.TableCategories")>  _
Public Class TableCategory
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _TableCategoryNo As Integer
    
    Private _TableCategoryName As String
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TableCategoryNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property TableCategoryNo() As Integer
        Get
            Return Me._TableCategoryNo
        End Get
        Set
            If ((Me._TableCategoryNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TableCategoryNo = value
                Me.SendPropertyChanged("TableCategoryNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TableCategoryName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property TableCategoryName() As String
        Get
            Return Me._TableCategoryName
        End Get
        Set
            If (String.Equals(Me._TableCategoryName, value) = false) Then
                Me.SendPropertyChanging
                Me._TableCategoryName = value
                Me.SendPropertyChanged("TableCategoryName")
            End If
        End Set
    End Property
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.POSTables")>  _
Public Class POSTable
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _SalesNo As Long
    
    Private _TableNo As Integer
    
    Private _Price As Decimal
    
    Private _SalesAccountNo As String
    
    Private _Discount As String
    
    Private _DiscountValue As Decimal
    
    Private _Total As Decimal
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
    Public Property SalesNo() As Long
        Get
            Return Me._SalesNo
        End Get
        Set
            If ((Me._SalesNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._SalesNo = value
                Me.SendPropertyChanged("SalesNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TableNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property TableNo() As Integer
        Get
            Return Me._TableNo
        End Get
        Set
            If ((Me._TableNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TableNo = value
                Me.SendPropertyChanged("TableNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Price", DbType:="Money NOT NULL")>  _
    Public Property Price() As Decimal
        Get
            Return Me._Price
        End Get
        Set
            If ((Me._Price = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Price = value
                Me.SendPropertyChanged("Price")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesAccountNo", DbType:="Char(10)")>  _
    Public Property SalesAccountNo() As String
        Get
            Return Me._SalesAccountNo
        End Get
        Set
            If (String.Equals(Me._SalesAccountNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SalesAccountNo = value
                Me.SendPropertyChanged("SalesAccountNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Discount", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property Discount() As String
        Get
            Return Me._Discount
        End Get
        Set
            If (String.Equals(Me._Discount, value) = false) Then
                Me.SendPropertyChanging
                Me._Discount = value
                Me.SendPropertyChanged("Discount")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DiscountValue", DbType:="Money NOT NULL")>  _
    Public Property DiscountValue() As Decimal
        Get
            Return Me._DiscountValue
        End Get
        Set
            If ((Me._DiscountValue = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._DiscountValue = value
                Me.SendPropertyChanged("DiscountValue")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Total", DbType:="Money NOT NULL")>  _
    Public Property Total() As Decimal
        Get
            Return Me._Total
        End Get
        Set
            If ((Me._Total = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Total = value
                Me.SendPropertyChanged("Total")
            End If
        End Set
    End Property
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.POSSalesStatus")>  _
Public Class POSSalesStatus
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _POSSalesStatusNo As Byte
    
    Private _POSSalesStatusName As String
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_POSSalesStatusNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
    Public Property POSSalesStatusNo() As Byte
        Get
            Return Me._POSSalesStatusNo
        End Get
        Set
            If ((Me._POSSalesStatusNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._POSSalesStatusNo = value
                Me.SendPropertyChanged("POSSalesStatusNo")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_POSSalesStatusName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property POSSalesStatusName() As String
        Get
            Return Me._POSSalesStatusName
        End Get
        Set
            If (String.Equals(Me._POSSalesStatusName, value) = false) Then
                Me.SendPropertyChanging
                Me._POSSalesStatusName = value
                Me.SendPropertyChanged("POSSalesStatusName")
            End If
        End Set
    End Property
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
