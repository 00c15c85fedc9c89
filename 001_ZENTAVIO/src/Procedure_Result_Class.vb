' Holds rows returned by three loading stored procedures (purchase orders, received items and
' sales orders), each row class mapped by LINQ to SQL result mapping. Each ColumnAttribute ties a
' property to a result column and names its private field as Storage, so LINQ to SQL fills that
' field directly when it builds a row rather than calling the setter. The DbType text gives the
' SQL type: NOT NULL value columns become plain Decimal, Date, Byte, Integer or Boolean, and
' nullable ones become Nullable(Of T). Every setter compares before assigning and raises no
' events, so the rows are plain data holders with no shared state and no required call order.
Partial Public Class SPLoadPurchaseOrderResult

	''' <summary>
	''' Char(10) is fixed width, so SQL Server pads a shorter value with trailing spaces. A caller
	''' comparing this key with an unpadded string has to trim it first.
	''' </summary>
	Private _PurchaseOrderNo As String

	''' <summary>
	''' This key is a separate non-null VarChar(100) column, so unlike the Char(10) number above it
	''' comes back without padding.
	''' </summary>
	Private _PurchaseOrderID As String

	''' <summary>
	''' A SQL Date column holds no time of day, so this value always arrives with its time part at
	''' midnight.
	''' </summary>
	Private _OrderDate As Date

	Private _ExpectedDate As Date

	''' <summary>
	''' TinyInt covers 0 to 255, the same range as Byte, so any stored value fits without overflow
	''' or conversion.
	''' </summary>
	Private _TermNo As Byte

	''' <summary>
	''' The column allows NULL, so a missing shipment reads as a Nullable whose HasValue is False
	''' rather than as zero.
	''' </summary>
	Private _ShipmentNo As System.Nullable(Of Integer)

	Private _ShippingTypeNo As System.Nullable(Of Byte)

	Private _ShipTo As String

	Private _SupplierNo As String

	''' <summary>
	''' Money keeps four decimal places. A stored rate of 1.5 therefore reads back as the Decimal
	''' 1.5000, which equals 1.5 in comparisons.
	''' </summary>
	Private _CurrencyConvertion As Decimal

	''' <summary>
	''' The class never computes SubTotal, DiscountValue, TaxValue, Freight or GrandTotal from one
	''' another. Any sum linking them comes only from the procedure's result set.
	''' </summary>
	Private _SubTotal As Decimal

	''' <summary>
	''' The discount is held both as non-null text here and as a nullable Money amount below.
	''' Nothing in this class converts one into the other.
	''' </summary>
	Private _Discount As String

	Private _DiscountValue As System.Nullable(Of Decimal)

	Private _IsTaxable As Boolean

	Private _TaxNo As System.Nullable(Of Integer)

	''' <summary>
	''' Decimal(18,5) allows five digits after the point and thirteen before it, which is finer than
	''' the four places of the Money columns.
	''' </summary>
	Private _PercentageTax As System.Nullable(Of Decimal)

	Private _TaxValue As System.Nullable(Of Decimal)

	Private _Freight As Decimal

	Private _GrandTotal As Decimal

	Private _Description As String

	Private _POStatusNo As Byte

	Private _IsClosed As Boolean

	Private _TotalPrint As Integer

	Private _CreatedBy As String

	''' <summary>
	''' Unlike the Date columns above, DateTime keeps the time of day, so both creation and update
	''' stamps carry hours and minutes.
	''' </summary>
	Private _CreatedOn As Date

	Private _UpdateBy As String

	Private _UpdateOn As Date

	Private _HasValidate As Boolean

	Private _ValidateBy As String

	''' <summary>
	''' The Boolean flag and this nullable stamp are separate columns. The class enforces no rule
	''' that a True flag must come with a date.
	''' </summary>
	Private _ValidateOn As System.Nullable(Of Date)

	Private _ProgressPercentage As Decimal

	Private _AuthorizationBy As String

	Private _AuthorizationOn As System.Nullable(Of Date)

	''' <summary>
	''' LINQ to SQL creates each row through a parameterless constructor before filling the Storage
	''' fields, so this constructor must stay public and take no arguments.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub

	''' <summary>
	''' Storage must match the field name exactly, because the mapper writes to that field by name.
	''' CanBeNull:=false records that the column is never NULL; it does not stop the setter from
	''' storing Nothing.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property PurchaseOrderNo() As String
		Get
			Return Me._PurchaseOrderNo
		End Get
		Set
			' Shared String.Equals is ordinal and accepts Nothing on either side. Nothing against
			' Nothing counts as equal and skips the write, while "ABC" against "ABC" followed by
			' spaces counts as different and assigns.
			If (String.Equals(Me._PurchaseOrderNo, value) = false) Then
				Me._PurchaseOrderNo = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseOrderID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property PurchaseOrderID() As String
		Get
			Return Me._PurchaseOrderID
		End Get
		Set
			If (String.Equals(Me._PurchaseOrderID, value) = false) Then
				Me._PurchaseOrderID = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderDate", DbType:="Date NOT NULL")>  _
	Public Property OrderDate() As Date
		Get
			Return Me._OrderDate
		End Get
		Set
			' VB Date equality compares ticks only, so two values with the same instant but a
			' different Kind count as equal and the field keeps its old Kind.
			If ((Me._OrderDate = value)  _
						= false) Then
				Me._OrderDate = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ExpectedDate", DbType:="Date NOT NULL")>  _
	Public Property ExpectedDate() As Date
		Get
			Return Me._ExpectedDate
		End Get
		Set
			If ((Me._ExpectedDate = value)  _
						= false) Then
				Me._ExpectedDate = value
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
	Public Property ShipmentNo() As System.Nullable(Of Integer)
		Get
			Return Me._ShipmentNo
		End Get
		Set
			' Nullable Equals treats two empty values as equal. If the field is empty and value is
			' Nothing, the write is skipped; if the field holds 5 and value is Nothing, the result
			' is False and the field becomes empty.
			If (Me._ShipmentNo.Equals(value) = false) Then
				Me._ShipmentNo = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShippingTypeNo", DbType:="TinyInt")>  _
	Public Property ShippingTypeNo() As System.Nullable(Of Byte)
		Get
			Return Me._ShippingTypeNo
		End Get
		Set
			If (Me._ShippingTypeNo.Equals(value) = false) Then
				Me._ShippingTypeNo = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipTo", DbType:="VarChar(200)")>  _
	Public Property ShipTo() As String
		Get
			Return Me._ShipTo
		End Get
		Set
			If (String.Equals(Me._ShipTo, value) = false) Then
				Me._ShipTo = value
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

	''' <summary>
	''' The property name keeps the column's spelling. Renaming it would break callers that bind to
	''' the name; the mapping itself goes through the Storage field.
	''' </summary>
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

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SubTotal", DbType:="Money NOT NULL")>  _
	Public Property SubTotal() As Decimal
		Get
			Return Me._SubTotal
		End Get
		Set
			' For Decimal, 100 and 100.0000 compare as equal, so a value that differs from the
			' stored one only in scale leaves the field untouched.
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
	Public Property DiscountValue() As System.Nullable(Of Decimal)
		Get
			Return Me._DiscountValue
		End Get
		Set
			' Equals here takes value as an Object, so the incoming Nullable is boxed first. An
			' empty value boxes to Nothing, and that is what makes the empty-versus-empty case
			' compare equal.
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

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentageTax", DbType:="Decimal(18,5)")>  _
	Public Property PercentageTax() As System.Nullable(Of Decimal)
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

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Freight", DbType:="Money NOT NULL")>  _
	Public Property Freight() As Decimal
		Get
			Return Me._Freight
		End Get
		Set
			If ((Me._Freight = value)  _
						= false) Then
				Me._Freight = value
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

	''' <summary>
	''' Text columns cannot be compared with the equality operator in SQL Server. UpdateCheck.Never
	''' keeps this column out of any concurrency comparison the mapping would otherwise include.
	''' </summary>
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

	''' <summary>
	''' The status is a raw TinyInt code. No enumeration or range check is applied here, so any
	''' value from 0 to 255 is stored as given.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_POStatusNo", DbType:="TinyInt NOT NULL")>  _
	Public Property POStatusNo() As Byte
		Get
			Return Me._POStatusNo
		End Get
		Set
			If ((Me._POStatusNo = value)  _
						= false) Then
				Me._POStatusNo = value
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

	''' <summary>
	''' This is a NOT NULL Int, so a row always carries a count. A fresh instance built without the
	''' mapper starts at 0.
	''' </summary>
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

	''' <summary>
	''' A NOT NULL Bit maps to a plain Boolean. On an instance built directly rather than by the
	''' mapper, it defaults to False.
	''' </summary>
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
	Public Property ValidateOn() As System.Nullable(Of Date)
		Get
			Return Me._ValidateOn
		End Get
		Set
			If (Me._ValidateOn.Equals(value) = false) Then
				Me._ValidateOn = value
			End If
		End Set
	End Property

	''' <summary>
	''' Unlike PercentageTax, this Decimal(18,5) column is NOT NULL, so it maps to a plain Decimal
	''' and cannot report a missing value.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProgressPercentage", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property ProgressPercentage() As Decimal
		Get
			Return Me._ProgressPercentage
		End Get
		Set
			If ((Me._ProgressPercentage = value)  _
						= false) Then
				Me._ProgressPercentage = value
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
	Public Property AuthorizationOn() As System.Nullable(Of Date)
		Get
			Return Me._AuthorizationOn
		End Get
		Set
			' The same boxed Nullable comparison as the other optional stamps applies. Clearing an
			' authorization date by assigning Nothing takes effect only when a date is currently
			' stored.
			If (Me._AuthorizationOn.Equals(value) = false) Then
				Me._AuthorizationOn = value
			End If
		End Set
	End Property
End Class

Partial Public Class SPLoadReceivedItemsResult

	''' <summary>
	''' The received-items row follows the same field, attribute and setter pattern as the
	''' purchase-order row. It carries no money, tax or status-number columns, only identity,
	''' shipping, print and audit columns.
	''' </summary>
	Private _ReceiptNo As String

	Private _ReceiptID As String

	''' <summary>
	''' Unlike the Char(10) receipt and supplier numbers, this VarChar(50) column has no NOT NULL,
	''' so it may read as Nothing.
	''' </summary>
	Private _DoNo As String

	Private _SupplierNo As String

	Private _ReceivedDate As Date

	Private _ShippingTypeNo As System.Nullable(Of Byte)

	Private _ShipmentNo As System.Nullable(Of Integer)

	''' <summary>
	''' ShipDate is NOT NULL while ShipmentNo above is nullable, so a row can hold a ship date
	''' without a shipment number.
	''' </summary>
	Private _ShipDate As Date

	Private _IsClosed As Boolean

	Private _Description As String

	Private _TotalPrint As Integer

	Private _CreatedBy As String

	Private _CreatedOn As Date

	Private _UpdateBy As String

	Private _UpdateOn As Date

	Private _HasValidate As Boolean

	Private _ValidateBy As String

	Private _ValidateOn As System.Nullable(Of Date)

	''' <summary>
	''' The constructor has the same parameterless form the mapper needs, as in the purchase-order
	''' row; the constructor itself assigns no fields.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReceiptNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property ReceiptNo() As String
		Get
			Return Me._ReceiptNo
		End Get
		Set
			If (String.Equals(Me._ReceiptNo, value) = false) Then
				Me._ReceiptNo = value
			End If
		End Set
	End Property

	''' <summary>
	''' This identifier column is VarChar(200), twice the width of the purchase-order and
	''' sales-order ID columns.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReceiptID", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)>  _
	Public Property ReceiptID() As String
		Get
			Return Me._ReceiptID
		End Get
		Set
			If (String.Equals(Me._ReceiptID, value) = false) Then
				Me._ReceiptID = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DoNo", DbType:="VarChar(50)")>  _
	Public Property DoNo() As String
		Get
			Return Me._DoNo
		End Get
		Set
			If (String.Equals(Me._DoNo, value) = false) Then
				Me._DoNo = value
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

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReceivedDate", DbType:="Date NOT NULL")>  _
	Public Property ReceivedDate() As Date
		Get
			Return Me._ReceivedDate
		End Get
		Set
			If ((Me._ReceivedDate = value)  _
						= false) Then
				Me._ReceivedDate = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShippingTypeNo", DbType:="TinyInt")>  _
	Public Property ShippingTypeNo() As System.Nullable(Of Byte)
		Get
			Return Me._ShippingTypeNo
		End Get
		Set
			' An optional TinyInt maps to Nullable(Of Byte). Its Equals follows the same boxed
			' rule, so an empty stored value against Nothing skips the write.
			If (Me._ShippingTypeNo.Equals(value) = false) Then
				Me._ShippingTypeNo = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipmentNo", DbType:="Int")>  _
	Public Property ShipmentNo() As System.Nullable(Of Integer)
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

	''' <summary>
	''' This Description is VarChar(MAX) rather than Text and carries no UpdateCheck.Never. The
	''' setting differs from the Text columns in the other two row classes.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX)")>  _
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

	''' <summary>
	''' The audit columns (creator, update, validation) share the types and nullability of the
	''' matching columns in the other two row classes.
	''' </summary>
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
	Public Property ValidateOn() As System.Nullable(Of Date)
		Get
			Return Me._ValidateOn
		End Get
		Set
			' ValidateOn is the last mapped column of this row. As before, an empty stored date
			' against Nothing compares equal and the field stays empty.
			If (Me._ValidateOn.Equals(value) = false) Then
				Me._ValidateOn = value
			End If
		End Set
	End Property
End Class

Partial Public Class SPLoadSalesOrderResult

	''' <summary>
	''' The sales-order row mirrors the purchase-order row column for column, with CustomerNo in
	''' place of SupplierNo. It also adds SalesmanNo, uses SOStatusNo in place of POStatusNo, and
	''' ends with IndentStatusNo.
	''' </summary>
	Private _SalesOrderNo As String

	Private _SalesOrderID As String

	Private _OrderDate As Date

	Private _ExpectedDate As Date

	Private _TermNo As Byte

	Private _ShipmentNo As System.Nullable(Of Integer)

	Private _ShippingTypeNo As System.Nullable(Of Byte)

	Private _ShipTo As String

	Private _CustomerNo As String

	Private _CurrencyConvertion As Decimal

	''' <summary>
	''' This Char(10) column has no NOT NULL, so a sales order may come back with no salesman. Any
	''' value present is padded to ten characters like the other Char(10) keys.
	''' </summary>
	Private _SalesmanNo As String

	Private _SubTotal As Decimal

	Private _Discount As String

	Private _DiscountValue As System.Nullable(Of Decimal)

	Private _IsTaxable As Boolean

	Private _TaxNo As System.Nullable(Of Integer)

	Private _PercentageTax As System.Nullable(Of Decimal)

	Private _TaxValue As System.Nullable(Of Decimal)

	Private _Freight As Decimal

	Private _GrandTotal As Decimal

	Private _Description As String

	Private _SOStatusNo As Byte

	Private _IsClosed As Boolean

	Private _TotalPrint As Integer

	Private _CreatedBy As String

	Private _CreatedOn As Date

	Private _UpdateBy As String

	Private _UpdateOn As Date

	Private _HasValidate As Boolean

	Private _ValidateBy As String

	Private _ValidateOn As System.Nullable(Of Date)

	Private _ProgressPercentage As Decimal

	Private _AuthorizationBy As String

	Private _AuthorizationOn As System.Nullable(Of Date)

	''' <summary>
	''' This field is the one column in the sales row with no counterpart in the purchase-order row.
	''' It is a NOT NULL TinyInt.
	''' </summary>
	Private _IndentStatusNo As Byte

	Public Sub New()
		MyBase.New
	End Sub

	''' <summary>
	''' Storage and DbType follow the same conventions as PurchaseOrderNo; only the column and field
	''' names change.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property SalesOrderNo() As String
		Get
			Return Me._SalesOrderNo
		End Get
		Set
			If (String.Equals(Me._SalesOrderNo, value) = false) Then
				Me._SalesOrderNo = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesOrderID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property SalesOrderID() As String
		Get
			Return Me._SalesOrderID
		End Get
		Set
			If (String.Equals(Me._SalesOrderID, value) = false) Then
				Me._SalesOrderID = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderDate", DbType:="Date NOT NULL")>  _
	Public Property OrderDate() As Date
		Get
			Return Me._OrderDate
		End Get
		Set
			If ((Me._OrderDate = value)  _
						= false) Then
				Me._OrderDate = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ExpectedDate", DbType:="Date NOT NULL")>  _
	Public Property ExpectedDate() As Date
		Get
			Return Me._ExpectedDate
		End Get
		Set
			If ((Me._ExpectedDate = value)  _
						= false) Then
				Me._ExpectedDate = value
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
	Public Property ShipmentNo() As System.Nullable(Of Integer)
		Get
			Return Me._ShipmentNo
		End Get
		Set
			If (Me._ShipmentNo.Equals(value) = false) Then
				Me._ShipmentNo = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShippingTypeNo", DbType:="TinyInt")>  _
	Public Property ShippingTypeNo() As System.Nullable(Of Byte)
		Get
			Return Me._ShippingTypeNo
		End Get
		Set
			If (Me._ShippingTypeNo.Equals(value) = false) Then
				Me._ShippingTypeNo = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipTo", DbType:="VarChar(200)")>  _
	Public Property ShipTo() As String
		Get
			Return Me._ShipTo
		End Get
		Set
			If (String.Equals(Me._ShipTo, value) = false) Then
				Me._ShipTo = value
			End If
		End Set
	End Property

	''' <summary>
	''' CustomerNo holds the place SupplierNo has in the purchase-order row: Char(10), NOT NULL and
	''' padded.
	''' </summary>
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

	''' <summary>
	''' This attribute omits CanBeNull, which means the mapped column may hold NULL. Readers must
	''' handle Nothing here, unlike CustomerNo.
	''' </summary>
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
	Public Property DiscountValue() As System.Nullable(Of Decimal)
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

	''' <summary>
	''' As in the purchase-order row, the tax rate is an optional Decimal(18,5). It is separate from
	''' the optional Money TaxValue, and neither is derived from the other here.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentageTax", DbType:="Decimal(18,5)")>  _
	Public Property PercentageTax() As System.Nullable(Of Decimal)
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

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Freight", DbType:="Money NOT NULL")>  _
	Public Property Freight() As Decimal
		Get
			Return Me._Freight
		End Get
		Set
			If ((Me._Freight = value)  _
						= false) Then
				Me._Freight = value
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

	''' <summary>
	''' The Text type again excludes this column from concurrency comparison through
	''' UpdateCheck.Never, matching the purchase-order Description.
	''' </summary>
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

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SOStatusNo", DbType:="TinyInt NOT NULL")>  _
	Public Property SOStatusNo() As Byte
		Get
			Return Me._SOStatusNo
		End Get
		Set
			' The sales status is a raw Byte code like POStatusNo. Values are stored unchecked,
			' and there is nothing in this class that links them to the purchase-order codes.
			If ((Me._SOStatusNo = value)  _
						= false) Then
				Me._SOStatusNo = value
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
	Public Property ValidateOn() As System.Nullable(Of Date)
		Get
			Return Me._ValidateOn
		End Get
		Set
			If (Me._ValidateOn.Equals(value) = false) Then
				Me._ValidateOn = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProgressPercentage", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property ProgressPercentage() As Decimal
		Get
			Return Me._ProgressPercentage
		End Get
		Set
			' Comparing Decimals ignores trailing zeros, so 50 and 50.00000 count as the same
			' progress and the setter leaves the field as is.
			If ((Me._ProgressPercentage = value)  _
						= false) Then
				Me._ProgressPercentage = value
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
	Public Property AuthorizationOn() As System.Nullable(Of Date)
		Get
			Return Me._AuthorizationOn
		End Get
		Set
			If (Me._AuthorizationOn.Equals(value) = false) Then
				Me._AuthorizationOn = value
			End If
		End Set
	End Property

	''' <summary>
	''' This is the final mapped column of the sales row. Being NOT NULL, it maps to a plain Byte,
	''' which defaults to 0 on an instance not filled by the mapper.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IndentStatusNo", DbType:="TinyInt NOT NULL")>  _
	Public Property IndentStatusNo() As Byte
		Get
			Return Me._IndentStatusNo
		End Get
		Set
			If ((Me._IndentStatusNo = value)  _
						= false) Then
				Me._IndentStatusNo = value
			End If
		End Set
	End Property
End Class
