' Maps one row of the dbo.SalesQuotations table to a LINQ to SQL entity, so a DataContext can
' load, track and write quotation headers. Each column lives in a private field that the Column
' attribute names as Storage, so rows loaded from the database are written straight into the
' fields without going through the setters. Every setter compares the new value with the stored
' one, and only on a real change does it raise PropertyChanging, assign, and then raise
' PropertyChanged with the property's name. The change tracker relies on that order: it must hear
' "changing" while the old value is still in the field.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Binds the class to dbo.SalesQuotations, and its columns come from the Column attributes below; a
''' DataContext uses these to build its SELECT, INSERT, UPDATE and DELETE statements for this type.
''' </summary>
<global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SalesQuotations")>  _
Public Class SalesQuotation
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' One shared, read-only instance serves every change notice from every quotation, so no
	''' allocation happens per assignment; its empty property name only says that some member is
	''' about to change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = new PropertyChangingEventArgs(String.Empty)
	
	Private _SalesQuotationNo As String
	
	Private _SalesQuotationID As String
	
	Private _QuoteDate As Date
	
	Private _QuoteTo As String
	
	Private _CustomerNo As String
	
	Private _CurrencyConvertion As Decimal
	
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
	
	Private _QuoteStatusNo As Byte
	
	Private _IsClosed As Boolean
	
	Private _TotalPrint As Integer
	
	Private _CreatedBy As String
	
	Private _CreatedOn As Date
	
	Private _UpdateBy As String
	
	Private _UpdateOn As Date
	
	Private _HasValidate As Boolean
	
	Private _ValidateBy As String
	
	Private _ValidateOn As System.Nullable(Of Date)
	
	Private _AuthorizationBy As String
	
	Private _AuthorizationOn As System.Nullable(Of Date)
	
	Private _BranchNo As System.Nullable(Of Integer)
	
	''' <summary>
	''' Leaves every field at its type default: strings Nothing, numbers 0, Booleans False,
	''' nullables Nothing and dates Date.MinValue (#1/1/0001#). Set the NOT NULL fields before
	''' inserting.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' Char(10) primary key, which LINQ to SQL uses for object identity and to find the row on
	''' update or delete. A tracked entity's key must not change once it is attached. SQL Server
	''' pads char values with spaces, so a 7-character number comes back 10 long.
	''' </summary>
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesQuotationNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property SalesQuotationNo() As String
		Get
			Return Me._SalesQuotationNo
		End Get
		Set
			' String.Equals accepts Nothing on either side and compares ordinally, case-sensitive.
			' Nothing and "" count as different, so assigning "" to a field that is still Nothing
			' raises both events.
			If (String.Equals(Me._SalesQuotationNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesQuotationNo = value
				Me.SendPropertyChanged("SalesQuotationNo")
			End If
		End Set
	End Property
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesQuotationID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property SalesQuotationID() As String
		Get
			Return Me._SalesQuotationID
		End Get
		Set
			If (String.Equals(Me._SalesQuotationID, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesQuotationID = value
				Me.SendPropertyChanged("SalesQuotationID")
			End If
		End Set
	End Property
	
	''' <summary>
	''' The SQL date type keeps no time of day, but the setter compares full Date values. Going from
	''' 09:00 to 15:00 on the same day raises both events even though the stored value stays the
	''' same.
	''' </summary>
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QuoteDate", DbType:="Date NOT NULL")>  _
	Public Property QuoteDate() As Date
		Get
			Return Me._QuoteDate
		End Get
		Set
			If ((Me._QuoteDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._QuoteDate = value
				Me.SendPropertyChanged("QuoteDate")
			End If
		End Set
	End Property
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QuoteTo", DbType:="VarChar(200)")>  _
	Public Property QuoteTo() As String
		Get
			Return Me._QuoteTo
		End Get
		Set
			If (String.Equals(Me._QuoteTo, value) = false) Then
				Me.SendPropertyChanging
				Me._QuoteTo = value
				Me.SendPropertyChanged("QuoteTo")
			End If
		End Set
	End Property
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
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
	
	''' <summary>
	''' Money columns keep four decimal places; a Decimal with more digits is reduced to that scale
	''' when written.
	''' </summary>
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyConvertion", DbType:="Money NOT NULL")>  _
	Public Property CurrencyConvertion() As Decimal
		Get
			Return Me._CurrencyConvertion
		End Get
		Set
			If ((Me._CurrencyConvertion = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._CurrencyConvertion = value
				Me.SendPropertyChanged("CurrencyConvertion")
			End If
		End Set
	End Property
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SubTotal", DbType:="Money NOT NULL")>  _
	Public Property SubTotal() As Decimal
		Get
			Return Me._SubTotal
		End Get
		Set
			' Decimal equality ignores trailing zeros, so replacing 100.0 with 100.00 counts as no
			' change and raises nothing, while 100.00 to 100.01 raises both events.
			If ((Me._SubTotal = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._SubTotal = value
				Me.SendPropertyChanged("SubTotal")
			End If
		End Set
	End Property
	
	''' <summary>
	''' NOT NULL, CanBeNull false, so the row can only be written with a non-Nothing string here,
	''' even though DiscountValue beside it may be NULL.
	''' </summary>
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Discount", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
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
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DiscountValue", DbType:="Money")>  _
	Public Property DiscountValue() As System.Nullable(Of Decimal)
		Get
			Return Me._DiscountValue
		End Get
		Set
			' Nullable Equals treats two empty values as equal and an empty value as unequal to
			' any number. Nothing to Nothing raises no event, Nothing to 0 raises both, and 5 to 5
			' raises none.
			If (Me._DiscountValue.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._DiscountValue = value
				Me.SendPropertyChanged("DiscountValue")
			End If
		End Set
	End Property
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsTaxable", DbType:="Bit NOT NULL")>  _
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
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxNo", DbType:="Int")>  _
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
	''' Decimal(18,5) holds five decimal places, more than the money columns around it.
	''' </summary>
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PercentageTax", DbType:="Decimal(18,5)")>  _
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
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxValue", DbType:="Money")>  _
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
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Freight", DbType:="Money NOT NULL")>  _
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
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GrandTotal", DbType:="Money NOT NULL")>  _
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
	''' UpdateCheck.Never keeps this Text column out of the optimistic-concurrency WHERE clause,
	''' since SQL Server cannot compare text values with =. A concurrent edit to the description
	''' alone will not cause a conflict.
	''' </summary>
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)>  _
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
	
	''' <summary>
	''' TinyInt maps to Byte, range 0 to 255; assigning a larger integer fails in the conversion
	''' before the setter runs.
	''' </summary>
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QuoteStatusNo", DbType:="TinyInt NOT NULL")>  _
	Public Property QuoteStatusNo() As Byte
		Get
			Return Me._QuoteStatusNo
		End Get
		Set
			If ((Me._QuoteStatusNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._QuoteStatusNo = value
				Me.SendPropertyChanged("QuoteStatusNo")
			End If
		End Set
	End Property
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsClosed", DbType:="Bit NOT NULL")>  _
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
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPrint", DbType:="Int NOT NULL")>  _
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
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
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
	''' DateTime NOT NULL: SQL datetime starts at 1753, so an unset Date.MinValue here makes the
	''' insert fail. It must be assigned before the row is submitted.
	''' </summary>
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>  _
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
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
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
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>  _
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
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HasValidate", DbType:="Bit NOT NULL")>  _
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
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateBy", DbType:="VarChar(100)")>  _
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
	''' Nothing is stored as NULL; ValidateOn and AuthorizationOn stay Nothing until given a value.
	''' </summary>
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValidateOn", DbType:="DateTime")>  _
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
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationBy", DbType:="VarChar(100)")>  _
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
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AuthorizationOn", DbType:="DateTime")>  _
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
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BranchNo", DbType:="Int")>  _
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
	''' A DataContext that tracks this entity subscribes to PropertyChanging to copy the original
	''' values before the first edit; PropertyChanged serves other listeners such as data binding.
	''' </summary>
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Raises only while some handler is attached, passing the shared empty-named arguments.
	''' Overridable, so a derived entity can add work before each change.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent Is Nothing)) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Sends the actual property name, which the setters pass as a literal; renaming a property
	''' without changing its literal would send a stale name.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent Is Nothing)) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
End Class
