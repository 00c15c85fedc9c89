' Maps each row of the dbo.COGSFIFO table to an object that LINQ to SQL can load, track and write
' back, with one property per column described by its Column attribute. Every setter follows one
' pattern: it compares the new value with the stored field, and only when they differ does it
' raise PropertyChanging, assign the field and then raise PropertyChanged with the property name.
' A subscriber to the two events sees a notice before and after each real change, and nothing when
' an equal value is assigned. The two Send methods at the end are the only places where the events
' are raised.
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.COGSFIFO")>
Public Class COGSFIFO
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

	''' <summary>
	''' One shared instance with an empty property name is reused for every PropertyChanging notice,
	''' so no argument object is allocated per change. Handlers of that event therefore cannot learn
	''' which property is about to change.
	''' </summary>
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

	Private _FIFONo As Long

	''' <summary>
	''' Byte matches the TinyInt column exactly, so values stay within 0 to 255 on both sides.
	''' </summary>
	Private _SourceNo As Byte

	Private _ProductNo As String

	Private _OrderNo As Integer

	Private _RefNo As String

	Private _RefDetailNo As String

	Private _RefID As String

	Private _RefDate As Date

	Private _QtyIn As Decimal

	Private _QtyLeft As Decimal

	Private _BasePrice As Decimal

	Private _TotalIn As Decimal

	Private _QtyOut As Decimal

	Private _SellPrice As Decimal

	Private _WarehouseNo As String

	Private _TotalOut As Decimal

	Private _TotalQty As Decimal

	Private _TotalValue As Decimal

	Private _DeliveryOrderNo As String

	Private _DeliveryOrderDetailNo As String

	Private _ReceiptDetailNo As String

	Private _IsError As Boolean

	Private _Remarks As String

	Private _RefName As String

	Public Event PropertyChanging(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangingEventArgs) Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

	''' <summary>
	''' Sets no values, so on a new object the numbers start at zero, IsError at False, RefDate at
	''' Date.MinValue and every string at Nothing. The string columns marked NOT NULL need a value
	''' before the row is inserted.
	''' </summary>
	Public Sub New()
		MyBase.New
  	End Sub

	''' <summary>
	''' FIFONo alone is the primary key, so LINQ to SQL identifies this row by it for updates and
	''' deletes.
	''' </summary>
	<Column(Storage:="_FIFONo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)> _
	Public Property FIFONo As Long
		Get
			Return Me._FIFONo
		End Get
		Set
			If ((Me._FIFONo = value)  _
						= false) Then
				' Changing is raised before the field is written so a subscriber can still read
				' the old value, and Changed follows only once the new value is stored.
				Me.SendPropertyChanging
				Me._FIFONo = value
				Me.SendPropertyChanged("FIFONo")
			End If
		End Set
	End Property

	<Column(Storage:="_SourceNo", DbType:="TinyInt NOT NULL")> _
	Public Property SourceNo As Byte
		Get
			Return Me._SourceNo
		End Get
		Set
			If ((Me._SourceNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._SourceNo = value
				Me.SendPropertyChanged("SourceNo")
			End If
		End Set
	End Property

	''' <summary>
	''' Char(10) is a fixed-length column, so SQL Server returns shorter values padded with trailing
	''' spaces. The setter compares with String.Equals, which is ordinal and case-sensitive, so
	''' assigning "A1" over a loaded "A1" plus padding counts as a change and raises both events.
	''' </summary>
	<Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)> _
	Public Property ProductNo As String
		Get
			Return Me._ProductNo
		End Get
		Set
			' String.Equals with two arguments accepts Nothing on either side. Assigning Nothing
			' over Nothing raises nothing, while assigning an empty string over Nothing raises
			' both events.
			If (String.Equals(Me._ProductNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ProductNo = value
				Me.SendPropertyChanged("ProductNo")
			End If
		End Set
	End Property

	<Column(Storage:="_OrderNo", DbType:="Int NOT NULL")> _
	Public Property OrderNo As Integer
		Get
			Return Me._OrderNo
		End Get
		Set
			If ((Me._OrderNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._OrderNo = value
				Me.SendPropertyChanged("OrderNo")
			End If
		End Set
	End Property

	<Column(Storage:="_RefNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)> _
	Public Property RefNo As String
		Get
			Return Me._RefNo
		End Get
		Set
			If (String.Equals(Me._RefNo, value) = false) Then
				Me.SendPropertyChanging
				Me._RefNo = value
				Me.SendPropertyChanged("RefNo")
			End If
		End Set
	End Property

	<Column(Storage:="_RefDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false)> _
	Public Property RefDetailNo As String
		Get
			Return Me._RefDetailNo
		End Get
		Set
			If (String.Equals(Me._RefDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._RefDetailNo = value
				Me.SendPropertyChanged("RefDetailNo")
			End If
		End Set
	End Property

	<Column(Storage:="_RefID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)> _
	Public Property RefID As String
		Get
			Return Me._RefID
		End Get
		Set
			If (String.Equals(Me._RefID, value) = false) Then
				Me.SendPropertyChanging
				Me._RefID = value
				Me.SendPropertyChanged("RefID")
			End If
		End Set
	End Property

	''' <summary>
	''' The SQL Date type holds no time of day, so a value set with a time is stored as midnight.
	''' The setter, however, compares the full DateTime and treats 10:00 and 00:00 on the same day
	''' as different values.
	''' </summary>
	<Column(Storage:="_RefDate", DbType:="Date NOT NULL")> _
	Public Property RefDate As Date
		Get
			Return Me._RefDate
		End Get
		Set
			If ((Me._RefDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._RefDate = value
				Me.SendPropertyChanged("RefDate")
			End If
		End Set
	End Property

	''' <summary>
	''' Decimal(18,5) keeps at most five places after the point, so a value such as 1.234567 does
	''' not read back exactly as it was assigned. QtyLeft, QtyOut and TotalQty share this column
	''' type.
	''' </summary>
	<Column(Storage:="_QtyIn", DbType:="Decimal(18,5) NOT NULL")> _
	Public Property QtyIn As Decimal
		Get
			Return Me._QtyIn
		End Get
		Set
			If ((Me._QtyIn = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._QtyIn = value
				Me.SendPropertyChanged("QtyIn")
			End If
		End Set
	End Property

	<Column(Storage:="_QtyLeft", DbType:="Decimal(18,5) NOT NULL")> _
	Public Property QtyLeft As Decimal
		Get
			Return Me._QtyLeft
		End Get
		Set
			If ((Me._QtyLeft = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._QtyLeft = value
				Me.SendPropertyChanged("QtyLeft")
			End If
		End Set
	End Property

	''' <summary>
	''' Money keeps four decimal places, so amounts with more digits are not stored exactly as
	''' assigned. BasePrice, TotalIn, SellPrice, TotalOut and TotalValue all share this type.
	''' </summary>
	<Column(Storage:="_BasePrice", DbType:="Money NOT NULL")> _
	Public Property BasePrice As Decimal
		Get
			Return Me._BasePrice
		End Get
		Set
			If ((Me._BasePrice = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._BasePrice = value
				Me.SendPropertyChanged("BasePrice")
			End If
		End Set
	End Property

	<Column(Storage:="_TotalIn", DbType:="Money NOT NULL")> _
	Public Property TotalIn As Decimal
		Get
			Return Me._TotalIn
		End Get
		Set
			If ((Me._TotalIn = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalIn = value
				Me.SendPropertyChanged("TotalIn")
			End If
		End Set
	End Property

	<Column(Storage:="_QtyOut", DbType:="Decimal(18,5) NOT NULL")> _
	Public Property QtyOut As Decimal
		Get
			Return Me._QtyOut
		End Get
		Set
			If ((Me._QtyOut = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._QtyOut = value
				Me.SendPropertyChanged("QtyOut")
			End If
		End Set
	End Property

	<Column(Storage:="_SellPrice", DbType:="Money NOT NULL")> _
	Public Property SellPrice As Decimal
		Get
			Return Me._SellPrice
		End Get
		Set
			If ((Me._SellPrice = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._SellPrice = value
				Me.SendPropertyChanged("SellPrice")
			End If
		End Set
	End Property

	<Column(Storage:="_WarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=false)> _
	Public Property WarehouseNo As String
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

	<Column(Storage:="_TotalOut", DbType:="Money NOT NULL")> _
	Public Property TotalOut As Decimal
		Get
			Return Me._TotalOut
		End Get
		Set
			If ((Me._TotalOut = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalOut = value
				Me.SendPropertyChanged("TotalOut")
			End If
		End Set
	End Property

	<Column(Storage:="_TotalQty", DbType:="Decimal(18,5) NOT NULL")> _
	Public Property TotalQty As Decimal
		Get
			Return Me._TotalQty
		End Get
		Set
			If ((Me._TotalQty = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalQty = value
				Me.SendPropertyChanged("TotalQty")
			End If
		End Set
	End Property

	<Column(Storage:="_TotalValue", DbType:="Money NOT NULL")> _
	Public Property TotalValue As Decimal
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
	''' With no NOT NULL and no CanBeNull setting, this column accepts Nothing, as do
	''' DeliveryOrderDetailNo, ReceiptDetailNo, Remarks and RefName.
	''' </summary>
	<Column(Storage:="_DeliveryOrderNo", DbType:="Char(10)")> _
	Public Property DeliveryOrderNo As String
		Get
			Return Me._DeliveryOrderNo
		End Get
		Set
			If (String.Equals(Me._DeliveryOrderNo, value) = false) Then
				Me.SendPropertyChanging
				Me._DeliveryOrderNo = value
				Me.SendPropertyChanged("DeliveryOrderNo")
			End If
		End Set
	End Property

	<Column(Storage:="_DeliveryOrderDetailNo", DbType:="Char(15)")> _
	Public Property DeliveryOrderDetailNo As String
		Get
			Return Me._DeliveryOrderDetailNo
		End Get
		Set
			If (String.Equals(Me._DeliveryOrderDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._DeliveryOrderDetailNo = value
				Me.SendPropertyChanged("DeliveryOrderDetailNo")
			End If
		End Set
	End Property

	<Column(Storage:="_ReceiptDetailNo", DbType:="Char(15)")> _
	Public Property ReceiptDetailNo As String
		Get
			Return Me._ReceiptDetailNo
		End Get
		Set
			If (String.Equals(Me._ReceiptDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ReceiptDetailNo = value
				Me.SendPropertyChanged("ReceiptDetailNo")
			End If
		End Set
	End Property

	<Column(Storage:="_IsError", DbType:="Bit NOT NULL")> _
	Public Property IsError As Boolean
		Get
			Return Me._IsError
		End Get
		Set
			If ((Me._IsError = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsError = value
				Me.SendPropertyChanged("IsError")
			End If
		End Set
	End Property

	<Column(Storage:="_Remarks", DbType:="VarChar(MAX)")> _
	Public Property Remarks As String
		Get
			Return Me._Remarks
		End Get
		Set
			If (String.Equals(Me._Remarks, value) = false) Then
				Me.SendPropertyChanging
				Me._Remarks = value
				Me.SendPropertyChanged("Remarks")
			End If
		End Set
	End Property

	<Column(Storage:="_RefName", DbType:="VarChar(MAX)")> _
	Public Property RefName As String
		Get
			Return Me._RefName
		End Get
		Set
			If (String.Equals(Me._RefName, value) = false) Then
				Me.SendPropertyChanging
				Me._RefName = value
				Me.SendPropertyChanged("RefName")
			End If
		End Set
	End Property

	''' <summary>
	''' Overridable so a derived class can change how notices go out. The test on the hidden
	''' PropertyChangingEvent field skips raising the event when no handler is attached.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	''' <summary>
	''' Builds a new argument object on each call carrying the property name, unlike the shared
	''' changing arguments, so PropertyChanged handlers know exactly which column changed.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
