Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ProductTypes")>  _
Public Class ProductType
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ProductTypeNo As Byte
	
	Private _ProductTypeName As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductTypeNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property ProductTypeNo() As Byte
		Get
			Return Me._ProductTypeNo
		End Get
		Set
			If ((Me._ProductTypeNo = Value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ProductTypeNo = Value
				Me.SendPropertyChanged("ProductTypeNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductTypeName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property ProductTypeName() As String
		Get
			Return Me._ProductTypeName
		End Get
		Set
			If (String.Equals(Me._ProductTypeName, Value) = false) Then
				Me.SendPropertyChanging
				Me._ProductTypeName = Value
				Me.SendPropertyChanged("ProductTypeName")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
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

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ProductControlTypes")>  _
Public Class ProductControlType
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ProductControlTypeNo As Byte
	
	Private _ProductControlTypeName As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductControlTypeNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property ProductControlTypeNo() As Byte
		Get
			Return Me._ProductControlTypeNo
		End Get
		Set
			If ((Me._ProductControlTypeNo = Value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ProductControlTypeNo = Value
				Me.SendPropertyChanged("ProductControlTypeNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductControlTypeName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property ProductControlTypeName() As String
		Get
			Return Me._ProductControlTypeName
		End Get
		Set
			If (String.Equals(Me._ProductControlTypeName, Value) = false) Then
				Me.SendPropertyChanging
				Me._ProductControlTypeName = Value
				Me.SendPropertyChanged("ProductControlTypeName")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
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

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.WarehouseTransferSN")>  _
Public Class WarehouseTransferSN
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _WarehouseTransferDetailNo As String
	
	Private _ProductSerialNumberNo As String
	
	Private _WarehouseTransferNo As String
	
	Private _Qty As Decimal
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseTransferDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property WarehouseTransferDetailNo() As String
		Get
			Return Me._WarehouseTransferDetailNo
		End Get
		Set
			If (String.Equals(Me._WarehouseTransferDetailNo, Value) = false) Then
				Me.SendPropertyChanging
				Me._WarehouseTransferDetailNo = Value
				Me.SendPropertyChanged("WarehouseTransferDetailNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property ProductSerialNumberNo() As String
		Get
			Return Me._ProductSerialNumberNo
		End Get
		Set
			If (String.Equals(Me._ProductSerialNumberNo, Value) = false) Then
				Me.SendPropertyChanging
				Me._ProductSerialNumberNo = Value
				Me.SendPropertyChanged("ProductSerialNumberNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseTransferNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property WarehouseTransferNo() As String
		Get
			Return Me._WarehouseTransferNo
		End Get
		Set
			If (String.Equals(Me._WarehouseTransferNo, Value) = false) Then
				Me.SendPropertyChanging
				Me._WarehouseTransferNo = Value
				Me.SendPropertyChanged("WarehouseTransferNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property Qty() As Decimal
		Get
			Return Me._Qty
		End Get
		Set
			If ((Me._Qty = Value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Qty = Value
				Me.SendPropertyChanged("Qty")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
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

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.PurchaseSN")>  _
Public Class PurchaseSN
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _PurchaseDetailNo As String
	
	Private _ProductSerialNumberNo As String
	
	Private _PurchaseNo As String
	
	Private _Qty As Decimal
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property PurchaseDetailNo() As String
		Get
			Return Me._PurchaseDetailNo
		End Get
		Set
			If (String.Equals(Me._PurchaseDetailNo, Value) = false) Then
				Me.SendPropertyChanging
				Me._PurchaseDetailNo = Value
				Me.SendPropertyChanged("PurchaseDetailNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property ProductSerialNumberNo() As String
		Get
			Return Me._ProductSerialNumberNo
		End Get
		Set
			If (String.Equals(Me._ProductSerialNumberNo, Value) = false) Then
				Me.SendPropertyChanging
				Me._ProductSerialNumberNo = Value
				Me.SendPropertyChanged("ProductSerialNumberNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property PurchaseNo() As String
		Get
			Return Me._PurchaseNo
		End Get
		Set
			If (String.Equals(Me._PurchaseNo, Value) = false) Then
				Me.SendPropertyChanging
				Me._PurchaseNo = Value
				Me.SendPropertyChanged("PurchaseNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property Qty() As Decimal
		Get
			Return Me._Qty
		End Get
		Set
			If ((Me._Qty = Value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Qty = Value
				Me.SendPropertyChanged("Qty")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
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

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.PurchaseReturnSN")>  _
Public Class PurchaseReturnSN
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _PurchaseReturnDetailNo As String
	
	Private _ProductSerialNumberNo As String
	
	Private _PurchaseReturnNo As String
	
	Private _Qty As Decimal
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseReturnDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property PurchaseReturnDetailNo() As String
		Get
			Return Me._PurchaseReturnDetailNo
		End Get
		Set
			If (String.Equals(Me._PurchaseReturnDetailNo, Value) = false) Then
				Me.SendPropertyChanging
				Me._PurchaseReturnDetailNo = Value
				Me.SendPropertyChanged("PurchaseReturnDetailNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property ProductSerialNumberNo() As String
		Get
			Return Me._ProductSerialNumberNo
		End Get
		Set
			If (String.Equals(Me._ProductSerialNumberNo, Value) = false) Then
				Me.SendPropertyChanging
				Me._ProductSerialNumberNo = Value
				Me.SendPropertyChanged("ProductSerialNumberNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseReturnNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property PurchaseReturnNo() As String
		Get
			Return Me._PurchaseReturnNo
		End Get
		Set
			If (String.Equals(Me._PurchaseReturnNo, Value) = false) Then
				Me.SendPropertyChanging
				Me._PurchaseReturnNo = Value
				Me.SendPropertyChanged("PurchaseReturnNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property Qty() As Decimal
		Get
			Return Me._Qty
		End Get
		Set
			If ((Me._Qty = Value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Qty = Value
				Me.SendPropertyChanged("Qty")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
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
