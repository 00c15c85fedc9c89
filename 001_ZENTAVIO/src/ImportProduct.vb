' Holds one row of the dbo.ImportProducts table as a LINQ to SQL entity, with every column exposed
' as a property backed by the private field named in its Storage setting. Every setter follows the
' same sequence: compare the incoming value with the stored one, and only when they differ call
' SendPropertyChanging, write the field, then call SendPropertyChanged with the property name.
' Because the class implements INotifyPropertyChanging, a DataContext tracking it can record
' original values when it is told a change is coming, rather than keeping a copy of every loaded
' row. The class computes nothing and validates nothing, so each column, including the quantity,
' price and account columns, is whatever the caller assigns.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


''' <summary>
''' The mapping has no version column, so LINQ to SQL builds optimistic concurrency checks from the
''' individual columns, each of which uses the default UpdateCheck except Description.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ImportProducts")>  _
Public Class ImportProduct
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' One shared instance, with an empty property name, is passed on every PropertyChanging raise
	''' for every row and every property, so listeners learn only that this object is about to
	''' change, not which member.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	''' <summary>
	''' Backing field of the primary key; as a Long it spans the full BigInt range, so no narrowing
	''' happens between the column and the field.
	''' </summary>
	Private _ImportProductNo As Long
	
	''' <summary>
	''' Char(10) is fixed width, so a value read back from SQL Server carries trailing spaces up to
	''' ten characters, and code comparing it with an unpadded string must allow for that.
	''' </summary>
	Private _ProductNo As String
	
	Private _ProductID As String
	
	Private _BranchNo As Integer
	
	Private _ProductName As String
	
	Private _ProductTypeNo As Byte
	
	''' <summary>
	''' Nullable because the Int column allows NULL; Nothing here is written as NULL.
	''' </summary>
	Private _CategoryNo As System.Nullable(Of Integer)
	
	''' <summary>
	''' Char(5) and nullable in the database, so Nothing is a valid value; a stored value is
	''' space-padded to five characters.
	''' </summary>
	Private _WarehouseNo As String
	
	''' <summary>
	''' Decimal(18,5) allows thirteen digits before the point and five after, which is tighter than
	''' the range of a .NET Decimal.
	''' </summary>
	Private _OpeningQty As Decimal
	
	''' <summary>
	''' Money columns keep four decimal places, unlike the five kept by the Decimal(18,5) quantity
	''' columns.
	''' </summary>
	Private _OpeningPrice As Decimal
	
	''' <summary>
	''' Maps to a Date column, which keeps only the day, while the field can also hold a time of
	''' day.
	''' </summary>
	Private _OpeningDate As System.Nullable(Of Date)
	
	Private _OpeningBalance As Decimal
	
	Private _QtyRI As Decimal
	
	Private _QtyDO As Decimal
	
	Private _QtyTransfer As Decimal
	
	Private _QtyShipped As Decimal
	
	Private _QtyReceived As Decimal
	
	Private _QtyPO As Decimal
	
	Private _QtySO As Decimal
	
	''' <summary>
	''' Stored independently; nothing in this class derives Qty from the opening quantity or from
	''' the received, shipped, transfer, order or delivery quantities.
	''' </summary>
	Private _Qty As Decimal
	
	Private _Unit As String
	
	Private _DefaultUnit As String
	
	Private _MinimumQty As Decimal
	
	''' <summary>
	''' Not computed from Qty and any price here; it holds whatever value was loaded or assigned.
	''' </summary>
	Private _TotalValue As Decimal
	
	Private _DefaultSalesDiscount As String
	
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
	
	''' <summary>
	''' The only nullable decimal column in the mapping, so Nothing here means no weight recorded
	''' rather than zero.
	''' </summary>
	Private _Weight As System.Nullable(Of Decimal)
	
	Private _InventoryAccountNo As String
	
	Private _ProductionAccountNo As String
	
	Private _SalesAccountNo As String
	
	Private _SalesReturnAccountNo As String
	
	Private _SalesItemDiscountAccountNo As String
	
	Private _GoodsInTransitAccountNo As String
	
	Private _COGSAccountNo As String
	
	Private _PurchaseReturnAccountNo As String
	
	Private _UnBilledGoodsAccountNo As String
	
	''' <summary>
	''' Duration and ActiveDays are nullable integers, so Nothing (NULL) and 0 are distinct states.
	''' </summary>
	Private _Duration As System.Nullable(Of Integer)
	
	''' <summary>
	''' Mapped to a Text column, which SQL Server cannot compare in a WHERE clause; this is why its
	''' mapping turns update checking off.
	''' </summary>
	Private _Description As String
	
	Private _ActiveDays As System.Nullable(Of Integer)
	
	Private _IsRecurring As Boolean
	
	Private _SalesCalculationMethodNo As Byte
	
	Private _CreatedBy As String
	
	''' <summary>
	''' A Date field starts at Date.MinValue, which is earlier than the SQL Server DateTime range
	''' begins, so saving a new row with this left unset fails at the database.
	''' </summary>
	Private _CreatedOn As Date
	
	Private _UpdateBy As String
	
	Private _UpdateOn As Date
	
	''' <summary>
	''' Nullable(Of Byte) matches a nullable TinyInt, covering 0 to 255 or NULL.
	''' </summary>
	Private _InventoryPartTypeNo As System.Nullable(Of Byte)
	
	Private _OpeningWarehouseNo As String
	
	Private _OpeningBalanceAccountNo As String
	
	Private _FileName As String
	
	Private _DiscountTypeNo As Byte
	
	''' <summary>
	''' Raised with the shared empty-name arguments before any field write, so a handler still sees
	''' the old value.
	''' </summary>
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	''' <summary>
	''' Raised after the field write, carrying the property's name, so a handler reads the new
	''' value.
	''' </summary>
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Leaves every field at its type default: strings Nothing, numbers 0, Booleans False and
	''' nullables empty, including the NOT NULL string columns, which must be assigned before the
	''' row is inserted.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' IsPrimaryKey makes this the identity LINQ to SQL uses to match rows for update and delete;
	''' it is not marked IsDbGenerated, so the caller must set a unique value before insert.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ImportProductNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property ImportProductNo() As Long
		Get
			Return Me._ImportProductNo
		End Get
		Set
			' Long equality; assigning the value already held raises no events, so re-setting a
			' key to itself does not mark the row as changed.
			If ((Me._ImportProductNo = value)  _
						= false) Then
				' Raising the changing event before the assignment is what lets a change tracker
				' capture the original value; swapping these two lines would hand it the new value
				' as the original.
				Me.SendPropertyChanging
				Me._ImportProductNo = value
				Me.SendPropertyChanged("ImportProductNo")
			End If
		End Set
	End Property
	
	''' <summary>
	''' CanBeNull:=false declares the column non-nullable to LINQ to SQL, but the setter itself
	''' accepts Nothing; the refusal only comes when the row is submitted.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property ProductNo() As String
		Get
			Return Me._ProductNo
		End Get
		Set
			' The shared String.Equals accepts Nothing on either side without throwing and
			' compares ordinally and case-sensitively, so changing "ab" to "AB" counts as a change
			' and raises both events.
			If (String.Equals(Me._ProductNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ProductNo = value
				Me.SendPropertyChanged("ProductNo")
			End If
		End Set
	End Property
	
	''' <summary>
	''' VarChar(100) keeps no padding, so unlike ProductNo the stored text round-trips as written,
	''' within one hundred characters.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BranchNo", DbType:="Int NOT NULL")>  _
	Public Property BranchNo() As Integer
		Get
			Return Me._BranchNo
		End Get
		Set
			' Plain Integer comparison; setting 3 over an existing 3 is a no-op, setting 4 raises
			' both events.
			If ((Me._BranchNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._BranchNo = value
				Me.SendPropertyChanged("BranchNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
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
	''' TinyInt maps to Byte, 0 to 255; converting a larger number to Byte fails in the caller
	''' before this setter runs.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductTypeNo", DbType:="TinyInt NOT NULL")>  _
	Public Property ProductTypeNo() As Byte
		Get
			Return Me._ProductTypeNo
		End Get
		Set
			If ((Me._ProductTypeNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ProductTypeNo = value
				Me.SendPropertyChanged("ProductTypeNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CategoryNo", DbType:="Int")>  _
	Public Property CategoryNo() As System.Nullable(Of Integer)
		Get
			Return Me._CategoryNo
		End Get
		Set
			' Nullable.Equals works even when no value is held: Nothing against Nothing is equal
			' and raises nothing, while Nothing against 5, or 5 against Nothing, is unequal and
			' raises both events.
			If (Me._CategoryNo.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._CategoryNo = value
				Me.SendPropertyChanged("CategoryNo")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningQty", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property OpeningQty() As Decimal
		Get
			Return Me._OpeningQty
		End Get
		Set
			' Decimal equality ignores trailing zeros, so replacing 1.5 with 1.50 is treated as no
			' change and raises no events.
			If ((Me._OpeningQty = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._OpeningQty = value
				Me.SendPropertyChanged("OpeningQty")
			End If
		End Set
	End Property
	
	''' <summary>
	''' OpeningPrice, OpeningBalance, TotalValue and the other Money properties follow the same
	''' change test as the Decimal(18,5) ones; only the column scale differs.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningPrice", DbType:="Money NOT NULL")>  _
	Public Property OpeningPrice() As Decimal
		Get
			Return Me._OpeningPrice
		End Get
		Set
			If ((Me._OpeningPrice = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._OpeningPrice = value
				Me.SendPropertyChanged("OpeningPrice")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningDate", DbType:="Date")>  _
	Public Property OpeningDate() As System.Nullable(Of Date)
		Get
			Return Me._OpeningDate
		End Get
		Set
			' The comparison uses the full date and time, so assigning the same day with a
			' different time of day raises events even though the Date column stores the same
			' value.
			If (Me._OpeningDate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._OpeningDate = value
				Me.SendPropertyChanged("OpeningDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningBalance", DbType:="Money NOT NULL")>  _
	Public Property OpeningBalance() As Decimal
		Get
			Return Me._OpeningBalance
		End Get
		Set
			If ((Me._OpeningBalance = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._OpeningBalance = value
				Me.SendPropertyChanged("OpeningBalance")
			End If
		End Set
	End Property
	
	''' <summary>
	''' QtyRI through QtySO are independent NOT NULL quantity columns; each defaults to 0 on a new
	''' object and no setter checks the sign or any relation to the others.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyRI", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtyRI() As Decimal
		Get
			Return Me._QtyRI
		End Get
		Set
			If ((Me._QtyRI = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._QtyRI = value
				Me.SendPropertyChanged("QtyRI")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyDO", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtyDO() As Decimal
		Get
			Return Me._QtyDO
		End Get
		Set
			If ((Me._QtyDO = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._QtyDO = value
				Me.SendPropertyChanged("QtyDO")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyTransfer", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtyTransfer() As Decimal
		Get
			Return Me._QtyTransfer
		End Get
		Set
			If ((Me._QtyTransfer = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._QtyTransfer = value
				Me.SendPropertyChanged("QtyTransfer")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyPO", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtyPO() As Decimal
		Get
			Return Me._QtyPO
		End Get
		Set
			If ((Me._QtyPO = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._QtyPO = value
				Me.SendPropertyChanged("QtyPO")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtySO", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtySO() As Decimal
		Get
			Return Me._QtySO
		End Get
		Set
			If ((Me._QtySO = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._QtySO = value
				Me.SendPropertyChanged("QtySO")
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
	
	''' <summary>
	''' Unit and DefaultUnit are separate nullable Char(3) columns; nothing here requires them to
	''' match or fills one from the other.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Unit", DbType:="Char(3)")>  _
	Public Property Unit() As String
		Get
			Return Me._Unit
		End Get
		Set
			' A three-character code read from the database compares equal to the same code
			' assigned later only if neither side has extra trailing spaces; "KG " against "KG"
			' counts as a change.
			If (String.Equals(Me._Unit, value) = false) Then
				Me.SendPropertyChanging
				Me._Unit = value
				Me.SendPropertyChanged("Unit")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DefaultUnit", DbType:="Char(3)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MinimumQty", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property MinimumQty() As Decimal
		Get
			Return Me._MinimumQty
		End Get
		Set
			If ((Me._MinimumQty = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._MinimumQty = value
				Me.SendPropertyChanged("MinimumQty")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalValue", DbType:="Money NOT NULL")>  _
	Public Property TotalValue() As Decimal
		Get
			Return Me._TotalValue
		End Get
		Set
			If ((Me._TotalValue = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalValue = value
				Me.SendPropertyChanged("TotalValue")
			End If
		End Set
	End Property
	
	''' <summary>
	''' A non-nullable VarChar(50) kept as plain text; nothing in this class parses it or relates it
	''' to DiscountFormula or DiscountTypeNo.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DefaultSalesDiscount", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesPrice", DbType:="Money NOT NULL")>  _
	Public Property SalesPrice() As Decimal
		Get
			Return Me._SalesPrice
		End Get
		Set
			If ((Me._SalesPrice = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._SalesPrice = value
				Me.SendPropertyChanged("SalesPrice")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LastSalesPrice", DbType:="Money NOT NULL")>  _
	Public Property LastSalesPrice() As Decimal
		Get
			Return Me._LastSalesPrice
		End Get
		Set
			If ((Me._LastSalesPrice = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._LastSalesPrice = value
				Me.SendPropertyChanged("LastSalesPrice")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LastPurchasePrice", DbType:="Money NOT NULL")>  _
	Public Property LastPurchasePrice() As Decimal
		Get
			Return Me._LastPurchasePrice
		End Get
		Set
			If ((Me._LastPurchasePrice = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._LastPurchasePrice = value
				Me.SendPropertyChanged("LastPurchasePrice")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BarcodeNo", DbType:="VarChar(50)")>  _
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
	''' VarChar(20) and nullable; the setter does not check the length, so a longer string is only
	''' rejected at the database.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SMSID", DbType:="VarChar(20)")>  _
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
	
	''' <summary>
	''' Stored separately from CommissionValue; setting one does not recalculate the other.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentageCommission", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property PercentageCommission() As Decimal
		Get
			Return Me._PercentageCommission
		End Get
		Set
			If ((Me._PercentageCommission = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._PercentageCommission = value
				Me.SendPropertyChanged("PercentageCommission")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CommissionValue", DbType:="Money NOT NULL")>  _
	Public Property CommissionValue() As Decimal
		Get
			Return Me._CommissionValue
		End Get
		Set
			If ((Me._CommissionValue = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._CommissionValue = value
				Me.SendPropertyChanged("CommissionValue")
			End If
		End Set
	End Property
	
	''' <summary>
	''' VarChar(MAX) holds the formula as text only; this class never evaluates it, and
	''' UseDiscountFormula is not checked against it.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DiscountFormula", DbType:="VarChar(MAX)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BrandNo", DbType:="Int")>  _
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
	''' The three Use flags and IsSuspended are independent Bit columns; setting UseFormula does not
	''' require PriceFormula to be non-empty.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UseFormula", DbType:="Bit NOT NULL")>  _
	Public Property UseFormula() As Boolean
		Get
			Return Me._UseFormula
		End Get
		Set
			' Boolean comparison: setting True over True is a no-op, and only an actual flip
			' raises the events.
			If ((Me._UseFormula = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._UseFormula = value
				Me.SendPropertyChanged("UseFormula")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UseDiscountFormula", DbType:="Bit NOT NULL")>  _
	Public Property UseDiscountFormula() As Boolean
		Get
			Return Me._UseDiscountFormula
		End Get
		Set
			If ((Me._UseDiscountFormula = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._UseDiscountFormula = value
				Me.SendPropertyChanged("UseDiscountFormula")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UseDefaultDiscountFormula", DbType:="Bit NOT NULL")>  _
	Public Property UseDefaultDiscountFormula() As Boolean
		Get
			Return Me._UseDefaultDiscountFormula
		End Get
		Set
			If ((Me._UseDefaultDiscountFormula = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._UseDefaultDiscountFormula = value
				Me.SendPropertyChanged("UseDefaultDiscountFormula")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PriceFormula", DbType:="VarChar(MAX)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsSuspended", DbType:="Bit NOT NULL")>  _
	Public Property IsSuspended() As Boolean
		Get
			Return Me._IsSuspended
		End Get
		Set
			If ((Me._IsSuspended = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsSuspended = value
				Me.SendPropertyChanged("IsSuspended")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductControlTypeNo", DbType:="TinyInt NOT NULL")>  _
	Public Property ProductControlTypeNo() As Byte
		Get
			Return Me._ProductControlTypeNo
		End Get
		Set
			If ((Me._ProductControlTypeNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ProductControlTypeNo = value
				Me.SendPropertyChanged("ProductControlTypeNo")
			End If
		End Set
	End Property
	
	''' <summary>
	''' The FIFO, last FIFO and average price properties are stored values; nothing here
	''' recalculates them from the quantity columns.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FIFOPrice", DbType:="Money NOT NULL")>  _
	Public Property FIFOPrice() As Decimal
		Get
			Return Me._FIFOPrice
		End Get
		Set
			If ((Me._FIFOPrice = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._FIFOPrice = value
				Me.SendPropertyChanged("FIFOPrice")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LastFIFOPrice", DbType:="Money NOT NULL")>  _
	Public Property LastFIFOPrice() As Decimal
		Get
			Return Me._LastFIFOPrice
		End Get
		Set
			If ((Me._LastFIFOPrice = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._LastFIFOPrice = value
				Me.SendPropertyChanged("LastFIFOPrice")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AVGPrice", DbType:="Money NOT NULL")>  _
	Public Property AVGPrice() As Decimal
		Get
			Return Me._AVGPrice
		End Get
		Set
			If ((Me._AVGPrice = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._AVGPrice = value
				Me.SendPropertyChanged("AVGPrice")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Nullable(Of Decimal) comparison treats Nothing and 0 as different, so clearing a weight of 0
	''' to Nothing raises both events.
	''' </summary>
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
	
	''' <summary>
	''' Each account property from here on maps to a nullable Char(10) column; nothing checks that
	''' the number refers to an existing account or that the numbers differ from one another.
	''' </summary>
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductionAccountNo", DbType:="Char(10)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesReturnAccountNo", DbType:="Char(10)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GoodsInTransitAccountNo", DbType:="Char(10)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseReturnAccountNo", DbType:="Char(10)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UnBilledGoodsAccountNo", DbType:="Char(10)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Duration", DbType:="Int")>  _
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
	''' UpdateCheck.Never keeps Description out of the concurrency WHERE clause, so a concurrent
	''' edit to it alone does not cause a conflict when this row is saved.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public Property Description() As String
		Get
			Return Me._Description
		End Get
		Set
			' Description is still compared like any string, so setting it to different text marks
			' the row changed even though it is excluded from conflict checks.
			If (String.Equals(Me._Description, value) = false) Then
				Me.SendPropertyChanging
				Me._Description = value
				Me.SendPropertyChanged("Description")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ActiveDays", DbType:="Int")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsRecurring", DbType:="Bit NOT NULL")>  _
	Public Property IsRecurring() As Boolean
		Get
			Return Me._IsRecurring
		End Get
		Set
			If ((Me._IsRecurring = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsRecurring = value
				Me.SendPropertyChanged("IsRecurring")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesCalculationMethodNo", DbType:="TinyInt NOT NULL")>  _
	Public Property SalesCalculationMethodNo() As Byte
		Get
			Return Me._SalesCalculationMethodNo
		End Get
		Set
			If ((Me._SalesCalculationMethodNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._SalesCalculationMethodNo = value
				Me.SendPropertyChanged("SalesCalculationMethodNo")
			End If
		End Set
	End Property
	
	''' <summary>
	''' CreatedBy and UpdateBy are non-nullable VarChar(100) columns that start as Nothing on a new
	''' object; neither is filled automatically.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>  _
	Public Property CreatedOn() As Date
		Get
			Return Me._CreatedOn
		End Get
		Set
			' Date equality compares ticks and ignores Kind, so a local and a UTC value with the
			' same ticks count as equal and raise no events.
			If ((Me._CreatedOn = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._CreatedOn = value
				Me.SendPropertyChanged("CreatedOn")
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
				Me.SendPropertyChanging
				Me._UpdateBy = value
				Me.SendPropertyChanged("UpdateBy")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Like CreatedOn, UpdateOn is never set by this class and stays at Date.MinValue until
	''' assigned.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>  _
	Public Property UpdateOn() As Date
		Get
			Return Me._UpdateOn
		End Get
		Set
			If ((Me._UpdateOn = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._UpdateOn = value
				Me.SendPropertyChanged("UpdateOn")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InventoryPartTypeNo", DbType:="TinyInt")>  _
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
	''' Separate from WarehouseNo; nothing here copies one into the other.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningWarehouseNo", DbType:="Char(5)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningBalanceAccountNo", DbType:="Char(10)")>  _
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
	''' VarChar(250) and nullable; the length limit is enforced only by the database.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FileName", DbType:="VarChar(250)")>  _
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
	''' The last mapped column; like the other TinyInt columns it takes 0 to 255, and nothing here
	''' checks which numbers are meaningful.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DiscountTypeNo", DbType:="TinyInt NOT NULL")>  _
	Public Property DiscountTypeNo() As Byte
		Get
			Return Me._DiscountTypeNo
		End Get
		Set
			If ((Me._DiscountTypeNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._DiscountTypeNo = value
				Me.SendPropertyChanged("DiscountTypeNo")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Overridable so a subclass can intercept the notification; it always passes the shared
	''' empty-name arguments, never the property being changed.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		' PropertyChangingEvent is the delegate field VB generates behind the event; it is Nothing
		' while no handler is attached.
		If ((Not (Me.PropertyChangingEvent) Is Nothing) _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Called after the field write, so handlers reading the property get the new value.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		' Testing the delegate first means no PropertyChangedEventArgs is allocated when nothing
		' listens, which matters with dozens of properties set per imported row.
		If ((Not (Me.PropertyChangedEvent) Is Nothing) _
					= true) Then
			' A fresh arguments object carries the exact property name, so a data-bound control
			' can refresh only that member, unlike the shared empty-name arguments used for the
			' changing event.
			RaiseEvent PropertyChanged(Me, New global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
