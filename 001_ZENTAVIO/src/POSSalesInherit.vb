' Maps each row of the dbo.POSSalesInherit table to one object through LINQ to SQL attribute
' mapping, with one private field and one public property per column. Every Column attribute names
' its field through Storage, so LINQ to SQL reads and writes those fields directly when loading or
' saving rows, while application code goes through the properties. Each setter compares the
' incoming value with the stored one and assigns only when they differ, and raises no change
' notification of its own. Columns that allow NULL use Nullable(Of T) fields or String, and NOT
' NULL columns use value types or strings marked CanBeNull:=False.
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.POSSalesInherit")>
public partial class POSSalesInherit
	''' <summary>
	''' Holds the BigInt NOT NULL column as Long; none of the Column attributes in this class sets
	''' IsPrimaryKey, so this mapping by itself gives the DataContext no column that identifies a
	''' row.
	''' </summary>
	Private _SalesNo As Long

	''' <summary>
	''' Mapped to a SQL date column, so any time of day held here is dropped when stored: a value of
	''' 14:30 on some day comes back as midnight of that same day.
	''' </summary>
	Private _SalesDate As Date

	''' <summary>
	''' Nullable(Of Integer) because the Int column allows NULL; Nothing here is written as SQL
	''' NULL, not as zero, and a NULL read back arrives as Nothing.
	''' </summary>
	Private _TableNo As Nullable(Of Integer)

	Private _BillNo As Nullable(Of Integer)

	''' <summary>
	''' TinyInt maps to Byte, so only values 0 through 255 fit in this field.
	''' </summary>
	Private _OrderTypeNo As Nullable(Of Byte)

	Private _PaymentMethodNo As Nullable(Of Integer)

	''' <summary>
	''' Decimal(18,5) keeps five decimal places, one more than the Money columns such as FeeValue
	''' and ActualFeeValue, so a fee rate and its money amount are stored at different precisions.
	''' </summary>
	Private _Fee As Decimal

	''' <summary>
	''' Char(10) is fixed width, so a shorter account number is read back padded with trailing
	''' spaces to ten characters; the ordinal comparison in the setter then treats the short and the
	''' padded forms as different strings.
	''' </summary>
	Private _BankAccountNo As String

	Private _CardNo As String

	Private _OrderTypeName As String

	''' <summary>
	''' The column is NOT NULL and CanBeNull:=False, yet the field starts as Nothing; it has to be
	''' given a string, even an empty one, before the object is inserted.
	''' </summary>
	Private _CustomerID As String

	Private _CustomerNo As String

	''' <summary>
	''' Money NOT NULL mapped to a plain Decimal, so an object whose value was never set is saved
	''' with zero rather than being rejected.
	''' </summary>
	Private _CurrencyConvertion As Decimal

	Private _SubTotal As Decimal

	''' <summary>
	''' Kept as text in VarChar(50), apart from the numeric DiscountValue and Discount2 columns;
	''' nothing in this class ties the three together or parses this string.
	''' </summary>
	Private _Discount As String

	Private _DiscountValue As Nullable(Of Decimal)

	''' <summary>
	''' Bit NOT NULL as Boolean, False when unset; this class does not link it to TaxNo,
	''' PercentageTax or TaxValue, so a taxable flag and a tax amount can disagree unless callers
	''' set them together.
	''' </summary>
	Private _IsTaxable As Boolean

	Private _TaxNo As Nullable(Of Integer)

	Private _TaxName As String

	Private _PercentageTax As Nullable(Of Decimal)

	Private _TaxValue As Nullable(Of Decimal)

	Private _ServiceTaxNo As Nullable(Of Integer)

	Private _PercentageServiceTax As Nullable(Of Decimal)

	''' <summary>
	''' Stored as given, not computed: this class derives no total from SubTotal, DiscountValue,
	''' TaxValue, ServiceTaxValue or any other amount, so code that fills the object must keep them
	''' consistent.
	''' </summary>
	Private _GrandTotal As Decimal

	Private _TotalPaid As Decimal

	Private _MustPay As Decimal

	Private _PaidAmount As Decimal

	Private _TotalOtherPaid As Decimal

	''' <summary>
	''' The TinyInt status number and POSOrderStatusName are separate columns; setting one does not
	''' update the other.
	''' </summary>
	Private _POSOrderStatusNo As Byte

	Private _POSOrderStatusName As String

	Private _UpdatePOSTypeNo As Integer

	Private _UpdatePOSTypeName As String

	Private _Description As String

	Private _IsClosed As Boolean

	Private _POSSalesStatusName As String

	''' <summary>
	''' Like the order status pair, the sales status number and POSSalesStatusName are kept side by
	''' side with no link enforced here.
	''' </summary>
	Private _POSSalesStatusNo As Byte

	Private _PaymentMethodName As String

	Private _CustomerName As String

	Private _MemberNo As String

	Private _Address As String

	Private _Phone As String

	Private _HP As String

	''' <summary>
	''' DateTime NOT NULL: a Date left at its default, the earliest .NET date, lies below the
	''' smallest value SQL datetime accepts, so this and CreatedOn must be set before the row is
	''' written.
	''' </summary>
	Private _UpdateOn As Date

	Private _UpdateBy As String

	Private _CreatedOn As Date

	Private _CreatedBy As String

	Private _FeeAccountNo As String

	Private _SplitNo As String

	Private _ServiceTaxValue As Nullable(Of Decimal)

	Private _VoidRemarks As String

	''' <summary>
	''' Int NOT NULL, so an object that never had it set is saved with 0.
	''' </summary>
	Private _TotalPrint As Integer

	Private _ActualFeeValue As Decimal

	Private _SalesDiscountAccountNo As String

	Private _ActualFee As Decimal

	Private _ShipmentNo As Nullable(Of Integer)

	Private _ShipmentOn As Nullable(Of Date)

	Private _TotalOtherFeeValue As Decimal

	Private _Discount2 As Decimal

	Private _FeeValue As Decimal

	''' <summary>
	''' Nullable, so a row can be saved without a cashier time; Nothing becomes NULL in the DateTime
	''' column.
	''' </summary>
	Private _CashierOn As Nullable(Of Date)

	Private _CashierBy As String

	''' <summary>
	''' Nullable Long for a BigInt column that allows NULL; Nothing and 0 are distinct values here
	''' and in the database.
	''' </summary>
	Private _PaymentPoinHistoryNo As Nullable(Of Long)

	Private _BranchNo As Nullable(Of Integer)

	''' <summary>
	''' This and the next two Bit NOT NULL flags default to False when the object is created in
	''' code, so an unset flag is saved as 0.
	''' </summary>
	Private _IsCalcLottery As Boolean

	Private _IsCalcVoucher As Boolean

	Private _IsCalcPoint As Boolean

	Private _LokerNo As Nullable(Of Integer)

	Private _ChangeAmount As Decimal

	Private _POSNo As String

	Private _Comments As String

	''' <summary>
	''' Int NOT NULL with no unit fixed by this class; callers reading and writing it must agree on
	''' one.
	''' </summary>
	Private _TotalDuration As Integer

	''' <summary>
	''' One of three nullable DateTime columns along with DateOut and DateIn; this class does not
	''' check their order against each other.
	''' </summary>
	Private _EstimatedDateOut As Nullable(Of Date)

	Private _DateOut As Nullable(Of Date)

	Private _DateIn As Nullable(Of Date)

	Private _RoomNo As Nullable(Of Integer)

	''' <summary>
	''' Money that allows NULL, so a missing delivery cost (Nothing) stays distinct from a cost of
	''' zero.
	''' </summary>
	Private _DeliveryCost As Nullable(Of Decimal)

	Private _DeliveryAccountNo As String

	Private _VoucherNo As Nullable(Of Long)

	Private _IncomeAccountNo As String

	Private _VoidBy As String

	Private _VoidOn As Nullable(Of Date)

	Private _TableName As String

	Private _AreaName As String

	Private _RoomName As String

	Private _MinimumCharge As Nullable(Of Decimal)

	Private _LokerName As String

	''' <summary>
	''' Decimal(18,8) keeps eight decimal places and at most ten digits before the point, enough
	''' range for latitude and longitude values.
	''' </summary>
	Private _Latitude As Nullable(Of Decimal)

	Private _Longitude As Nullable(Of Decimal)

	<Column(Storage:="_SalesNo", DbType:="BigInt NOT NULL")> _
	Public Property SalesNo() As Long
		Get
			' Returns the field as stored; after a load it holds exactly what LINQ to SQL wrote
			' through Storage, since that path does not pass through the setter.
			Return Me._SalesNo
		End Get
		Set
			' For a Long the equality check only skips a redundant write; the setter has no other
			' side effect, so assigning an equal value leaves the object unchanged.
			If ((Me._SalesNo = value) _
						= False) Then
				Me._SalesNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_SalesDate", DbType:="Date NOT NULL")> _
	Public Property SalesDate() As Date
		Get
			Return Me._SalesDate
		End Get
		Set
			' Date equality compares ticks only and ignores Kind, so setting a Utc value with the
			' same ticks as a stored Local value keeps the old Kind.
			If ((Me._SalesDate = value) _
						= False) Then
				Me._SalesDate = value
			End If
		End Set
	End Property

	<Column(Storage:="_TableNo", DbType:="Int")> _
	Public Property TableNo() As Nullable(Of Integer)
		Get
			Return Me._TableNo
		End Get
		Set
			' Nullable Equals is used instead of =, because VB's = on nullables yields Nothing
			' when either side is Nothing and If treats that as False; with =, changing Nothing to
			' 5 would be skipped, while Equals returns False and the 5 is stored.
			If ((Me._TableNo.Equals(value) = False)) Then
				Me._TableNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_BillNo", DbType:="Int")> _
	Public Property BillNo() As Nullable(Of Integer)
		Get
			Return Me._BillNo
		End Get
		Set
			' Equals returns True when both sides are Nothing, so clearing an already empty BillNo
			' does nothing, while moving from 3 to Nothing is stored.
			If ((Me._BillNo.Equals(value) = False)) Then
				Me._BillNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_OrderTypeNo", DbType:="TinyInt")> _
	Public Property OrderTypeNo() As Nullable(Of Byte)
		Get
			Return Me._OrderTypeNo
		End Get
		Set
			If ((Me._OrderTypeNo.Equals(value) = False)) Then
				Me._OrderTypeNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_PaymentMethodNo", DbType:="Int")> _
	Public Property PaymentMethodNo() As Nullable(Of Integer)
		Get
			Return Me._PaymentMethodNo
		End Get
		Set
			If ((Me._PaymentMethodNo.Equals(value) = False)) Then
				Me._PaymentMethodNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_Fee", DbType:="Decimal(18,5) NOT NULL")> _
	Public Property Fee() As Decimal
		Get
			Return Me._Fee
		End Get
		Set
			' Decimal equality ignores scale, so assigning 2.50 when the field holds 2.5 counts as
			' equal and the old representation is kept.
			If ((Me._Fee = value) _
						= False) Then
				Me._Fee = value
			End If
		End Set
	End Property

	<Column(Storage:="_BankAccountNo", DbType:="Char(10)")> _
	Public Property BankAccountNo() As String
		Get
			Return Me._BankAccountNo
		End Get
		Set
			' Shared String.Equals compares ordinally and treats Nothing and "" as different,
			' unlike VB's string =, so replacing Nothing with "" does store the empty string.
			If (String.Equals(Me._BankAccountNo, value) = False) Then
				Me._BankAccountNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_CardNo", DbType:="VarChar(200)")> _
	Public Property CardNo() As String
		Get
			Return Me._CardNo
		End Get
		Set
			If (String.Equals(Me._CardNo, value) = False) Then
				Me._CardNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_OrderTypeName", DbType:="VarChar(100)")> _
	Public Property OrderTypeName() As String
		Get
			Return Me._OrderTypeName
		End Get
		Set
			If (String.Equals(Me._OrderTypeName, value) = False) Then
				Me._OrderTypeName = value
			End If
		End Set
	End Property

	<Column(Storage:="_CustomerID", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
	Public Property CustomerID() As String
		Get
			Return Me._CustomerID
		End Get
		Set
			' The setter accepts Nothing even though the column is declared non-null; keeping it
			' non-null before saving is left to callers.
			If (String.Equals(Me._CustomerID, value) = False) Then
				Me._CustomerID = value
			End If
		End Set
	End Property

	<Column(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
	Public Property CustomerNo() As String
		Get
			Return Me._CustomerNo
		End Get
		Set
			If (String.Equals(Me._CustomerNo, value) = False) Then
				Me._CustomerNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_CurrencyConvertion", DbType:="Money NOT NULL")> _
	Public Property CurrencyConvertion() As Decimal
		Get
			Return Me._CurrencyConvertion
		End Get
		Set
			' Same skip-if-equal rule as the other Decimal setters; a conversion value of 0 is
			' stored like any other and is not rejected here.
			If ((Me._CurrencyConvertion = value) _
						= False) Then
				Me._CurrencyConvertion = value
			End If
		End Set
	End Property

	<Column(Storage:="_SubTotal", DbType:="Money NOT NULL")> _
	Public Property SubTotal() As Decimal
		Get
			Return Me._SubTotal
		End Get
		Set
			If ((Me._SubTotal = value) _
						= False) Then
				Me._SubTotal = value
			End If
		End Set
	End Property

	<Column(Storage:="_Discount", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)> _
	Public Property Discount() As String
		Get
			Return Me._Discount
		End Get
		Set
			If (String.Equals(Me._Discount, value) = False) Then
				Me._Discount = value
			End If
		End Set
	End Property

	<Column(Storage:="_DiscountValue", DbType:="Money")> _
	Public Property DiscountValue() As Nullable(Of Decimal)
		Get
			Return Me._DiscountValue
		End Get
		Set
			' Nothing and 0 differ under Nullable Equals, so changing an absent discount to a zero
			' discount is stored.
			If (Me._DiscountValue.Equals(value) = False) Then
				Me._DiscountValue = value
			End If
		End Set
	End Property

	<Column(Storage:="_IsTaxable", DbType:="Bit NOT NULL")> _
	Public Property IsTaxable() As Boolean
		Get
			Return Me._IsTaxable
		End Get
		Set
			' Boolean comparison skips a same-value write, so setting False on a new object leaves
			' the field at its default False.
			If ((Me._IsTaxable = value) _
						= False) Then
				Me._IsTaxable = value
			End If
		End Set
	End Property

	<Column(Storage:="_TaxNo", DbType:="Int")> _
	Public Property TaxNo() As Nullable(Of Integer)
		Get
			Return Me._TaxNo
		End Get
		Set
			If ((Me._TaxNo.Equals(value) = False)) Then
				Me._TaxNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_TaxName", DbType:="VarChar(100)")> _
	Public Property TaxName() As String
		Get
			Return Me._TaxName
		End Get
		Set
			If (String.Equals(Me._TaxName, value) = False) Then
				Me._TaxName = value
			End If
		End Set
	End Property

	<Column(Storage:="_PercentageTax", DbType:="Decimal(18,5)")> _
	Public Property PercentageTax() As Nullable(Of Decimal)
		Get
			Return Me._PercentageTax
		End Get
		Set
			' Nullable Equals on Decimal also ignores scale, so 10 and 10.000 count as equal and
			' the first stored form remains.
			If (Me._PercentageTax.Equals(value) = False) Then
				Me._PercentageTax = value
			End If
		End Set
	End Property

	<Column(Storage:="_TaxValue", DbType:="Money")> _
	Public Property TaxValue() As Nullable(Of Decimal)
		Get
			Return Me._TaxValue
		End Get
		Set
			If (Me._TaxValue.Equals(value) = False) Then
				Me._TaxValue = value
			End If
		End Set
	End Property

	<Column(Storage:="_ServiceTaxNo", DbType:="Int")> _
	Public Property ServiceTaxNo() As Nullable(Of Integer)
		Get
			Return Me._ServiceTaxNo
		End Get
		Set
			If ((Me._ServiceTaxNo.Equals(value) = False)) Then
				Me._ServiceTaxNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_PercentageServiceTax", DbType:="Decimal(18,5)")> _
	Public Property PercentageServiceTax() As Nullable(Of Decimal)
		Get
			Return Me._PercentageServiceTax
		End Get
		Set
			If (Me._PercentageServiceTax.Equals(value) = False) Then
				Me._PercentageServiceTax = value
			End If
		End Set
	End Property

	<Column(Storage:="_GrandTotal", DbType:="Money NOT NULL")> _
	Public Property GrandTotal() As Decimal
		Get
			Return Me._GrandTotal
		End Get
		Set
			If ((Me._GrandTotal = value) _
						= False) Then
				Me._GrandTotal = value
			End If
		End Set
	End Property

	<Column(Storage:="_TotalPaid", DbType:="Money NOT NULL")> _
	Public Property TotalPaid() As Decimal
		Get
			Return Me._TotalPaid
		End Get
		Set
			If ((Me._TotalPaid = value) _
						= False) Then
				Me._TotalPaid = value
			End If
		End Set
	End Property

	<Column(Storage:="_MustPay", DbType:="Money NOT NULL")> _
	Public Property MustPay() As Decimal
		Get
			Return Me._MustPay
		End Get
		Set
			If ((Me._MustPay = value) _
						= False) Then
				Me._MustPay = value
			End If
		End Set
	End Property

	<Column(Storage:="_PaidAmount", DbType:="Money NOT NULL")> _
	Public Property PaidAmount() As Decimal
		Get
			Return Me._PaidAmount
		End Get
		Set
			If ((Me._PaidAmount = value) _
						= False) Then
				Me._PaidAmount = value
			End If
		End Set
	End Property

	<Column(Storage:="_TotalOtherPaid", DbType:="Money NOT NULL")> _
	Public Property TotalOtherPaid() As Decimal
		Get
			Return Me._TotalOtherPaid
		End Get
		Set
			If ((Me._TotalOtherPaid = value) _
						= False) Then
				Me._TotalOtherPaid = value
			End If
		End Set
	End Property

	<Column(Storage:="_POSOrderStatusNo", DbType:="TinyInt NOT NULL")> _
	Public Property POSOrderStatusNo() As Byte
		Get
			Return Me._POSOrderStatusNo
		End Get
		Set
			' Byte equality; the stored number and POSOrderStatusName are updated separately by
			' their own setters.
			If ((Me._POSOrderStatusNo = value) _
						= False) Then
				Me._POSOrderStatusNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_POSOrderStatusName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
	Public Property POSOrderStatusName() As String
		Get
			Return Me._POSOrderStatusName
		End Get
		Set
			' Case-sensitive ordinal comparison, so changing only the letter case of a status name
			' is stored as a new value.
			If (String.Equals(Me._POSOrderStatusName, value) = False) Then
				Me._POSOrderStatusName = value
			End If
		End Set
	End Property

	<Column(Storage:="_UpdatePOSTypeNo", DbType:="Int NOT NULL")> _
	Public Property UpdatePOSTypeNo() As Integer
		Get
			Return Me._UpdatePOSTypeNo
		End Get
		Set
			If ((Me._UpdatePOSTypeNo = value) _
						= False) Then
				Me._UpdatePOSTypeNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_UpdatePOSTypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
	Public Property UpdatePOSTypeName() As String
		Get
			Return Me._UpdatePOSTypeName
		End Get
		Set
			If (String.Equals(Me._UpdatePOSTypeName, value) = False) Then
				Me._UpdatePOSTypeName = value
			End If
		End Set
	End Property

	<Column(Storage:="_Description", DbType:="VarChar(MAX)")> _
	Public Property Description() As String
		Get
			Return Me._Description
		End Get
		Set
			' VarChar(MAX) has no length limit in the mapping, so long text passes straight
			' through this setter unchecked.
			If (String.Equals(Me._Description, value) = False) Then
				Me._Description = value
			End If
		End Set
	End Property

	<Column(Storage:="_IsClosed", DbType:="Bit NOT NULL")> _
	Public Property IsClosed() As Boolean
		Get
			Return Me._IsClosed
		End Get
		Set
			If ((Me._IsClosed = value) _
						= False) Then
				Me._IsClosed = value
			End If
		End Set
	End Property

	<Column(Storage:="_POSSalesStatusName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
	Public Property POSSalesStatusName() As String
		Get
			Return Me._POSSalesStatusName
		End Get
		Set
			If (String.Equals(Me._POSSalesStatusName, value) = False) Then
				Me._POSSalesStatusName = value
			End If
		End Set
	End Property

	<Column(Storage:="_POSSalesStatusNo", DbType:="TinyInt NOT NULL")> _
	Public Property POSSalesStatusNo() As Byte
		Get
			Return Me._POSSalesStatusNo
		End Get
		Set
			If ((Me._POSSalesStatusNo = value) _
						= False) Then
				Me._POSSalesStatusNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_PaymentMethodName", DbType:="VarChar(100)")> _
	Public Property PaymentMethodName() As String
		Get
			Return Me._PaymentMethodName
		End Get
		Set
			If (String.Equals(Me._PaymentMethodName, value) = False) Then
				Me._PaymentMethodName = value
			End If
		End Set
	End Property

	<Column(Storage:="_CustomerName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
	Public Property CustomerName() As String
		Get
			Return Me._CustomerName
		End Get
		Set
			If (String.Equals(Me._CustomerName, value) = False) Then
				Me._CustomerName = value
			End If
		End Set
	End Property

	<Column(Storage:="_MemberNo", DbType:="VarChar(50)")> _
	Public Property MemberNo() As String
		Get
			Return Me._MemberNo
		End Get
		Set
			If (String.Equals(Me._MemberNo, value) = False) Then
				Me._MemberNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_Address", DbType:="VarChar(200)")> _
	Public Property Address() As String
		Get
			Return Me._Address
		End Get
		Set
			If (String.Equals(Me._Address, value) = False) Then
				Me._Address = value
			End If
		End Set
	End Property

	<Column(Storage:="_Phone", DbType:="VarChar(100)")> _
	Public Property Phone() As String
		Get
			Return Me._Phone
		End Get
		Set
			If (String.Equals(Me._Phone, value) = False) Then
				Me._Phone = value
			End If
		End Set
	End Property

	<Column(Storage:="_HP", DbType:="VarChar(15)")> _
	Public Property HP() As String
		Get
			Return Me._HP
		End Get
		Set
			' The mapping declares VarChar(15), but the setter does not check length; longer
			' strings reach the database unchanged.
			If (String.Equals(Me._HP, value) = False) Then
				Me._HP = value
			End If
		End Set
	End Property

	<Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")> _
	Public Property UpdateOn() As Date
		Get
			Return Me._UpdateOn
		End Get
		Set
			' Tick equality as with SalesDate; two times that differ by less than a tick cannot be
			' told apart.
			If ((Me._UpdateOn = value) _
						= False) Then
				Me._UpdateOn = value
			End If
		End Set
	End Property

	<Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
	Public Property UpdateBy() As String
		Get
			Return Me._UpdateBy
		End Get
		Set
			If (String.Equals(Me._UpdateBy, value) = False) Then
				Me._UpdateBy = value
			End If
		End Set
	End Property

	<Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
	Public Property CreatedOn() As Date
		Get
			Return Me._CreatedOn
		End Get
		Set
			If ((Me._CreatedOn = value) _
						= False) Then
				Me._CreatedOn = value
			End If
		End Set
	End Property

	<Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
	Public Property CreatedBy() As String
		Get
			Return Me._CreatedBy
		End Get
		Set
			If (String.Equals(Me._CreatedBy, value) = False) Then
				Me._CreatedBy = value
			End If
		End Set
	End Property

	<Column(Storage:="_FeeAccountNo", DbType:="Char(10)")> _
	Public Property FeeAccountNo() As String
		Get
			Return Me._FeeAccountNo
		End Get
		Set
			' Ordinal comparison as with BankAccountNo, so a padded value read back from Char(10)
			' and an unpadded one set in code are not equal.
			If (String.Equals(Me._FeeAccountNo, value) = False) Then
				Me._FeeAccountNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_SplitNo", DbType:="VarChar(100)")> _
	Public Property SplitNo() As String
		Get
			Return Me._SplitNo
		End Get
		Set
			If (String.Equals(Me._SplitNo, value) = False) Then
				Me._SplitNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_ServiceTaxValue", DbType:="Money")> _
	Public Property ServiceTaxValue() As Nullable(Of Decimal)
		Get
			Return Me._ServiceTaxValue
		End Get
		Set
			If (Me._ServiceTaxValue.Equals(value) = False) Then
				Me._ServiceTaxValue = value
			End If
		End Set
	End Property

	<Column(Storage:="_VoidRemarks", DbType:="VarChar(MAX)")> _
	Public Property VoidRemarks() As String
		Get
			Return Me._VoidRemarks
		End Get
		Set
			If (String.Equals(Me._VoidRemarks, value) = False) Then
				Me._VoidRemarks = value
			End If
		End Set
	End Property

	<Column(Storage:="_TotalPrint", DbType:="Int NOT NULL")> _
	Public Property TotalPrint() As Integer
		Get
			Return Me._TotalPrint
		End Get
		Set
			' Integer equality only; no range or sign check is made on the print count.
			If ((Me._TotalPrint = value) _
						= False) Then
				Me._TotalPrint = value
			End If
		End Set
	End Property

	<Column(Storage:="_ActualFeeValue", DbType:="Money NOT NULL")> _
	Public Property ActualFeeValue() As Decimal
		Get
			Return Me._ActualFeeValue
		End Get
		Set
			If ((Me._ActualFeeValue = value) _
						= False) Then
				Me._ActualFeeValue = value
			End If
		End Set
	End Property

	<Column(Storage:="_SalesDiscountAccountNo", DbType:="Char(10)")> _
	Public Property SalesDiscountAccountNo() As String
		Get
			Return Me._SalesDiscountAccountNo
		End Get
		Set
			If (String.Equals(Me._SalesDiscountAccountNo, value) = False) Then
				Me._SalesDiscountAccountNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_ActualFee", DbType:="Decimal(18,5) NOT NULL")> _
	Public Property ActualFee() As Decimal
		Get
			Return Me._ActualFee
		End Get
		Set
			If ((Me._ActualFee = value) _
						= False) Then
				Me._ActualFee = value
			End If
		End Set
	End Property

	<Column(Storage:="_ShipmentNo", DbType:="Int")> _
	Public Property ShipmentNo() As Nullable(Of Integer)
		Get
			Return Me._ShipmentNo
		End Get
		Set
			' A cleared ShipmentNo (Nothing) and an unset one compare equal under Nullable Equals,
			' so the assignment is skipped.
			If (Me._ShipmentNo.Equals(value) = False) Then
				Me._ShipmentNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_ShipmentOn", DbType:="DateTime")> _
	Public Property ShipmentOn() As Nullable(Of Date)
		Get
			Return Me._ShipmentOn
		End Get
		Set
			' Nullable Equals on Date compares ticks when both have values and treats two Nothing
			' values as equal.
			If (Me._ShipmentOn.Equals(value) = False) Then
				Me._ShipmentOn = value
			End If
		End Set
	End Property

	<Column(Storage:="_TotalOtherFeeValue", DbType:="Money NOT NULL")> _
	Public Property TotalOtherFeeValue() As Decimal
		Get
			Return Me._TotalOtherFeeValue
		End Get
		Set
			If ((Me._TotalOtherFeeValue = value) _
						= False) Then
				Me._TotalOtherFeeValue = value
			End If
		End Set
	End Property

	<Column(Storage:="_Discount2", DbType:="Money NOT NULL")> _
	Public Property Discount2() As Decimal
		Get
			Return Me._Discount2
		End Get
		Set
			If ((Me._Discount2 = value) _
						= False) Then
				Me._Discount2 = value
			End If
		End Set
	End Property

	<Column(Storage:="_FeeValue", DbType:="Money NOT NULL")> _
	Public Property FeeValue() As Decimal
		Get
			Return Me._FeeValue
		End Get
		Set
			If ((Me._FeeValue = value) _
						= False) Then
				Me._FeeValue = value
			End If
		End Set
	End Property

	<Column(Storage:="_CashierOn", DbType:="DateTime")> _
	Public Property CashierOn() As Nullable(Of Date)
		Get
			Return Me._CashierOn
		End Get
		Set
			' Setting Nothing over a stored time is seen as a change and clears the field, which
			' is saved as NULL.
			If (Me._CashierOn.Equals(value) = False) Then
				Me._CashierOn = value
			End If
		End Set
	End Property

	<Column(Storage:="_CashierBy", DbType:="VarChar(100)")> _
	Public Property CashierBy() As String
		Get
			Return Me._CashierBy
		End Get
		Set
			If (String.Equals(Me._CashierBy, value) = False) Then
				Me._CashierBy = value
			End If
		End Set
	End Property

	<Column(Storage:="_PaymentPoinHistoryNo", DbType:="BigInt")> _
	Public Property PaymentPoinHistoryNo() As Nullable(Of Long)
		Get
			Return Me._PaymentPoinHistoryNo
		End Get
		Set
			If (Me._PaymentPoinHistoryNo.Equals(value) = False) Then
				Me._PaymentPoinHistoryNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_BranchNo", DbType:="Int")> _
	Public Property BranchNo() As Nullable(Of Integer)
		Get
			Return Me._BranchNo
		End Get
		Set
			If (Me._BranchNo.Equals(value) = False) Then
				Me._BranchNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_IsCalcLottery", DbType:="Bit NOT NULL")> _
	Public Property IsCalcLottery() As Boolean
		Get
			Return Me._IsCalcLottery
		End Get
		Set
			' Each of the three flag setters assigns only when the Boolean changes; none of them
			' touches the other flags.
			If ((Me._IsCalcLottery = value) _
						= False) Then
				Me._IsCalcLottery = value
			End If
		End Set
	End Property

	<Column(Storage:="_IsCalcVoucher", DbType:="Bit NOT NULL")> _
	Public Property IsCalcVoucher() As Boolean
		Get
			Return Me._IsCalcVoucher
		End Get
		Set
			If ((Me._IsCalcVoucher = value) _
						= False) Then
				Me._IsCalcVoucher = value
			End If
		End Set
	End Property

	<Column(Storage:="_IsCalcPoint", DbType:="Bit NOT NULL")> _
	Public Property IsCalcPoint() As Boolean
		Get
			Return Me._IsCalcPoint
		End Get
		Set
			If ((Me._IsCalcPoint = value) _
						= False) Then
				Me._IsCalcPoint = value
			End If
		End Set
	End Property

	<Column(Storage:="_LokerNo", DbType:="Int")> _
	Public Property LokerNo() As Nullable(Of Integer)
		Get
			Return Me._LokerNo
		End Get
		Set
			If (Me._LokerNo.Equals(value) = False) Then
				Me._LokerNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_ChangeAmount", DbType:="Money NOT NULL")> _
	Public Property ChangeAmount() As Decimal
		Get
			Return Me._ChangeAmount
		End Get
		Set
			' Decimal equality as elsewhere; no relation to PaidAmount or GrandTotal is checked
			' when the change amount is set.
			If ((Me._ChangeAmount = value) _
						= False) Then
				Me._ChangeAmount = value
			End If
		End Set
	End Property

	<Column(Storage:="_POSNo", DbType:="VarChar(50)")> _
	Public Property POSNo() As String
		Get
			Return Me._POSNo
		End Get
		Set
			If (String.Equals(Me._POSNo, value) = False) Then
				Me._POSNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_Comments", DbType:="VarChar(MAX)")> _
	Public Property Comments() As String
		Get
			Return Me._Comments
		End Get
		Set
			If (String.Equals(Me._Comments, value) = False) Then
				Me._Comments = value
			End If
		End Set
	End Property

	<Column(Storage:="_TotalDuration", DbType:="Int NOT NULL")> _
	Public Property TotalDuration() As Integer
		Get
			Return Me._TotalDuration
		End Get
		Set
			If ((Me._TotalDuration = value) _
						= False) Then
				Me._TotalDuration = value
			End If
		End Set
	End Property

	<Column(Storage:="_EstimatedDateOut", DbType:="DateTime")> _
	Public Property EstimatedDateOut() As Nullable(Of Date)
		Get
			Return Me._EstimatedDateOut
		End Get
		Set
			If (Me._EstimatedDateOut.Equals(value) = False) Then
				Me._EstimatedDateOut = value
			End If
		End Set
	End Property

	<Column(Storage:="_DateOut", DbType:="DateTime")> _
	Public Property DateOut() As Nullable(Of Date)
		Get
			Return Me._DateOut
		End Get
		Set
			' Same Nullable Equals rule as DateIn and EstimatedDateOut, so all three move between
			' Nothing and a value in the same way.
			If (Me._DateOut.Equals(value) = False) Then
				Me._DateOut = value
			End If
		End Set
	End Property

	<Column(Storage:="_DateIn", DbType:="DateTime")> _
	Public Property DateIn() As Nullable(Of Date)
		Get
			Return Me._DateIn
		End Get
		Set
			If (Me._DateIn.Equals(value) = False) Then
				Me._DateIn = value
			End If
		End Set
	End Property

	<Column(Storage:="_RoomNo", DbType:="Int")> _
	Public Property RoomNo() As Nullable(Of Integer)
		Get
			Return Me._RoomNo
		End Get
		Set
			If (Me._RoomNo.Equals(value) = False) Then
				Me._RoomNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_DeliveryCost", DbType:="Money")> _
	Public Property DeliveryCost() As Nullable(Of Decimal)
		Get
			Return Me._DeliveryCost
		End Get
		Set
			If (Me._DeliveryCost.Equals(value) = False) Then
				Me._DeliveryCost = value
			End If
		End Set
	End Property

	<Column(Storage:="_DeliveryAccountNo", DbType:="Char(10)")> _
	Public Property DeliveryAccountNo() As String
		Get
			Return Me._DeliveryAccountNo
		End Get
		Set
			If (String.Equals(Me._DeliveryAccountNo, value) = False) Then
				Me._DeliveryAccountNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_VoucherNo", DbType:="BigInt")> _
	Public Property VoucherNo() As Nullable(Of Long)
		Get
			Return Me._VoucherNo
		End Get
		Set
			' Nullable Long comparison; a voucher number of 0 is a value, distinct from Nothing,
			' and is stored.
			If (Me._VoucherNo.Equals(value) = False) Then
				Me._VoucherNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_IncomeAccountNo", DbType:="Char(10)")> _
	Public Property IncomeAccountNo() As String
		Get
			Return Me._IncomeAccountNo
		End Get
		Set
			If (String.Equals(Me._IncomeAccountNo, value) = False) Then
				Me._IncomeAccountNo = value
			End If
		End Set
	End Property

	<Column(Storage:="_VoidBy", DbType:="VarChar(100)")> _
	Public Property VoidBy() As String
		Get
			Return Me._VoidBy
		End Get
		Set
			If (String.Equals(Me._VoidBy, value) = False) Then
				Me._VoidBy = value
			End If
		End Set
	End Property

	<Column(Storage:="_VoidOn", DbType:="DateTime")> _
	Public Property VoidOn() As Nullable(Of Date)
		Get
			Return Me._VoidOn
		End Get
		Set
			' Nothing to Nothing is skipped, while any change between a time and Nothing is
			' stored.
			If (Me._VoidOn.Equals(value) = False) Then
				Me._VoidOn = value
			End If
		End Set
	End Property

	<Column(Storage:="_TableName", DbType:="VarChar(100)")> _
	Public Property TableName() As String
		Get
			Return Me._TableName
		End Get
		Set
			If (String.Equals(Me._TableName, value) = False) Then
				Me._TableName = value
			End If
		End Set
	End Property

	<Column(Storage:="_AreaName", DbType:="VarChar(100)")> _
	Public Property AreaName() As String
		Get
			Return Me._AreaName
		End Get
		Set
			If (String.Equals(Me._AreaName, value) = False) Then
				Me._AreaName = value
			End If
		End Set
	End Property

	<Column(Storage:="_RoomName", DbType:="VarChar(50)")> _
	Public Property RoomName() As String
		Get
			Return Me._RoomName
		End Get
		Set
			If (String.Equals(Me._RoomName, value) = False) Then
				Me._RoomName = value
			End If
		End Set
	End Property

	<Column(Storage:="_MinimumCharge", DbType:="Money")> _
	Public Property MinimumCharge() As Nullable(Of Decimal)
		Get
			Return Me._MinimumCharge
		End Get
		Set
			' Equals keeps NULL and zero apart, so a minimum charge of 0 is stored as 0, not as
			' NULL.
			If (Me._MinimumCharge.Equals(value) = False) Then
				Me._MinimumCharge = value
			End If
		End Set
	End Property

	<Column(Storage:="_LokerName", DbType:="VarChar(100)")> _
	Public Property LokerName() As String
		Get
			Return Me._LokerName
		End Get
		Set
			If (String.Equals(Me._LokerName, value) = False) Then
				Me._LokerName = value
			End If
		End Set
	End Property

	<Column(Storage:="_Latitude", DbType:="Decimal(18,8)")> _
	Public Property Latitude() As Nullable(Of Decimal)
		Get
			Return Me._Latitude
		End Get
		Set
			' Decimal values equal up to scale are not reassigned; rounding to eight places
			' happens only when the value is stored.
			If (Me._Latitude.Equals(value) = False) Then
				Me._Latitude = value
			End If
		End Set
	End Property

	<Column(Storage:="_Longitude", DbType:="Decimal(18,8)")> _
	Public Property Longitude() As Nullable(Of Decimal)
		Get
			Return Me._Longitude
		End Get
		Set
			' Same comparison as Latitude; the pair is set independently, so one can hold Nothing
			' while the other holds a value.
			If (Me._Longitude.Equals(value) = False) Then
				Me._Longitude = value
			End If
		End Set
	End Property

End Class
