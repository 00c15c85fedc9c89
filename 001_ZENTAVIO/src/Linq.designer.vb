Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.DeliveryOrderSN")>  _
Partial Public Class DeliveryOrderSN
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _DeliveryOrderDetailNo As String
	
	Private _ProductSerialNumberNo As String
	
	Private _DeliveryOrderNo As String
	
	Private _Qty As Decimal
	
	Private _QtyInvoice As Decimal
	
	Private _QtyReturn As Decimal
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DeliveryOrderDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property DeliveryOrderDetailNo() As String
		Get
			Return Me._DeliveryOrderDetailNo
		End Get
		Set
			If (String.Equals(Me._DeliveryOrderDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._DeliveryOrderDetailNo = value
				Me.SendPropertyChanged("DeliveryOrderDetailNo")
			End If
		End Set
	End Property
	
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DeliveryOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property DeliveryOrderNo() As String
		Get
			Return Me._DeliveryOrderNo
		End Get
		Set
			If (String.Equals(Me._DeliveryOrderNo, value) = false) Then
				Me.SendPropertyChanging
				Me._DeliveryOrderNo = value
				Me.SendPropertyChanged("DeliveryOrderNo")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyInvoice", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtyInvoice() As Decimal
		Get
			Return Me._QtyInvoice
		End Get
		Set
			If ((Me._QtyInvoice = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._QtyInvoice = value
				Me.SendPropertyChanged("QtyInvoice")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyReturn", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtyReturn() As Decimal
		Get
			Return Me._QtyReturn
		End Get
		Set
			If ((Me._QtyReturn = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._QtyReturn = value
				Me.SendPropertyChanged("QtyReturn")
			End If
		End Set
	End Property
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SalesSN")>  _
Partial Public Class SalesSN
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _SalesDetailNo As String
	
	Private _ProductSerialNumberNo As String
	
	Private _SalesNo As String
	
	Private _Qty As Decimal
	
	Private _QtyReturn As Decimal
	
	Private _QtyShipped As Decimal
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property SalesDetailNo() As String
		Get
			Return Me._SalesDetailNo
		End Get
		Set
			If (String.Equals(Me._SalesDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesDetailNo = value
				Me.SendPropertyChanged("SalesDetailNo")
			End If
		End Set
	End Property
	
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property SalesNo() As String
		Get
			Return Me._SalesNo
		End Get
		Set
			If (String.Equals(Me._SalesNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesNo = value
				Me.SendPropertyChanged("SalesNo")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyReturn", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtyReturn() As Decimal
		Get
			Return Me._QtyReturn
		End Get
		Set
			If ((Me._QtyReturn = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._QtyReturn = value
				Me.SendPropertyChanged("QtyReturn")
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
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SalesDetailCombinations")>  _
Partial Public Class SalesDetailCombination
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _SalesDetailNo As String
	
	Private _CombinationNo As Long
	
	Private _SalesNo As String
	
	Private _Qty As Decimal
	
	Private _QtyReturn As Decimal
	
	Private _QtyShipped As Decimal
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property SalesDetailNo() As String
		Get
			Return Me._SalesDetailNo
		End Get
		Set
			If (String.Equals(Me._SalesDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesDetailNo = value
				Me.SendPropertyChanged("SalesDetailNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property CombinationNo() As Long
		Get
			Return Me._CombinationNo
		End Get
		Set
			If ((Me._CombinationNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._CombinationNo = value
				Me.SendPropertyChanged("CombinationNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property SalesNo() As String
		Get
			Return Me._SalesNo
		End Get
		Set
			If (String.Equals(Me._SalesNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesNo = value
				Me.SendPropertyChanged("SalesNo")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyReturn", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtyReturn() As Decimal
		Get
			Return Me._QtyReturn
		End Get
		Set
			If ((Me._QtyReturn = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._QtyReturn = value
				Me.SendPropertyChanged("QtyReturn")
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
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ServiceWorkOrderItemCombinations")>  _
Partial Public Class ServiceWorkOrderItemCombination
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ServiceWorkOrderItemDetailNo As String
	
	Private _CombinationNo As Long
	
	Private _ServiceWorkOrderNo As String
	
	Private _Qty As Decimal
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceWorkOrderItemDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property ServiceWorkOrderItemDetailNo() As String
		Get
			Return Me._ServiceWorkOrderItemDetailNo
		End Get
		Set
			If (String.Equals(Me._ServiceWorkOrderItemDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ServiceWorkOrderItemDetailNo = value
				Me.SendPropertyChanged("ServiceWorkOrderItemDetailNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property CombinationNo() As Long
		Get
			Return Me._CombinationNo
		End Get
		Set
			If ((Me._CombinationNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._CombinationNo = value
				Me.SendPropertyChanged("CombinationNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceWorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property ServiceWorkOrderNo() As String
		Get
			Return Me._ServiceWorkOrderNo
		End Get
		Set
			If (String.Equals(Me._ServiceWorkOrderNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ServiceWorkOrderNo = value
				Me.SendPropertyChanged("ServiceWorkOrderNo")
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
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
