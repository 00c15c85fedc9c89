Public Class SPLoadServiceWorkOrderResult
	
	Private _ServiceWorkOrderNo As String
	
	Private _ServiceWorkOrderID As String
	
	Private _ServiceWorkOrderDate As Date
	
	Private _SalesmanNo As String
	
	Private _CustomerNo As String
	
	Private _Alias As String
	
	Private _HP As String
	
	Private _HP2 As String
	
	Private _Address As String
	
	Private _Email As String
	
	Private _CreatedBy As String
	
	Private _CreatedOn As Date
	
	Private _UpdateBy As String
	
	Private _UpdateOn As Date
	
	Private _ServiceWorkOrderTitle As String
	
	Private _Remarks As String
	
	Private _ServiceWorkOrderStatusNo As Byte
	
	Private _TotalEstimatedDays As Global.System.Nullable(Of Integer)
	
	Private _TotalPrice As Global.System.Nullable(Of Decimal)
	
	Private _LastRemarks As String
	
	Private _SalesNo As String
	
	Private _TicketNo As String
	
	Private _CustomerDownPaymentNo As String
	
	Private _ProductNo As String
	
	Private _ProductSerialNumberNo As String
	
	Private _ProductSerialNumberID As String
	
	Private _TechnicianNo As String
	
	Private _TotalPrint As Integer
	
	Private _TotalGeneratedFaktur As Integer
	
	Private _JumlahHariIndent As Global.System.Nullable(Of Integer)
	
	Private _IndentDate As Global.System.Nullable(Of Date)
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceWorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property ServiceWorkOrderNo() As String
		Get
			Return Me._ServiceWorkOrderNo
		End Get
		Set
			If (String.Equals(Me._ServiceWorkOrderNo, value) = false) Then
				Me._ServiceWorkOrderNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceWorkOrderID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property ServiceWorkOrderID() As String
		Get
			Return Me._ServiceWorkOrderID
		End Get
		Set
			If (String.Equals(Me._ServiceWorkOrderID, value) = false) Then
				Me._ServiceWorkOrderID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceWorkOrderDate", DbType:="Date NOT NULL")>  _
	Public Property ServiceWorkOrderDate() As Date
		Get
			Return Me._ServiceWorkOrderDate
		End Get
		Set
			If ((Me._ServiceWorkOrderDate = value)  _
						= false) Then
				Me._ServiceWorkOrderDate = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesmanNo", DbType:="Char(10)")>  _
	Public Property SalesmanNo() As String
		Get
			Return Me._SalesmanNo
		End Get
		Set
			If (String.Equals(Me._SalesmanNo, value) = false) Then
				Me._SalesmanNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property CustomerNo() As String
		Get
			Return Me._CustomerNo
		End Get
		Set
			If (String.Equals(Me._CustomerNo, value) = false) Then
				Me._CustomerNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="Alias", Storage:="_Alias", DbType:="VarChar(200)")>  _
	Public Property [Alias]() As String
		Get
			Return Me._Alias
		End Get
		Set
			If (String.Equals(Me._Alias, value) = false) Then
				Me._Alias = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HP", DbType:="VarChar(15)")>  _
	Public Property HP() As String
		Get
			Return Me._HP
		End Get
		Set
			If (String.Equals(Me._HP, value) = false) Then
				Me._HP = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HP2", DbType:="VarChar(15)")>  _
	Public Property HP2() As String
		Get
			Return Me._HP2
		End Get
		Set
			If (String.Equals(Me._HP2, value) = false) Then
				Me._HP2 = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Address", DbType:="VarChar(200)")>  _
	Public Property Address() As String
		Get
			Return Me._Address
		End Get
		Set
			If (String.Equals(Me._Address, value) = false) Then
				Me._Address = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Email", DbType:="VarChar(100)")>  _
	Public Property Email() As String
		Get
			Return Me._Email
		End Get
		Set
			If (String.Equals(Me._Email, value) = false) Then
				Me._Email = value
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
				Me._CreatedBy = value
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
				Me._CreatedOn = value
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
				Me._UpdateBy = value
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
				Me._UpdateOn = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceWorkOrderTitle", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)>  _
	Public Property ServiceWorkOrderTitle() As String
		Get
			Return Me._ServiceWorkOrderTitle
		End Get
		Set
			If (String.Equals(Me._ServiceWorkOrderTitle, value) = false) Then
				Me._ServiceWorkOrderTitle = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Remarks", DbType:="VarChar(MAX)")>  _
	Public Property Remarks() As String
		Get
			Return Me._Remarks
		End Get
		Set
			If (String.Equals(Me._Remarks, value) = false) Then
				Me._Remarks = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceWorkOrderStatusNo", DbType:="TinyInt NOT NULL")>  _
	Public Property ServiceWorkOrderStatusNo() As Byte
		Get
			Return Me._ServiceWorkOrderStatusNo
		End Get
		Set
			If ((Me._ServiceWorkOrderStatusNo = value)  _
						= false) Then
				Me._ServiceWorkOrderStatusNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalEstimatedDays", DbType:="Int")>  _
	Public Property TotalEstimatedDays() As Global.System.Nullable(Of Integer)
		Get
			Return Me._TotalEstimatedDays
		End Get
		Set
			If (Me._TotalEstimatedDays.Equals(value) = false) Then
				Me._TotalEstimatedDays = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrice", DbType:="Money")>  _
	Public Property TotalPrice() As Global.System.Nullable(Of Decimal)
		Get
			Return Me._TotalPrice
		End Get
		Set
			If (Me._TotalPrice.Equals(value) = false) Then
				Me._TotalPrice = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LastRemarks", DbType:="VarChar(MAX)")>  _
	Public Property LastRemarks() As String
		Get
			Return Me._LastRemarks
		End Get
		Set
			If (String.Equals(Me._LastRemarks, value) = false) Then
				Me._LastRemarks = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesNo", DbType:="Char(10)")>  _
	Public Property SalesNo() As String
		Get
			Return Me._SalesNo
		End Get
		Set
			If (String.Equals(Me._SalesNo, value) = false) Then
				Me._SalesNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TicketNo", DbType:="Char(10)")>  _
	Public Property TicketNo() As String
		Get
			Return Me._TicketNo
		End Get
		Set
			If (String.Equals(Me._TicketNo, value) = false) Then
				Me._TicketNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerDownPaymentNo", DbType:="Char(10)")>  _
	Public Property CustomerDownPaymentNo() As String
		Get
			Return Me._CustomerDownPaymentNo
		End Get
		Set
			If (String.Equals(Me._CustomerDownPaymentNo, value) = false) Then
				Me._CustomerDownPaymentNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo", DbType:="Char(10)")>  _
	Public Property ProductNo() As String
		Get
			Return Me._ProductNo
		End Get
		Set
			If (String.Equals(Me._ProductNo, value) = false) Then
				Me._ProductNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberNo", DbType:="Char(10)")>  _
	Public Property ProductSerialNumberNo() As String
		Get
			Return Me._ProductSerialNumberNo
		End Get
		Set
			If (String.Equals(Me._ProductSerialNumberNo, value) = false) Then
				Me._ProductSerialNumberNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberID", DbType:="VarChar(200)")>  _
	Public Property ProductSerialNumberID() As String
		Get
			Return Me._ProductSerialNumberID
		End Get
		Set
			If (String.Equals(Me._ProductSerialNumberID, value) = false) Then
				Me._ProductSerialNumberID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TechnicianNo", DbType:="Char(10)")>  _
	Public Property TechnicianNo() As String
		Get
			Return Me._TechnicianNo
		End Get
		Set
			If (String.Equals(Me._TechnicianNo, value) = false) Then
				Me._TechnicianNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")>  _
	Public Property TotalPrint() As Integer
		Get
			Return Me._TotalPrint
		End Get
		Set
			If ((Me._TotalPrint = value)  _
						= false) Then
				Me._TotalPrint = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalGeneratedFaktur", DbType:="Int NOT NULL")>  _
	Public Property TotalGeneratedFaktur() As Integer
		Get
			Return Me._TotalGeneratedFaktur
		End Get
		Set
			If ((Me._TotalGeneratedFaktur = value)  _
						= false) Then
				Me._TotalGeneratedFaktur = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JumlahHariIndent", DbType:="Int")>  _
	Public Property JumlahHariIndent() As Global.System.Nullable(Of Integer)
		Get
			Return Me._JumlahHariIndent
		End Get
		Set
			If (Me._JumlahHariIndent.Equals(value) = false) Then
				Me._JumlahHariIndent = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IndentDate", DbType:="Date")>  _
	Public Property IndentDate() As Global.System.Nullable(Of Date)
		Get
			Return Me._IndentDate
		End Get
		Set
			If (Me._IndentDate.Equals(value) = false) Then
				Me._IndentDate = value
			End If
		End Set
	End Property
End Class

Public Class SPLoadPurchaseResult
	
	Private _PurchaseNo As String
	
	Private _PurchaseID As String
	
	Private _PurchaseDate As Date
	
	Private _APAccountNo As String
	
	Private _PurchaseTaxAccountNo As String
	
	Private _PurchaseDiscountAccountNo As String
	
	Private _OtherAccountNo As String
	
	Private _RealizeAccountNo As String
	
	Private _BankAccountNo As String
	
	Private _CardNo As String
	
	Private _TermNo As Byte
	
	Private _ShipmentNo As Global.System.Nullable(Of Integer)
	
	Private _ShipDate As Date
	
	Private _ShippingTypeNo As Global.System.Nullable(Of Byte)
	
	Private _SupplierNo As String
	
	Private _OtherSupplierNo As String
	
	Private _CurrencyConvertion As Decimal
	
	Private _InvoiceNo As String
	
	Private _SubTotal As Decimal
	
	Private _Discount As String
	
	Private _DiscountValue As Global.System.Nullable(Of Decimal)
	
	Private _IsTaxable As Boolean
	
	Private _TaxNo As Global.System.Nullable(Of Integer)
	
	Private _PercentageTax As Global.System.Nullable(Of Decimal)
	
	Private _TaxValue As Global.System.Nullable(Of Decimal)
	
	Private _TotalNonExpense As Decimal
	
	Private _TotalExpense As Decimal
	
	Private _GrandTotal As Decimal
	
	Private _DP As Decimal
	
	Private _TotalPaid As Decimal
	
	Private _TotalReturn As Decimal
	
	Private _PaidAmount As Decimal
	
	Private _MustPay As Decimal
	
	Private _InvoiceStatusNo As Byte
	
	Private _DueDate As Date
	
	Private _TotalInstallment As Integer
	
	Private _IsUpdateQtyReceived As Boolean
	
	Private _IsFullReceived As Boolean
	
	Private _Description As String
	
	Private _ReconciledDate As Global.System.Nullable(Of Date)
	
	Private _RecurringValue As Global.System.Nullable(Of Integer)
	
	Private _RecurringDate As Global.System.Nullable(Of Date)
	
	Private _IsClosed As Boolean
	
	Private _TotalPrint As Integer
	
	Private _CreatedBy As String
	
	Private _CreatedOn As Date
	
	Private _UpdateBy As String
	
	Private _UpdateOn As Date
	
	Private _FreightAccountNo As String
	
	Private _TotalShippingCost As Decimal
	
	Private _HasValidate As Boolean
	
	Private _ValidateBy As String
	
	Private _ValidateOn As Global.System.Nullable(Of Date)
	
	Private _AuthorizationBy As String
	
	Private _AuthorizationOn As Global.System.Nullable(Of Date)
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property PurchaseNo() As String
		Get
			Return Me._PurchaseNo
		End Get
		Set
			If (String.Equals(Me._PurchaseNo, value) = false) Then
				Me._PurchaseNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property PurchaseID() As String
		Get
			Return Me._PurchaseID
		End Get
		Set
			If (String.Equals(Me._PurchaseID, value) = false) Then
				Me._PurchaseID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseDate", DbType:="Date NOT NULL")>  _
	Public Property PurchaseDate() As Date
		Get
			Return Me._PurchaseDate
		End Get
		Set
			If ((Me._PurchaseDate = value)  _
						= false) Then
				Me._PurchaseDate = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_APAccountNo", DbType:="Char(10)")>  _
	Public Property APAccountNo() As String
		Get
			Return Me._APAccountNo
		End Get
		Set
			If (String.Equals(Me._APAccountNo, value) = false) Then
				Me._APAccountNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseTaxAccountNo", DbType:="Char(10)")>  _
	Public Property PurchaseTaxAccountNo() As String
		Get
			Return Me._PurchaseTaxAccountNo
		End Get
		Set
			If (String.Equals(Me._PurchaseTaxAccountNo, value) = false) Then
				Me._PurchaseTaxAccountNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseDiscountAccountNo", DbType:="Char(10)")>  _
	Public Property PurchaseDiscountAccountNo() As String
		Get
			Return Me._PurchaseDiscountAccountNo
		End Get
		Set
			If (String.Equals(Me._PurchaseDiscountAccountNo, value) = false) Then
				Me._PurchaseDiscountAccountNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherAccountNo", DbType:="Char(10)")>  _
	Public Property OtherAccountNo() As String
		Get
			Return Me._OtherAccountNo
		End Get
		Set
			If (String.Equals(Me._OtherAccountNo, value) = false) Then
				Me._OtherAccountNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RealizeAccountNo", DbType:="Char(10)")>  _
	Public Property RealizeAccountNo() As String
		Get
			Return Me._RealizeAccountNo
		End Get
		Set
			If (String.Equals(Me._RealizeAccountNo, value) = false) Then
				Me._RealizeAccountNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BankAccountNo", DbType:="Char(10)")>  _
	Public Property BankAccountNo() As String
		Get
			Return Me._BankAccountNo
		End Get
		Set
			If (String.Equals(Me._BankAccountNo, value) = false) Then
				Me._BankAccountNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CardNo", DbType:="VarChar(200)")>  _
	Public Property CardNo() As String
		Get
			Return Me._CardNo
		End Get
		Set
			If (String.Equals(Me._CardNo, value) = false) Then
				Me._CardNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TermNo", DbType:="TinyInt NOT NULL")>  _
	Public Property TermNo() As Byte
		Get
			Return Me._TermNo
		End Get
		Set
			If ((Me._TermNo = value)  _
						= false) Then
				Me._TermNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipmentNo", DbType:="Int")>  _
	Public Property ShipmentNo() As Global.System.Nullable(Of Integer)
		Get
			Return Me._ShipmentNo
		End Get
		Set
			If (Me._ShipmentNo.Equals(value) = false) Then
				Me._ShipmentNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipDate", DbType:="Date NOT NULL")>  _
	Public Property ShipDate() As Date
		Get
			Return Me._ShipDate
		End Get
		Set
			If ((Me._ShipDate = value)  _
						= false) Then
				Me._ShipDate = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShippingTypeNo", DbType:="TinyInt")>  _
	Public Property ShippingTypeNo() As Global.System.Nullable(Of Byte)
		Get
			Return Me._ShippingTypeNo
		End Get
		Set
			If (Me._ShippingTypeNo.Equals(value) = false) Then
				Me._ShippingTypeNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SupplierNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property SupplierNo() As String
		Get
			Return Me._SupplierNo
		End Get
		Set
			If (String.Equals(Me._SupplierNo, value) = false) Then
				Me._SupplierNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OtherSupplierNo", DbType:="Char(10)")>  _
	Public Property OtherSupplierNo() As String
		Get
			Return Me._OtherSupplierNo
		End Get
		Set
			If (String.Equals(Me._OtherSupplierNo, value) = false) Then
				Me._OtherSupplierNo = value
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
				Me._CurrencyConvertion = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InvoiceNo", DbType:="VarChar(100)")>  _
	Public Property InvoiceNo() As String
		Get
			Return Me._InvoiceNo
		End Get
		Set
			If (String.Equals(Me._InvoiceNo, value) = false) Then
				Me._InvoiceNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SubTotal", DbType:="Money NOT NULL")>  _
	Public Property SubTotal() As Decimal
		Get
			Return Me._SubTotal
		End Get
		Set
			If ((Me._SubTotal = value)  _
						= false) Then
				Me._SubTotal = value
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
				Me._Discount = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DiscountValue", DbType:="Money")>  _
	Public Property DiscountValue() As Global.System.Nullable(Of Decimal)
		Get
			Return Me._DiscountValue
		End Get
		Set
			If (Me._DiscountValue.Equals(value) = false) Then
				Me._DiscountValue = value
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
				Me._IsTaxable = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxNo", DbType:="Int")>  _
	Public Property TaxNo() As Global.System.Nullable(Of Integer)
		Get
			Return Me._TaxNo
		End Get
		Set
			If (Me._TaxNo.Equals(value) = false) Then
				Me._TaxNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentageTax", DbType:="Decimal(18,5)")>  _
	Public Property PercentageTax() As Global.System.Nullable(Of Decimal)
		Get
			Return Me._PercentageTax
		End Get
		Set
			If (Me._PercentageTax.Equals(value) = false) Then
				Me._PercentageTax = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxValue", DbType:="Money")>  _
	Public Property TaxValue() As Global.System.Nullable(Of Decimal)
		Get
			Return Me._TaxValue
		End Get
		Set
			If (Me._TaxValue.Equals(value) = false) Then
				Me._TaxValue = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalNonExpense", DbType:="Money NOT NULL")>  _
	Public Property TotalNonExpense() As Decimal
		Get
			Return Me._TotalNonExpense
		End Get
		Set
			If ((Me._TotalNonExpense = value)  _
						= false) Then
				Me._TotalNonExpense = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalExpense", DbType:="Money NOT NULL")>  _
	Public Property TotalExpense() As Decimal
		Get
			Return Me._TotalExpense
		End Get
		Set
			If ((Me._TotalExpense = value)  _
						= false) Then
				Me._TotalExpense = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GrandTotal", DbType:="Money NOT NULL")>  _
	Public Property GrandTotal() As Decimal
		Get
			Return Me._GrandTotal
		End Get
		Set
			If ((Me._GrandTotal = value)  _
						= false) Then
				Me._GrandTotal = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DP", DbType:="Money NOT NULL")>  _
	Public Property DP() As Decimal
		Get
			Return Me._DP
		End Get
		Set
			If ((Me._DP = value)  _
						= false) Then
				Me._DP = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPaid", DbType:="Money NOT NULL")>  _
	Public Property TotalPaid() As Decimal
		Get
			Return Me._TotalPaid
		End Get
		Set
			If ((Me._TotalPaid = value)  _
						= false) Then
				Me._TotalPaid = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalReturn", DbType:="Money NOT NULL")>  _
	Public Property TotalReturn() As Decimal
		Get
			Return Me._TotalReturn
		End Get
		Set
			If ((Me._TotalReturn = value)  _
						= false) Then
				Me._TotalReturn = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PaidAmount", DbType:="Money NOT NULL")>  _
	Public Property PaidAmount() As Decimal
		Get
			Return Me._PaidAmount
		End Get
		Set
			If ((Me._PaidAmount = value)  _
						= false) Then
				Me._PaidAmount = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MustPay", DbType:="Money NOT NULL")>  _
	Public Property MustPay() As Decimal
		Get
			Return Me._MustPay
		End Get
		Set
			If ((Me._MustPay = value)  _
						= false) Then
				Me._MustPay = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InvoiceStatusNo", DbType:="TinyInt NOT NULL")>  _
	Public Property InvoiceStatusNo() As Byte
		Get
			Return Me._InvoiceStatusNo
		End Get
		Set
			If ((Me._InvoiceStatusNo = value)  _
						= false) Then
				Me._InvoiceStatusNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DueDate", DbType:="Date NOT NULL")>  _
	Public Property DueDate() As Date
		Get
			Return Me._DueDate
		End Get
		Set
			If ((Me._DueDate = value)  _
						= false) Then
				Me._DueDate = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalInstallment", DbType:="Int NOT NULL")>  _
	Public Property TotalInstallment() As Integer
		Get
			Return Me._TotalInstallment
		End Get
		Set
			If ((Me._TotalInstallment = value)  _
						= false) Then
				Me._TotalInstallment = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsUpdateQtyReceived", DbType:="Bit NOT NULL")>  _
	Public Property IsUpdateQtyReceived() As Boolean
		Get
			Return Me._IsUpdateQtyReceived
		End Get
		Set
			If ((Me._IsUpdateQtyReceived = value)  _
						= false) Then
				Me._IsUpdateQtyReceived = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsFullReceived", DbType:="Bit NOT NULL")>  _
	Public Property IsFullReceived() As Boolean
		Get
			Return Me._IsFullReceived
		End Get
		Set
			If ((Me._IsFullReceived = value)  _
						= false) Then
				Me._IsFullReceived = value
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
				Me._Description = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReconciledDate", DbType:="Date")>  _
	Public Property ReconciledDate() As Global.System.Nullable(Of Date)
		Get
			Return Me._ReconciledDate
		End Get
		Set
			If (Me._ReconciledDate.Equals(value) = false) Then
				Me._ReconciledDate = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecurringValue", DbType:="Int")>  _
	Public Property RecurringValue() As Global.System.Nullable(Of Integer)
		Get
			Return Me._RecurringValue
		End Get
		Set
			If (Me._RecurringValue.Equals(value) = false) Then
				Me._RecurringValue = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecurringDate", DbType:="Date")>  _
	Public Property RecurringDate() As Global.System.Nullable(Of Date)
		Get
			Return Me._RecurringDate
		End Get
		Set
			If (Me._RecurringDate.Equals(value) = false) Then
				Me._RecurringDate = value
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
				Me._IsClosed = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")>  _
	Public Property TotalPrint() As Integer
		Get
			Return Me._TotalPrint
		End Get
		Set
			If ((Me._TotalPrint = value)  _
						= false) Then
				Me._TotalPrint = value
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
				Me._CreatedBy = value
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
				Me._CreatedOn = value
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
				Me._UpdateBy = value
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
				Me._UpdateOn = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FreightAccountNo", DbType:="Char(10)")>  _
	Public Property FreightAccountNo() As String
		Get
			Return Me._FreightAccountNo
		End Get
		Set
			If (String.Equals(Me._FreightAccountNo, value) = false) Then
				Me._FreightAccountNo = value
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
				Me._TotalShippingCost = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HasValidate", DbType:="Bit NOT NULL")>  _
	Public Property HasValidate() As Boolean
		Get
			Return Me._HasValidate
		End Get
		Set
			If ((Me._HasValidate = value)  _
						= false) Then
				Me._HasValidate = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateBy", DbType:="VarChar(100)")>  _
	Public Property ValidateBy() As String
		Get
			Return Me._ValidateBy
		End Get
		Set
			If (String.Equals(Me._ValidateBy, value) = false) Then
				Me._ValidateBy = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateOn", DbType:="DateTime")>  _
	Public Property ValidateOn() As Global.System.Nullable(Of Date)
		Get
			Return Me._ValidateOn
		End Get
		Set
			If (Me._ValidateOn.Equals(value) = false) Then
				Me._ValidateOn = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationBy", DbType:="VarChar(100)")>  _
	Public Property AuthorizationBy() As String
		Get
			Return Me._AuthorizationBy
		End Get
		Set
			If (String.Equals(Me._AuthorizationBy, value) = false) Then
				Me._AuthorizationBy = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationOn", DbType:="DateTime")>  _
	Public Property AuthorizationOn() As Global.System.Nullable(Of Date)
		Get
			Return Me._AuthorizationOn
		End Get
		Set
			If (Me._AuthorizationOn.Equals(value) = false) Then
				Me._AuthorizationOn = value
			End If
		End Set
	End Property
End Class
