' Maps rows of two SQL Server tables to LINQ to SQL entity classes, with each column bound to a
' private field through ColumnAttribute Storage. ProductInherit is a wide product record:
' identifiers, stock quantities, opening and current prices, ledger account numbers, tax and audit
' fields. Its setters assign only when the value differs and raise no notifications, and none of
' its members is marked as the primary key. TechnicianType is a two-column lookup keyed on
' TechnicianTypeNo. Its setters raise PropertyChanging before and PropertyChanged after each real
' change, so a DataContext or a data-bound control can follow edits as they happen.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Each row of dbo.ProductInherit becomes one ProductInherit object. No member carries
''' IsPrimaryKey, and LINQ to SQL needs a key member to insert, update or delete through a
''' DataContext, so as mapped the class is suited to reading rows. Because it does not implement
''' INotifyPropertyChanging, a DataContext that tracks these objects keeps its own copy of the
''' original values and compares against it.
''' </summary>
<Global.System.Data.Linq.Mapping.Table(Name:="dbo.ProductInherit")>  _
Public Class ProductInherit
	''' <summary>
	''' Char(10) is fixed length, so SQL Server pads shorter values with trailing spaces; "P1" is
	''' read back as "P1" followed by eight spaces, and code that compares keys should allow for
	''' that padding.
	''' </summary>
	Private _ProductNo As String
	
	Private _ProductID As String
	
	Private _ProductName As String
	
	''' <summary>
	''' TinyInt maps to Byte, so the stored code must lie in 0 to 255. It stays 0 until the object
	''' is loaded or the property is set.
	''' </summary>
	Private _ProductTypeNo As Byte
	
	Private _ProductTypeName As String
	
	''' <summary>
	''' Nullable so that a SQL NULL in the Int column can be represented. Nothing here means "no
	''' category", which is distinct from category 0.
	''' </summary>
	Private _CategoryNo As System.Nullable(Of Integer)
	
	Private _CategoryName As String
	
	''' <summary>
	''' Decimal(18,5) allows up to 13 digits before the point and 5 after; all the Qty fields
	''' declared Decimal(18,5) share this range.
	''' </summary>
	Private _OpeningQty As Decimal
	
	''' <summary>
	''' Money columns keep 4 decimal places, so 1.23456 stored here comes back as 1.2346 after a
	''' save and reload.
	''' </summary>
	Private _OpeningPrice As Decimal
	
	Private _OpeningDate As System.Nullable(Of Date)
	
	Private _OpeningBalance As Decimal
	
	''' <summary>
	''' QtyInHand uses a wider Decimal(20,5), giving 15 digits before the point, and is nullable,
	''' unlike the other quantity fields, which default to 0.
	''' </summary>
	Private _QtyInHand As System.Nullable(Of Decimal)
	
	Private _Qty As Decimal
	
	Private _Unit As String
	
	Private _MinimumQty As Decimal
	
	Private _TotalValue As Decimal
	
	Private _DefaultSalesDiscount As String
	
	Private _SalesPrice As Decimal
	
	Private _BarcodeNo As String
	
	Private _SMSID As String
	
	Private _PercentageCommission As Decimal
	
	Private _IsSuspended As Boolean
	
	Private _CommissionValue As Decimal
	
	Private _ProductControlTypeNo As Byte
	
	Private _Description As String
	
	Private _CreatedBy As String
	
	''' <summary>
	''' Until it is set, CreatedOn holds Date.MinValue, which is below the lowest value SQL Server's
	''' DateTime type accepts. A row must carry a real value here and in UpdateOn before it is
	''' written.
	''' </summary>
	Private _CreatedOn As Date
	
	Private _UpdateBy As String
	
	Private _UpdateOn As Date
	
	Private _WarehouseNo As String
	
	Private _DiscountFormula As String
	
	Private _UseFormula As Boolean
	
	Private _FIFOPrice As Decimal
	
	Private _LastFIFOPrice As Decimal
	
	Private _AVGPrice As Decimal
	
	Private _InventoryAccountNo As String
	
	Private _SalesAccountNo As String
	
	Private _SalesReturnAccountNo As String
	
	Private _SalesItemDiscountAccountNo As String
	
	Private _GoodsInTransitAccountNo As String
	
	Private _COGSAccountNo As String
	
	Private _PurchaseReturnAccountNo As String
	
	Private _UnBilledGoodsAccountNo As String
	
	Private _LastSalesPrice As Decimal
	
	Private _LastPurchasePrice As Decimal
	
	Private _QtyRI As Decimal
	
	Private _QtyDO As Decimal
	
	Private _QtyTransfer As Decimal
	
	Private _DefaultUnit As String
	
	Private _BrandNo As System.Nullable(Of Integer)
	
	Private _QtyShipped As Decimal
	
	Private _Weight As System.Nullable(Of Decimal)
	
	Private _ProductionAccountNo As String
	
	Private _Duration As System.Nullable(Of Integer)
	
	Private _QtyReceived As Decimal
	
	Private _QtyPO As Decimal
	
	Private _QtySO As Decimal
	
	Private _IsRecurring As Boolean
	
	Private _BrandName As String
	
	Private _ActiveDays As System.Nullable(Of Integer)
	
	Private _InventoryPartTypeNo As System.Nullable(Of Byte)
	
	Private _FileName As String
	
	Private _OpeningBalanceAccountNo As String
	
	Private _OpeningWarehouseNo As String
	
	Private _DiscountTypeNo As Byte
	
	Private _POSOrderStatusNo As Byte
	
	Private _TaxNo As System.Nullable(Of Integer)
	
	Private _TaxName As String
	
	Private _Expr1 As String
	
	Private _TaxValue As System.Nullable(Of Decimal)
	
	Private _SalesPriceTypeNo As Byte
	
	Private _PurchasePriceTypeNo As Byte
	
	Private _ProfitMargin As Decimal
	
	Private _LossMargin As Decimal
	
	''' <summary>
	''' Leaves every field at its type default: strings Nothing, numbers 0, booleans False and
	''' nullable fields Nothing. A NOT NULL string column such as ProductNo therefore starts out
	''' empty of a value until it is assigned.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' Name is omitted in every ColumnAttribute here, so the column name is taken from the member
	''' name. CanBeNull:=false declares that the column does not accept null, and the DbType shows
	''' the Char(10) storage described on the field.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo",DbType:="Char(10) NOT NULL",CanBeNull:=false)>  _
	Public Property ProductNo() As String
		Get
			Return Me._ProductNo
		End Get
		Set
			' The shared String.Equals accepts Nothing on either side and compares ordinally and
			' case-sensitively. Nothing versus Nothing skips the assignment, while "abc" versus
			' "ABC" counts as a change and is stored.
			If (String.Equals(Me._ProductNo, value) = false) Then
				Me._ProductNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductID",DbType:="VarChar(100) NOT NULL",CanBeNull:=false)>  _
	Public Property ProductID() As String
		Get
			Return Me._ProductID
		End Get
		Set
			If (String.Equals(Me._ProductID, value) = false) Then
				Me._ProductID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductName",DbType:="VarChar(100) NOT NULL",CanBeNull:=false)>  _
	Public Property ProductName() As String
		Get
			Return Me._ProductName
		End Get
		Set
			If (String.Equals(Me._ProductName, value) = false) Then
				Me._ProductName = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductTypeNo",DbType:="TinyInt NOT NULL")>  _
	Public Property ProductTypeNo() As Byte
		Get
			Return Me._ProductTypeNo
		End Get
		Set
			' Value-type fields are compared with =, so assigning the value already held leaves
			' the field untouched; for a Byte, setting 3 over 3 does nothing.
			If ((Me._ProductTypeNo = value)  _
						= false) Then
				Me._ProductTypeNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductTypeName",DbType:="VarChar(50)")>  _
	Public Property ProductTypeName() As String
		Get
			Return Me._ProductTypeName
		End Get
		Set
			If (String.Equals(Me._ProductTypeName, value) = false) Then
				Me._ProductTypeName = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CategoryNo",DbType:="Int")>  _
	Public Property CategoryNo() As System.Nullable(Of Integer)
		Get
			Return Me._CategoryNo
		End Get
		Set
			' Nullable.Equals treats two Nothing values as equal and Nothing versus a value as
			' different. Assigning Nothing over Nothing is skipped, while assigning 5 over Nothing
			' stores 5.
			If (Me._CategoryNo.Equals(value) = false) Then
				Me._CategoryNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CategoryName",DbType:="VarChar(100)")>  _
	Public Property CategoryName() As String
		Get
			Return Me._CategoryName
		End Get
		Set
			If (String.Equals(Me._CategoryName, value) = false) Then
				Me._CategoryName = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningQty",DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property OpeningQty() As Decimal
		Get
			Return Me._OpeningQty
		End Get
		Set
			' Decimal equality ignores scale, so if the field holds 1.0 and 1.00 is assigned, the
			' comparison is True and the field keeps 1.0 with its original scale.
			If ((Me._OpeningQty = value)  _
						= false) Then
				Me._OpeningQty = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningPrice",DbType:="Money NOT NULL")>  _
	Public Property OpeningPrice() As Decimal
		Get
			Return Me._OpeningPrice
		End Get
		Set
			If ((Me._OpeningPrice = value)  _
						= false) Then
				Me._OpeningPrice = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningDate",DbType:="Date")>  _
	Public Property OpeningDate() As System.Nullable(Of Date)
		Get
			Return Me._OpeningDate
		End Get
		Set
			' The column is SQL Date, which keeps only the day. The setter, however, compares full
			' values including the time, so two times on the same day count as a change here even
			' though they store the same value.
			If (Me._OpeningDate.Equals(value) = false) Then
				Me._OpeningDate = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningBalance",DbType:="Money NOT NULL")>  _
	Public Property OpeningBalance() As Decimal
		Get
			Return Me._OpeningBalance
		End Get
		Set
			If ((Me._OpeningBalance = value)  _
						= false) Then
				Me._OpeningBalance = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Nullable(Of Decimal).Equals compares the numbers and not their scale, so 2.50 assigned over
	''' 2.5 is skipped, just as for the non-nullable decimals.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyInHand",DbType:="Decimal(20,5)")>  _
	Public Property QtyInHand() As System.Nullable(Of Decimal)
		Get
			Return Me._QtyInHand
		End Get
		Set
			If (Me._QtyInHand.Equals(value) = false) Then
				Me._QtyInHand = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Qty",DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property Qty() As Decimal
		Get
			Return Me._Qty
		End Get
		Set
			If ((Me._Qty = value)  _
						= false) Then
				Me._Qty = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Unit",DbType:="Char(3)")>  _
	Public Property Unit() As String
		Get
			Return Me._Unit
		End Get
		Set
			If (String.Equals(Me._Unit, value) = false) Then
				Me._Unit = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MinimumQty",DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property MinimumQty() As Decimal
		Get
			Return Me._MinimumQty
		End Get
		Set
			If ((Me._MinimumQty = value)  _
						= false) Then
				Me._MinimumQty = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' TotalValue is a stored Money column. Nothing in this class computes it from Qty or a price;
	''' it holds whatever was loaded or assigned.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalValue",DbType:="Money NOT NULL")>  _
	Public Property TotalValue() As Decimal
		Get
			Return Me._TotalValue
		End Get
		Set
			If ((Me._TotalValue = value)  _
						= false) Then
				Me._TotalValue = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' The column is VarChar(50) and NOT NULL, so this string must hold a value, even an empty one,
	''' rather than Nothing when a row is written.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DefaultSalesDiscount",DbType:="VarChar(50) NOT NULL",CanBeNull:=false)>  _
	Public Property DefaultSalesDiscount() As String
		Get
			Return Me._DefaultSalesDiscount
		End Get
		Set
			If (String.Equals(Me._DefaultSalesDiscount, value) = false) Then
				Me._DefaultSalesDiscount = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesPrice",DbType:="Money NOT NULL")>  _
	Public Property SalesPrice() As Decimal
		Get
			Return Me._SalesPrice
		End Get
		Set
			If ((Me._SalesPrice = value)  _
						= false) Then
				Me._SalesPrice = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BarcodeNo",DbType:="VarChar(50)")>  _
	Public Property BarcodeNo() As String
		Get
			Return Me._BarcodeNo
		End Get
		Set
			If (String.Equals(Me._BarcodeNo, value) = false) Then
				Me._BarcodeNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SMSID",DbType:="VarChar(20)")>  _
	Public Property SMSID() As String
		Get
			Return Me._SMSID
		End Get
		Set
			If (String.Equals(Me._SMSID, value) = false) Then
				Me._SMSID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentageCommission",DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property PercentageCommission() As Decimal
		Get
			Return Me._PercentageCommission
		End Get
		Set
			If ((Me._PercentageCommission = value)  _
						= false) Then
				Me._PercentageCommission = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Bit NOT NULL maps to a plain Boolean, so a product counts as not suspended until the flag is
	''' set to True.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsSuspended",DbType:="Bit NOT NULL")>  _
	Public Property IsSuspended() As Boolean
		Get
			Return Me._IsSuspended
		End Get
		Set
			If ((Me._IsSuspended = value)  _
						= false) Then
				Me._IsSuspended = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CommissionValue",DbType:="Money NOT NULL")>  _
	Public Property CommissionValue() As Decimal
		Get
			Return Me._CommissionValue
		End Get
		Set
			If ((Me._CommissionValue = value)  _
						= false) Then
				Me._CommissionValue = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductControlTypeNo",DbType:="TinyInt NOT NULL")>  _
	Public Property ProductControlTypeNo() As Byte
		Get
			Return Me._ProductControlTypeNo
		End Get
		Set
			If ((Me._ProductControlTypeNo = value)  _
						= false) Then
				Me._ProductControlTypeNo = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' VarChar(MAX) puts no practical length limit on the text, unlike the bounded VarChar columns
	''' such as ProductName at 100 characters.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description",DbType:="VarChar(MAX)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy",DbType:="VarChar(100) NOT NULL",CanBeNull:=false)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn",DbType:="DateTime NOT NULL")>  _
	Public Property CreatedOn() As Date
		Get
			Return Me._CreatedOn
		End Get
		Set
			' Date equality compares ticks only and ignores Kind. Assigning a value with the same
			' ticks but a different Kind is skipped, and the field keeps the Kind it already had.
			If ((Me._CreatedOn = value)  _
						= false) Then
				Me._CreatedOn = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy",DbType:="VarChar(100) NOT NULL",CanBeNull:=false)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn",DbType:="DateTime NOT NULL")>  _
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
	
	''' <summary>
	''' Char(5) is padded the same way as ProductNo, so a three-character warehouse code is read
	''' back with two trailing spaces.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseNo",DbType:="Char(5)")>  _
	Public Property WarehouseNo() As String
		Get
			Return Me._WarehouseNo
		End Get
		Set
			If (String.Equals(Me._WarehouseNo, value) = false) Then
				Me._WarehouseNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DiscountFormula",DbType:="VarChar(MAX)")>  _
	Public Property DiscountFormula() As String
		Get
			Return Me._DiscountFormula
		End Get
		Set
			If (String.Equals(Me._DiscountFormula, value) = false) Then
				Me._DiscountFormula = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UseFormula",DbType:="Bit NOT NULL")>  _
	Public Property UseFormula() As Boolean
		Get
			Return Me._UseFormula
		End Get
		Set
			If ((Me._UseFormula = value)  _
						= false) Then
				Me._UseFormula = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' FIFOPrice, LastFIFOPrice and AVGPrice are separate Money columns. This class only carries
	''' them; none is derived from another here.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FIFOPrice",DbType:="Money NOT NULL")>  _
	Public Property FIFOPrice() As Decimal
		Get
			Return Me._FIFOPrice
		End Get
		Set
			If ((Me._FIFOPrice = value)  _
						= false) Then
				Me._FIFOPrice = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LastFIFOPrice",DbType:="Money NOT NULL")>  _
	Public Property LastFIFOPrice() As Decimal
		Get
			Return Me._LastFIFOPrice
		End Get
		Set
			If ((Me._LastFIFOPrice = value)  _
						= false) Then
				Me._LastFIFOPrice = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AVGPrice",DbType:="Money NOT NULL")>  _
	Public Property AVGPrice() As Decimal
		Get
			Return Me._AVGPrice
		End Get
		Set
			If ((Me._AVGPrice = value)  _
						= false) Then
				Me._AVGPrice = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' The account-number columns from here through UnBilledGoodsAccountNo, along with
	''' ProductionAccountNo and OpeningBalanceAccountNo, are nullable Char(10) values. They pad like
	''' ProductNo, and a missing account is Nothing.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InventoryAccountNo",DbType:="Char(10)")>  _
	Public Property InventoryAccountNo() As String
		Get
			Return Me._InventoryAccountNo
		End Get
		Set
			If (String.Equals(Me._InventoryAccountNo, value) = false) Then
				Me._InventoryAccountNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesAccountNo",DbType:="Char(10)")>  _
	Public Property SalesAccountNo() As String
		Get
			Return Me._SalesAccountNo
		End Get
		Set
			If (String.Equals(Me._SalesAccountNo, value) = false) Then
				Me._SalesAccountNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesReturnAccountNo",DbType:="Char(10)")>  _
	Public Property SalesReturnAccountNo() As String
		Get
			Return Me._SalesReturnAccountNo
		End Get
		Set
			If (String.Equals(Me._SalesReturnAccountNo, value) = false) Then
				Me._SalesReturnAccountNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesItemDiscountAccountNo",DbType:="Char(10)")>  _
	Public Property SalesItemDiscountAccountNo() As String
		Get
			Return Me._SalesItemDiscountAccountNo
		End Get
		Set
			If (String.Equals(Me._SalesItemDiscountAccountNo, value) = false) Then
				Me._SalesItemDiscountAccountNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GoodsInTransitAccountNo",DbType:="Char(10)")>  _
	Public Property GoodsInTransitAccountNo() As String
		Get
			Return Me._GoodsInTransitAccountNo
		End Get
		Set
			If (String.Equals(Me._GoodsInTransitAccountNo, value) = false) Then
				Me._GoodsInTransitAccountNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_COGSAccountNo",DbType:="Char(10)")>  _
	Public Property COGSAccountNo() As String
		Get
			Return Me._COGSAccountNo
		End Get
		Set
			If (String.Equals(Me._COGSAccountNo, value) = false) Then
				Me._COGSAccountNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseReturnAccountNo",DbType:="Char(10)")>  _
	Public Property PurchaseReturnAccountNo() As String
		Get
			Return Me._PurchaseReturnAccountNo
		End Get
		Set
			If (String.Equals(Me._PurchaseReturnAccountNo, value) = false) Then
				Me._PurchaseReturnAccountNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UnBilledGoodsAccountNo",DbType:="Char(10)")>  _
	Public Property UnBilledGoodsAccountNo() As String
		Get
			Return Me._UnBilledGoodsAccountNo
		End Get
		Set
			If (String.Equals(Me._UnBilledGoodsAccountNo, value) = false) Then
				Me._UnBilledGoodsAccountNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LastSalesPrice",DbType:="Money NOT NULL")>  _
	Public Property LastSalesPrice() As Decimal
		Get
			Return Me._LastSalesPrice
		End Get
		Set
			If ((Me._LastSalesPrice = value)  _
						= false) Then
				Me._LastSalesPrice = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LastPurchasePrice",DbType:="Money NOT NULL")>  _
	Public Property LastPurchasePrice() As Decimal
		Get
			Return Me._LastPurchasePrice
		End Get
		Set
			If ((Me._LastPurchasePrice = value)  _
						= false) Then
				Me._LastPurchasePrice = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' QtyRI, QtyDO, QtyTransfer and the other Qty columns below are independent NOT NULL decimals.
	''' The setters apply no relation between them, and no sign or range check beyond the column
	''' type.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyRI",DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtyRI() As Decimal
		Get
			Return Me._QtyRI
		End Get
		Set
			If ((Me._QtyRI = value)  _
						= false) Then
				Me._QtyRI = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyDO",DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtyDO() As Decimal
		Get
			Return Me._QtyDO
		End Get
		Set
			If ((Me._QtyDO = value)  _
						= false) Then
				Me._QtyDO = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyTransfer",DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtyTransfer() As Decimal
		Get
			Return Me._QtyTransfer
		End Get
		Set
			If ((Me._QtyTransfer = value)  _
						= false) Then
				Me._QtyTransfer = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DefaultUnit",DbType:="Char(3)")>  _
	Public Property DefaultUnit() As String
		Get
			Return Me._DefaultUnit
		End Get
		Set
			If (String.Equals(Me._DefaultUnit, value) = false) Then
				Me._DefaultUnit = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BrandNo",DbType:="Int")>  _
	Public Property BrandNo() As System.Nullable(Of Integer)
		Get
			Return Me._BrandNo
		End Get
		Set
			If (Me._BrandNo.Equals(value) = false) Then
				Me._BrandNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyShipped",DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtyShipped() As Decimal
		Get
			Return Me._QtyShipped
		End Get
		Set
			If ((Me._QtyShipped = value)  _
						= false) Then
				Me._QtyShipped = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Weight and Duration are nullable, so an unknown value stays Nothing instead of 0. Callers
	''' must check HasValue before using .Value.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Weight",DbType:="Decimal(18,5)")>  _
	Public Property Weight() As System.Nullable(Of Decimal)
		Get
			Return Me._Weight
		End Get
		Set
			If (Me._Weight.Equals(value) = false) Then
				Me._Weight = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductionAccountNo",DbType:="Char(10)")>  _
	Public Property ProductionAccountNo() As String
		Get
			Return Me._ProductionAccountNo
		End Get
		Set
			If (String.Equals(Me._ProductionAccountNo, value) = false) Then
				Me._ProductionAccountNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Duration",DbType:="Int")>  _
	Public Property Duration() As System.Nullable(Of Integer)
		Get
			Return Me._Duration
		End Get
		Set
			If (Me._Duration.Equals(value) = false) Then
				Me._Duration = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyReceived",DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtyReceived() As Decimal
		Get
			Return Me._QtyReceived
		End Get
		Set
			If ((Me._QtyReceived = value)  _
						= false) Then
				Me._QtyReceived = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyPO",DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtyPO() As Decimal
		Get
			Return Me._QtyPO
		End Get
		Set
			If ((Me._QtyPO = value)  _
						= false) Then
				Me._QtyPO = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtySO",DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtySO() As Decimal
		Get
			Return Me._QtySO
		End Get
		Set
			If ((Me._QtySO = value)  _
						= false) Then
				Me._QtySO = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsRecurring",DbType:="Bit NOT NULL")>  _
	Public Property IsRecurring() As Boolean
		Get
			Return Me._IsRecurring
		End Get
		Set
			If ((Me._IsRecurring = value)  _
						= false) Then
				Me._IsRecurring = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BrandName",DbType:="VarChar(100)")>  _
	Public Property BrandName() As String
		Get
			Return Me._BrandName
		End Get
		Set
			If (String.Equals(Me._BrandName, value) = false) Then
				Me._BrandName = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ActiveDays",DbType:="Int")>  _
	Public Property ActiveDays() As System.Nullable(Of Integer)
		Get
			Return Me._ActiveDays
		End Get
		Set
			If (Me._ActiveDays.Equals(value) = false) Then
				Me._ActiveDays = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' This is the nullable form of the TinyInt codes: it accepts 0 to 255 or Nothing, whereas
	''' ProductTypeNo and the other Byte fields cannot be null.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InventoryPartTypeNo",DbType:="TinyInt")>  _
	Public Property InventoryPartTypeNo() As System.Nullable(Of Byte)
		Get
			Return Me._InventoryPartTypeNo
		End Get
		Set
			If (Me._InventoryPartTypeNo.Equals(value) = false) Then
				Me._InventoryPartTypeNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FileName",DbType:="VarChar(250)")>  _
	Public Property FileName() As String
		Get
			Return Me._FileName
		End Get
		Set
			If (String.Equals(Me._FileName, value) = false) Then
				Me._FileName = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningBalanceAccountNo",DbType:="Char(10)")>  _
	Public Property OpeningBalanceAccountNo() As String
		Get
			Return Me._OpeningBalanceAccountNo
		End Get
		Set
			If (String.Equals(Me._OpeningBalanceAccountNo, value) = false) Then
				Me._OpeningBalanceAccountNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningWarehouseNo",DbType:="Char(5)")>  _
	Public Property OpeningWarehouseNo() As String
		Get
			Return Me._OpeningWarehouseNo
		End Get
		Set
			If (String.Equals(Me._OpeningWarehouseNo, value) = false) Then
				Me._OpeningWarehouseNo = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' DiscountTypeNo and POSOrderStatusNo are NOT NULL TinyInt codes. Their meanings are not
	''' defined in this class.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DiscountTypeNo",DbType:="TinyInt NOT NULL")>  _
	Public Property DiscountTypeNo() As Byte
		Get
			Return Me._DiscountTypeNo
		End Get
		Set
			If ((Me._DiscountTypeNo = value)  _
						= false) Then
				Me._DiscountTypeNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_POSOrderStatusNo",DbType:="TinyInt NOT NULL")>  _
	Public Property POSOrderStatusNo() As Byte
		Get
			Return Me._POSOrderStatusNo
		End Get
		Set
			If ((Me._POSOrderStatusNo = value)  _
						= false) Then
				Me._POSOrderStatusNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxNo",DbType:="Int")>  _
	Public Property TaxNo() As System.Nullable(Of Integer)
		Get
			Return Me._TaxNo
		End Get
		Set
			If (Me._TaxNo.Equals(value) = false) Then
				Me._TaxNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxName",DbType:="VarChar(100)")>  _
	Public Property TaxName() As String
		Get
			Return Me._TaxName
		End Get
		Set
			If (String.Equals(Me._TaxName, value) = false) Then
				Me._TaxName = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' The column type is Text, which SQL Server cannot compare with =. UpdateCheck.Never keeps
	''' this member out of the optimistic-concurrency check that LINQ to SQL adds to the WHERE
	''' clause of update and delete statements.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Expr1",DbType:="Text",UpdateCheck:=UpdateCheck.Never)>  _
	Public Property Expr1() As String
		Get
			Return Me._Expr1
		End Get
		Set
			If (String.Equals(Me._Expr1, value) = false) Then
				Me._Expr1 = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' TaxValue is stored as Decimal(18,5) and may be null. Nothing here links it to TaxNo or
	''' TaxName; all three are loaded as they come.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxValue",DbType:="Decimal(18,5)")>  _
	Public Property TaxValue() As System.Nullable(Of Decimal)
		Get
			Return Me._TaxValue
		End Get
		Set
			If (Me._TaxValue.Equals(value) = false) Then
				Me._TaxValue = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' This attribute and the three that follow omit DbType, so LINQ to SQL infers the SQL type
	''' from the member's CLR type, Byte or Decimal. Nullability is likewise inferred from the value
	''' type.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesPriceTypeNo")>  _
	Public Property SalesPriceTypeNo() As Byte
		Get
			Return Me._SalesPriceTypeNo
		End Get
		Set
			If ((Me._SalesPriceTypeNo = value)  _
						= false) Then
				Me._SalesPriceTypeNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchasePriceTypeNo")>  _
	Public Property PurchasePriceTypeNo() As Byte
		Get
			Return Me._PurchasePriceTypeNo
		End Get
		Set
			If ((Me._PurchasePriceTypeNo = value)  _
						= false) Then
				Me._PurchasePriceTypeNo = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' ProfitMargin and LossMargin are stored values. The class does not compute them from the
	''' sales price or from any of the FIFO, AVG or last prices.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProfitMargin")>  _
	Public Property ProfitMargin() As Decimal
		Get
			Return Me._ProfitMargin
		End Get
		Set
			If ((Me._ProfitMargin = value)  _
						= false) Then
				Me._ProfitMargin = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LossMargin")>  _
	Public Property LossMargin() As Decimal
		Get
			Return Me._LossMargin
		End Get
		Set
			If ((Me._LossMargin = value)  _
						= false) Then
				Me._LossMargin = value
			End If
		End Set
	End Property
End Class

''' <summary>
''' Rows of dbo.TechnicianTypes become TechnicianType objects. Unlike ProductInherit, this class
''' declares a primary key and raises change events, so a DataContext can insert, update and delete
''' these objects and learn of edits as they happen.
''' </summary>
<Global.System.Data.Linq.Mapping.Table(Name:="dbo.TechnicianTypes")>  _
Public Class TechnicianType
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' A single shared instance with an empty property name serves every PropertyChanging
	''' notification, so raising the event allocates nothing. Listeners learn only that some
	''' property is about to change, not which one.
	''' </summary>
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _TechnicianTypeNo As Integer
	
	Private _TechnicianTypeName As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' As the primary key, TechnicianTypeNo identifies the object to the DataContext. LINQ to SQL
	''' does not allow a key member to change on an entity it is already tracking, so set it before
	''' the object is inserted or attached.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TechnicianTypeNo",DbType:="Int NOT NULL",IsPrimaryKey:=true)>  _
	Public Property TechnicianTypeNo() As Integer
		Get
			Return Me._TechnicianTypeNo
		End Get
		Set
			If ((Me._TechnicianTypeNo = value)  _
						= false) Then
				' PropertyChanging must fire before the field is written, so a tracking
				' DataContext can capture the original values first. Moving it after the
				' assignment would make the old value impossible to record.
				Me.SendPropertyChanging
				Me._TechnicianTypeNo = value
				' PropertyChanged fires only after the new value is stored, so a handler that
				' reads TechnicianTypeNo sees the updated number.
				Me.SendPropertyChanged("TechnicianTypeNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TechnicianTypeName",DbType:="VarChar(100) NOT NULL",CanBeNull:=false)>  _
	Public Property TechnicianTypeName() As String
		Get
			Return Me._TechnicianTypeName
		End Get
		Set
			' Assigning an equal string, compared ordinally as in ProductInherit, raises neither
			' event, so repeated assignments of the same text do not mark the object as changed.
			If (String.Equals(Me._TechnicianTypeName, value) = false) Then
				Me.SendPropertyChanging
				Me._TechnicianTypeName = value
				Me.SendPropertyChanged("TechnicianTypeName")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Raised with the shared empty-name arguments. It is the hook a DataContext uses to begin
	''' tracking an object on its first edit.
	''' </summary>
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	''' <summary>
	''' Raised with the name of the property that changed, for example "TechnicianTypeName", so
	''' bound controls can refresh only that value.
	''' </summary>
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Overridable, so a derived class can run its own logic before a change or suppress the
	''' notification. Both setters call it only when the value really differs.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		' PropertyChangingEvent is the hidden delegate field Visual Basic creates for the
		' PropertyChanging event. It is Nothing when no handler is attached, in which case nothing
		' is raised.
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Overridable like SendPropertyChanging. It receives the exact property name, which must match
	''' the property's spelling for binding to pick up the change.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		' Checking the delegate first avoids building a PropertyChangedEventArgs object when no
		' handler is attached.
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			' A new PropertyChangedEventArgs is created for each call because it carries the
			' specific property name, unlike the shared arguments used for PropertyChanging.
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
