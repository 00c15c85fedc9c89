Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.PurchaseRequisitionDetails")>  _
Public Class PurchaseRequisitionDetail
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _PurchaseRequisitionDetailNo As String
	
	Private _PurchaseRequisitionNo As String
	
	Private _ProductNo As String
	
	Private _ProductName As String
	
	Private _Qty As Decimal
	
	Private _UnitName As String
	
	Private _TotalQty As Decimal
	
	Private _RequiredDate As Date
	
	Private _ConvertionValue As Decimal
	
	Private _QtyOrder As Decimal
	
	Private _QtyReceived As Decimal
	
	Private _Description As String
	
	Private _IsClosed As Boolean
	
	Private _Weight As System.Nullable(Of Decimal)
	
	Private _Length As System.Nullable(Of Decimal)
	
	Private _Width As System.Nullable(Of Decimal)
	
	Private _Height As System.Nullable(Of Decimal)
	
	<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseRequisitionDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property PurchaseRequisitionDetailNo() As String
		Get
			Return Me._PurchaseRequisitionDetailNo
		End Get
		Set
			If (String.Equals(Me._PurchaseRequisitionDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._PurchaseRequisitionDetailNo = value
				Me.SendPropertyChanged("PurchaseRequisitionDetailNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseRequisitionNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property PurchaseRequisitionNo() As String
		Get
			Return Me._PurchaseRequisitionNo
		End Get
		Set
			If (String.Equals(Me._PurchaseRequisitionNo, value) = false) Then
				Me.SendPropertyChanging
				Me._PurchaseRequisitionNo = value
				Me.SendPropertyChanged("PurchaseRequisitionNo")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductName", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)>  _
	Public Property ProductName() As String
		Get
			Return Me._ProductName
		End Get
		Set
			If (String.Equals(Me._ProductName, value) = false) Then
				Me.SendPropertyChanging
				Me._ProductName = value
				Me.SendPropertyChanged("ProductName")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UnitName", DbType:="VarChar(3) NOT NULL", CanBeNull:=false)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RequiredDate", DbType:="Date NOT NULL")>  _
	Public Property RequiredDate() As Date
		Get
			Return Me._RequiredDate
		End Get
		Set
			If ((Me._RequiredDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._RequiredDate = value
				Me.SendPropertyChanged("RequiredDate")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyOrder", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtyOrder() As Decimal
		Get
			Return Me._QtyOrder
		End Get
		Set
			If ((Me._QtyOrder = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._QtyOrder = value
				Me.SendPropertyChanged("QtyOrder")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text NOT NULL", CanBeNull:=false, UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public Property Description() As String
		Get
			Return Me._Description
		End Get
		Set
			If (String.Equals(Me._Description, value) = false) Then
				Me.SendPropertyChanging
				Me._Description = value
				Me.SendPropertyChanged("Description")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Weight", DbType:="Decimal(18,5)")>  _
	Public Property Weight() As System.Nullable(Of Decimal)
		Get
			Return Me._Weight
		End Get
		Set
			If (Me._Weight.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Weight = value
				Me.SendPropertyChanged("Weight")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Length", DbType:="Decimal(18,5)")>  _
	Public Property Length() As System.Nullable(Of Decimal)
		Get
			Return Me._Length
		End Get
		Set
			If (Me._Length.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Length = value
				Me.SendPropertyChanged("Length")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Width", DbType:="Decimal(18,5)")>  _
	Public Property Width() As System.Nullable(Of Decimal)
		Get
			Return Me._Width
		End Get
		Set
			If (Me._Width.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Width = value
				Me.SendPropertyChanged("Width")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Height", DbType:="Decimal(18,5)")>  _
	Public Property Height() As System.Nullable(Of Decimal)
		Get
			Return Me._Height
		End Get
		Set
			If (Me._Height.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Height = value
				Me.SendPropertyChanged("Height")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.PurchaseOrderDetails")>  _
Public Class PurchaseOrderDetail
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _PurchaseOrderDetailNo As String
	
	Private _PurchaseOrderNo As String
	
	Private _PurchaseRequisitionNo As String
	
	Private _PurchaseRequisitionDetailNo As String
	
	Private _ProductNo As String
	
	Private _ProductName As String
	
	Private _Qty As Decimal
	
	Private _ConvertionValue As Decimal
	
	Private _TotalQty As Decimal
	
	Private _QtyReceived As Decimal
	
	Private _UnitName As String
	
	Private _Price As Decimal
	
	Private _IsTaxable As Boolean
	
	Private _Discount As String
	
	Private _DiscountValue As Decimal
	
	Private _WarehouseNo As String
	
	Private _Total As Decimal
	
	Private _Description As String
	
	Private _IsClosed As Boolean
	
	Private _ProgressPercentage As Decimal
	
	Private _SalesOrderNo As String
	
	Private _SalesOrderDetailNo As String
	
	Private _Weight As System.Nullable(Of Decimal)
	
	Private _Length As System.Nullable(Of Decimal)
	
	Private _Width As System.Nullable(Of Decimal)
	
	Private _Height As System.Nullable(Of Decimal)
	
	<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseOrderDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property PurchaseOrderDetailNo() As String
		Get
			Return Me._PurchaseOrderDetailNo
		End Get
		Set
			If (String.Equals(Me._PurchaseOrderDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._PurchaseOrderDetailNo = value
				Me.SendPropertyChanged("PurchaseOrderDetailNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property PurchaseOrderNo() As String
		Get
			Return Me._PurchaseOrderNo
		End Get
		Set
			If (String.Equals(Me._PurchaseOrderNo, value) = false) Then
				Me.SendPropertyChanging
				Me._PurchaseOrderNo = value
				Me.SendPropertyChanged("PurchaseOrderNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseRequisitionNo", DbType:="Char(10)")>  _
	Public Property PurchaseRequisitionNo() As String
		Get
			Return Me._PurchaseRequisitionNo
		End Get
		Set
			If (String.Equals(Me._PurchaseRequisitionNo, value) = false) Then
				Me.SendPropertyChanging
				Me._PurchaseRequisitionNo = value
				Me.SendPropertyChanged("PurchaseRequisitionNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseRequisitionDetailNo", DbType:="Char(15)")>  _
	Public Property PurchaseRequisitionDetailNo() As String
		Get
			Return Me._PurchaseRequisitionDetailNo
		End Get
		Set
			If (String.Equals(Me._PurchaseRequisitionDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._PurchaseRequisitionDetailNo = value
				Me.SendPropertyChanged("PurchaseRequisitionDetailNo")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductName", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)>  _
	Public Property ProductName() As String
		Get
			Return Me._ProductName
		End Get
		Set
			If (String.Equals(Me._ProductName, value) = false) Then
				Me.SendPropertyChanging
				Me._ProductName = value
				Me.SendPropertyChanged("ProductName")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Price", DbType:="Money NOT NULL")>  _
	Public Property Price() As Decimal
		Get
			Return Me._Price
		End Get
		Set
			If ((Me._Price = value) _
						= false) Then
				Me.SendPropertyChanging
				Me._Price = value
				Me.SendPropertyChanged("Price")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsTaxable", DbType:="Bit NOT NULL")>  _
	Public Property IsTaxable() As Boolean
		Get
			Return Me._IsTaxable
		End Get
		Set
			If ((Me._IsTaxable = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsTaxable = value
				Me.SendPropertyChanged("IsTaxable")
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
			If ((Me._DiscountValue = value) _
						= false) Then
				Me.SendPropertyChanging
				Me._DiscountValue = value
				Me.SendPropertyChanged("DiscountValue")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Total", DbType:="Money NOT NULL")>  _
	Public Property Total() As Decimal
		Get
			Return Me._Total
		End Get
		Set
			If ((Me._Total = value) _
						= false) Then
				Me.SendPropertyChanging
				Me._Total = value
				Me.SendPropertyChanged("Total")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public Property Description() As String
		Get
			Return Me._Description
		End Get
		Set
			If (String.Equals(Me._Description, value) = false) Then
				Me.SendPropertyChanging
				Me._Description = value
				Me.SendPropertyChanged("Description")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProgressPercentage", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property ProgressPercentage() As Decimal
		Get
			Return Me._ProgressPercentage
		End Get
		Set
			If ((Me._ProgressPercentage = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ProgressPercentage = value
				Me.SendPropertyChanged("ProgressPercentage")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesOrderNo", DbType:="Char(10)")>  _
	Public Property SalesOrderNo() As String
		Get
			Return Me._SalesOrderNo
		End Get
		Set
			If (String.Equals(Me._SalesOrderNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesOrderNo = value
				Me.SendPropertyChanged("SalesOrderNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesOrderDetailNo", DbType:="Char(15)")>  _
	Public Property SalesOrderDetailNo() As String
		Get
			Return Me._SalesOrderDetailNo
		End Get
		Set
			If (String.Equals(Me._SalesOrderDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesOrderDetailNo = value
				Me.SendPropertyChanged("SalesOrderDetailNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Weight", DbType:="Decimal(18,5)")>  _
	Public Property Weight() As System.Nullable(Of Decimal)
		Get
			Return Me._Weight
		End Get
		Set
			If (Me._Weight.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Weight = value
				Me.SendPropertyChanged("Weight")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Length", DbType:="Decimal(18,5)")>  _
	Public Property Length() As System.Nullable(Of Decimal)
		Get
			Return Me._Length
		End Get
		Set
			If (Me._Length.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Length = value
				Me.SendPropertyChanged("Length")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Width", DbType:="Decimal(18,5)")>  _
	Public Property Width() As System.Nullable(Of Decimal)
		Get
			Return Me._Width
		End Get
		Set
			If (Me._Width.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Width = value
				Me.SendPropertyChanged("Width")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Height", DbType:="Decimal(18,5)")>  _
	Public Property Height() As System.Nullable(Of Decimal)
		Get
			Return Me._Height
		End Get
		Set
			If (Me._Height.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Height = value
				Me.SendPropertyChanged("Height")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
