Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports System.ComponentModel
Imports System


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ColumnVisibility")>  _
Partial Public Class ColumnVisibility
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _TabSourceNo As Integer
	
	Private _ColumnName As String
	
	Private _Caption As String
	
	Private _DataType As String
	
	Private _OrderNo As Integer
	
	Private _Width As Integer
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TabSourceNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property TabSourceNo() As Integer
		Get
			Return Me._TabSourceNo
		End Get
		Set
			If ((Me._TabSourceNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TabSourceNo = value
				Me.SendPropertyChanged("TabSourceNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ColumnName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property ColumnName() As String
		Get
			Return Me._ColumnName
		End Get
		Set
			If (String.Equals(Me._ColumnName, value) = false) Then
				Me.SendPropertyChanging
				Me._ColumnName = value
				Me.SendPropertyChanged("ColumnName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Caption", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property Caption() As String
		Get
			Return Me._Caption
		End Get
		Set
			If (String.Equals(Me._Caption, value) = false) Then
				Me.SendPropertyChanging
				Me._Caption = value
				Me.SendPropertyChanged("Caption")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DataType", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property DataType() As String
		Get
			Return Me._DataType
		End Get
		Set
			If (String.Equals(Me._DataType, value) = false) Then
				Me.SendPropertyChanging
				Me._DataType = value
				Me.SendPropertyChanged("DataType")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderNo", DbType:="Int NOT NULL")>  _
	Public Property OrderNo() As Integer
		Get
			Return Me._OrderNo
		End Get
		Set
			If ((Me._OrderNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._OrderNo = value
				Me.SendPropertyChanged("OrderNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Width", DbType:="Int NOT NULL")>  _
	Public Property Width() As Integer
		Get
			Return Me._Width
		End Get
		Set
			If ((Me._Width = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Width = value
				Me.SendPropertyChanged("Width")
			End If
		End Set
	End Property
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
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

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.WorkOrderMaterials")>  _
Partial Public Class WorkOrderMaterial
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _WorkOrderDetailNo As String
	
	Private _ProductNo As String
	
	Private _WorkOrderNo As String
	
	Private _Qty As Decimal
	
	Private _DefaultStandardCost As Decimal
	
	Private _UnitName As String
	
	Private _WarehouseNo As String
	
	Private _TotalQty As Decimal
	
	Private _TotalCost As Decimal
	
	Private _ConvertionValue As Decimal
	
	Private _QtyTaken As Decimal
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WorkOrderDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property WorkOrderDetailNo() As String
		Get
			Return Me._WorkOrderDetailNo
		End Get
		Set
			If (String.Equals(Me._WorkOrderDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._WorkOrderDetailNo = value
				Me.SendPropertyChanged("WorkOrderDetailNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property WorkOrderNo() As String
		Get
			Return Me._WorkOrderNo
		End Get
		Set
			If (String.Equals(Me._WorkOrderNo, value) = false) Then
				Me.SendPropertyChanging
				Me._WorkOrderNo = value
				Me.SendPropertyChanged("WorkOrderNo")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DefaultStandardCost", DbType:="Money NOT NULL")>  _
	Public Property DefaultStandardCost() As Decimal
		Get
			Return Me._DefaultStandardCost
		End Get
		Set
			If ((Me._DefaultStandardCost = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._DefaultStandardCost = value
				Me.SendPropertyChanged("DefaultStandardCost")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=false)>  _
	Public Property UnitName() As String
		Get
			Return Me._UnitName
		End Get
		Set
			If (String.Equals(Me._UnitName, value) = false) Then
				Me.SendPropertyChanging
				Me._UnitName = value
				Me.SendPropertyChanged("UnitName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=false)>  _
	Public Property WarehouseNo() As String
		Get
			Return Me._WarehouseNo
		End Get
		Set
			If (String.Equals(Me._WarehouseNo, value) = false) Then
				Me.SendPropertyChanging
				Me._WarehouseNo = value
				Me.SendPropertyChanged("WarehouseNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalQty", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property TotalQty() As Decimal
		Get
			Return Me._TotalQty
		End Get
		Set
			If ((Me._TotalQty = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalQty = value
				Me.SendPropertyChanged("TotalQty")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalCost", DbType:="Money NOT NULL")>  _
	Public Property TotalCost() As Decimal
		Get
			Return Me._TotalCost
		End Get
		Set
			If ((Me._TotalCost = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalCost = value
				Me.SendPropertyChanged("TotalCost")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ConvertionValue", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property ConvertionValue() As Decimal
		Get
			Return Me._ConvertionValue
		End Get
		Set
			If ((Me._ConvertionValue = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ConvertionValue = value
				Me.SendPropertyChanged("ConvertionValue")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyTaken", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtyTaken() As Decimal
		Get
			Return Me._QtyTaken
		End Get
		Set
			If ((Me._QtyTaken = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._QtyTaken = value
				Me.SendPropertyChanged("QtyTaken")
			End If
		End Set
	End Property
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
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

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.WorkOrderDetails")>  _
Partial Public Class WorkOrderDetail
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _WorkOrderDetailNo As String
	
	Private _WorkOrderNo As String
	
	Private _WorkOrderDetailTitle As String
	
	Private _ProductNo As String
	
	Private _Qty As Decimal
	
	Private _UnitName As String
	
	Private _WarehouseNo As String
	
	Private _IsClosed As Boolean
	
	Private _TotalQty As Decimal
	
	Private _TotalCost As Decimal
	
	Private _ConversionValue As Decimal
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WorkOrderDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property WorkOrderDetailNo() As String
		Get
			Return Me._WorkOrderDetailNo
		End Get
		Set
			If (String.Equals(Me._WorkOrderDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._WorkOrderDetailNo = value
				Me.SendPropertyChanged("WorkOrderDetailNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property WorkOrderNo() As String
		Get
			Return Me._WorkOrderNo
		End Get
		Set
			If (String.Equals(Me._WorkOrderNo, value) = false) Then
				Me.SendPropertyChanging
				Me._WorkOrderNo = value
				Me.SendPropertyChanged("WorkOrderNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WorkOrderDetailTitle", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property WorkOrderDetailTitle() As String
		Get
			Return Me._WorkOrderDetailTitle
		End Get
		Set
			If (String.Equals(Me._WorkOrderDetailTitle, value) = false) Then
				Me.SendPropertyChanging
				Me._WorkOrderDetailTitle = value
				Me.SendPropertyChanged("WorkOrderDetailTitle")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=false)>  _
	Public Property UnitName() As String
		Get
			Return Me._UnitName
		End Get
		Set
			If (String.Equals(Me._UnitName, value) = false) Then
				Me.SendPropertyChanging
				Me._UnitName = value
				Me.SendPropertyChanged("UnitName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=false)>  _
	Public Property WarehouseNo() As String
		Get
			Return Me._WarehouseNo
		End Get
		Set
			If (String.Equals(Me._WarehouseNo, value) = false) Then
				Me.SendPropertyChanging
				Me._WarehouseNo = value
				Me.SendPropertyChanged("WarehouseNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsClosed", DbType:="Bit NOT NULL")>  _
	Public Property IsClosed() As Boolean
		Get
			Return Me._IsClosed
		End Get
		Set
			If ((Me._IsClosed = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsClosed = value
				Me.SendPropertyChanged("IsClosed")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalQty", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property TotalQty() As Decimal
		Get
			Return Me._TotalQty
		End Get
		Set
			If ((Me._TotalQty = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalQty = value
				Me.SendPropertyChanged("TotalQty")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalCost", DbType:="Money NOT NULL")>  _
	Public Property TotalCost() As Decimal
		Get
			Return Me._TotalCost
		End Get
		Set
			If ((Me._TotalCost = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalCost = value
				Me.SendPropertyChanged("TotalCost")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ConversionValue", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property ConversionValue() As Decimal
		Get
			Return Me._ConversionValue
		End Get
		Set
			If ((Me._ConversionValue = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ConversionValue = value
				Me.SendPropertyChanged("ConversionValue")
			End If
		End Set
	End Property
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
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
