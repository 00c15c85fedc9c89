' Maps one row of the dbo.SalesReturns table to an object for LINQ to SQL and reports every
' property change to listeners. Each public property wraps a private field, and its Column
' attribute names that field as Storage, so LINQ to SQL writes the field directly when it loads a
' row and no events fire then. Every setter follows the same steps: compare old and new, call
' SendPropertyChanging, assign the field, then call SendPropertyChanged with the property's name.
' A change tracker or data binding that subscribes to the two events sees each real change exactly
' once, in that order.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System.Data.Linq

''' <summary>
''' The class is bound to dbo.SalesReturns, and SalesReturnNo is its only key column, so the row's
''' identity rests on that one value.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SalesReturns")>  _
Public Class SalesReturn
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' A single shared instance serves every PropertyChanging raise, from every object of this
	''' class. So a PropertyChanging handler learns that something is about to change but never
	''' which property.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	''' <summary>
	''' Holds the key value. The Char(10) column pads shorter values with trailing spaces when the
	''' row is read back.
	''' </summary>
	Private _SalesReturnNo As String
	
	Private _SalesReturnID As String
	
	Private _SalesReturnDate As Date
	
	Private _ARAccountNo As String
	
	Private _SalesTaxAccountNo As String
	
	Private _RealizeAccountNo As String
	
	Private _SalesTermDiscountNo As String
	
	Private _CustomerNo As String
	
	''' <summary>
	''' Stored as Decimal(18,5), so the database keeps at most five decimal places.
	''' </summary>
	Private _CurrencyConvertion As Decimal
	
	Private _IsTaxable As Boolean
	
	''' <summary>
	''' TaxNo, PercentageTax and TaxValue are all nullable, and no code here ties them to IsTaxable.
	''' A non-taxable return can still carry tax values, and a taxable one can have none.
	''' </summary>
	Private _TaxNo As System.Nullable(Of Integer)
	
	Private _PercentageTax As System.Nullable(Of Decimal)
	
	Private _TaxValue As System.Nullable(Of Decimal)
	
	Private _SubTotal As Decimal
	
	''' <summary>
	''' Discount is free text limited to 50 characters, and DiscountValue is a separate nullable
	''' amount. No code here derives either one from the other.
	''' </summary>
	Private _Discount As String
	
	Private _DiscountValue As System.Nullable(Of Decimal)
	
	Private _TotalReturn As Decimal
	
	Private _IsClosed As Boolean
	
	Private _IsPending As Boolean
	
	Private _Description As String
	
	Private _CreatedBy As String
	
	Private _CreatedOn As Date
	
	Private _UpdateBy As String
	
	Private _UpdateOn As Date
	
	Private _HasValidate As Boolean
	
	Private _ValidateBy As String
	
	Private _ValidateOn As System.Nullable(Of Date)
	
	Private _IsProcess As Boolean
	
	Private _TotalPrint As Integer
	
	Private _AuthorizationBy As String
	
	Private _AuthorizationOn As System.Nullable(Of Date)
	
	Private _BranchNo As System.Nullable(Of Integer)
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' All fields keep their type defaults. Strings start as Nothing, dates as Date.MinValue,
	''' Booleans as False, numbers as zero and nullables as Nothing. The NOT NULL string columns
	''' therefore need a value before the row is inserted.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' Marked as the primary key. LINQ to SQL identifies an attached object by this value, so
	''' changing it on an object that is already tracked is refused when changes are submitted.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesReturnNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property SalesReturnNo() As String
		Get
			Return Me._SalesReturnNo
		End Get
		Set
			' The shared String.Equals compares ordinally and accepts Nothing on either side.
			' Nothing to Nothing raises no events, while "ab" to "AB" counts as a change. A value
			' read back as "R1" plus eight padding spaces differs from "R1", so assigning "R1"
			' raises both events.
			If (String.Equals(Me._SalesReturnNo, value) = false) Then
				' The Changing notice must come before the assignment, because a tracker listening
				' here can still record the old state. Reversing these two lines would hand it the
				' new value as the original.
				Me.SendPropertyChanging
				Me._SalesReturnNo = value
				Me.SendPropertyChanged("SalesReturnNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesReturnID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property SalesReturnID() As String
		Get
			Return Me._SalesReturnID
		End Get
		Set
			If (String.Equals(Me._SalesReturnID, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesReturnID = value
				Me.SendPropertyChanged("SalesReturnID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesReturnDate", DbType:="Date NOT NULL")>  _
	Public Property SalesReturnDate() As Date
		Get
			Return Me._SalesReturnDate
		End Get
		Set
			' Date equality compares the full value, time of day included. Setting 5 March 10:00
			' over 5 March 00:00 counts as a change, yet the Date column keeps only the day.
			If ((Me._SalesReturnDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._SalesReturnDate = value
				Me.SendPropertyChanged("SalesReturnDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ARAccountNo", DbType:="Char(10)")>  _
	Public Property ARAccountNo() As String
		Get
			Return Me._ARAccountNo
		End Get
		Set
			If (String.Equals(Me._ARAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ARAccountNo = value
				Me.SendPropertyChanged("ARAccountNo")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RealizeAccountNo", DbType:="Char(10)")>  _
	Public Property RealizeAccountNo() As String
		Get
			Return Me._RealizeAccountNo
		End Get
		Set
			If (String.Equals(Me._RealizeAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._RealizeAccountNo = value
				Me.SendPropertyChanged("RealizeAccountNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesTermDiscountNo", DbType:="Char(10)")>  _
	Public Property SalesTermDiscountNo() As String
		Get
			Return Me._SalesTermDiscountNo
		End Get
		Set
			If (String.Equals(Me._SalesTermDiscountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesTermDiscountNo = value
				Me.SendPropertyChanged("SalesTermDiscountNo")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyConvertion", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property CurrencyConvertion() As Decimal
		Get
			Return Me._CurrencyConvertion
		End Get
		Set
			' Decimal equality is numeric, so replacing 1.0 with 1.00000 raises no events even
			' though the scale differs.
			If ((Me._CurrencyConvertion = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._CurrencyConvertion = value
				Me.SendPropertyChanged("CurrencyConvertion")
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
			' Nullable Equals treats two Nothing values as equal, and Nothing as different from
			' any number. Going from Nothing to 0 raises both events, and setting 0 again raises
			' none.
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
	
	''' <summary>
	''' The Money columns keep four decimal places.
	''' </summary>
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SubTotal", DbType:="Money NOT NULL")>  _
	Public Property SubTotal() As Decimal
		Get
			Return Me._SubTotal
		End Get
		Set
			If ((Me._SubTotal = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._SubTotal = value
				Me.SendPropertyChanged("SubTotal")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Unlike DiscountValue, this column rejects NULL, so it needs a string, even an empty one,
	''' before the row is saved.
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
	
	''' <summary>
	''' No code in this class sums SubTotal, TaxValue and DiscountValue into TotalReturn. Whoever
	''' changes any of those must set this total too.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalReturn", DbType:="Money NOT NULL")>  _
	Public Property TotalReturn() As Decimal
		Get
			Return Me._TotalReturn
		End Get
		Set
			If ((Me._TotalReturn = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalReturn = value
				Me.SendPropertyChanged("TotalReturn")
			End If
		End Set
	End Property
	
	''' <summary>
	''' IsClosed, IsPending, HasValidate and IsProcess are independent flags. No setter here changes
	''' one flag in response to another.
	''' </summary>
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsPending", DbType:="Bit NOT NULL")>  _
	Public Property IsPending() As Boolean
		Get
			Return Me._IsPending
		End Get
		Set
			If ((Me._IsPending = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsPending = value
				Me.SendPropertyChanged("IsPending")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX)")>  _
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
	
	''' <summary>
	''' The DateTime column cannot store Date.MinValue, which is the starting value. CreatedOn and
	''' UpdateOn must be set before insert.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>  _
	Public Property CreatedOn() As Date
		Get
			Return Me._CreatedOn
		End Get
		Set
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
	
	''' <summary>
	''' HasValidate, ValidateBy and ValidateOn are set separately. Setting the flag neither fills
	''' nor clears the name or the time.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HasValidate", DbType:="Bit NOT NULL")>  _
	Public Property HasValidate() As Boolean
		Get
			Return Me._HasValidate
		End Get
		Set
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
	
	''' <summary>
	''' Nothing here means no time is recorded. The Nullable Equals check treats two Nothing values
	''' as unchanged.
	''' </summary>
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsProcess", DbType:="Bit NOT NULL")>  _
	Public Property IsProcess() As Boolean
		Get
			Return Me._IsProcess
		End Get
		Set
			If ((Me._IsProcess = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsProcess = value
				Me.SendPropertyChanged("IsProcess")
			End If
		End Set
	End Property
	
	''' <summary>
	''' A plain counter with no bounds check. Callers raise it themselves, and any Integer,
	''' including a negative one, is accepted.
	''' </summary>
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
	
	''' <summary>
	''' AuthorizationBy and AuthorizationOn are both nullable and are set independently, like the
	''' validation pair.
	''' </summary>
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
	
	''' <summary>
	''' BranchNo is nullable. Moving between Nothing and any number raises both events, and 0 is
	''' distinct from Nothing.
	''' </summary>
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
	
	''' <summary>
	''' Tests the hidden PropertyChangingEvent delegate that Visual Basic creates for the event, so
	''' nothing is raised when nobody listens. Because it is Overridable, a derived class can
	''' intercept every pre-change notice in one place.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Unlike the Changing side, this creates a new args object on each call carrying the name the
	''' setter passed. Binding and tracking match that name to a property, so each setter's literal
	''' has to stay equal to its property's name.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
