Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel
Imports System.Linq.Expressions


<Table(Name:="dbo.ReceivedItemDetails")>  _
Public Class ReceivedItemDetail
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ReceiptDetailNo As String
	
	Private _ReceiptNo As String
	
	Private _ProductName As String
	
	Private _InventoryAccountNo As String
	
	Private _UnbilledGoodsAccountNo As String
	
	Private _ProductNo As String
	
	Private _OrderNo As Integer
	
	Private _Price As Decimal
	
	Private _CurrencyConvertion As Decimal
	
	Private _Qty As Decimal
	
	Private _ConvertionValue As Decimal
	
	Private _TotalQty As Decimal
	
	Private _QtyInvoice As Decimal
	
	Private _QtyReturn As Decimal
	
	Private _UnitName As String
	
	Private _WarehouseNo As String
	
	Private _PurchaseOrderNo As String
	
	Private _PurchaseOrderDetailNo As String
	
	Private _Description As String
	
	Private _Weight As System.Nullable(Of Decimal)
	
	Private _Length As System.Nullable(Of Decimal)
	
	Private _Width As System.Nullable(Of Decimal)
	
	Private _Height As System.Nullable(Of Decimal)
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReceiptDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property ReceiptDetailNo() As String
		Get
			Return Me._ReceiptDetailNo
		End Get
		Set
			If (String.Equals(Me._ReceiptDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ReceiptDetailNo = value
				Me.SendPropertyChanged("ReceiptDetailNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReceiptNo", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property ReceiptNo() As String
		Get
			Return Me._ReceiptNo
		End Get
		Set
			If (String.Equals(Me._ReceiptNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ReceiptNo = value
				Me.SendPropertyChanged("ReceiptNo")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InventoryAccountNo", DbType:="Char(10)")>  _
	Public Property InventoryAccountNo() As String
		Get
			Return Me._InventoryAccountNo
		End Get
		Set
			If (String.Equals(Me._InventoryAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._InventoryAccountNo = value
				Me.SendPropertyChanged("InventoryAccountNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UnbilledGoodsAccountNo", DbType:="Char(10)")>  _
	Public Property UnbilledGoodsAccountNo() As String
		Get
			Return Me._UnbilledGoodsAccountNo
		End Get
		Set
			If (String.Equals(Me._UnbilledGoodsAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._UnbilledGoodsAccountNo = value
				Me.SendPropertyChanged("UnbilledGoodsAccountNo")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyConvertion", DbType:="Money NOT NULL")>  _
	Public Property CurrencyConvertion() As Decimal
		Get
			Return Me._CurrencyConvertion
		End Get
		Set
			If ((Me._CurrencyConvertion = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._CurrencyConvertion = value
				Me.SendPropertyChanged("CurrencyConvertion")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseOrderNo", DbType:="Char(10)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseOrderDetailNo", DbType:="Char(15)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)>  _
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

<Table(Name:="dbo.PurchaseDetails")> _
Public Class PurchaseDetail
	
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _PurchaseDetailNo As String
	
	Private _PurchaseNo As String
	
	Private _PurchaseOrderNo As String
	
	Private _PurchaseOrderDetailNo As String
	
	Private _ReceiptDetailNo As String
	
	Private _ReceiptNo As String
	
	Private _InventoryAccountNo As String
	
	Private _ProductName As String
	
	Private _ProductNo As String
	
	Private _Qty As Decimal
	
	Private _QtyReturn As Decimal
	
	Private _QtyReceived As Decimal
	
	Private _ConvertionValue As Decimal
	
	Private _TotalQty As Decimal
	
	Private _UnitName As String
	
	Private _Price As Decimal
	
	Private _IsTaxable As Boolean
	
	Private _Discount As String
	
	Private _DiscountValue As Decimal
	
	Private _Total As Decimal
	
	Private _NettTotal As Decimal
	
	Private _WarehouseNo As String
	
	Private _Description As String
	
	Private _Weight As Decimal
	
	Private _ShippingCost As Decimal
	
	Private _TotalShippingCost As Decimal
	
	Private _IsApplyToItem As Boolean
	
	Private _IsApplyToSupplier As Boolean
	Private _TotalLandedCostApplyToSupplier As Decimal
	
	Private _Length As System.Nullable(Of Decimal)
	
	Private _Width As System.Nullable(Of Decimal)
	
	Private _Height As System.Nullable(Of Decimal)
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged


	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property PurchaseDetailNo() As String
		Get
			Return Me._PurchaseDetailNo
		End Get
		Set
			If (String.Equals(Me._PurchaseDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._PurchaseDetailNo = value
				Me.SendPropertyChanged("PurchaseDetailNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property PurchaseNo() As String
		Get
			Return Me._PurchaseNo
		End Get
		Set
			If (String.Equals(Me._PurchaseNo, value) = false) Then
				Me.SendPropertyChanging
				Me._PurchaseNo = value
				Me.SendPropertyChanged("PurchaseNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseOrderNo", DbType:="Char(10)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseOrderDetailNo", DbType:="Char(15)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReceiptDetailNo", DbType:="Char(15)")>  _
	Public Property ReceiptDetailNo() As String
		Get
			Return Me._ReceiptDetailNo
		End Get
		Set
			If (String.Equals(Me._ReceiptDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ReceiptDetailNo = value
				Me.SendPropertyChanged("ReceiptDetailNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReceiptNo", DbType:="Char(10)")>  _
	Public Property ReceiptNo() As String
		Get
			Return Me._ReceiptNo
		End Get
		Set
			If (String.Equals(Me._ReceiptNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ReceiptNo = value
				Me.SendPropertyChanged("ReceiptNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InventoryAccountNo", DbType:="Char(10)")>  _
	Public Property InventoryAccountNo() As String
		Get
			Return Me._InventoryAccountNo
		End Get
		Set
			If (String.Equals(Me._InventoryAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._InventoryAccountNo = value
				Me.SendPropertyChanged("InventoryAccountNo")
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
			If ((Me._Price = value)  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NettTotal", DbType:="Money NOT NULL")>  _
	Public Property NettTotal() As Decimal
		Get
			Return Me._NettTotal
		End Get
		Set
			If ((Me._NettTotal = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._NettTotal = value
				Me.SendPropertyChanged("NettTotal")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Weight", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property Weight() As Decimal
		Get
			Return Me._Weight
		End Get
		Set
			If ((Me._Weight = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Weight = value
				Me.SendPropertyChanged("Weight")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShippingCost", DbType:="Money NOT NULL")>  _
	Public Property ShippingCost() As Decimal
		Get
			Return Me._ShippingCost
		End Get
		Set
			If ((Me._ShippingCost = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ShippingCost = value
				Me.SendPropertyChanged("ShippingCost")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalShippingCost", DbType:="Money NOT NULL")>  _
	Public Property TotalShippingCost() As Decimal
		Get
			Return Me._TotalShippingCost
		End Get
		Set
			If ((Me._TotalShippingCost = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalShippingCost = value
				Me.SendPropertyChanged("TotalShippingCost")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsApplyToItem", DbType:="Bit NOT NULL")>  _
	Public Property IsApplyToItem() As Boolean
		Get
			Return Me._IsApplyToItem
		End Get
		Set
			If ((Me._IsApplyToItem = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsApplyToItem = value
				Me.SendPropertyChanged("IsApplyToItem")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsApplyToSupplier", DbType:="Bit NOT NULL")>  _
	Public Property IsApplyToSupplier() As Boolean
		Get
			Return Me._IsApplyToSupplier
		End Get
		Set
			If ((Me._IsApplyToSupplier = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsApplyToSupplier = value
				Me.SendPropertyChanged("IsApplyToSupplier")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalLandedCostApplyToSupplier", DbType:="Money NOT NULL")>  _
	Public Property TotalLandedCostApplyToSupplier() As Decimal
		Get
			Return Me._TotalLandedCostApplyToSupplier
		End Get
		Set
			If ((Me._TotalLandedCostApplyToSupplier = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalLandedCostApplyToSupplier = value
				Me.SendPropertyChanged("TotalLandedCostApplyToSupplier")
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
