' Maps database rows to objects for LINQ to SQL: one class per table or view, with each private
' field tied to a column through a ColumnAttribute whose Storage points at that field. Branch and
' POSFeedbackGuest are editable table entities. Their setters raise PropertyChanging before
' writing a field and PropertyChanged after, so a change tracker can record the old value before
' it is lost. The three view classes carry no key and no notifications; their setters only store
' the value. No class shares state with another, and nothing must be called in a set order.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
''' <summary>
''' The table entity for dbo.Branches, keyed on BranchNo; only the two nullable columns
''' (DefaultSalesLevelPrice and RegionNo) and the three text columns without CanBeNull:=false
''' (Address, Phone and Telephone) accept database NULL.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Branches")>  _
Public Class Branch
	Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' A single shared args object with an empty property name is reused for every PropertyChanging
	''' raise, so listeners learn that some property is about to change but not which one; this
	''' avoids an allocation per setter call.
	''' </summary>
	Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _BranchNo As Integer
	
	Private _BranchName As String
	
	Private _CityNo As Integer
	
	Private _ProvinceNo As Integer
	
	Private _CountryNo As Integer
	
	Private _Address As String
	
	Private _Phone As String
	
	Private _Telephone As String
	
	Private _DefaultSalesLevelPrice As Global.System.Nullable(Of Integer)
	
	Private _RegionNo As Global.System.Nullable(Of Integer)
	
	''' <summary>
	''' Sets no defaults, so a new Branch starts with its Integer columns at 0 and its strings and
	''' nullable columns at Nothing until assigned or loaded.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' The sole IsPrimaryKey column, so this value is the row's identity for LINQ to SQL; changing
	''' it on an entity already loaded from the database alters which row it stands for.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BranchNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property BranchNo() As Integer
		Get
			Return Me._BranchNo
		End Get
		Set
			' Assigning the value already held is a no-op: no events fire and the entity is not
			' marked as changed.
			If ((Me._BranchNo = value)  _
						=false) Then
				' Changing must be raised while the old value is still in the field, and Changed
				' only after the write, so listeners see the before and after states in that
				' order.
				Me.SendPropertyChanging
				Me._BranchNo = value
				Me.SendPropertyChanged("BranchNo")
			End If
		End Set
	End Property
	
	''' <summary>
	''' CanBeNull:=false marks the column as required, so leaving BranchName as Nothing on a row
	''' that is submitted conflicts with the VarChar(250) NOT NULL column.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BranchName", DbType:="VarChar(250) NOT NULL", CanBeNull:=false)>  _
	Public Property BranchName() As String
		Get
			Return Me._BranchName
		End Get
		Set
			' The shared String.Equals accepts Nothing on either side and compares ordinally, so
			' Nothing to Nothing counts as no change, while "Main" to "main" counts as a change
			' and raises both events.
			If (String.Equals(Me._BranchName, value) = false) Then
				Me.SendPropertyChanging
				Me._BranchName = value
				Me.SendPropertyChanged("BranchName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CityNo", DbType:="Int NOT NULL")>  _
	Public Property CityNo() As Integer
		Get
			Return Me._CityNo
		End Get
		Set
			If ((Me._CityNo = value)  _
						=false) Then
				Me.SendPropertyChanging
				Me._CityNo = value
				Me.SendPropertyChanged("CityNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProvinceNo", DbType:="Int NOT NULL")>  _
	Public Property ProvinceNo() As Integer
		Get
			Return Me._ProvinceNo
		End Get
		Set
			If ((Me._ProvinceNo = value)  _
						=false) Then
				Me.SendPropertyChanging
				Me._ProvinceNo = value
				Me.SendPropertyChanged("ProvinceNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CountryNo", DbType:="Int NOT NULL")>  _
	Public Property CountryNo() As Integer
		Get
			Return Me._CountryNo
		End Get
		Set
			If ((Me._CountryNo = value)  _
						=false) Then
				Me.SendPropertyChanging
				Me._CountryNo = value
				Me.SendPropertyChanged("CountryNo")
			End If
		End Set
	End Property
	
	''' <summary>
	''' With no CanBeNull:=false here, Nothing is a valid value that maps to a NULL Address column.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Address", DbType:="VarChar(200)")>  _
	Public Property Address() As String
		Get
			Return Me._Address
		End Get
		Set
			If (String.Equals(Me._Address, value) = false) Then
				Me.SendPropertyChanging
				Me._Address = value
				Me.SendPropertyChanged("Address")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Phone", DbType:="VarChar(100)")>  _
	Public Property Phone() As String
		Get
			Return Me._Phone
		End Get
		Set
			If (String.Equals(Me._Phone, value) = false) Then
				Me.SendPropertyChanging
				Me._Phone = value
				Me.SendPropertyChanged("Phone")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Telephone", DbType:="VarChar(100)")>  _
	Public Property Telephone() As String
		Get
			Return Me._Telephone
		End Get
		Set
			If (String.Equals(Me._Telephone, value) = false) Then
				Me.SendPropertyChanging
				Me._Telephone = value
				Me.SendPropertyChanged("Telephone")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Nullable because the Int column allows NULL; Nothing means no value has been stored.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DefaultSalesLevelPrice", DbType:="Int")>  _
	Public Property DefaultSalesLevelPrice() As Global.System.Nullable(Of Integer)
		Get
			Return Me._DefaultSalesLevelPrice
		End Get
		Set
			' Nullable Equals treats two empty values as equal and an empty value against 5 as
			' different, so setting Nothing over 5 raises both events.
			If (Me._DefaultSalesLevelPrice.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._DefaultSalesLevelPrice = value
				Me.SendPropertyChanged("DefaultSalesLevelPrice")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RegionNo", DbType:="Int")>  _
	Public Property RegionNo() As Global.System.Nullable(Of Integer)
		Get
			Return Me._RegionNo
		End Get
		Set
			If (Me._RegionNo.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._RegionNo = value
				Me.SendPropertyChanged("RegionNo")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Protected and Overridable, so a subclass can add work around the notification; each setter
	''' in this class calls it just before its field write.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		' PropertyChangingEvent is the hidden backing field VB creates for the event; while no
		' handler is attached it is Nothing and nothing is raised.
		If ((Me.PropertyChangingEvent Is Nothing)  _
					=false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' The name passed in is the public property name, which is what data binding and other
	''' PropertyChanged listeners match on.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		' Testing for listeners first means no PropertyChangedEventArgs is allocated when no one
		' is subscribed.
		If ((Me.PropertyChangedEvent Is Nothing)  _
					=false) Then
			RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

''' <summary>
''' A read-only projection of the view dbo.ProductSerialNumberInheritView: with no IsPrimaryKey
''' column, LINQ to SQL has no identity for these rows, and with no change events, edits to its
''' properties are not tracked.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ProductSerialNumberInheritView")>  _
Public Class ProductSerialNumberInheritView
	
	Private _DetailNo As String
	
	Private _ProductNo As String
	
	Private _ProductSerialNumberID As String
	
	''' <summary>
	''' Holds Decimal(18,5), so up to 13 digits before the point and 5 after; e.g. 2.5 is read as
	''' 2.50000.
	''' </summary>
	Private _Qty As Decimal
	
	Private _ProductSerialNumberNo As String
	
	Private _RefNo As String
	
	Private _WarehouseNo As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' A Char(15) column is fixed width, so values shorter than 15 characters come back padded with
	''' trailing spaces; comparing them to unpadded strings with String.Equals gives False.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false)>  _
	Public Property DetailNo() As String
		Get
			Return Me._DetailNo
		End Get
		Set
			' The equality check only skips a redundant store; unlike the table entities, nothing
			' is raised either way.
			If (String.Equals(Me._DetailNo, value) = false) Then
				Me._DetailNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo", DbType:="Char(10)")>  _
	Public Property ProductNo() As String
		Get
			Return Me._ProductNo
		End Get
		Set
			If (String.Equals(Me._ProductNo, value) = false) Then
				Me._ProductNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberID", DbType:="VarChar(200)")>  _
	Public Property ProductSerialNumberID() As String
		Get
			Return Me._ProductSerialNumberID
		End Get
		Set
			If (String.Equals(Me._ProductSerialNumberID, value) = false) Then
				Me._ProductSerialNumberID = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property Qty() As Decimal
		Get
			Return Me._Qty
		End Get
		Set
			' Numeric comparison, so 2.5 and 2.50000 are equal and the field is left as it is.
			If ((Me._Qty = value)  _
						=false) Then
				Me._Qty = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberNo", DbType:="Char(10)")>  _
	Public Property ProductSerialNumberNo() As String
		Get
			Return Me._ProductSerialNumberNo
		End Get
		Set
			If (String.Equals(Me._ProductSerialNumberNo, value) = false) Then
				Me._ProductSerialNumberNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property RefNo() As String
		Get
			Return Me._RefNo
		End Get
		Set
			If (String.Equals(Me._RefNo, value) = false) Then
				Me._RefNo = value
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
				Me._WarehouseNo = value
			End If
		End Set
	End Property
End Class

''' <summary>
''' A read-only projection of the view dbo.VoucherInheritView; every column except DetailNo and
''' RefNo is nullable, so callers must test HasValue before reading Amount, the dates, the flags or
''' VoucherNo.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.VoucherInheritView")>  _
Public Class VoucherInheritView
	
	Private _DetailNo As String
	
	Private _Amount As Global.System.Nullable(Of Decimal)
	
	Private _CreatedOn As Global.System.Nullable(Of Date)
	
	Private _CreatedBy As String
	
	Private _ExpiredDate As Global.System.Nullable(Of Date)
	
	Private _IsTaken As Global.System.Nullable(Of Boolean)
	
	Private _IsUsed As Global.System.Nullable(Of Boolean)
	
	Private _RefNo As String
	
	Private _StartDate As Global.System.Nullable(Of Date)
	
	Private _UpdateBy As String
	
	Private _UpdateOn As Global.System.Nullable(Of Date)
	
	Private _VoucherID As String
	
	Private _VoucherNo As Global.System.Nullable(Of Long)
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false)>  _
	Public Property DetailNo() As String
		Get
			Return Me._DetailNo
		End Get
		Set
			If (String.Equals(Me._DetailNo, value) = false) Then
				Me._DetailNo = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' The SQL Money type maps to a nullable Decimal, so amounts come back as exact decimal values
	''' rather than floating point.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Amount", DbType:="Money")>  _
	Public Property Amount() As Global.System.Nullable(Of Decimal)
		Get
			Return Me._Amount
		End Get
		Set
			If (Me._Amount.Equals(value) = false) Then
				Me._Amount = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime")>  _
	Public Property CreatedOn() As Global.System.Nullable(Of Date)
		Get
			Return Me._CreatedOn
		End Get
		Set
			' Nullable Equals also compares the full timestamp, so two DateTime values differing
			' only in milliseconds count as different.
			If (Me._CreatedOn.Equals(value) = false) Then
				Me._CreatedOn = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100)")>  _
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
	''' A Date column holds no time of day, so any time part on a value written through this mapping
	''' is not kept in that column.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ExpiredDate", DbType:="Date")>  _
	Public Property ExpiredDate() As Global.System.Nullable(Of Date)
		Get
			Return Me._ExpiredDate
		End Get
		Set
			If (Me._ExpiredDate.Equals(value) = false) Then
				Me._ExpiredDate = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' A nullable Bit gives three states: True, False, or Nothing when the column is NULL, so
	''' Nothing must not be read as False by default.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsTaken", DbType:="Bit")>  _
	Public Property IsTaken() As Global.System.Nullable(Of Boolean)
		Get
			Return Me._IsTaken
		End Get
		Set
			If (Me._IsTaken.Equals(value) = false) Then
				Me._IsTaken = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsUsed", DbType:="Bit")>  _
	Public Property IsUsed() As Global.System.Nullable(Of Boolean)
		Get
			Return Me._IsUsed
		End Get
		Set
			If (Me._IsUsed.Equals(value) = false) Then
				Me._IsUsed = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property RefNo() As String
		Get
			Return Me._RefNo
		End Get
		Set
			If (String.Equals(Me._RefNo, value) = false) Then
				Me._RefNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StartDate", DbType:="Date")>  _
	Public Property StartDate() As Global.System.Nullable(Of Date)
		Get
			Return Me._StartDate
		End Get
		Set
			If (Me._StartDate.Equals(value) = false) Then
				Me._StartDate = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime")>  _
	Public Property UpdateOn() As Global.System.Nullable(Of Date)
		Get
			Return Me._UpdateOn
		End Get
		Set
			If (Me._UpdateOn.Equals(value) = false) Then
				Me._UpdateOn = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VoucherID", DbType:="VarChar(100)")>  _
	Public Property VoucherID() As String
		Get
			Return Me._VoucherID
		End Get
		Set
			If (String.Equals(Me._VoucherID, value) = false) Then
				Me._VoucherID = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' BigInt maps to Long; Nothing here means the view returned NULL, not zero.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VoucherNo", DbType:="BigInt")>  _
	Public Property VoucherNo() As Global.System.Nullable(Of Long)
		Get
			Return Me._VoucherNo
		End Get
		Set
			If (Me._VoucherNo.Equals(value) = false) Then
				Me._VoucherNo = value
			End If
		End Set
	End Property
End Class

''' <summary>
''' Maps the view dbo.AdjustmentDetailCombinationView under a more general class name; two columns
''' are renamed through the Name setting, so queries use RefDetailNo and RefNo while the SQL uses
''' the view's own column names.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.AdjustmentDetailCombinationView")>  _
Public Class DetailCombinationView
	
	Private _ProductNo As String
	
	Private _ProductID As String
	
	Private _ProductName As String
	
	Private _RefDetailNo As String
	
	''' <summary>
	''' Plain Long because the column is BigInt NOT NULL, so it reads as 0 only when the row really
	''' holds 0.
	''' </summary>
	Private _CombinationNo As Long
	
	Private _RefNo As String
	
	Private _Qty As Decimal
	
	Private _combinationName As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property ProductNo() As String
		Get
			Return Me._ProductNo
		End Get
		Set
			If (String.Equals(Me._ProductNo, value) = false) Then
				Me._ProductNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property ProductID() As String
		Get
			Return Me._ProductID
		End Get
		Set
			If (String.Equals(Me._ProductID, value) = false) Then
				Me._ProductID = value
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
				Me._ProductName = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Name:="AdjustmentDetailNo" is the column in the view; RefDetailNo exists only on the object
	''' side, so renaming this property leaves the SQL unaffected, but changing Name breaks the
	''' mapping.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="AdjustmentDetailNo", Storage:="_RefDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false)>  _
	Public Property RefDetailNo() As String
		Get
			Return Me._RefDetailNo
		End Get
		Set
			If (String.Equals(Me._RefDetailNo, value) = false) Then
				Me._RefDetailNo = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CombinationNo", DbType:="BigInt NOT NULL")>  _
	Public Property CombinationNo() As Long
		Get
			Return Me._CombinationNo
		End Get
		Set
			If ((Me._CombinationNo = value)  _
						=false) Then
				Me._CombinationNo = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Likewise bound to the AdjustmentNo column, a Char(10) value that the database pads with
	''' trailing spaces to 10 characters.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="AdjustmentNo", Storage:="_RefNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property RefNo() As String
		Get
			Return Me._RefNo
		End Get
		Set
			If (String.Equals(Me._RefNo, value) = false) Then
				Me._RefNo = value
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
						=false) Then
				Me._Qty = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' VarChar(1) NOT NULL, so each value holds exactly zero or one character and is never NULL in
	''' the view.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_combinationName", DbType:="VarChar(1) NOT NULL", CanBeNull:=false)>  _
	Public Property combinationName() As String
		Get
			Return Me._combinationName
		End Get
		Set
			If (String.Equals(Me._combinationName, value) = false) Then
				Me._combinationName = value
			End If
		End Set
	End Property
End Class

''' <summary>
''' The editable entity for dbo.POSFeedbackGuests, keyed on a BigInt POSFeedbackGuestNo; it uses the
''' same notify-before-and-after pattern as Branch, so LINQ to SQL can track edits for updates.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.POSFeedbackGuests")>  _
Public Class POSFeedbackGuest
	Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' As in Branch, one empty-name args object is shared by every instance and reused for each
	''' PropertyChanging raise.
	''' </summary>
	Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _POSFeedbackGuestNo As Long
	
	Private _CustomerNo As String
	
	Private _GuestName As String
	
	Private _GuestAddress As String
	
	Private _GuestContact As String
	
	Private _IsMale As Boolean
	
	Private _Description As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' The only key column; as a Long it starts at 0 on a new object until set.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_POSFeedbackGuestNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property POSFeedbackGuestNo() As Long
		Get
			Return Me._POSFeedbackGuestNo
		End Get
		Set
			If ((Me._POSFeedbackGuestNo = value)  _
						=false) Then
				Me.SendPropertyChanging
				Me._POSFeedbackGuestNo = value
				Me.SendPropertyChanged("POSFeedbackGuestNo")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Char(10) NOT NULL: required, and stored padded with trailing spaces to 10 characters, so
	''' short values come back longer than written.
	''' </summary>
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GuestName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property GuestName() As String
		Get
			Return Me._GuestName
		End Get
		Set
			If (String.Equals(Me._GuestName, value) = false) Then
				Me.SendPropertyChanging
				Me._GuestName = value
				Me.SendPropertyChanged("GuestName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GuestAddress", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)>  _
	Public Property GuestAddress() As String
		Get
			Return Me._GuestAddress
		End Get
		Set
			If (String.Equals(Me._GuestAddress, value) = false) Then
				Me.SendPropertyChanging
				Me._GuestAddress = value
				Me.SendPropertyChanged("GuestAddress")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GuestContact", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property GuestContact() As String
		Get
			Return Me._GuestContact
		End Get
		Set
			If (String.Equals(Me._GuestContact, value) = false) Then
				Me.SendPropertyChanging
				Me._GuestContact = value
				Me.SendPropertyChanged("GuestContact")
			End If
		End Set
	End Property
	
	''' <summary>
	''' A plain Boolean for a Bit NOT NULL column, so a new guest defaults to False and there is no
	''' unknown state.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsMale", DbType:="Bit NOT NULL")>  _
	Public Property IsMale() As Boolean
		Get
			Return Me._IsMale
		End Get
		Set
			' Boolean equality, so only a flip between True and False raises the events.
			If ((Me._IsMale = value)  _
						=false) Then
				Me.SendPropertyChanging
				Me._IsMale = value
				Me.SendPropertyChanged("IsMale")
			End If
		End Set
	End Property
	
	''' <summary>
	''' VarChar(MAX) is the only column here with no length cap, and the one text column that allows
	''' NULL.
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
	
	Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Raised from each setter before its field write, so the tracker can take its copy of the old
	''' values at that point.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					=false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Receives the property name from each setter; if it is misspelled, listeners looking for the
	''' real name never see the change.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					=false) Then
			RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
