Option Strict On
Option Explicit On

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SalesDetails")>  _
Public Class SalesDetail
	Implements Global.System.ComponentModel.INotifyPropertyChanging
	Implements Global.System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _SalesDetailNo As String
	
	Private _ParentSalesDetailNo As String
	
	Private _SalesNo As String
	
	Private _SalesOrderNo As String
	
	Private _SalesOrderDetailNo As String
	
	Private _DeliveryOrderDetailNo As String
	
	Private _DeliveryOrderNo As String
	
	Private _ProductName As String
	
	Private _ProductNo As String
	
	Private _Qty As Decimal
	
	Private _QtyReturn As Decimal
	
	Private _QtyShipped As Decimal
	
	Private _ConvertionValue As Decimal
	
	Private _TotalQty As Decimal
	
	Private _UnitName As String
	
	Private _COGSPrice As Decimal
	
	Private _Price As Decimal
	
	Private _IsTaxable As Boolean
	
	Private _Discount As String
	
	Private _DiscountValue As Decimal
	
	Private _Total As Decimal
	
	Private _WarehouseNo As String
	
	Private _Description As String
	
	Private _TherapystNo As System.Nullable(Of Long)
	
	Private _SalesAccountNo As String
	
	Private _COGSAccountNo As String
	
	Private _InventoryAccountNo As String
	
	Private _SalesItemDiscountAccountNo As String
	
	Private _TaxNo As System.Nullable(Of Integer)
	
	Private _PercentageTax As System.Nullable(Of Decimal)
	
	Private _TaxValue As System.Nullable(Of Decimal)
	
	Private _SalesTaxAccountNo As String
	
	Private _MaxTicket As System.Nullable(Of Integer)
	
	Private _RecurringValue As System.Nullable(Of Integer)
	
	Private _RecurringDate As System.Nullable(Of Date)
	
	Private _Weight As System.Nullable(Of Decimal)
	
	Private _Length As System.Nullable(Of Decimal)
	
	Private _Width As System.Nullable(Of Decimal)
	
	Private _Height As System.Nullable(Of Decimal)
	
	Private _ReferenceDetailNo As String

	Private _ReferenceNoType As System.Nullable(Of Byte)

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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ParentSalesDetailNo", DbType:="Char(15)")>  _
	Public Property ParentSalesDetailNo() As String
		Get
			Return Me._ParentSalesDetailNo
		End Get
		Set
			If (String.Equals(Me._ParentSalesDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ParentSalesDetailNo = value
				Me.SendPropertyChanged("ParentSalesDetailNo")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DeliveryOrderDetailNo", DbType:="Char(15)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DeliveryOrderNo", DbType:="Char(10)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_COGSPrice", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property COGSPrice() As Decimal
		Get
			Return Me._COGSPrice
		End Get
		Set
			If ((Me._COGSPrice = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._COGSPrice = value
				Me.SendPropertyChanged("COGSPrice")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseNo", DbType:="Char(5)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TherapystNo", DbType:="BigInt")>  _
	Public Property TherapystNo() As System.Nullable(Of Long)
		Get
			Return Me._TherapystNo
		End Get
		Set
			If (Me._TherapystNo.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._TherapystNo = value
				Me.SendPropertyChanged("TherapystNo")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_COGSAccountNo", DbType:="Char(10)")>  _
	Public Property COGSAccountNo() As String
		Get
			Return Me._COGSAccountNo
		End Get
		Set
			If (String.Equals(Me._COGSAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._COGSAccountNo = value
				Me.SendPropertyChanged("COGSAccountNo")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesItemDiscountAccountNo", DbType:="Char(10)")>  _
	Public Property SalesItemDiscountAccountNo() As String
		Get
			Return Me._SalesItemDiscountAccountNo
		End Get
		Set
			If (String.Equals(Me._SalesItemDiscountAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesItemDiscountAccountNo = value
				Me.SendPropertyChanged("SalesItemDiscountAccountNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxNo", DbType:="Int")>  _
	Public Property TaxNo() As System.Nullable(Of Integer)
		Get
			Return Me._TaxNo
		End Get
		Set
			If (Me._TaxNo.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._TaxNo = value
				Me.SendPropertyChanged("TaxNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentageTax", DbType:="Decimal(18,5)")>  _
	Public Property PercentageTax() As System.Nullable(Of Decimal)
		Get
			Return Me._PercentageTax
		End Get
		Set
			If (Me._PercentageTax.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._PercentageTax = value
				Me.SendPropertyChanged("PercentageTax")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxValue", DbType:="Money")>  _
	Public Property TaxValue() As System.Nullable(Of Decimal)
		Get
			Return Me._TaxValue
		End Get
		Set
			If (Me._TaxValue.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._TaxValue = value
				Me.SendPropertyChanged("TaxValue")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesTaxAccountNo", DbType:="Char(10)")>  _
	Public Property SalesTaxAccountNo() As String
		Get
			Return Me._SalesTaxAccountNo
		End Get
		Set
			If (String.Equals(Me._SalesTaxAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesTaxAccountNo = value
				Me.SendPropertyChanged("SalesTaxAccountNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaxTicket", DbType:="Int")>  _
	Public Property MaxTicket() As System.Nullable(Of Integer)
		Get
			Return Me._MaxTicket
		End Get
		Set
			If (Me._MaxTicket.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._MaxTicket = value
				Me.SendPropertyChanged("MaxTicket")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecurringValue", DbType:="Int")>  _
	Public Property RecurringValue() As System.Nullable(Of Integer)
		Get
			Return Me._RecurringValue
		End Get
		Set
			If (Me._RecurringValue.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._RecurringValue = value
				Me.SendPropertyChanged("RecurringValue")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecurringDate", DbType:="Date")>  _
	Public Property RecurringDate() As System.Nullable(Of Date)
		Get
			Return Me._RecurringDate
		End Get
		Set
			If (Me._RecurringDate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._RecurringDate = value
				Me.SendPropertyChanged("RecurringDate")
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

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReferenceDetailNo", DbType:="Char(15)")> _
	Public Property ReferenceDetailNo() As String
		Get
			Return Me._ReferenceDetailNo
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._ReferenceDetailNo, value) = False) Then
				Me.SendPropertyChanging()
				Me._ReferenceDetailNo = value
				Me.SendPropertyChanged("ReferenceDetailNo")
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReferenceNoType", DbType:="TinyInt")> _
	Public Property ReferenceNoType() As System.Nullable(Of Byte)
		Get
			Return Me._ReferenceNoType
		End Get
		Set(ByVal value As System.Nullable(Of Byte))
			If ((Me._ReferenceNoType.Equals(value) = False)) Then
				Me.SendPropertyChanging()
				Me._ReferenceNoType = value
				Me.SendPropertyChanged("ReferenceNoType")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
