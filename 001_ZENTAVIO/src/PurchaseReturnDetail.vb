' Maps one row of dbo.PurchaseReturnDetails, a line of a purchase return, to an object through
' LINQ to SQL attributes. Each line carries an optional link back to a purchase line and a receipt
' line, plus inventory and cost-of-goods accounts, product, quantities, unit, prices, warehouse
' and optional size and weight figures. Each setter compares the new value with the stored field,
' and only on a real change raises PropertyChanging, writes the field, then raises PropertyChanged
' with the property name. No member here derives one value from another: quantities, prices and
' totals are stored exactly as assigned, so any caller must keep them consistent. The Storage
' names let LINQ to SQL fill the private fields directly when loading, without raising events.
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.PurchaseReturnDetails")> _
Public Class PurchaseReturnDetail
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

#Region " Private Fields "
	Private _PurchaseReturnDetailNo As String

	Private _PurchaseReturnNo As String

	Private _PurchaseNo As String

	Private _PurchaseDetailNo As String

	Private _ReceiptDetailNo As String

	Private _ReceiptNo As String

	Private _InventoryAccountNo As String

	Private _COGSAccountNo As String

	Private _ProductNo As String

	Private _ProductName As String

	Private _Qty As Decimal

	Private _ConvertionValue As Decimal

	Private _TotalQty As Decimal

	Private _IsTaxable As Boolean

	Private _UnitName As String

	Private _Price As Decimal

	Private _COGSPrice As Decimal

	Private _Total As Decimal

	Private _WarehouseNo As String

	Private _IsClosed As Boolean

	Private _Description As String

	Private _Weight As System.Nullable(Of Decimal)

	Private _Length As System.Nullable(Of Decimal)

	Private _Width As System.Nullable(Of Decimal)

	Private _Height As System.Nullable(Of Decimal)
#End Region

	''' <summary>
	''' Declared outside the region but mapped like the other fields; it starts at 0 until assigned.
	''' </summary>
	Private _RowStatus As Integer

	''' <summary>
	''' Leaves every field at its default: strings are Nothing, decimals 0, Booleans False and the
	''' nullable size fields empty, with no events raised.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' The only key column, so it alone identifies the row in generated updates and deletes. The
	''' ordinal, case-sensitive String.Equals test means "R1" to "r1" is a change, while Nothing to
	''' Nothing is not.
	''' </summary>
	<Column(Storage:="_PurchaseReturnDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
	Public Property PurchaseReturnDetailNo() As String
		Get
			Return Me._PurchaseReturnDetailNo
		End Get
		Set(ByVal value As String)
			If ((String.Equals(Me._PurchaseReturnDetailNo, value) = False)) Then
				Me.SendPropertyChanging()
				Me._PurchaseReturnDetailNo = value
				Me.SendPropertyChanged("PurchaseReturnDetailNo")
			End If
		End Set
	End Property

	''' <summary>
	''' The header number is required. Submitting Nothing here would break the NOT NULL column.
	''' </summary>
	<Column(Storage:="_PurchaseReturnNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
	Public Property PurchaseReturnNo() As String
		Get
			Return Me._PurchaseReturnNo
		End Get
		Set(ByVal value As String)
			If ((String.Equals(Me._PurchaseReturnNo, value) = False)) Then
				Me.SendPropertyChanging()
				Me._PurchaseReturnNo = value
				Me.SendPropertyChanged("PurchaseReturnNo")
			End If
		End Set
	End Property

	''' <summary>
	''' From here through COGSAccountNo the columns allow NULL, so these references may stay Nothing
	''' on a return line; String.Equals treats two Nothing values as equal and raises no events.
	''' </summary>
	<Column(Storage:="_PurchaseNo", DbType:="Char(10)")> _
	Public Property PurchaseNo() As String
		Get
			Return Me._PurchaseNo
		End Get
		Set(ByVal value As String)
			If ((String.Equals(Me._PurchaseNo, value) = False)) Then
				Me.SendPropertyChanging()
				Me._PurchaseNo = value
				Me.SendPropertyChanged("PurchaseNo")
			End If
		End Set
	End Property

	<Column(Storage:="_PurchaseDetailNo", DbType:="Char(15)")> _
	Public Property PurchaseDetailNo() As String
		Get
			Return Me._PurchaseDetailNo
		End Get
		Set(ByVal value As String)
			If ((String.Equals(Me._PurchaseDetailNo, value) = False)) Then
				Me.SendPropertyChanging()
				Me._PurchaseDetailNo = value
				Me.SendPropertyChanged("PurchaseDetailNo")
			End If
		End Set
	End Property

	<Column(Storage:="_ReceiptDetailNo", DbType:="Char(15)")> _
	Public Property ReceiptDetailNo() As String
		Get
			Return Me._ReceiptDetailNo
		End Get
		Set(ByVal value As String)
			If ((String.Equals(Me._ReceiptDetailNo, value) = False)) Then
				Me.SendPropertyChanging()
				Me._ReceiptDetailNo = value
				Me.SendPropertyChanged("ReceiptDetailNo")
			End If
		End Set
	End Property

	<Column(Storage:="_ReceiptNo", DbType:="Char(10)")> _
	Public Property ReceiptNo() As String
		Get
			Return Me._ReceiptNo
		End Get
		Set(ByVal value As String)
			If ((String.Equals(Me._ReceiptNo, value) = False)) Then
				Me.SendPropertyChanging()
				Me._ReceiptNo = value
				Me.SendPropertyChanged("ReceiptNo")
			End If
		End Set
	End Property

	<Column(Storage:="_InventoryAccountNo", DbType:="Char(10)")> _
	Public Property InventoryAccountNo() As String
		Get
			Return Me._InventoryAccountNo
		End Get
		Set(ByVal value As String)
			If ((String.Equals(Me._InventoryAccountNo, value) = False)) Then
				Me.SendPropertyChanging()
				Me._InventoryAccountNo = value
				Me.SendPropertyChanged("InventoryAccountNo")
			End If
		End Set
	End Property

	<Column(Storage:="_COGSAccountNo", DbType:="Char(10)")> _
	Public Property COGSAccountNo() As String
		Get
			Return Me._COGSAccountNo
		End Get
		Set(ByVal value As String)
			If ((String.Equals(Me._COGSAccountNo, value) = False)) Then
				Me.SendPropertyChanging()
				Me._COGSAccountNo = value
				Me.SendPropertyChanged("COGSAccountNo")
			End If
		End Set
	End Property

	''' <summary>
	''' A Char(10) value loaded from SQL Server comes back padded with trailing spaces, so assigning
	''' the same product number unpadded counts as a change.
	''' </summary>
	<Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
	Public Property ProductNo() As String
		Get
			Return Me._ProductNo
		End Get
		Set(ByVal value As String)
			If ((String.Equals(Me._ProductNo, value) = False)) Then
				Me.SendPropertyChanging()
				Me._ProductNo = value
				Me.SendPropertyChanged("ProductNo")
			End If
		End Set
	End Property

	''' <summary>
	''' VarChar keeps text as given without padding, but it must be set before submitting because
	''' the column is NOT NULL.
	''' </summary>
	<Column(Storage:="_ProductName", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)> _
	Public Property ProductName() As String
		Get
			Return Me._ProductName
		End Get
		Set(ByVal value As String)
			If ((String.Equals(Me._ProductName, value) = False)) Then
				Me.SendPropertyChanging()
				Me._ProductName = value
				Me.SendPropertyChanged("ProductName")
			End If
		End Set
	End Property

	''' <summary>
	''' Decimal(18,5) keeps five decimal places, so 2.123456 is saved as 2.12346. Setting 2.50 over
	''' a stored 2.5 raises no events because Decimal equality is numeric.
	''' </summary>
	<Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")> _
	Public Property Qty() As Decimal
		Get
			Return Me._Qty
		End Get
		Set(ByVal value As Decimal)
			If ((Me._Qty = value) = False) Then
				Me.SendPropertyChanging()
				Me._Qty = value
				Me.SendPropertyChanged("Qty")
			End If
		End Set
	End Property

	<Column(Storage:="_ConvertionValue", DbType:="Decimal(18,5) NOT NULL")> _
	Public Property ConvertionValue() As Decimal
		Get
			Return Me._ConvertionValue
		End Get
		Set(ByVal value As Decimal)
			If ((Me._ConvertionValue = value) = False) Then
				Me.SendPropertyChanging()
				Me._ConvertionValue = value
				Me.SendPropertyChanged("ConvertionValue")
			End If
		End Set
	End Property

	''' <summary>
	''' Stored independently of Qty and ConvertionValue. Changing either of those leaves TotalQty as
	''' it was until it is assigned too.
	''' </summary>
	<Column(Storage:="_TotalQty", DbType:="Decimal(18,5) NOT NULL")> _
	Public Property TotalQty() As Decimal
		Get
			Return Me._TotalQty
		End Get
		Set(ByVal value As Decimal)
			If ((Me._TotalQty = value) = False) Then
				Me.SendPropertyChanging()
				Me._TotalQty = value
				Me.SendPropertyChanged("TotalQty")
			End If
		End Set
	End Property

	<Column(Storage:="_IsTaxable", DbType:="Bit NOT NULL")> _
	Public Property IsTaxable() As Boolean
		Get
			Return Me._IsTaxable
		End Get
		Set(ByVal value As Boolean)
			If ((Me._IsTaxable = value) = False) Then
				Me.SendPropertyChanging()
				Me._IsTaxable = value
				Me.SendPropertyChanged("IsTaxable")
			End If
		End Set
	End Property

	''' <summary>
	''' Only three characters fit. A unit name is padded to that width when read back, so "PC"
	''' returns with a trailing space.
	''' </summary>
	<Column(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=False)> _
	Public Property UnitName() As String
		Get
			Return Me._UnitName
		End Get
		Set(ByVal value As String)
			If ((String.Equals(Me._UnitName, value) = False)) Then
				Me.SendPropertyChanging()
				Me._UnitName = value
				Me.SendPropertyChanged("UnitName")
			End If
		End Set
	End Property

	''' <summary>
	''' The Money column keeps four decimal places, unlike COGSPrice's five. For example, 10.123456
	''' is saved here as 10.1235, but as 10.12346 in COGSPrice.
	''' </summary>
	<Column(Storage:="_Price", DbType:="Money NOT NULL")> _
	Public Property Price() As Decimal
		Get
			Return Me._Price
		End Get
		Set(ByVal value As Decimal)
			If ((Me._Price = value) = False) Then
				Me.SendPropertyChanging()
				Me._Price = value
				Me.SendPropertyChanged("Price")
			End If
		End Set
	End Property

	<Column(Storage:="_COGSPrice", DbType:="Decimal(18,5) NOT NULL")> _
	Public Property COGSPrice() As Decimal
		Get
			Return Me._COGSPrice
		End Get
		Set(ByVal value As Decimal)
			If ((Me._COGSPrice = value) = False) Then
				Me.SendPropertyChanging()
				Me._COGSPrice = value
				Me.SendPropertyChanged("COGSPrice")
			End If
		End Set
	End Property

	''' <summary>
	''' Stored as given, like Price and Qty; nothing in this class recomputes it when either of them
	''' changes.
	''' </summary>
	<Column(Storage:="_Total", DbType:="Money NOT NULL")> _
	Public Property Total() As Decimal
		Get
			Return Me._Total
		End Get
		Set(ByVal value As Decimal)
			If ((Me._Total = value) = False) Then
				Me.SendPropertyChanging()
				Me._Total = value
				Me.SendPropertyChanged("Total")
			End If
		End Set
	End Property

	<Column(Storage:="_WarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=False)> _
	Public Property WarehouseNo() As String
		Get
			Return Me._WarehouseNo
		End Get
		Set(ByVal value As String)
			If ((String.Equals(Me._WarehouseNo, value) = False)) Then
				Me.SendPropertyChanging()
				Me._WarehouseNo = value
				Me.SendPropertyChanged("WarehouseNo")
			End If
		End Set
	End Property

	''' <summary>
	''' Bit NOT NULL maps to a plain Boolean, so a new line starts as False and submits as False
	''' unless set.
	''' </summary>
	<Column(Storage:="_IsClosed", DbType:="Bit NOT NULL")> _
	Public Property IsClosed() As Boolean
		Get
			Return Me._IsClosed
		End Get
		Set(ByVal value As Boolean)
			If ((Me._IsClosed = value) = False) Then
				Me.SendPropertyChanging()
				Me._IsClosed = value
				Me.SendPropertyChanged("IsClosed")
			End If
		End Set
	End Property

	''' <summary>
	''' UpdateCheck.Never leaves this column out of the original-value WHERE clause used for
	''' optimistic concurrency on updates. SQL Server cannot compare Text values with equality, and
	''' a concurrent edit to only this column is not detected.
	''' </summary>
	<Column(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)> _
	Public Property Description() As String
		Get
			Return Me._Description
		End Get
		Set(ByVal value As String)
			If ((String.Equals(Me._Description, value) = False)) Then
				Me.SendPropertyChanging()
				Me._Description = value
				Me.SendPropertyChanged("Description")
			End If
		End Set
	End Property

	''' <summary>
	''' Nullable.Equals treats an empty value as equal only to another empty value, so moving
	''' between Nothing and 0 raises both events, while 3.0 over 3 raises none.
	''' </summary>
	<Column(Storage:="_Weight", DbType:="Decimal(18,5)")> _
	Public Property Weight() As System.Nullable(Of Decimal)
		Get
			Return Me._Weight
		End Get
		Set(ByVal value As System.Nullable(Of Decimal))
			If ((Me._Weight.Equals(value) = False)) Then
				Me.SendPropertyChanging()
				Me._Weight = value
				Me.SendPropertyChanged("Weight")
			End If
		End Set
	End Property

	<Column(Storage:="_Length", DbType:="Decimal(18,5)")> _
	Public Property Length() As System.Nullable(Of Decimal)
		Get
			Return Me._Length
		End Get
		Set(ByVal value As System.Nullable(Of Decimal))
			If ((Me._Length.Equals(value) = False)) Then
				Me.SendPropertyChanging()
				Me._Length = value
				Me.SendPropertyChanged("Length")
			End If
		End Set
	End Property

	<Column(Storage:="_Width", DbType:="Decimal(18,5)")> _
	Public Property Width() As System.Nullable(Of Decimal)
		Get
			Return Me._Width
		End Get
		Set(ByVal value As System.Nullable(Of Decimal))
			If ((Me._Width.Equals(value) = False)) Then
				Me.SendPropertyChanging()
				Me._Width = value
				Me.SendPropertyChanged("Width")
			End If
		End Set
	End Property

	<Column(Storage:="_Height", DbType:="Decimal(18,5)")> _
	Public Property Height() As System.Nullable(Of Decimal)
		Get
			Return Me._Height
		End Get
		Set(ByVal value As System.Nullable(Of Decimal))
			If ((Me._Height.Equals(value) = False)) Then
				Me.SendPropertyChanging()
				Me._Height = value
				Me.SendPropertyChanged("Height")
			End If
		End Set
	End Property

	''' <summary>
	''' Like every column not marked otherwise, RowStatus takes part in the concurrency check, so an
	''' update fails with a conflict if another writer changed it since loading.
	''' </summary>
	<Column(Storage:="_RowStatus", DbType:="Int NOT NULL")> _
	Public Property RowStatus() As Integer
		Get
			Return Me._RowStatus
		End Get
		Set(ByVal value As Integer)
			' The plain inequality gives the same result as the negated-equality form the other
			' setters use.
			If Me._RowStatus <> value Then
				Me.SendPropertyChanging()
				Me._RowStatus = value
				Me.SendPropertyChanged("RowStatus")
			End If
		End Set
	End Property

	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

	''' <summary>
	''' Runs before any field is written and reuses the shared empty-name args, so listeners cannot
	''' tell which of the many properties is about to change.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		' The check against the hidden PropertyChangingEvent delegate skips raising when no
		' handler is attached.
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	''' <summary>
	''' Runs after the field is written; it allocates new args carrying the setter's literal
	''' property name.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub

	''' <summary>
	''' One instance serves every entity of this class because the empty property name never
	''' changes.
	''' </summary>
	Private Shared emptyChangingEventArgs As New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
End Class
