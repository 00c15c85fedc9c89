' Maps one row of the dbo.Products table to an object that LINQ to SQL can load, track and write
' back, with one private field and one mapped property per column. Every property setter follows
' the same path: it compares the incoming value with the stored one, returns without any effect
' when they match, and otherwise raises PropertyChanging, stores the value, then raises
' PropertyChanged with the property's name. The two Send methods at the bottom are the only places
' the events are raised, and every setter goes through them. The Column attributes carry the SQL
' types that bound what can actually be saved.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
''' <summary>
''' Binds the class to the dbo.Products table. LINQ to SQL uses this together with the Column
''' attributes below to build its queries and its insert, update and delete statements.
''' </summary>
<Table(Name:="dbo.Products")>
Public Class Product : Implements INotifyPropertyChanging, INotifyPropertyChanged
	''' <summary>
	''' Created once and shared by every instance. Each PropertyChanging event therefore reports an
	''' empty property name, so a listener learns that something is about to change but not which
	''' property. Only PropertyChanged names the property.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

	''' <summary>
	''' Backing field for the primary key. Each Column attribute points at its field through
	''' Storage, so LINQ to SQL fills these fields directly when it loads a row and does not run the
	''' property setters or raise events.
	''' </summary>
	Private _ProductNo As String

	Private _ProductID As String

	Private _ProductName As String

	''' <summary>
	''' Byte fields map to TinyInt columns, whose range of 0 to 255 matches Byte exactly, so any
	''' Byte value can be stored without overflow.
	''' </summary>
	Private _ProductTypeNo As Byte

	''' <summary>
	''' Nullable fields map to columns without NOT NULL. They start as Nothing, which is written as
	''' SQL NULL, and that differs from 0.
	''' </summary>
	Private _CategoryNo As System.Nullable(Of Integer)

	Private _WarehouseNo As String

	Private _OpeningQty As Decimal

	Private _OpeningPrice As Decimal

	Private _OpeningDate As System.Nullable(Of Date)

	Private _OpeningBalance As Decimal

	''' <summary>
	''' The quantity fields below are Decimal and map to Decimal(18,5). That allows at most 13
	''' digits before the point and 5 after.
	''' </summary>
	Private _QtyRI As Decimal

	Private _QtyDO As Decimal

	Private _QtyTransfer As Decimal

	Private _QtyShipped As Decimal

	Private _QtyReceived As Decimal

	Private _QtyPO As Decimal

	Private _QtySO As Decimal

	Private _Qty As Decimal

	Private _Unit As String

	Private _DefaultUnit As String

	Private _MinimumQty As Decimal

	Private _TotalValue As Decimal

	Private _DefaultSalesDiscount As String

	''' <summary>
	''' Price and value fields map to the SQL money type. Money keeps four decimal places, one fewer
	''' than the Decimal(18,5) quantity columns.
	''' </summary>
	Private _SalesPrice As Decimal

	Private _LastSalesPrice As Decimal

	Private _LastPurchasePrice As Decimal

	Private _BarcodeNo As String

	Private _SMSID As String

	Private _PercentageCommission As Decimal

	Private _CommissionValue As Decimal

	Private _DiscountFormula As String

	Private _BrandNo As System.Nullable(Of Integer)

	Private _UseFormula As Boolean

	Private _UseDiscountFormula As Boolean

	Private _UseDefaultDiscountFormula As Boolean

	Private _PriceFormula As String

	Private _IsSuspended As Boolean

	Private _ProductControlTypeNo As Byte

	Private _FIFOPrice As Decimal

	Private _LastFIFOPrice As Decimal

	Private _AVGPrice As Decimal

	Private _Weight As System.Nullable(Of Decimal)

	''' <summary>
	''' The account-number fields all map to Char(10) and may be Nothing. Values shorter than 10
	''' characters come back padded with trailing spaces when the row is read.
	''' </summary>
	Private _InventoryAccountNo As String

	Private _ProductionAccountNo As String

	Private _SalesAccountNo As String

	Private _SalesReturnAccountNo As String

	Private _SalesItemDiscountAccountNo As String

	Private _GoodsInTransitAccountNo As String

	Private _COGSAccountNo As String

	Private _PurchaseReturnAccountNo As String

    Private _UnBilledGoodsAccountNo As String

    Private _Duration As System.Nullable(Of Integer)

	Private _Description As String

    Private _ActiveDays As System.Nullable(Of Integer)

    Private _IsRecurring As Boolean

    Private _SalesCalculationMethodNo As Byte

    Private _CreatedBy As String

    ''' <summary>
    ''' Audit timestamps. They are plain Date, not nullable, so before they are assigned they hold
    ''' the default Date value.
    ''' </summary>
    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _InventoryPartTypeNo As System.Nullable(Of Byte)

	Private _OpeningWarehouseNo As String

	Private _OpeningBalanceAccountNo As String

	Private _FileName As String

    Private _DiscountTypeNo As Byte

    Private _POSOrderStatusNo As Byte

    Private _TaxNo As System.Nullable(Of Integer)

    Private _ParentProductNo As String

    ''' <summary>
    ''' Integer fields backed by Int NOT NULL. A new instance starts at 0 until it is set.
    ''' </summary>
    Private _TotalChild As Integer

    Private _LevelNo As Integer

    Private _EstimatedDay As System.Nullable(Of Integer)

    Private _MaxTicket As System.Nullable(Of Integer)

    Private _BufferQty As Decimal

    Private _OutOfOrder As Boolean

    Private _Length As System.Nullable(Of Decimal)

    Private _Width As System.Nullable(Of Decimal)

    Private _Height As System.Nullable(Of Decimal)

    Private _SalesPriceTypeNo As Byte

    Private _ProfitMargin As System.Nullable(Of Decimal)

    Private _PurchasePriceTypeNo As Byte

    Private _LossMargin As System.Nullable(Of Decimal)

	Private _QtyMinusAccountNo As String

	Private _SalesOrderPrice As Decimal

	Private _SupplierNo As String

	Private _Serial As String

    ''' <summary>
    ''' Does no work, so every field keeps its type default: Nothing for strings and nullables, 0
    ''' for numbers and bytes, False for Booleans, and the minimum Date for the Date fields.
    ''' </summary>
    Public Sub New()
	End Sub

    ''' <summary>
    ''' IsPrimaryKey makes this the identity LINQ to SQL uses to match loaded rows to objects and to
    ''' locate the row on update or delete. It is also the only key column. Char(10) pads shorter
    ''' keys with spaces when the row is read back.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)> _
    Public Property ProductNo() As String
		Get
			Return Me._ProductNo
		End Get
		Set
			' The shared String.Equals compares ordinally and is case-sensitive. Two Nothing
			' values count as equal, but Nothing and an empty string do not. For example, changing
			' "abc" to "ABC" raises both events, while assigning the same text again raises
			' neither.
			If (String.Equals(Me._ProductNo, value) = false) Then
				' Raised before the field changes. A change tracker listening to PropertyChanging
				' can then record the entity while it still holds the old value. Moving this call
				' after the assignment would hide the original value from it.
				Me.SendPropertyChanging
				Me._ProductNo = value
				' Raised only after the new value is stored, so a handler that reads ProductNo
				' sees the updated value. The literal must match the property name exactly, or
				' bindings listening for "ProductNo" will not refresh.
				Me.SendPropertyChanged("ProductNo")
			End If
		End Set
	End Property

    ''' <summary>
    ''' CanBeNull:=false marks the column NOT NULL. The setter itself still accepts Nothing, so a
    ''' missing value is not rejected here; it surfaces only when changes are submitted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property ProductID() As String
		Get
			Return Me._ProductID
		End Get
		Set
			If (String.Equals(Me._ProductID, value) = false) Then
				Me.SendPropertyChanging
				Me._ProductID = value
				Me.SendPropertyChanged("ProductID")
			End If
		End Set
	End Property

    ''' <summary>
    ''' Same NOT NULL rule as ProductID. Assigning a string longer than 100 characters is also
    ''' accepted here and fails only when the row is saved.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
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

    ''' <summary>
    ''' ProductTypeNo carries no CanBeNull setting because Byte cannot be Nothing. A new product
    ''' holds 0 until it is assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductTypeNo", DbType:="TinyInt NOT NULL")> _
    Public Property ProductTypeNo() As Byte
		Get
			Return Me._ProductTypeNo
		End Get
		Set
			' For value types, equality is checked with = rather than String.Equals. Assigning the
			' same byte twice raises the events only the first time.
			If ((Me._ProductTypeNo = value)=false) Then
				Me.SendPropertyChanging
				Me._ProductTypeNo = value
				Me.SendPropertyChanged("ProductTypeNo")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CategoryNo", DbType:="Int")> _
    Public Property CategoryNo() As System.Nullable(Of Integer)
		Get
			Return Me._CategoryNo
		End Get
		Set
			' Nullable Equals treats two Nothing values as equal and compares the numbers when
			' both have a value. Going from Nothing to 0 counts as a change and raises both
			' events, and so does going from 0 back to Nothing.
			If (Me._CategoryNo.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._CategoryNo = value
				Me.SendPropertyChanged("CategoryNo")
			End If
		End Set
	End Property

    ''' <summary>
    ''' A Char(5) column. "W1" is stored as "W1" followed by three spaces, so after a reload
    ''' String.Equals sees "W1" and the padded value as different. Assigning the short form again
    ''' therefore raises change events.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseNo", DbType:="Char(5)")> _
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

    ''' <summary>
    ''' Decimal(18,5) keeps five decimal places. A value such as 10000000000000 has 14 integer
    ''' digits and does not fit, but the setter accepts it and the failure appears only on save.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningQty", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property OpeningQty() As Decimal
		Get
			Return Me._OpeningQty
		End Get
		Set
			' Decimal equality ignores scale. If the field holds 1.0 and 1.00 is assigned, the
			' comparison is true, nothing is raised, and the field keeps 1.0.
			If ((Me._OpeningQty = value)=false) Then
				Me.SendPropertyChanging
				Me._OpeningQty = value
				Me.SendPropertyChanged("OpeningQty")
			End If
		End Set
	End Property

    ''' <summary>
    ''' Money stores four decimal places, so 12.34567 assigned here is saved as 12.3457. The
    ''' in-memory value differs from the database value until the row is reloaded.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningPrice", DbType:="Money NOT NULL")> _
    Public Property OpeningPrice() As Decimal
		Get
			Return Me._OpeningPrice
		End Get
		Set
			If ((Me._OpeningPrice = value)=false) Then
				Me.SendPropertyChanging
				Me._OpeningPrice = value
				Me.SendPropertyChanged("OpeningPrice")
			End If
		End Set
	End Property

    ''' <summary>
    ''' The SQL Date type holds no time of day. A value with a time part is saved as that day at
    ''' midnight, so re-reading it can differ from what was assigned.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningDate", DbType:="Date")> _
    Public Property OpeningDate() As System.Nullable(Of Date)
		Get
			Return Me._OpeningDate
		End Get
		Set
			' Two Nothing dates are equal here. A date compared with Nothing is always a change.
			If (Me._OpeningDate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._OpeningDate = value
				Me.SendPropertyChanged("OpeningDate")
			End If
		End Set
	End Property

    ''' <summary>
    ''' Another money column. Because it is NOT NULL and a value type, a new product starts with 0
    ''' here, not an unknown value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningBalance", DbType:="Money NOT NULL")> _
    Public Property OpeningBalance() As Decimal
		Get
			Return Me._OpeningBalance
		End Get
		Set
			If ((Me._OpeningBalance = value)=false) Then
				Me.SendPropertyChanging
				Me._OpeningBalance = value
				Me.SendPropertyChanged("OpeningBalance")
			End If
		End Set
	End Property

    ''' <summary>
    ''' QtyRI and the quantity properties that follow share the Decimal(18,5) NOT NULL mapping. Each
    ''' is only stored and reported; nothing in this class keeps them consistent with Qty or with
    ''' each other.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyRI", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtyRI() As Decimal
		Get
			Return Me._QtyRI
		End Get
		Set
			If ((Me._QtyRI = value)=false) Then
				Me.SendPropertyChanging
				Me._QtyRI = value
				Me.SendPropertyChanged("QtyRI")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyDO", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtyDO() As Decimal
		Get
			Return Me._QtyDO
		End Get
		Set
			If ((Me._QtyDO = value)=false) Then
				Me.SendPropertyChanging
				Me._QtyDO = value
				Me.SendPropertyChanged("QtyDO")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyTransfer", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtyTransfer() As Decimal
		Get
			Return Me._QtyTransfer
		End Get
		Set
			If ((Me._QtyTransfer = value)=false) Then
				Me.SendPropertyChanging
				Me._QtyTransfer = value
				Me.SendPropertyChanged("QtyTransfer")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyShipped", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtyShipped() As Decimal
		Get
			Return Me._QtyShipped
		End Get
		Set
			If ((Me._QtyShipped = value)=false) Then
				Me.SendPropertyChanging
				Me._QtyShipped = value
				Me.SendPropertyChanged("QtyShipped")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyReceived", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtyReceived() As Decimal
		Get
			Return Me._QtyReceived
		End Get
		Set
			If ((Me._QtyReceived = value)=false) Then
				Me.SendPropertyChanging
				Me._QtyReceived = value
				Me.SendPropertyChanged("QtyReceived")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyPO", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtyPO() As Decimal
		Get
			Return Me._QtyPO
		End Get
		Set
			If ((Me._QtyPO = value)=false) Then
				Me.SendPropertyChanging
				Me._QtyPO = value
				Me.SendPropertyChanged("QtyPO")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtySO", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property QtySO() As Decimal
		Get
			Return Me._QtySO
		End Get
		Set
			If ((Me._QtySO = value)=false) Then
				Me.SendPropertyChanging
				Me._QtySO = value
				Me.SendPropertyChanged("QtySO")
			End If
		End Set
	End Property

    ''' <summary>
    ''' Qty is stored as given. No setter in this class derives it from the other quantity fields or
    ''' updates TotalValue when it changes.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property Qty() As Decimal
		Get
			Return Me._Qty
		End Get
		Set
			If ((Me._Qty = value)=false) Then
				Me.SendPropertyChanging
				Me._Qty = value
				Me.SendPropertyChanged("Qty")
			End If
		End Set
	End Property

    ''' <summary>
    ''' Unit and DefaultUnit are Char(3). A one-letter unit comes back padded to three characters
    ''' after a load, which matters to any code that compares units as strings.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Unit", DbType:="Char(3)")> _
    Public Property Unit() As String
		Get
			Return Me._Unit
		End Get
		Set
			If (String.Equals(Me._Unit, value) = false) Then
				Me.SendPropertyChanging
				Me._Unit = value
				Me.SendPropertyChanged("Unit")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DefaultUnit", DbType:="Char(3)")> _
    Public Property DefaultUnit() As String
		Get
			Return Me._DefaultUnit
		End Get
		Set
			If (String.Equals(Me._DefaultUnit, value) = false) Then
				Me.SendPropertyChanging
				Me._DefaultUnit = value
				Me.SendPropertyChanged("DefaultUnit")
			End If
		End Set
	End Property

    ''' <summary>
    ''' MinimumQty has the same Decimal(18,5) limits as the other quantities, and nothing here
    ''' checks it against Qty.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MinimumQty", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property MinimumQty() As Decimal
		Get
			Return Me._MinimumQty
		End Get
		Set
			If ((Me._MinimumQty = value)=false) Then
				Me.SendPropertyChanging
				Me._MinimumQty = value
				Me.SendPropertyChanged("MinimumQty")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalValue", DbType:="Money NOT NULL")> _
    Public Property TotalValue() As Decimal
		Get
			Return Me._TotalValue
		End Get
		Set
			If ((Me._TotalValue = value)=false) Then
				Me.SendPropertyChanging
				Me._TotalValue = value
				Me.SendPropertyChanged("TotalValue")
			End If
		End Set
	End Property

    ''' <summary>
    ''' DefaultSalesDiscount is a string in a NOT NULL VarChar(50) column. An empty string is valid
    ''' there, but Nothing would violate the column rule when saved.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DefaultSalesDiscount", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)> _
    Public Property DefaultSalesDiscount() As String
		Get
			Return Me._DefaultSalesDiscount
		End Get
		Set
			If (String.Equals(Me._DefaultSalesDiscount, value) = false) Then
				Me.SendPropertyChanging
				Me._DefaultSalesDiscount = value
				Me.SendPropertyChanged("DefaultSalesDiscount")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesPrice", DbType:="Money NOT NULL")> _
    Public Property SalesPrice() As Decimal
		Get
			Return Me._SalesPrice
		End Get
		Set
			If ((Me._SalesPrice = value)=false) Then
				Me.SendPropertyChanging
				Me._SalesPrice = value
				Me.SendPropertyChanged("SalesPrice")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LastSalesPrice", DbType:="Money NOT NULL")> _
    Public Property LastSalesPrice() As Decimal
		Get
			Return Me._LastSalesPrice
		End Get
		Set
			If ((Me._LastSalesPrice = value)=false) Then
				Me.SendPropertyChanging
				Me._LastSalesPrice = value
				Me.SendPropertyChanged("LastSalesPrice")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LastPurchasePrice", DbType:="Money NOT NULL")> _
    Public Property LastPurchasePrice() As Decimal
		Get
			Return Me._LastPurchasePrice
		End Get
		Set
			If ((Me._LastPurchasePrice = value)=false) Then
				Me.SendPropertyChanging
				Me._LastPurchasePrice = value
				Me.SendPropertyChanged("LastPurchasePrice")
			End If
		End Set
	End Property

    ''' <summary>
    ''' VarChar columns such as BarcodeNo are not padded, so a value reads back exactly as stored,
    ''' unlike the Char columns. Text over 50 characters is not cut here and fails when the row is
    ''' saved.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BarcodeNo", DbType:="VarChar(50)")> _
    Public Property BarcodeNo() As String
		Get
			Return Me._BarcodeNo
		End Get
		Set
			If (String.Equals(Me._BarcodeNo, value) = false) Then
				Me.SendPropertyChanging
				Me._BarcodeNo = value
				Me.SendPropertyChanged("BarcodeNo")
			End If
		End Set
	End Property

    ''' <summary>
    ''' VarChar(20) and nullable. Comparison is the same ordinal check used for every string
    ''' property.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SMSID", DbType:="VarChar(20)")> _
    Public Property SMSID() As String
		Get
			Return Me._SMSID
		End Get
		Set
			If (String.Equals(Me._SMSID, value) = false) Then
				Me.SendPropertyChanging
				Me._SMSID = value
				Me.SendPropertyChanged("SMSID")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentageCommission", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property PercentageCommission() As Decimal
		Get
			Return Me._PercentageCommission
		End Get
		Set
			If ((Me._PercentageCommission = value)=false) Then
				Me.SendPropertyChanging
				Me._PercentageCommission = value
				Me.SendPropertyChanged("PercentageCommission")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CommissionValue", DbType:="Money NOT NULL")> _
    Public Property CommissionValue() As Decimal
		Get
			Return Me._CommissionValue
		End Get
		Set
			If ((Me._CommissionValue = value)=false) Then
				Me.SendPropertyChanging
				Me._CommissionValue = value
				Me.SendPropertyChanged("CommissionValue")
			End If
		End Set
	End Property

    ''' <summary>
    ''' VarChar(MAX) has no practical length limit. The formula is kept as text only; this class
    ''' neither parses nor evaluates it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DiscountFormula", DbType:="VarChar(MAX)")> _
    Public Property DiscountFormula() As String
		Get
			Return Me._DiscountFormula
		End Get
		Set
			If (String.Equals(Me._DiscountFormula, value) = false) Then
				Me.SendPropertyChanging
				Me._DiscountFormula = value
				Me.SendPropertyChanged("DiscountFormula")
			End If
		End Set
	End Property

    ''' <summary>
    ''' BrandNo follows the same Nothing-versus-value rules as CategoryNo.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BrandNo", DbType:="Int")> _
    Public Property BrandNo() As System.Nullable(Of Integer)
		Get
			Return Me._BrandNo
		End Get
		Set
			If (Me._BrandNo.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._BrandNo = value
				Me.SendPropertyChanged("BrandNo")
			End If
		End Set
	End Property

    ''' <summary>
    ''' Boolean maps to a Bit NOT NULL column. A new product therefore saves False unless this is
    ''' set.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UseFormula", DbType:="Bit NOT NULL")> _
    Public Property UseFormula() As Boolean
		Get
			Return Me._UseFormula
		End Get
		Set
			If ((Me._UseFormula = value)=false) Then
				Me.SendPropertyChanging
				Me._UseFormula = value
				Me.SendPropertyChanged("UseFormula")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UseDiscountFormula", DbType:="Bit NOT NULL")> _
    Public Property UseDiscountFormula() As Boolean
		Get
			Return Me._UseDiscountFormula
		End Get
		Set
			If ((Me._UseDiscountFormula = value)=false) Then
				Me.SendPropertyChanging
				Me._UseDiscountFormula = value
				Me.SendPropertyChanged("UseDiscountFormula")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UseDefaultDiscountFormula", DbType:="Bit NOT NULL")> _
    Public Property UseDefaultDiscountFormula() As Boolean
		Get
			Return Me._UseDefaultDiscountFormula
		End Get
		Set
			If ((Me._UseDefaultDiscountFormula = value)=false) Then
				Me.SendPropertyChanging
				Me._UseDefaultDiscountFormula = value
				Me.SendPropertyChanged("UseDefaultDiscountFormula")
			End If
		End Set
	End Property

    ''' <summary>
    ''' PriceFormula is text only, like DiscountFormula. Setting UseFormula does not check here
    ''' whether a formula is present.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PriceFormula", DbType:="VarChar(MAX)")> _
    Public Property PriceFormula() As String
		Get
			Return Me._PriceFormula
		End Get
		Set
			If (String.Equals(Me._PriceFormula, value) = false) Then
				Me.SendPropertyChanging
				Me._PriceFormula = value
				Me.SendPropertyChanged("PriceFormula")
			End If
		End Set
	End Property

    ''' <summary>
    ''' IsSuspended is just a stored flag. No property in this class refuses changes while it is
    ''' True.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsSuspended", DbType:="Bit NOT NULL")> _
    Public Property IsSuspended() As Boolean
		Get
			Return Me._IsSuspended
		End Get
		Set
			If ((Me._IsSuspended = value)=false) Then
				Me.SendPropertyChanging
				Me._IsSuspended = value
				Me.SendPropertyChanged("IsSuspended")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductControlTypeNo", DbType:="TinyInt NOT NULL")> _
    Public Property ProductControlTypeNo() As Byte
		Get
			Return Me._ProductControlTypeNo
		End Get
		Set
			If ((Me._ProductControlTypeNo = value)=false) Then
				Me.SendPropertyChanging
				Me._ProductControlTypeNo = value
				Me.SendPropertyChanged("ProductControlTypeNo")
			End If
		End Set
	End Property

    ''' <summary>
    ''' FIFOPrice, LastFIFOPrice and AVGPrice are money columns whose values are assigned from
    ''' outside. None of them is computed in this class.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FIFOPrice", DbType:="Money NOT NULL")> _
    Public Property FIFOPrice() As Decimal
		Get
			Return Me._FIFOPrice
		End Get
		Set
			If ((Me._FIFOPrice = value)=false) Then
				Me.SendPropertyChanging
				Me._FIFOPrice = value
				Me.SendPropertyChanged("FIFOPrice")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LastFIFOPrice", DbType:="Money NOT NULL")> _
    Public Property LastFIFOPrice() As Decimal
		Get
			Return Me._LastFIFOPrice
		End Get
		Set
			If ((Me._LastFIFOPrice = value)=false) Then
				Me.SendPropertyChanging
				Me._LastFIFOPrice = value
				Me.SendPropertyChanged("LastFIFOPrice")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AVGPrice", DbType:="Money NOT NULL")> _
    Public Property AVGPrice() As Decimal
		Get
			Return Me._AVGPrice
		End Get
		Set
			If ((Me._AVGPrice = value)=false) Then
				Me.SendPropertyChanging
				Me._AVGPrice = value
				Me.SendPropertyChanged("AVGPrice")
			End If
		End Set
	End Property

    ''' <summary>
    ''' Weight and the dimension properties use nullable Decimal over Decimal(18,5). This lets "not
    ''' entered" (Nothing) be told apart from an explicit 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Weight", DbType:="Decimal(18,5)")> _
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

    ''' <summary>
    ''' Account-number properties compare ordinally like the other strings. A Char(10) value read
    ''' back with padding differs from the same code assigned without padding.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InventoryAccountNo", DbType:="Char(10)")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductionAccountNo", DbType:="Char(10)")> _
    Public Property ProductionAccountNo() As String
		Get
			Return Me._ProductionAccountNo
		End Get
		Set
			If (String.Equals(Me._ProductionAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ProductionAccountNo = value
				Me.SendPropertyChanged("ProductionAccountNo")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesAccountNo", DbType:="Char(10)")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesReturnAccountNo", DbType:="Char(10)")> _
    Public Property SalesReturnAccountNo() As String
		Get
			Return Me._SalesReturnAccountNo
		End Get
		Set
			If (String.Equals(Me._SalesReturnAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesReturnAccountNo = value
				Me.SendPropertyChanged("SalesReturnAccountNo")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesItemDiscountAccountNo", DbType:="Char(10)")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GoodsInTransitAccountNo", DbType:="Char(10)")> _
    Public Property GoodsInTransitAccountNo() As String
		Get
			Return Me._GoodsInTransitAccountNo
		End Get
		Set
			If (String.Equals(Me._GoodsInTransitAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._GoodsInTransitAccountNo = value
				Me.SendPropertyChanged("GoodsInTransitAccountNo")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_COGSAccountNo", DbType:="Char(10)")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseReturnAccountNo", DbType:="Char(10)")> _
    Public Property PurchaseReturnAccountNo() As String
		Get
			Return Me._PurchaseReturnAccountNo
		End Get
		Set
			If (String.Equals(Me._PurchaseReturnAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._PurchaseReturnAccountNo = value
				Me.SendPropertyChanged("PurchaseReturnAccountNo")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UnBilledGoodsAccountNo", DbType:="Char(10)")> _
    Public Property UnBilledGoodsAccountNo() As String
        Get
            Return Me._UnBilledGoodsAccountNo
        End Get
        Set
            If (String.Equals(Me._UnBilledGoodsAccountNo, value) = false) Then
                Me.SendPropertyChanging
                Me._UnBilledGoodsAccountNo = value
                Me.SendPropertyChanged("UnBilledGoodsAccountNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Duration is a nullable Int; Nothing is stored as SQL NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Duration", DbType:="Int")> _
    Public Property Duration() As System.Nullable(Of Integer)
		Get
			Return Me._Duration
		End Get
		Set
			If (Me._Duration.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Duration = value
				Me.SendPropertyChanged("Duration")
			End If
		End Set
	End Property

    ''' <summary>
    ''' Description uses VarChar(MAX) and may be Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX)")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ActiveDays", DbType:="Int")> _
    Public Property ActiveDays() As System.Nullable(Of Integer)
        Get
            Return Me._ActiveDays
        End Get
        Set
            If (Me._ActiveDays.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ActiveDays = value
                Me.SendPropertyChanged("ActiveDays")
            End If
        End Set
    End Property

    ''' <summary>
    ''' IsRecurring is a Bit NOT NULL column, defaulting to False on a new instance.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsRecurring", DbType:="Bit NOT NULL")> _
    Public Property IsRecurring() As Boolean
        Get
            Return Me._IsRecurring
        End Get
        Set
            If ((Me._IsRecurring = value) = false) Then
                Me.SendPropertyChanging
                Me._IsRecurring = value
                Me.SendPropertyChanged("IsRecurring")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesCalculationMethodNo", DbType:="TinyInt NOT NULL")> _
    Public Property SalesCalculationMethodNo() As Byte
        Get
            Return Me._SalesCalculationMethodNo
        End Get
        Set
            If ((Me._SalesCalculationMethodNo = value) = false) Then
                Me.SendPropertyChanging
                Me._SalesCalculationMethodNo = value
                Me.SendPropertyChanged("SalesCalculationMethodNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CreatedBy and UpdateBy are NOT NULL strings, so both must be assigned before a new product
    ''' is inserted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set
            If (String.Equals(Me._CreatedBy, value) = false) Then
                Me.SendPropertyChanging
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to SQL datetime, which cannot hold dates as early as the default Date value. A new
    ''' product must have this set before insert, or the save fails.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set
            ' Date equality compares only the underlying tick count and ignores DateTimeKind. The
            ' same instant assigned as local or UTC with equal ticks raises no events.
            If ((Me._CreatedOn = value) = false) Then
                Me.SendPropertyChanging
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set
            If (String.Equals(Me._UpdateBy, value) = false) Then
                Me.SendPropertyChanging
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateOn is not stamped automatically. The caller must set it, together with UpdateBy, when
    ''' saving an edit.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")> _
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set
            If ((Me._UpdateOn = value) = false) Then
                Me.SendPropertyChanging
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A nullable Byte over a nullable TinyInt. Nothing and 0 are distinct, and switching between
    ''' them raises both events.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InventoryPartTypeNo", DbType:="TinyInt")> _
    Public Property InventoryPartTypeNo() As System.Nullable(Of Byte)
		Get
			Return Me._InventoryPartTypeNo
		End Get
		Set
			If (Me._InventoryPartTypeNo.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._InventoryPartTypeNo = value
				Me.SendPropertyChanged("InventoryPartTypeNo")
			End If
		End Set
	End Property

    ''' <summary>
    ''' OpeningWarehouseNo uses the same Char(5) type as WarehouseNo, with the same padding
    ''' behaviour on reload.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningWarehouseNo", DbType:="Char(5)")> _
    Public Property OpeningWarehouseNo() As String
		Get
			Return Me._OpeningWarehouseNo
		End Get
		Set
			If (String.Equals(Me._OpeningWarehouseNo, value) = false) Then
				Me.SendPropertyChanging
				Me._OpeningWarehouseNo = value
				Me.SendPropertyChanged("OpeningWarehouseNo")
			End If
		End Set
	End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningBalanceAccountNo", DbType:="Char(10)")> _
    Public Property OpeningBalanceAccountNo() As String
		Get
			Return Me._OpeningBalanceAccountNo
		End Get
		Set
			If (String.Equals(Me._OpeningBalanceAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._OpeningBalanceAccountNo = value
				Me.SendPropertyChanged("OpeningBalanceAccountNo")
			End If
		End Set
	End Property

    ''' <summary>
    ''' Holds a file name as text of up to 250 characters. No file is read or checked here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FileName", DbType:="VarChar(250)")> _
    Public Property FileName() As String
		Get
			Return Me._FileName
		End Get
		Set
			If (String.Equals(Me._FileName, value) = false) Then
				Me.SendPropertyChanging
				Me._FileName = value
				Me.SendPropertyChanged("FileName")
			End If
		End Set
	End Property

    ''' <summary>
    ''' DiscountTypeNo, POSOrderStatusNo and the price-type bytes below are plain TinyInt values.
    ''' This class does not check which numbers are allowed.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DiscountTypeNo", DbType:="TinyInt NOT NULL")> _
    Public Property DiscountTypeNo() As Byte
        Get
            Return Me._DiscountTypeNo
        End Get
        Set
            If ((Me._DiscountTypeNo = value) = false) Then
                Me.SendPropertyChanging
                Me._DiscountTypeNo = value
                Me.SendPropertyChanged("DiscountTypeNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_POSOrderStatusNo", DbType:="TinyInt NOT NULL")> _
    Public Property POSOrderStatusNo() As Byte
        Get
            Return Me._POSOrderStatusNo
        End Get
        Set
            If ((Me._POSOrderStatusNo = value) = false) Then
                Me.SendPropertyChanging
                Me._POSOrderStatusNo = value
                Me.SendPropertyChanged("POSOrderStatusNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TaxNo is nullable, so a product can be saved with no TaxNo value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxNo", DbType:="Int")> _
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

    ''' <summary>
    ''' ParentProductNo has the same Char(10) type as the ProductNo key and may be Nothing. This
    ''' class does not look up the row it names or keep TotalChild and LevelNo in step with it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ParentProductNo", DbType:="Char(10)")> _
    Public Property ParentProductNo() As String
        Get
            Return Me._ParentProductNo
        End Get
        Set
            If (String.Equals(Me._ParentProductNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ParentProductNo = value
                Me.SendPropertyChanged("ParentProductNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TotalChild is stored as assigned. Nothing here counts rows that refer to this product.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalChild", DbType:="Int NOT NULL")> _
    Public Property TotalChild() As Integer
        Get
            Return Me._TotalChild
        End Get
        Set
            If ((Me._TotalChild = value) = false) Then
                Me.SendPropertyChanging
                Me._TotalChild = value
                Me.SendPropertyChanged("TotalChild")
            End If
        End Set
    End Property

    ''' <summary>
    ''' LevelNo is stored as assigned and is not derived from ParentProductNo.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LevelNo", DbType:="Int NOT NULL")> _
    Public Property LevelNo() As Integer
        Get
            Return Me._LevelNo
        End Get
        Set
            If ((Me._LevelNo = value) = false) Then
                Me.SendPropertyChanging
                Me._LevelNo = value
                Me.SendPropertyChanged("LevelNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' EstimatedDay and MaxTicket follow the same nullable Int rules as the other optional integer
    ''' columns.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EstimatedDay", DbType:="Int")> _
    Public Property EstimatedDay() As System.Nullable(Of Integer)
        Get
            Return Me._EstimatedDay
        End Get
        Set
            If (Me._EstimatedDay.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._EstimatedDay = value
                Me.SendPropertyChanged("EstimatedDay")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaxTicket", DbType:="Int")> _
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

    ''' <summary>
    ''' BufferQty shares the Decimal(18,5) limits. Nothing in this class relates it to Qty or
    ''' MinimumQty.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BufferQty", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property BufferQty() As Decimal
        Get
            Return Me._BufferQty
        End Get
        Set
            If ((Me._BufferQty = value) = False) Then
                Me.SendPropertyChanging
                Me._BufferQty = value
                Me.SendPropertyChanged("BufferQty")
            End If
        End Set
    End Property

    ''' <summary>
    ''' OutOfOrder is a Bit NOT NULL flag, False by default.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OutOfOrder", DbType:="Bit NOT NULL")> _
    Public Property OutOfOrder() As Boolean
        Get
            Return Me._OutOfOrder
        End Get
        Set
            If ((Me._OutOfOrder = value) = False) Then
                Me.SendPropertyChanging
                Me._OutOfOrder = value
                Me.SendPropertyChanged("OutOfOrder")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Length, Width and Height are independent nullable decimals. Nothing here computes a volume
    ''' or requires all three to be set together.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Length", DbType:="Decimal(18,5)")> _
    Public Property Length() As System.Nullable(Of Decimal)
        Get
            Return Me._Length
        End Get
        Set
            If (Me._Length.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._Length = value
                Me.SendPropertyChanged("Length")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Width", DbType:="Decimal(18,5)")> _
    Public Property Width() As System.Nullable(Of Decimal)
        Get
            Return Me._Width
        End Get
        Set
            If (Me._Width.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._Width = value
                Me.SendPropertyChanged("Width")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Height", DbType:="Decimal(18,5)")> _
    Public Property Height() As System.Nullable(Of Decimal)
        Get
            Return Me._Height
        End Get
        Set
            If (Me._Height.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._Height = value
                Me.SendPropertyChanged("Height")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesPriceTypeNo", DbType:="TinyInt NOT NULL")> _
    Public Property SalesPriceTypeNo() As Byte
        Get
            Return Me._SalesPriceTypeNo
        End Get
        Set
            If ((Me._SalesPriceTypeNo = value) = False) Then
                Me.SendPropertyChanging
                Me._SalesPriceTypeNo = value
                Me.SendPropertyChanged("SalesPriceTypeNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' ProfitMargin and LossMargin are optional Decimal(18,5) values. Nothing in this class applies
    ''' them to SalesPrice or any purchase price.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProfitMargin", DbType:="Decimal(18,5)")> _
    Public Property ProfitMargin() As System.Nullable(Of Decimal)
        Get
            Return Me._ProfitMargin
        End Get
        Set
            If (Me._ProfitMargin.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._ProfitMargin = value
                Me.SendPropertyChanged("ProfitMargin")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchasePriceTypeNo", DbType:="TinyInt NOT NULL")> _
    Public Property PurchasePriceTypeNo() As Byte
        Get
            Return Me._PurchasePriceTypeNo
        End Get
        Set
            If ((Me._PurchasePriceTypeNo = value) = False) Then
                Me.SendPropertyChanging
                Me._PurchasePriceTypeNo = value
                Me.SendPropertyChanged("PurchasePriceTypeNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LossMargin", DbType:="Decimal(18,5)")> _
    Public Property LossMargin() As System.Nullable(Of Decimal)
        Get
            Return Me._LossMargin
        End Get
        Set
            If (Me._LossMargin.Equals(value) = False) Then
                Me.SendPropertyChanging
                Me._LossMargin = value
                Me.SendPropertyChanged("LossMargin")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyMinusAccountNo", DbType:="Char(10)")> _
    Public Property QtyMinusAccountNo() As String
		Get
			Return Me._QtyMinusAccountNo
		End Get
		Set
			If (String.Equals(Me._QtyMinusAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._QtyMinusAccountNo = value
				Me.SendPropertyChanged("QtyMinusAccountNo")
			End If
		End Set
	End Property

	''' <summary>
	''' SalesOrderPrice is a money column, separate from SalesPrice and LastSalesPrice. Setting one
	''' does not update the others.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesOrderPrice", DbType:="Money NOT NULL")> _
	Public Property SalesOrderPrice() As Decimal
		Get
			Return Me._SalesOrderPrice
		End Get
		Set
			If ((Me._SalesOrderPrice = value)=false) Then
				Me.SendPropertyChanging
				Me._SalesOrderPrice = value
				Me.SendPropertyChanged("SalesOrderPrice")
			End If
		End Set
	End Property

	''' <summary>
	''' SupplierNo is Char(10) and may be Nothing. This class does not check it against any other
	''' table.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SupplierNo", DbType:="Char(10)")> _
	Public Property SupplierNo() As String
		Get
			Return Me._SupplierNo
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._SupplierNo, value) = False) Then
				Me.SendPropertyChanging()
				Me._SupplierNo = value
				Me.SendPropertyChanged("SupplierNo")
			End If
		End Set
	End Property

	''' <summary>
	''' Serial is a nullable VarChar(100), so it reads back without padding.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Serial", DbType:="VarChar(100)")> _
	Public Property Serial() As String
		Get
			Return Me._Serial
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._Serial, value) = False) Then
				Me.SendPropertyChanging()
				Me._Serial = value
				Me.SendPropertyChanged("Serial")
			End If
		End Set
	End Property

    ''' <summary>
    ''' Declared next to its property rather than with the other fields. Storage finds it by name,
    ''' so its position in the class does not matter.
    ''' </summary>
    Private _BranchNo As System.Nullable(Of Integer)

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BranchNo", DbType:="Int")> _
    Public Property BranchNo() As System.Nullable(Of Integer)
        Get
            Return Me._BranchNo
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Same nullable comparison as the other Int? properties: Nothing to Nothing is no
            ' change, and Nothing to a branch number is a change.
            If (Me._BranchNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._BranchNo = value
                Me.SendPropertyChanged("BranchNo")
            End If
        End Set
    End Property

	''' <summary>
	''' Raised from SendPropertyChanging just before a mapped field is overwritten. A handler cannot
	''' cancel the change.
	''' </summary>
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

	''' <summary>
	''' Raised from SendPropertyChanged after a mapped field has taken its new value. Only real
	''' changes reach it, because every setter returns early when the value is equal.
	''' </summary>
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

	''' <summary>
	''' Overridable, so a derived class can add work before each field change. Every setter calls
	''' this before assigning, so an override runs while the old value is still in the field.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		' PropertyChangingEvent is the delegate field VB declares implicitly for the
		' PropertyChanging event. It is Nothing while no handler is attached, and then nothing is
		' raised.
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			' Passes the shared instance instead of allocating new arguments, so this call creates
			' no objects no matter how many setters run.
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	''' <summary>
	''' Each setter passes its own property name as a literal. Renaming a property without changing
	''' that literal leaves listeners watching a name that no longer exists.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			' Unlike the changing event, this allocates a new argument object on every call so
			' that the property name can be carried.
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
