' Maps one row of the SalesOrderDetails table to a LINQ to SQL entity with change notification on
' every column property. Each setter compares the new value with the stored one and, only when
' they differ, raises PropertyChanging, writes the backing field named in the Column Storage
' attribute, then raises PropertyChanged with the property name. Because Storage names the private
' fields, LINQ to SQL fills those fields directly when materializing rows, so loading does not
' pass through the setters or fire events. The comparison depends on the type: String.Equals for
' strings, <> for Decimal and Boolean, and Nullable.Equals for nullable columns.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.SalesOrderDetails")>
Public Class SalesOrderDetail
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	''' <summary>
	''' Shared across all instances and carrying an empty property name, so PropertyChanging
	''' listeners are told only that this object is about to change, without allocating new
	''' arguments each time.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	Private _SalesOrderDetailNo As String

	Private _ParentSalesOrderDetailNo As String

	Private _SalesOrderNo As String

	Private _SalesQuotationNo As String

	Private _SalesQuotationDetailNo As String

	Private _ProductNo As String

	Private _ProductName As String

	Private _Qty As Decimal

	Private _ConvertionValue As Decimal

	Private _TotalQty As Decimal

	Private _QtyShipped As Decimal

	Private _UnitName As String

	Private _Price As Decimal

	Private _IsTaxable As Boolean

	Private _Discount As String

	Private _DiscountValue As Decimal

	Private _WarehouseNo As String

	Private _Total As Decimal

	Private _Description As String

	Private _IsClosed As Boolean

	Private _ProgressPercentage As Decimal

	Private _CancelIndentDate As System.Nullable(Of Date)

	Private _POQty As System.Nullable(Of Decimal)

	Private _Weight As System.Nullable(Of Decimal)

	Private _Length As System.Nullable(Of Decimal)

	Private _Width As System.Nullable(Of Decimal)

	Private _Height As System.Nullable(Of Decimal)

	Private _ReplaceFromNo As String

	Private _ReplaceFromRowNo As System.Nullable(Of Integer)

	Private _RowNo As System.Nullable(Of Integer)

	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

	''' <summary>
	''' This is the only column marked IsPrimaryKey, so LINQ to SQL tracks row identity by it alone.
	''' Char(15) is fixed-length, so a value read back is space-padded to 15 characters;
	''' String.Equals compares ordinally, so assigning the unpadded form of the same code counts as
	''' a change and fires both events.
	''' </summary>
	<Column(Storage:="_SalesOrderDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
	Public Property SalesOrderDetailNo() As String
		Get
			Return Me._SalesOrderDetailNo
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._SalesOrderDetailNo, value) = False) Then
				Me.SendPropertyChanging()
				Me._SalesOrderDetailNo = value
				Me.SendPropertyChanged("SalesOrderDetailNo")
			End If
		End Set
	End Property

	''' <summary>
	''' Has the same Char(15) type as the key and may be Nothing; nothing in this class checks that
	''' it names an existing row.
	''' </summary>
	<Column(Storage:="_ParentSalesOrderDetailNo", DbType:="Char(15)")>
	Public Property ParentSalesOrderDetailNo() As String
		Get
			Return Me._ParentSalesOrderDetailNo
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._ParentSalesOrderDetailNo, value) = False) Then
				Me.SendPropertyChanging()
				Me._ParentSalesOrderDetailNo = value
				Me.SendPropertyChanged("ParentSalesOrderDetailNo")
			End If
		End Set
	End Property

	''' <summary>
	''' CanBeNull False marks the column as required in the mapping, but the setter itself accepts
	''' Nothing and raises events as for any other value.
	''' </summary>
	<Column(Storage:="_SalesOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
	Public Property SalesOrderNo() As String
		Get
			Return Me._SalesOrderNo
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._SalesOrderNo, value) = False) Then
				Me.SendPropertyChanging()
				Me._SalesOrderNo = value
				Me.SendPropertyChanged("SalesOrderNo")
			End If
		End Set
	End Property

	<Column(Storage:="_SalesQuotationNo", DbType:="Char(10)")>
	Public Property SalesQuotationNo() As String
		Get
			Return Me._SalesQuotationNo
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._SalesQuotationNo, value) = False) Then
				Me.SendPropertyChanging()
				Me._SalesQuotationNo = value
				Me.SendPropertyChanged("SalesQuotationNo")
			End If
		End Set
	End Property

	<Column(Storage:="_SalesQuotationDetailNo", DbType:="Char(15)")>
	Public Property SalesQuotationDetailNo() As String
		Get
			Return Me._SalesQuotationDetailNo
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._SalesQuotationDetailNo, value) = False) Then
				Me.SendPropertyChanging()
				Me._SalesQuotationDetailNo = value
				Me.SendPropertyChanged("SalesQuotationDetailNo")
			End If
		End Set
	End Property

	<Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
	Public Property ProductNo() As String
		Get
			Return Me._ProductNo
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._ProductNo, value) = False) Then
				Me.SendPropertyChanging()
				Me._ProductNo = value
				Me.SendPropertyChanged("ProductNo")
			End If
		End Set
	End Property

	<Column(Storage:="_ProductName", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)>
	Public Property ProductName() As String
		Get
			Return Me._ProductName
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._ProductName, value) = False) Then
				Me.SendPropertyChanging()
				Me._ProductName = value
				Me.SendPropertyChanged("ProductName")
			End If
		End Set
	End Property

	''' <summary>
	''' Qty, ConvertionValue and TotalQty are stored independently; no setter here recomputes one
	''' from the others, so callers must keep them consistent. Decimal &lt;&gt; compares numeric
	''' value and ignores scale, so changing Qty from 2 to 2.000 raises no events.
	''' </summary>
	<Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
	Public Property Qty() As Decimal
		Get
			Return Me._Qty
		End Get
		Set(ByVal value As Decimal)
			If (Me._Qty <> value) Then
				Me.SendPropertyChanging()
				Me._Qty = value
				Me.SendPropertyChanged("Qty")
			End If
		End Set
	End Property

	<Column(Storage:="_ConvertionValue", DbType:="Decimal(18,5) NOT NULL")>
	Public Property ConvertionValue() As Decimal
		Get
			Return Me._ConvertionValue
		End Get
		Set(ByVal value As Decimal)
			If (Me._ConvertionValue <> value) Then
				Me.SendPropertyChanging()
				Me._ConvertionValue = value
				Me.SendPropertyChanged("ConvertionValue")
			End If
		End Set
	End Property

	<Column(Storage:="_TotalQty", DbType:="Decimal(18,5) NOT NULL")>
	Public Property TotalQty() As Decimal
		Get
			Return Me._TotalQty
		End Get
		Set(ByVal value As Decimal)
			If (Me._TotalQty <> value) Then
				Me.SendPropertyChanging()
				Me._TotalQty = value
				Me.SendPropertyChanged("TotalQty")
			End If
		End Set
	End Property

	''' <summary>
	''' QtyShipped is a plain stored value with no check against Qty or TotalQty, so it may exceed
	''' either if a caller assigns it so.
	''' </summary>
	<Column(Storage:="_QtyShipped", DbType:="Decimal(18,5) NOT NULL")>
	Public Property QtyShipped() As Decimal
		Get
			Return Me._QtyShipped
		End Get
		Set(ByVal value As Decimal)
			If (Me._QtyShipped <> value) Then
				Me.SendPropertyChanging()
				Me._QtyShipped = value
				Me.SendPropertyChanged("QtyShipped")
			End If
		End Set
	End Property

	<Column(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=False)>
	Public Property UnitName() As String
		Get
			Return Me._UnitName
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._UnitName, value) = False) Then
				Me.SendPropertyChanging()
				Me._UnitName = value
				Me.SendPropertyChanged("UnitName")
			End If
		End Set
	End Property

	''' <summary>
	''' Price, DiscountValue and Total are Money columns kept as separate fields; Total is not
	''' derived from Price, quantity or discount anywhere in this class.
	''' </summary>
	<Column(Storage:="_Price", DbType:="Money NOT NULL")>
	Public Property Price() As Decimal
		Get
			Return Me._Price
		End Get
		Set(ByVal value As Decimal)
			If (Me._Price <> value) Then
				Me.SendPropertyChanging()
				Me._Price = value
				Me.SendPropertyChanged("Price")
			End If
		End Set
	End Property

	<Column(Storage:="_IsTaxable", DbType:="Bit NOT NULL")>
	Public Property IsTaxable() As Boolean
		Get
			Return Me._IsTaxable
		End Get
		Set(ByVal value As Boolean)
			If (Me._IsTaxable <> value) Then
				Me.SendPropertyChanging()
				Me._IsTaxable = value
				Me.SendPropertyChanged("IsTaxable")
			End If
		End Set
	End Property

	''' <summary>
	''' Discount is free text up to 50 characters held beside the numeric DiscountValue; the class
	''' never parses one into the other.
	''' </summary>
	<Column(Storage:="_Discount", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
	Public Property Discount() As String
		Get
			Return Me._Discount
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._Discount, value) = False) Then
				Me.SendPropertyChanging()
				Me._Discount = value
				Me.SendPropertyChanged("Discount")
			End If
		End Set
	End Property

	<Column(Storage:="_DiscountValue", DbType:="Money NOT NULL")>
	Public Property DiscountValue() As Decimal
		Get
			Return Me._DiscountValue
		End Get
		Set(ByVal value As Decimal)
			If (Me._DiscountValue <> value) Then
				Me.SendPropertyChanging()
				Me._DiscountValue = value
				Me.SendPropertyChanged("DiscountValue")
			End If
		End Set
	End Property

	<Column(Storage:="_WarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=False)>
	Public Property WarehouseNo() As String
		Get
			Return Me._WarehouseNo
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._WarehouseNo, value) = False) Then
				Me.SendPropertyChanging()
				Me._WarehouseNo = value
				Me.SendPropertyChanged("WarehouseNo")
			End If
		End Set
	End Property

	<Column(Storage:="_Total", DbType:="Money NOT NULL")>
	Public Property Total() As Decimal
		Get
			Return Me._Total
		End Get
		Set(ByVal value As Decimal)
			If (Me._Total <> value) Then
				Me.SendPropertyChanging()
				Me._Total = value
				Me.SendPropertyChanged("Total")
			End If
		End Set
	End Property

	''' <summary>
	''' UpdateCheck.Never leaves Description out of the optimistic-concurrency comparison LINQ to
	''' SQL builds for updates and deletes, so a concurrent edit of this column alone does not raise
	''' a change conflict.
	''' </summary>
	<Column(Storage:="_Description", DbType:="Text", UpdateCheck:=UpdateCheck.Never)>
	Public Property Description() As String
		Get
			Return Me._Description
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._Description, value) = False) Then
				Me.SendPropertyChanging()
				Me._Description = value
				Me.SendPropertyChanged("Description")
			End If
		End Set
	End Property

	''' <summary>
	''' Boolean &lt;&gt; means only a real flip between True and False raises the events.
	''' </summary>
	<Column(Storage:="_IsClosed", DbType:="Bit NOT NULL")>
	Public Property IsClosed() As Boolean
		Get
			Return Me._IsClosed
		End Get
		Set(ByVal value As Boolean)
			If (Me._IsClosed <> value) Then
				Me.SendPropertyChanging()
				Me._IsClosed = value
				Me.SendPropertyChanged("IsClosed")
			End If
		End Set
	End Property

	''' <summary>
	''' No range is enforced; any Decimal, including negatives or values above 100, is accepted and
	''' stored.
	''' </summary>
	<Column(Storage:="_ProgressPercentage", DbType:="Decimal(18,5) NOT NULL")>
	Public Property ProgressPercentage() As Decimal
		Get
			Return Me._ProgressPercentage
		End Get
		Set(ByVal value As Decimal)
			If (Me._ProgressPercentage <> value) Then
				Me.SendPropertyChanging()
				Me._ProgressPercentage = value
				Me.SendPropertyChanged("ProgressPercentage")
			End If
		End Set
	End Property

	<Column(Storage:="_CancelIndentDate", DbType:="Date")>
	Public Property CancelIndentDate() As Global.System.Nullable(Of Date)
		Get
			Return Me._CancelIndentDate
		End Get
		Set(ByVal value As Global.System.Nullable(Of Date))
			' Nullable.Equals treats two Nothing values as equal and Nothing versus any date as
			' different, so clearing an already empty date fires nothing.
			If (Me._CancelIndentDate.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._CancelIndentDate = value
				Me.SendPropertyChanged("CancelIndentDate")
			End If
		End Set
	End Property

	<Column(Storage:="_POQty", DbType:="Decimal(18,5)")>
	Public Property POQty() As Global.System.Nullable(Of Decimal)
		Get
			Return Me._POQty
		End Get
		Set(ByVal value As Global.System.Nullable(Of Decimal))
			' Worked case: POQty holding Nothing and set to 0 raises both events because HasValue
			' differs; setting 0 again raises none.
			If (Me._POQty.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._POQty = value
				Me.SendPropertyChanged("POQty")
			End If
		End Set
	End Property

	<Column(Storage:="_Weight", DbType:="Decimal(18,5)")>
	Public Property Weight() As Global.System.Nullable(Of Decimal)
		Get
			Return Me._Weight
		End Get
		Set(ByVal value As Global.System.Nullable(Of Decimal))
			If (Me._Weight.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._Weight = value
				Me.SendPropertyChanged("Weight")
			End If
		End Set
	End Property

	<Column(Storage:="_Length", DbType:="Decimal(18,5)")>
	Public Property Length() As Global.System.Nullable(Of Decimal)
		Get
			Return Me._Length
		End Get
		Set(ByVal value As Global.System.Nullable(Of Decimal))
			If (Me._Length.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._Length = value
				Me.SendPropertyChanged("Length")
			End If
		End Set
	End Property

	<Column(Storage:="_Width", DbType:="Decimal(18,5)")>
	Public Property Width() As Global.System.Nullable(Of Decimal)
		Get
			Return Me._Width
		End Get
		Set(ByVal value As Global.System.Nullable(Of Decimal))
			If (Me._Width.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._Width = value
				Me.SendPropertyChanged("Width")
			End If
		End Set
	End Property

	<Column(Storage:="_Height", DbType:="Decimal(18,5)")>
	Public Property Height() As Global.System.Nullable(Of Decimal)
		Get
			Return Me._Height
		End Get
		Set(ByVal value As Global.System.Nullable(Of Decimal))
			If (Me._Height.Equals(value) = False) Then
				Me.SendPropertyChanging()
				Me._Height = value
				Me.SendPropertyChanged("Height")
			End If
		End Set
	End Property

	''' <summary>
	''' ReplaceFromNo and ReplaceFromRowNo are set independently; nothing here requires both to be
	''' filled together or both left as Nothing.
	''' </summary>
	<Column(Storage:="_ReplaceFromNo", DbType:="Char(10)")> _
	Public Property ReplaceFromNo() As String
		Get
			Return Me._ReplaceFromNo
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._ReplaceFromNo, value) = False) Then
				Me.SendPropertyChanging()
				Me._ReplaceFromNo = value
				Me.SendPropertyChanged("ReplaceFromNo")
			End If
		End Set
	End Property

	<Column(Storage:="_ReplaceFromRowNo", DbType:="Int")> _
	Public Property ReplaceFromRowNo() As System.Nullable(Of Integer)
		Get
			Return Me._ReplaceFromRowNo
		End Get
		Set(ByVal value As System.Nullable(Of Integer))
			If ((Me._ReplaceFromRowNo.Equals(value) = False)) Then
				Me.SendPropertyChanging()
				Me._ReplaceFromRowNo = value
				Me.SendPropertyChanged("ReplaceFromRowNo")
			End If
		End Set
	End Property

	''' <summary>
	''' RowNo is an optional Int and takes no part in the key, so duplicate or missing row numbers
	''' are not prevented by this class.
	''' </summary>
	<Column(Storage:="_RowNo", DbType:="Int")> _
	Public Property RowNo() As System.Nullable(Of Integer)
		Get
			Return Me._RowNo
		End Get
		Set(ByVal value As System.Nullable(Of Integer))
			If ((Me._RowNo.Equals(value) = False)) Then
				Me.SendPropertyChanging()
				Me._RowNo = value
				Me.SendPropertyChanged("RowNo")
			End If
		End Set
	End Property

	''' <summary>
	''' Raised before the backing field is written, so a tracker can record the original values;
	''' skipped when no handler is attached.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) _
					Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	''' <summary>
	''' A new argument object is built per call carrying the name passed in. Every setter passes a
	''' string literal, so renaming a property also requires changing its literal or bound listeners
	''' will miss the update.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) _
					Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
