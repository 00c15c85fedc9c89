' Maps one row of the dbo.SalesOrder table onto a LINQ to SQL entity whose fields are filled and
' read by the mapping framework through the Storage names in each Column attribute. Every public
' property follows one pattern: the setter compares the incoming value with its backing field, and
' only when they differ calls SendPropertyChanging, assigns the field, then calls
' SendPropertyChanged with the property's name. That order matters because PropertyChanging must
' fire while the field still holds the old value, so a listener such as a DataContext can capture
' the original before it is overwritten. The class holds no logic linking fields: totals, tax and
' discount amounts are stored as given and never recomputed here.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System.Data.Linq

''' <summary>
''' The table name here and the Column attributes below are what LINQ to SQL builds its queries and
''' updates from, so they must match the database schema exactly.
''' </summary>
<Table(Name:="dbo.SalesOrder")> _
Public Class SalesOrder
Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' One shared PropertyChangingEventArgs with an empty property name is reused for every
	''' changing notification, so SendPropertyChanging allocates nothing per call; listeners learn
	''' from PropertyChanging only that some property is about to change, not which one.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	''' <summary>
	''' LINQ to SQL reads and writes these backing fields directly through each Column's Storage
	''' name, bypassing the setters, so loading a row raises no change events; renaming a field
	''' requires changing the matching Storage string too.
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
	
	Private _IndentStatusNo As Byte
	
	Private _BranchNo As System.Nullable(Of Integer)
	
	Private _PONo As String
	
	''' <summary>
	''' Leaves every field at its type default: strings are Nothing, numbers zero, Booleans False,
	''' Dates DateTime.MinValue and nullables empty, so NOT NULL string columns such as CustomerNo
	''' stay Nothing until assigned even though their attributes declare CanBeNull false.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' SalesOrderNo is the only column marked IsPrimaryKey, so it alone identifies the row that
	''' LINQ to SQL updates or deletes for this object.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property SalesOrderNo() As String
		Get
			Return Me._SalesOrderNo
		End Get
		Set
			' The shared String.Equals overload is null-safe and ordinal, so Nothing against
			' Nothing counts as unchanged and raises no events, while "abc" against "ABC" counts
			' as a change.
			If (String.Equals(Me._SalesOrderNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesOrderNo = value
				Me.SendPropertyChanged("SalesOrderNo")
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
				Me.SendPropertyChanging
				Me._SalesOrderID = value
				Me.SendPropertyChanged("SalesOrderID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderDate", DbType:="Date NOT NULL")>  _
	Public Property OrderDate() As Date
		Get
			Return Me._OrderDate
		End Get
		Set
			' The = operator on Date compares ticks and ignores Kind, so assigning the same ticks
			' with a different Kind is treated as unchanged; the column type is Date, so any
			' time-of-day part is dropped when saved.
			If ((Me._OrderDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._OrderDate = value
				Me.SendPropertyChanged("OrderDate")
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
				Me.SendPropertyChanging
				Me._ExpectedDate = value
				Me.SendPropertyChanged("ExpectedDate")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Byte matches TinyInt's 0 to 255 range, so any value this property can hold fits the column.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TermNo", DbType:="TinyInt NOT NULL")>  _
	Public Property TermNo() As Byte
		Get
			Return Me._TermNo
		End Get
		Set
			If ((Me._TermNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TermNo = value
				Me.SendPropertyChanged("TermNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipmentNo", DbType:="Int")>  _
	Public Property ShipmentNo() As System.Nullable(Of Integer)
		Get
			Return Me._ShipmentNo
		End Get
		Set
			' Nullable Equals treats two empty values as equal and an empty value as different
			' from any number, so going from Nothing to 0 raises both events while Nothing to
			' Nothing raises none.
			If (Me._ShipmentNo.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._ShipmentNo = value
				Me.SendPropertyChanged("ShipmentNo")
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
				Me.SendPropertyChanging
				Me._ShippingTypeNo = value
				Me.SendPropertyChanged("ShippingTypeNo")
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
				Me.SendPropertyChanging
				Me._ShipTo = value
				Me.SendPropertyChanged("ShipTo")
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
				Me.SendPropertyChanging
				Me._CustomerNo = value
				Me.SendPropertyChanged("CustomerNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyConvertion", DbType:="Money NOT NULL")>  _
	Public Property CurrencyConvertion() As Decimal
		Get
			Return Me._CurrencyConvertion
		End Get
		Set
			' Decimal equality ignores trailing zeros: with 1.5 stored, assigning 1.50 compares
			' equal, so no events fire and the field keeps 1.5; Money holds four decimal places,
			' so extra digits set here are not kept once saved.
			If ((Me._CurrencyConvertion = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._CurrencyConvertion = value
				Me.SendPropertyChanged("CurrencyConvertion")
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
				Me.SendPropertyChanging
				Me._SalesmanNo = value
				Me.SendPropertyChanged("SalesmanNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SubTotal", DbType:="Money NOT NULL")>  _
	Public Property SubTotal() As Decimal
		Get
			Return Me._SubTotal
		End Get
		Set
			' SubTotal, DiscountValue, TaxValue, Freight and GrandTotal are independent stored
			' values; nothing in this class keeps GrandTotal consistent with the others, so code
			' that changes one must update the rest itself.
			If ((Me._SubTotal = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._SubTotal = value
				Me.SendPropertyChanged("SubTotal")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Discount is a NOT NULL text column while DiscountValue beside it is a nullable Money amount;
	''' this class does not convert or check one against the other.
	''' </summary>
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DiscountValue", DbType:="Money")>  _
	Public Property DiscountValue() As System.Nullable(Of Decimal)
		Get
			Return Me._DiscountValue
		End Get
		Set
			If (Me._DiscountValue.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._DiscountValue = value
				Me.SendPropertyChanged("DiscountValue")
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
	
	''' <summary>
	''' Decimal(18,5) keeps five decimal places, so a rate such as 0.123456 set here is stored with
	''' only five of its six digits.
	''' </summary>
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Freight", DbType:="Money NOT NULL")>  _
	Public Property Freight() As Decimal
		Get
			Return Me._Freight
		End Get
		Set
			If ((Me._Freight = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Freight = value
				Me.SendPropertyChanged("Freight")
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
				Me.SendPropertyChanging
				Me._GrandTotal = value
				Me.SendPropertyChanged("GrandTotal")
			End If
		End Set
	End Property
	
	''' <summary>
	''' UpdateCheck.Never leaves Description out of the optimistic concurrency check, so a
	''' concurrent change to it alone does not make an update conflict, while the other columns keep
	''' the default check; SQL Server also cannot compare Text values with =, which that check would
	''' need.
	''' </summary>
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SOStatusNo", DbType:="TinyInt NOT NULL")>  _
	Public Property SOStatusNo() As Byte
		Get
			Return Me._SOStatusNo
		End Get
		Set
			If ((Me._SOStatusNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._SOStatusNo = value
				Me.SendPropertyChanged("SOStatusNo")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")>  _
	Public Property TotalPrint() As Integer
		Get
			Return Me._TotalPrint
		End Get
		Set
			If ((Me._TotalPrint = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalPrint = value
				Me.SendPropertyChanged("TotalPrint")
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
			' CreatedOn and UpdateOn are DateTime columns, unlike OrderDate, so their time of day
			' is kept; the class never fills these audit fields itself, so callers must set them
			' before saving.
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HasValidate", DbType:="Bit NOT NULL")>  _
	Public Property HasValidate() As Boolean
		Get
			Return Me._HasValidate
		End Get
		Set
			' HasValidate, ValidateBy and ValidateOn are separate fields with no rule tying them
			' together here, so a True flag can sit beside an empty ValidateOn unless callers set
			' all three at once.
			If ((Me._HasValidate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._HasValidate = value
				Me.SendPropertyChanged("HasValidate")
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
				Me.SendPropertyChanging
				Me._ValidateBy = value
				Me.SendPropertyChanged("ValidateBy")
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
				Me.SendPropertyChanging
				Me._ValidateOn = value
				Me.SendPropertyChanged("ValidateOn")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProgressPercentage", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property ProgressPercentage() As Decimal
		Get
			Return Me._ProgressPercentage
		End Get
		Set
			' Unlike the nullable PercentageTax, this Decimal(18,5) column cannot be empty and
			' defaults to zero on a new object; no range is enforced in the setter.
			If ((Me._ProgressPercentage = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ProgressPercentage = value
				Me.SendPropertyChanged("ProgressPercentage")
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
				Me.SendPropertyChanging
				Me._AuthorizationBy = value
				Me.SendPropertyChanged("AuthorizationBy")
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
				Me.SendPropertyChanging
				Me._AuthorizationOn = value
				Me.SendPropertyChanged("AuthorizationOn")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IndentStatusNo", DbType:="TinyInt NOT NULL")>  _
	Public Property IndentStatusNo() As Byte
		Get
			Return Me._IndentStatusNo
		End Get
		Set
			If ((Me._IndentStatusNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IndentStatusNo = value
				Me.SendPropertyChanged("IndentStatusNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BranchNo", DbType:="Int")>  _
	Public Property BranchNo() As System.Nullable(Of Integer)
		Get
			Return Me._BranchNo
		End Get
		Set
			If (Me._BranchNo.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._BranchNo = value
				Me.SendPropertyChanged("BranchNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PONo", DbType:="VarChar(100)")>  _
	Public Property PONo() As String
		Get
			Return Me._PONo
		End Get
		Set
			If (String.Equals(Me._PONo, value) = false) Then
				Me.SendPropertyChanging
				Me._PONo = value
				Me.SendPropertyChanged("PONo")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Raised by SendPropertyChanging before each field changes, so a handler still sees the old
	''' value on the object.
	''' </summary>
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	''' <summary>
	''' Raised by SendPropertyChanged after the field has been assigned, carrying the name of the
	''' property that changed.
	''' </summary>
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' PropertyChangingEvent is the hidden delegate field Visual Basic creates for the
	''' PropertyChanging event; the Nothing check skips raising when no handler is attached, and
	''' Overridable lets a subclass intercept every changing notification.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Unlike SendPropertyChanging, this builds new event arguments on each call because each one
	''' carries a specific property name, so the string passed by each setter must match its
	''' property exactly for bound listeners to react.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
End Class
