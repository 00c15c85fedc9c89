' LINQ to SQL entity classes that each map one database table: journal voucher detail rows,
' currencies with their ledger account columns, cities and countries. Each column property reads
' and writes a private field named in its Storage attribute. Each setter compares the new value
' with the stored one and, only when they differ, raises PropertyChanging, writes the field, then
' raises PropertyChanged with the property name. The DataContext change tracker uses that order to
' record original values before an edit and to decide which rows to update on submit. None of the
' classes declares associations, so related rows are joined through their key values.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel

''' <summary>
''' Each instance is one row of dbo.JournalVoucherDetails, identified by JournalVoucherDetailNo.
''' JournalVoucherNo and AccountNo are plain columns with no association attributes, so the matching
''' voucher or account must be looked up by value.
''' </summary>
<TableAttribute(Name:="dbo.JournalVoucherDetails")>  _
Public Class JournalVoucherDetail
    Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' LINQ to SQL writes this field directly when it materializes a row, because the Storage
	''' attribute names it, so loading raises no change events. Renaming a field means updating the
	''' Storage string that points to it.
	''' </summary>
	Private _JournalVoucherDetailNo As String
	
	Private _JournalVoucherNo As String
	
	Private _AccountNo As String
	
	''' <summary>
	''' Nothing here maps to SQL NULL in a nullable Date column.
	''' </summary>
	Private _ReconciledDate As System.Nullable(Of Date)
	
	''' <summary>
	''' Debit and Credit are separate non-null Money columns, each defaulting to 0 in a new object.
	''' Nothing in this class stops both from being nonzero on one row.
	''' </summary>
	Private _Debit As Decimal
	
	Private _Credit As Decimal
	
	Private _Description As String
	
	Private _Rate As Decimal
	
	Private _AuthorizationBy As String
	
	Private _AuthorizationOn As System.Nullable(Of Date)
	
	''' <summary>
	''' Nothing is initialized here, so strings start as Nothing, decimals as 0 and the nullable
	''' dates as Nothing. The NOT NULL string columns need values before the object is inserted.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' Char(15) is fixed length, so values read back are padded with trailing spaces. The ordinal
	''' String.Equals check in the setter treats "JV1" and its padded form as different values, so
	''' assigning the short form to a loaded row raises both events.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JournalVoucherDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property JournalVoucherDetailNo() As String
		Get
			Return Me._JournalVoucherDetailNo
		End Get
		Set
			' PropertyChanging must fire before the field is written so the tracker can copy the
			' old value first. Assigning an equal value skips both events and leaves the row
			' unmodified.
			If (String.Equals(Me._JournalVoucherDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._JournalVoucherDetailNo = value
				Me.SendPropertyChanged("JournalVoucherDetailNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_JournalVoucherNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property JournalVoucherNo() As String
		Get
			Return Me._JournalVoucherNo
		End Get
		Set
			If (String.Equals(Me._JournalVoucherNo, value) = false) Then
				Me.SendPropertyChanging
				Me._JournalVoucherNo = value
				Me.SendPropertyChanged("JournalVoucherNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property AccountNo() As String
		Get
			Return Me._AccountNo
		End Get
		Set
			If (String.Equals(Me._AccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._AccountNo = value
				Me.SendPropertyChanged("AccountNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReconciledDate", DbType:="Date")>  _
	Public Property ReconciledDate() As System.Nullable(Of Date)
		Get
			Return Me._ReconciledDate
		End Get
		Set
			' Nullable Equals treats two Nothing values as equal and Nothing against any date as
			' unequal. Clearing an already empty date therefore does nothing, while setting a date
			' on an empty field raises both events.
			If (Me._ReconciledDate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._ReconciledDate = value
				Me.SendPropertyChanged("ReconciledDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Debit", DbType:="Money NOT NULL")>  _
	Public Property Debit() As Decimal
		Get
			Return Me._Debit
		End Get
		Set
			' Decimal equality ignores scale, so 1.0 = 1.00 is True. Assigning 1.00 over a stored
			' 1.0 raises no events and keeps the old value.
			If ((Me._Debit = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Debit = value
				Me.SendPropertyChanged("Debit")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Credit", DbType:="Money NOT NULL")>  _
	Public Property Credit() As Decimal
		Get
			Return Me._Credit
		End Get
		Set
			If ((Me._Credit = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Credit = value
				Me.SendPropertyChanged("Credit")
			End If
		End Set
	End Property
	
	''' <summary>
	''' VarChar(MAX) puts no practical length limit on the text, unlike the sized Char and VarChar
	''' columns in this class.
	''' </summary>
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Rate", DbType:="Money NOT NULL")>  _
	Public Property Rate() As Decimal
		Get
			Return Me._Rate
		End Get
		Set
			If ((Me._Rate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Rate = value
				Me.SendPropertyChanged("Rate")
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
	
	''' <summary>
	''' This column is DateTime and keeps the time of day. ReconciledDate maps to a Date column,
	''' which keeps only the day, so any time part it holds is dropped when saved.
	''' </summary>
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
	''' LINQ to SQL subscribes to these two events when the object is attached to a DataContext. The
	''' same pair is implemented identically in every class here.
	''' </summary>
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Every call passes the one shared args object with an empty property name. Handlers learn
	''' that some property is about to change, but not which one.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		' PropertyChangingEvent is the hidden delegate field VB creates for the event. It is
		' Nothing while no handler is attached, so the check skips the raise for detached objects.
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' A new args object carries the exact property name, so bindings can refresh just that column.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	''' <summary>
	''' The instance is shared by all objects of this class and created once, when the class is
	''' first used.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
End Class

''' <summary>
''' Each instance is one row of dbo.Currency, keyed by CurrencyNo. The other columns are a name, a
''' symbol, a default flag and a set of nullable ledger account numbers.
''' </summary>
<TableAttribute(Name:="dbo.Currency")>  _
Public Class Currency
    Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' The key is not marked as database generated, so LINQ to SQL inserts whatever value is held
	''' here, which is 0 unless assigned.
	''' </summary>
	Private _CurrencyNo As Integer
	
	Private _CurrencyName As String
	
	Private _CurrencySymbol As String
	
	''' <summary>
	''' Nothing in this class ensures that only one currency has IsDefault set. Setting it on one
	''' object leaves the others as they are.
	''' </summary>
	Private _IsDefault As Boolean
	
	''' <summary>
	''' The account columns are nullable Char(10), the same width as AccountNo in
	''' JournalVoucherDetail. Nothing means no account is stored for that role, and values read back
	''' carry space padding up to 10 characters.
	''' </summary>
	Private _SalesDPAccountNo As String
	
	Private _SalesReturnAccountNo As String
	
	Private _ForeignExchangeAccountNo As String
	
	Private _SalesDiscountAccountNo As String
	
	Private _ARAccountNo As String
	
	Private _FineAccountNo As String
	
	Private _FineDiscountAccountNo As String
	
	Private _PaymentDiscountAccountNo As String
	
	Private _PurchaseAccountNo As String
	
	Private _PurchaseReturnAccountNo As String
	
	Private _PurchaseDPAccountNo As String
	
	Private _PurchaseDiscountAccountNo As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property CurrencyNo() As Integer
		Get
			Return Me._CurrencyNo
		End Get
		Set
			' LINQ to SQL does not allow the identity member of a tracked object to change. Assign
			' the key before the object is attached or inserted.
			If ((Me._CurrencyNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._CurrencyNo = value
				Me.SendPropertyChanged("CurrencyNo")
			End If
		End Set
	End Property
	
	''' <summary>
	''' VarChar(5) limits names to five characters, and CanBeNull:=false makes LINQ to SQL treat
	''' Nothing as invalid for this column.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencyName", DbType:="VarChar(5) NOT NULL", CanBeNull:=false)>  _
	Public Property CurrencyName() As String
		Get
			Return Me._CurrencyName
		End Get
		Set
			If (String.Equals(Me._CurrencyName, value) = false) Then
				Me.SendPropertyChanging
				Me._CurrencyName = value
				Me.SendPropertyChanged("CurrencyName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CurrencySymbol", DbType:="VarChar(5) NOT NULL", CanBeNull:=false)>  _
	Public Property CurrencySymbol() As String
		Get
			Return Me._CurrencySymbol
		End Get
		Set
			If (String.Equals(Me._CurrencySymbol, value) = false) Then
				Me.SendPropertyChanging
				Me._CurrencySymbol = value
				Me.SendPropertyChanged("CurrencySymbol")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsDefault", DbType:="Bit NOT NULL")>  _
	Public Property IsDefault() As Boolean
		Get
			Return Me._IsDefault
		End Get
		Set
			' The Boolean comparison means that setting IsDefault to its current value raises no
			' events.
			If ((Me._IsDefault = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsDefault = value
				Me.SendPropertyChanged("IsDefault")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesDPAccountNo", DbType:="Char(10)")>  _
	Public Property SalesDPAccountNo() As String
		Get
			Return Me._SalesDPAccountNo
		End Get
		Set
			If (String.Equals(Me._SalesDPAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesDPAccountNo = value
				Me.SendPropertyChanged("SalesDPAccountNo")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ForeignExchangeAccountNo", DbType:="Char(10)")>  _
	Public Property ForeignExchangeAccountNo() As String
		Get
			Return Me._ForeignExchangeAccountNo
		End Get
		Set
			If (String.Equals(Me._ForeignExchangeAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ForeignExchangeAccountNo = value
				Me.SendPropertyChanged("ForeignExchangeAccountNo")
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
				Me.SendPropertyChanging
				Me._SalesDiscountAccountNo = value
				Me.SendPropertyChanged("SalesDiscountAccountNo")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FineAccountNo", DbType:="Char(10)")>  _
	Public Property FineAccountNo() As String
		Get
			Return Me._FineAccountNo
		End Get
		Set
			If (String.Equals(Me._FineAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._FineAccountNo = value
				Me.SendPropertyChanged("FineAccountNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FineDiscountAccountNo", DbType:="Char(10)")>  _
	Public Property FineDiscountAccountNo() As String
		Get
			Return Me._FineDiscountAccountNo
		End Get
		Set
			If (String.Equals(Me._FineDiscountAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._FineDiscountAccountNo = value
				Me.SendPropertyChanged("FineDiscountAccountNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PaymentDiscountAccountNo", DbType:="Char(10)")>  _
	Public Property PaymentDiscountAccountNo() As String
		Get
			Return Me._PaymentDiscountAccountNo
		End Get
		Set
			If (String.Equals(Me._PaymentDiscountAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._PaymentDiscountAccountNo = value
				Me.SendPropertyChanged("PaymentDiscountAccountNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseAccountNo", DbType:="Char(10)")>  _
	Public Property PurchaseAccountNo() As String
		Get
			Return Me._PurchaseAccountNo
		End Get
		Set
			If (String.Equals(Me._PurchaseAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._PurchaseAccountNo = value
				Me.SendPropertyChanged("PurchaseAccountNo")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseDPAccountNo", DbType:="Char(10)")>  _
	Public Property PurchaseDPAccountNo() As String
		Get
			Return Me._PurchaseDPAccountNo
		End Get
		Set
			If (String.Equals(Me._PurchaseDPAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._PurchaseDPAccountNo = value
				Me.SendPropertyChanged("PurchaseDPAccountNo")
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
				Me.SendPropertyChanging
				Me._PurchaseDiscountAccountNo = value
				Me.SendPropertyChanged("PurchaseDiscountAccountNo")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' It raises the shared argument with an empty name, the same as in JournalVoucherDetail, so
	''' the tracker snapshots the whole row rather than one property.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
End Class

''' <summary>
''' Each instance is one row of dbo.Cities: an integer key supplied by the caller and a required
''' name of up to 250 characters. It has no column linking it to a country.
''' </summary>
<TableAttribute(Name:="dbo.Cities")>  _
Public Class City
    Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private _CityNo As Integer
	
	Private _CityName As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' Like CurrencyNo, this key is not database generated and must be set before insert. Changing
	''' it after the object is tracked is not allowed.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CityNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property CityNo() As Integer
		Get
			Return Me._CityNo
		End Get
		Set
			If ((Me._CityNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._CityNo = value
				Me.SendPropertyChanged("CityNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CityName", DbType:="VarChar(250) NOT NULL", CanBeNull:=false)>  _
	Public Property CityName() As String
		Get
			Return Me._CityName
		End Get
		Set
			' Comparison is ordinal and case sensitive, so changing "paris" to "Paris" counts as a
			' change and raises both events.
			If (String.Equals(Me._CityName, value) = false) Then
				Me.SendPropertyChanging
				Me._CityName = value
				Me.SendPropertyChanged("CityName")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			' The event is raised only when a handler is attached. Unattached City objects can be
			' edited freely without any notification.
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
End Class

''' <summary>
''' Each instance is one row of dbo.Countries, built the same way as City: a caller-supplied integer
''' key and a required name of up to 250 characters.
''' </summary>
<TableAttribute(Name:="dbo.Countries")>  _
Public Class Country
    Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private _CountryNo As Integer
	
	Private _CountryName As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' CountryNo is the identity LINQ to SQL uses to match this object to its row, so it must be
	''' unique and fixed once the object is tracked.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CountryNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property CountryNo() As Integer
		Get
			Return Me._CountryNo
		End Get
		Set
			If ((Me._CountryNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._CountryNo = value
				Me.SendPropertyChanged("CountryNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CountryName", DbType:="VarChar(250) NOT NULL", CanBeNull:=false)>  _
	Public Property CountryName() As String
		Get
			Return Me._CountryName
		End Get
		Set
			' Assigning Nothing over a stored name counts as a change and raises both events. The
			' NOT NULL column then rejects it on submit.
			If (String.Equals(Me._CountryName, value) = false) Then
				Me.SendPropertyChanging
				Me._CountryName = value
				Me.SendPropertyChanged("CountryName")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	''' <summary>
	''' The shared empty-name args object is specific to Country. The four classes keep separate
	''' instances, one per class, each created on that class's first use.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
End Class
