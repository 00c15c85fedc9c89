''' <summary>
''' Maps each row of the database view dbo.ProductSerialNumberView onto a plain LINQ to SQL object
''' carrying product, serial-number, price and quantity columns. Every column attribute names a
''' private Storage field, so when LINQ to SQL materializes query results it writes those fields
''' directly instead of calling the setters. Each setter assigns only when the new value differs
''' from the stored one and raises no change notification, so the object offers no change-tracking
''' hooks. No column is marked IsPrimaryKey, so LINQ to SQL can read these rows but will not insert,
''' update or delete them through SubmitChanges.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ProductSerialNumberView")>  _
Public Class ProductSerialNumberView
	
#Region "Properties"
	''' <summary>
	''' Backing fields hold the raw column values; LINQ to SQL fills them through the Storage names
	''' in the column attributes below, so renaming a field requires changing the matching Storage
	''' string too.
	''' </summary>
	Private _ProductSerialNumberID As String
	
	Private _ProductNo As String
	
	Private _Qty As Decimal
	
	Private _ExpiredDate As System.Nullable(Of Date)
	
	Private _ProductID As String
	
	Private _ProductName As String
	
	Private _RefNo As String
	
	Private _ProductSerialNumberNo As String
	
	Private _LastSalesPrice As Decimal
	
	Private _LastPurchasePrice As Decimal
	
	Private _QtyRI As Decimal
	
	Private _QtyDO As Decimal
	
	Private _QtyTransfer As Decimal
	
	Private _QtyShipped As Decimal
	
	Private _QtyReceived As Decimal
	
	Private _QtyInHand As System.Nullable(Of Decimal)
	
	Private _QtyPO As Decimal
	
	Private _QtySO As Decimal
	
	''' <summary>
	''' Parameterless constructor that LINQ to SQL uses to create an instance before filling its
	''' fields from a result row.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberID", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)>  _
	Public Property ProductSerialNumberID() As String
		Get
			Return Me._ProductSerialNumberID
		End Get
		Set
			' The shared String.Equals accepts Nothing on either side, so Nothing replacing
			' Nothing is skipped; it compares ordinally and case-sensitively, so "ABC" replacing
			' "abc" is stored.
			If (String.Equals(Me._ProductSerialNumberID, value) = false) Then
				Me._ProductSerialNumberID = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Char(10) is fixed-width, so SQL Server returns shorter values padded with trailing spaces;
	''' "A1" comes back followed by eight spaces, and comparing it in code with an unpadded "A1"
	''' finds them unequal.
	''' </summary>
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property Qty() As Decimal
		Get
			Return Me._Qty
		End Get
		Set
			' Decimal equality ignores trailing zeros, so assigning 5.00 when 5.0 is stored counts
			' as equal and keeps the old scale; only a different numeric value replaces the field.
			If ((Me._Qty = value)  _
						= false) Then
				Me._Qty = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ExpiredDate", DbType:="Date")>  _
	Public Property ExpiredDate() As System.Nullable(Of Date)
		Get
			Return Me._ExpiredDate
		End Get
		Set
			' Nullable Equals treats two Nothing values as equal and Nothing against a date as
			' unequal, so clearing a set date goes through while clearing an already empty one
			' does nothing.
			If (Me._ExpiredDate.Equals(value) = false) Then
				Me._ExpiredDate = value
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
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
	
	''' <summary>
	''' Money holds at most four decimal places, against five for the Decimal(18,5) quantity
	''' columns, so prices read from the view carry at most four fractional digits.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LastSalesPrice", DbType:="Money NOT NULL")>  _
	Public Property LastSalesPrice() As Decimal
		Get
			Return Me._LastSalesPrice
		End Get
		Set
			If ((Me._LastSalesPrice = value)  _
						= false) Then
				Me._LastSalesPrice = value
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
				Me._LastPurchasePrice = value
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyRI", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtyRI() As Decimal
		Get
			Return Me._QtyRI
		End Get
		Set
			If ((Me._QtyRI = value)  _
						= false) Then
				Me._QtyRI = value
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
				Me._QtyDO = value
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
				Me._QtyTransfer = value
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
				Me._QtyShipped = value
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
				Me._QtyReceived = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' QtyInHand is the only quantity column declared nullable, and it uses Decimal(20,5) instead
	''' of Decimal(18,5), so readers must handle Nothing, for example with GetValueOrDefault, which
	''' turns Nothing into 0.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyInHand", DbType:="Decimal(20,5)")>  _
	Public Property QtyInHand() As System.Nullable(Of Decimal)
		Get
			Return Me._QtyInHand
		End Get
		Set
			If (Me._QtyInHand.Equals(value) = false) Then
				Me._QtyInHand = value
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
				Me._QtyPO = value
			End If
		End Set
	End Property
	
	''' <summary>
	''' Like the other NOT NULL quantity columns, a materialized row always supplies a value here,
	''' so unlike QtyInHand it never needs a null check.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtySO", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtySO() As Decimal
		Get
			Return Me._QtySO
		End Get
		Set
			If ((Me._QtySO = value)  _
						= false) Then
				Me._QtySO = value
			End If
		End Set
	End Property
#End Region
End Class
