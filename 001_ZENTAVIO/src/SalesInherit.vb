'''<summary>
'''Used for inherit of Sales (sales/invoice/return sales) and recurring
'''</summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SalesInherit")>
Public Class SalesInherit

	''' <summary>
	''' Each private field is the Storage target named in its property's ColumnAttribute, so LINQ to
	''' SQL writes query results straight into these fields without running the property setters.
	''' Renaming a field without changing the matching Storage string breaks the mapping only at run
	''' time, when the first query materializes a row.
	''' </summary>
	Private _SalesNo As String
	
	''' <summary>
	''' After construction, String fields hold Nothing, even those whose column is NOT NULL with
	''' CanBeNull:=false. They keep Nothing until a query or a caller fills them.
	''' </summary>
	Private _SalesID As String
	
	''' <summary>
	''' Date fields start at Date.MinValue, midnight of the first day of year 1, until a row is
	''' loaded or a value is assigned.
	''' </summary>
	Private _SalesDate As Date
	
	Private _TermName As String
	
	''' <summary>
	''' Nullable fields start with HasValue False, which stands for SQL NULL in the matching column.
	''' </summary>
	Private _ShipmentNo As System.Nullable(Of Integer)
	
	Private _ShipmentName As String
	
	Private _ShipDate As Date
	
	Private _ShippingTypeNo As System.Nullable(Of Byte)
	
	Private _ShippingTypeName As String
	
	Private _CustomerNo As String
	
	Private _CustomerID As String
	
	''' <summary>
	''' Decimal fields start at 0. Amounts are Decimal rather than Double, so sums of values such as
	''' 0.1 stay exact instead of picking up binary rounding error.
	''' </summary>
	Private _CurrencyConvertion As Decimal
	
	Private _SalesmanNo As String
	
	Private _SalesmanID As String
	
	Private _SalesmanName As String
	
	Private _SubTotal As Decimal
	
	Private _Discount As String
	
	Private _DiscountValue As System.Nullable(Of Decimal)
	
	''' <summary>
	''' Boolean fields start False and map to Bit NOT NULL columns, so they carry no third, unknown
	''' state.
	''' </summary>
	Private _IsTaxable As Boolean
	
	Private _TaxNo As System.Nullable(Of Integer)
	
	Private _PercentageTax As System.Nullable(Of Decimal)
	
	''' <summary>
	''' Nullable(Of Char) matches the Char(1) column: the value is one character or NULL, never a
	''' longer string.
	''' </summary>
	Private _TaxCode As System.Nullable(Of Char)
	
	Private _TaxName As String
	
	Private _TaxValue As System.Nullable(Of Decimal)
	
	Private _Freight As Decimal
	
	Private _GrandTotal As Decimal
	
	Private _DP As Decimal
	
	Private _TotalPaid As Decimal
	
	Private _MustPay As Decimal
	
	''' <summary>
	''' Byte fields map to TinyInt columns, and both sides share the range 0 to 255.
	''' </summary>
	Private _InvoiceStatusNo As Byte
	
	Private _Description As String
	
	Private _IsClosed As Boolean
	
	Private _CreatedBy As String
	
	Private _CreatedOn As Date
	
	Private _UpdateBy As String
	
	Private _ARAccountNo As String
	
	Private _FreightAccountNo As String
	
	Private _SalesTaxAccountNo As String
	
	Private _SalesDiscountAccountNo As String
	
	Private _RealizeAccountNo As String
	
	Private _TotalPrint As Integer
	
	Private _UpdateOn As Date
	
	Private _TermNo As Byte
	
	Private _BankAccountNo As String
	
	Private _CardNo As String
	
	Private _PaidAmount As Decimal
	
	Private _TotalInstallment As Integer
	
	Private _DueDate As Date
	
	Private _RecurringValue As System.Nullable(Of Integer)
	
	Private _RecurringDate As System.Nullable(Of Date)
	
	Private _ServiceTaxNo As System.Nullable(Of Integer)
	
	Private _PercentageServiceTax As System.Nullable(Of Decimal)
	
	Private _ServiceTax As System.Nullable(Of Decimal)
	
	Private _Interest As Decimal
	
	Private _TotalReturn As Decimal
	
	Private _ReconciledDate As System.Nullable(Of Date)
	
	Private _IsFullShipped As Boolean
	
	Private _IsUpdateQtyShipped As Boolean
	
	Private _RegionNo As System.Nullable(Of Integer)
	
	Private _RegionID As String
	
	Private _RegionName As String
	
	Private _FeeAccountNo As String
	
	Private _Fee As Decimal
	
	Private _CustomerName As String
	
	''' <summary>
	''' Long maps to the BigInt column, so values above Integer.MaxValue fit without overflow.
	''' </summary>
	Private _POSSalesNo As System.Nullable(Of Long)
	
	Private _RecurringSalesNo As String
	
	Private _NoResi As String
	
	Private _IsCancelRecurring As Boolean
	
	Private _RoomNo As System.Nullable(Of Integer)
	
	Private _DateIn As System.Nullable(Of Date)
	
	Private _DateOut As System.Nullable(Of Date)
	
	Private _EstimatedDateOut As System.Nullable(Of Date)
	
	Private _TotalDuration As Integer
	
	Private _Comments As String
	
	Private _Ref As String
	
	Private _HasValidate As Boolean
	
	Private _ValidateBy As String
	
	Private _ValidateOn As System.Nullable(Of Date)
	
	Private _CurrencyNo As Integer
	
	Private _CurrencyName As String
	
	''' <summary>
	''' Only Object's constructor runs here, so a new instance has the defaults described on the
	''' fields. LINQ to SQL needs this parameterless constructor to materialize rows. No column in
	''' the class sets IsPrimaryKey, and LINQ to SQL tracks and submits changes only for entity
	''' types with a key. A DataContext can therefore query dbo.SalesInherit through this type, but
	''' SubmitChanges will not write changes made to its instances.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' Char(10) is fixed length, so SQL Server pads shorter values with trailing spaces. For
	''' example, "S001" is read back as "S001" followed by six spaces. String.Equals compares
	''' ordinally, so that value does not equal the unpadded "S001" unless one side is trimmed.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property SalesNo() As String
		Get
			Return Me._SalesNo
		End Get
		Set
			' Every setter in this class follows this pattern: compare, then assign only on a
			' difference. String.Equals is case-sensitive here, and two Nothing values count as
			' equal. The class raises no change events, so the check only skips redundant writes.
			If (String.Equals(Me._SalesNo, value) = false) Then
				Me._SalesNo = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' The setter accepts any length, and also Nothing. The VarChar(100) NOT NULL limits are
	''' enforced only by the database, never by this class.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property SalesID() As String
		Get
			Return Me._SalesID
		End Get
		Set
			If (String.Equals(Me._SalesID, value) = false) Then
				Me._SalesID = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' A Date column keeps no time of day. Any time part given here is dropped in SQL, unlike
	''' CreatedOn, whose DateTime column keeps it.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesDate", DbType:="Date NOT NULL")>  _
	Public Property SalesDate() As Date
		Get
			Return Me._SalesDate
		End Get
		Set
			' Date equality compares Ticks. Two values on the same day but at different times are
			' therefore unequal, and the setter stores the new one.
			If ((Me._SalesDate = value)  _
						= false) Then
				Me._SalesDate = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TermName", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)>  _
	Public Property TermName() As String
		Get
			Return Me._TermName
		End Get
		Set
			If (String.Equals(Me._TermName, value) = false) Then
				Me._TermName = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Nullable Equals treats two empty values as equal, but an empty value differs from 0.
	''' Assigning 0 while the field is empty stores 0, and HasValue becomes True.
	''' </summary>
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipmentName", DbType:="VarChar(100)")>  _
	Public Property ShipmentName() As String
		Get
			Return Me._ShipmentName
		End Get
		Set
			If (String.Equals(Me._ShipmentName, value) = false) Then
				Me._ShipmentName = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' ShipDate is NOT NULL while ShipmentNo may be NULL, so a row without a shipment number still
	''' carries a ship date.
	''' </summary>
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
	
	''' <summary>
	''' A Byte holds at most 255. Converting a larger number, for example CByte(300), throws
	''' OverflowException before this setter is reached.
	''' </summary>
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShippingTypeName", DbType:="VarChar(50)")>  _
	Public Property ShippingTypeName() As String
		Get
			Return Me._ShippingTypeName
		End Get
		Set
			If (String.Equals(Me._ShippingTypeName, value) = false) Then
				Me._ShippingTypeName = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Like SalesNo, this is a Char(10) column. Values read from the database are padded with
	''' spaces to ten characters, so trim before comparing them with user input.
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property CustomerID() As String
		Get
			Return Me._CustomerID
		End Get
		Set
			If (String.Equals(Me._CustomerID, value) = false) Then
				Me._CustomerID = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Money keeps four decimal places, so SQL rounds 1.23456 to 1.2346 when storing it.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyConvertion", DbType:="Money NOT NULL")>  _
	Public Property CurrencyConvertion() As Decimal
		Get
			Return Me._CurrencyConvertion
		End Get
		Set
			' Decimal equality ignores scale, so 1.0 = 1.00 is True. Assigning 1.00 while 1.0 is
			' stored leaves 1.0 in place, and ToString shows "1.0". The same applies to every
			' Decimal setter here.
			If ((Me._CurrencyConvertion = value)  _
						= false) Then
				Me._CurrencyConvertion = value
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesmanID", DbType:="VarChar(100)")>  _
	Public Property SalesmanID() As String
		Get
			Return Me._SalesmanID
		End Get
		Set
			If (String.Equals(Me._SalesmanID, value) = false) Then
				Me._SalesmanID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesmanName", DbType:="VarChar(100)")>  _
	Public Property SalesmanName() As String
		Get
			Return Me._SalesmanName
		End Get
		Set
			If (String.Equals(Me._SalesmanName, value) = false) Then
				Me._SalesmanName = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' SubTotal is not computed in this class. It holds whatever was loaded or assigned, so
	''' changing other amounts does not update it.
	''' </summary>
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
	
	''' <summary>
	''' Discount is a NOT NULL string, while DiscountValue is a nullable Money amount. No code in
	''' this class derives one from the other or keeps them consistent.
	''' </summary>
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
	
	''' <summary>
	''' An empty DiscountValue maps to NULL, which is distinct from 0. Callers summing it need
	''' GetValueOrDefault or an explicit check.
	''' </summary>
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
	
	''' <summary>
	''' IsTaxable is independent of the nullable tax fields below. Setting it True does not require
	''' TaxNo, PercentageTax or TaxValue to hold values.
	''' </summary>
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
	''' Decimal(18,5) allows five decimal places and up to thirteen digits before the point. SQL
	''' rounds 11.123456 to 11.12346 when storing it.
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
	
	''' <summary>
	''' Char equality is exact, so 'A' and 'a' count as different values and the setter stores the
	''' new one.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxCode", DbType:="Char(1)")>  _
	Public Property TaxCode() As System.Nullable(Of Char)
		Get
			Return Me._TaxCode
		End Get
		Set
			If (Me._TaxCode.Equals(value) = false) Then
				Me._TaxCode = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxName", DbType:="VarChar(100)")>  _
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
	''' TaxValue is a Money amount stored separately from PercentageTax. Nothing in this class
	''' multiplies one to get the other.
	''' </summary>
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
	
	''' <summary>
	''' Freight is NOT NULL Money, so a row without freight carries 0 rather than NULL.
	''' </summary>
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
	
	''' <summary>
	''' GrandTotal is stored, not derived here. Changing SubTotal, Freight or a tax field leaves it
	''' as it was.
	''' </summary>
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
	''' DP is NOT NULL Money and starts at 0 on a new instance.
	''' </summary>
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
	
	''' <summary>
	''' TotalPaid and PaidAmount are separate Money columns. This class keeps no relation between
	''' them.
	''' </summary>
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
	
	''' <summary>
	''' MustPay is not recomputed when TotalPaid, DP or GrandTotal change. It holds only the loaded
	''' or assigned value.
	''' </summary>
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
	
	''' <summary>
	''' InvoiceStatusNo is NOT NULL TinyInt, so an unset instance reads as 0.
	''' </summary>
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
	
	''' <summary>
	''' SQL Server cannot compare Text columns with =, so UpdateCheck.Never keeps this column out of
	''' the concurrency WHERE clause LINQ to SQL builds. Without it, generated statements that
	''' compare the column would fail.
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
	''' IsClosed is a plain stored flag. No setter in this class checks it before accepting changes
	''' to other fields.
	''' </summary>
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
	''' CreatedBy is NOT NULL in the database but starts as Nothing here, so it must be filled
	''' before the value reaches the table.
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
	
	''' <summary>
	''' SQL DateTime starts at year 1753 and rounds times to steps of roughly three milliseconds.
	''' The Date.MinValue default is outside that range, and a value written and read back may
	''' differ slightly, which the equality check in the setter sees as a change.
	''' </summary>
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
	
	''' <summary>
	''' UpdateBy is NOT NULL like CreatedBy, but this class does not set it when other properties
	''' change.
	''' </summary>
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
	
	''' <summary>
	''' Account number fields are nullable Char(10) columns. They are padded like SalesNo when read,
	''' and Nothing means NULL.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ARAccountNo", DbType:="Char(10)")>  _
	Public Property ARAccountNo() As String
		Get
			Return Me._ARAccountNo
		End Get
		Set
			If (String.Equals(Me._ARAccountNo, value) = false) Then
				Me._ARAccountNo = value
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesTaxAccountNo", DbType:="Char(10)")>  _
	Public Property SalesTaxAccountNo() As String
		Get
			Return Me._SalesTaxAccountNo
		End Get
		Set
			If (String.Equals(Me._SalesTaxAccountNo, value) = false) Then
				Me._SalesTaxAccountNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesDiscountAccountNo", DbType:="Char(10)")>  _
	Public Property SalesDiscountAccountNo() As String
		Get
			Return Me._SalesDiscountAccountNo
		End Get
		Set
			If (String.Equals(Me._SalesDiscountAccountNo, value) = false) Then
				Me._SalesDiscountAccountNo = value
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
	
	''' <summary>
	''' TotalPrint is a stored Int count. No code in this class increments it.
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
	
	''' <summary>
	''' UpdateOn has the same DateTime range and rounding as CreatedOn, and it is not refreshed
	''' automatically when other properties change.
	''' </summary>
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
	''' TermNo and TermName are stored side by side. Changing one does not change the other.
	''' </summary>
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
	
	''' <summary>
	''' BankAccountNo is a nullable Char(10) like the other account numbers, so empty means NULL.
	''' </summary>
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
	
	''' <summary>
	''' CardNo is a plain nullable VarChar(200) string. The setter applies no format or length
	''' check.
	''' </summary>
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
	
	''' <summary>
	''' TotalInstallment is a NOT NULL Int starting at 0. Nothing here ties it to DueDate or the
	''' paid amounts.
	''' </summary>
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
	
	''' <summary>
	''' DueDate is NOT NULL Date with no time part. It is not derived from SalesDate or TermNo in
	''' this class.
	''' </summary>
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
	
	''' <summary>
	''' RecurringValue and RecurringDate are both nullable and set independently, so either may be
	''' NULL while the other holds a value.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecurringValue", DbType:="Int")>  _
	Public Property RecurringValue() As System.Nullable(Of Integer)
		Get
			Return Me._RecurringValue
		End Get
		Set
			If (Me._RecurringValue.Equals(value) = false) Then
				Me._RecurringValue = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Nullable Date equality compares Ticks once both values are present, and treats two empty
	''' values as equal.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecurringDate", DbType:="Date")>  _
	Public Property RecurringDate() As System.Nullable(Of Date)
		Get
			Return Me._RecurringDate
		End Get
		Set
			If (Me._RecurringDate.Equals(value) = false) Then
				Me._RecurringDate = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' ServiceTaxNo, PercentageServiceTax and ServiceTax mirror the tax trio above. Each may be
	''' NULL on its own.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceTaxNo", DbType:="Int")>  _
	Public Property ServiceTaxNo() As System.Nullable(Of Integer)
		Get
			Return Me._ServiceTaxNo
		End Get
		Set
			If (Me._ServiceTaxNo.Equals(value) = false) Then
				Me._ServiceTaxNo = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Like PercentageTax, this column keeps five decimal places, so longer fractions are rounded
	''' by SQL.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentageServiceTax", DbType:="Decimal(18,5)")>  _
	Public Property PercentageServiceTax() As System.Nullable(Of Decimal)
		Get
			Return Me._PercentageServiceTax
		End Get
		Set
			If (Me._PercentageServiceTax.Equals(value) = false) Then
				Me._PercentageServiceTax = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ServiceTax", DbType:="Money")>  _
	Public Property ServiceTax() As System.Nullable(Of Decimal)
		Get
			Return Me._ServiceTax
		End Get
		Set
			If (Me._ServiceTax.Equals(value) = false) Then
				Me._ServiceTax = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Interest uses Decimal(18,5) NOT NULL rather than Money, so it keeps five decimal places
	''' instead of four.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Interest", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property Interest() As Decimal
		Get
			Return Me._Interest
		End Get
		Set
			If ((Me._Interest = value)  _
						= false) Then
				Me._Interest = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' TotalReturn is stored, not summed from return documents in this class.
	''' </summary>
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
	
	''' <summary>
	''' An empty ReconciledDate maps to NULL. A filled one is a Date with no time part.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReconciledDate", DbType:="Date")>  _
	Public Property ReconciledDate() As System.Nullable(Of Date)
		Get
			Return Me._ReconciledDate
		End Get
		Set
			If (Me._ReconciledDate.Equals(value) = false) Then
				Me._ReconciledDate = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' IsFullShipped and IsUpdateQtyShipped are independent Bit columns. Neither setter changes the
	''' other.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsFullShipped", DbType:="Bit NOT NULL")>  _
	Public Property IsFullShipped() As Boolean
		Get
			Return Me._IsFullShipped
		End Get
		Set
			If ((Me._IsFullShipped = value)  _
						= false) Then
				Me._IsFullShipped = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsUpdateQtyShipped", DbType:="Bit NOT NULL")>  _
	Public Property IsUpdateQtyShipped() As Boolean
		Get
			Return Me._IsUpdateQtyShipped
		End Get
		Set
			If ((Me._IsUpdateQtyShipped = value)  _
						= false) Then
				Me._IsUpdateQtyShipped = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' RegionNo may be NULL while RegionID and RegionName hold text, because the three are not kept
	''' in step.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RegionNo", DbType:="Int")>  _
	Public Property RegionNo() As System.Nullable(Of Integer)
		Get
			Return Me._RegionNo
		End Get
		Set
			If (Me._RegionNo.Equals(value) = false) Then
				Me._RegionNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RegionID", DbType:="VarChar(100)")>  _
	Public Property RegionID() As String
		Get
			Return Me._RegionID
		End Get
		Set
			If (String.Equals(Me._RegionID, value) = false) Then
				Me._RegionID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RegionName", DbType:="VarChar(100)")>  _
	Public Property RegionName() As String
		Get
			Return Me._RegionName
		End Get
		Set
			If (String.Equals(Me._RegionName, value) = false) Then
				Me._RegionName = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FeeAccountNo", DbType:="Char(10)")>  _
	Public Property FeeAccountNo() As String
		Get
			Return Me._FeeAccountNo
		End Get
		Set
			If (String.Equals(Me._FeeAccountNo, value) = false) Then
				Me._FeeAccountNo = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Fee is NOT NULL Money, while FeeAccountNo may be NULL. A fee of 0 with no account is a valid
	''' combination for this class.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Fee", DbType:="Money NOT NULL")>  _
	Public Property Fee() As Decimal
		Get
			Return Me._Fee
		End Get
		Set
			If ((Me._Fee = value)  _
						= false) Then
				Me._Fee = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' CustomerName is nullable, unlike CustomerNo and CustomerID, so a row can carry a customer
	''' reference without a name.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerName", DbType:="VarChar(100)")>  _
	Public Property CustomerName() As String
		Get
			Return Me._CustomerName
		End Get
		Set
			If (String.Equals(Me._CustomerName, value) = false) Then
				Me._CustomerName = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' A Nullable(Of Long) setter compares empty with empty as equal, and an empty value differs
	''' from 0.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_POSSalesNo", DbType:="BigInt")>  _
	Public Property POSSalesNo() As System.Nullable(Of Long)
		Get
			Return Me._POSSalesNo
		End Get
		Set
			If (Me._POSSalesNo.Equals(value) = false) Then
				Me._POSSalesNo = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' RecurringSalesNo shares the Char(10) padding of SalesNo, so two values read from the
	''' database compare equal with String.Equals.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecurringSalesNo", DbType:="Char(10)")>  _
	Public Property RecurringSalesNo() As String
		Get
			Return Me._RecurringSalesNo
		End Get
		Set
			If (String.Equals(Me._RecurringSalesNo, value) = false) Then
				Me._RecurringSalesNo = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' NoResi is a nullable VarChar(100), and the setter imposes no length limit.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_NoResi", DbType:="VarChar(100)")>  _
	Public Property NoResi() As String
		Get
			Return Me._NoResi
		End Get
		Set
			If (String.Equals(Me._NoResi, value) = false) Then
				Me._NoResi = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' IsCancelRecurring is a NOT NULL flag starting False. Setting it does not clear
	''' RecurringValue or RecurringDate.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsCancelRecurring", DbType:="Bit NOT NULL")>  _
	Public Property IsCancelRecurring() As Boolean
		Get
			Return Me._IsCancelRecurring
		End Get
		Set
			If ((Me._IsCancelRecurring = value)  _
						= false) Then
				Me._IsCancelRecurring = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RoomNo", DbType:="Int")>  _
	Public Property RoomNo() As System.Nullable(Of Integer)
		Get
			Return Me._RoomNo
		End Get
		Set
			If (Me._RoomNo.Equals(value) = false) Then
				Me._RoomNo = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' DateIn, DateOut and EstimatedDateOut are nullable DateTime columns with the same 1753 lower
	''' bound and millisecond rounding as CreatedOn.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DateIn", DbType:="DateTime")>  _
	Public Property DateIn() As System.Nullable(Of Date)
		Get
			Return Me._DateIn
		End Get
		Set
			If (Me._DateIn.Equals(value) = false) Then
				Me._DateIn = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DateOut", DbType:="DateTime")>  _
	Public Property DateOut() As System.Nullable(Of Date)
		Get
			Return Me._DateOut
		End Get
		Set
			If (Me._DateOut.Equals(value) = false) Then
				Me._DateOut = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EstimatedDateOut", DbType:="DateTime")>  _
	Public Property EstimatedDateOut() As System.Nullable(Of Date)
		Get
			Return Me._EstimatedDateOut
		End Get
		Set
			If (Me._EstimatedDateOut.Equals(value) = false) Then
				Me._EstimatedDateOut = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' TotalDuration is a stored NOT NULL Int. It is not computed from DateIn and DateOut here, so
	''' changing those dates leaves it unchanged.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalDuration", DbType:="Int NOT NULL")>  _
	Public Property TotalDuration() As Integer
		Get
			Return Me._TotalDuration
		End Get
		Set
			If ((Me._TotalDuration = value)  _
						= false) Then
				Me._TotalDuration = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Like Description, this Text column is excluded from concurrency checks by UpdateCheck.Never,
	''' because SQL Server cannot compare Text values.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Comments", DbType:="Text", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public Property Comments() As String
		Get
			Return Me._Comments
		End Get
		Set
			If (String.Equals(Me._Comments, value) = false) Then
				Me._Comments = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' VarChar(MAX) holds up to about 2 GB of text. Unlike the Text columns, it has no UpdateCheck
	''' setting, so the default check applies.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Ref", DbType:="VarChar(MAX)")>  _
	Public Property Ref() As String
		Get
			Return Me._Ref
		End Get
		Set
			If (String.Equals(Me._Ref, value) = false) Then
				Me._Ref = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' HasValidate, ValidateBy and ValidateOn are set separately. Setting HasValidate True does not
	''' fill in who validated the row or when.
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
	''' CurrencyNo is NOT NULL Int and starts at 0. CurrencyName and CurrencyConvertion are not
	''' looked up from it here.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyNo", DbType:="Int NOT NULL")>  _
	Public Property CurrencyNo() As Integer
		Get
			Return Me._CurrencyNo
		End Get
		Set
			If ((Me._CurrencyNo = value)  _
						= false) Then
				Me._CurrencyNo = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' VarChar(5) fits short codes such as "USD". A longer name is accepted by the setter but
	''' rejected by the database column.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyName", DbType:="VarChar(5) NOT NULL", CanBeNull:=false)>  _
	Public Property CurrencyName() As String
		Get
			Return Me._CurrencyName
		End Get
		Set
			If (String.Equals(Me._CurrencyName, value) = false) Then
				Me._CurrencyName = value
			End If
		End Set
	End Property
	
End Class
