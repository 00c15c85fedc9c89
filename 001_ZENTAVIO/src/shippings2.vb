' Maps one row of the dbo.Shippings2 table to a LINQ to SQL entity carrying a shipping record's
' dates, driver, times and audit columns. The private fields named as Storage are filled directly
' when rows are loaded, so materialising raises no events. Setters assign only on a real change
' and wrap the assignment between PropertyChanging and PropertyChanged, in that order, so a
' tracking DataContext can capture the old value before it is overwritten.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Binds the class to dbo.Shippings2; the Column attributes below supply the column names, SQL
''' types, nullability and key.
''' </summary>
<global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Shippings2")>  _
Public Class Shippings2
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' Shared across all instances and all properties, so a change notice allocates nothing; the
	''' empty name tells listeners only that something is about to change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = new PropertyChangingEventArgs(String.Empty)
	
	Private _ShippingNo As String
	
	Private _ShippingID As String
	
	Private _ShippingDate As Date
	
	Private _ShippingTypeNo As System.Nullable(Of Byte)
	
	Private _ShipmentNo As System.Nullable(Of Integer)
	
	Private _ShipDate As Date
	
	Private _DriverName As String
	
	Private _DepartureTime As System.Nullable(Of Date)
	
	Private _ArrivalTime As System.Nullable(Of Date)
	
	Private _IsClosed As Boolean
	
	Private _Description As String
	
	Private _TotalPrint As Integer
	
	Private _CreatedBy As String
	
	Private _CreatedOn As Date
	
	Private _UpdateBy As String
	
	Private _UpdateOn As Date
	
	Private _HasValidate As Boolean
	
	Private _ValidateBy As String
	
	Private _ValidateOn As System.Nullable(Of Date)
	
	Private _BranchNo As System.Nullable(Of Integer)
	
	''' <summary>
	''' Fields start at their defaults: Nothing for strings and nullables, False, 0, and
	''' Date.MinValue for the two Date fields.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' Char(10) primary key used for identity and to locate the row when updating or deleting.
	''' Values read back are space-padded to 10 characters, so an unpadded string compares unequal
	''' in the setter.
	''' </summary>
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShippingNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property ShippingNo() As String
		Get
			Return Me._ShippingNo
		End Get
		Set
			If (String.Equals(Me._ShippingNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ShippingNo = value
				Me.SendPropertyChanged("ShippingNo")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Unlike the key, VarChar(100) without NOT NULL, so Nothing is written as NULL.
	''' </summary>
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShippingID", DbType:="VarChar(100)")>  _
	Public Property ShippingID() As String
		Get
			Return Me._ShippingID
		End Get
		Set
			If (String.Equals(Me._ShippingID, value) = false) Then
				Me.SendPropertyChanging
				Me._ShippingID = value
				Me.SendPropertyChanged("ShippingID")
			End If
		End Set
	End Property
	
	''' <summary>
	''' The Date column drops the time of day, yet the setter compares whole Date values. Changing
	''' only the hour still raises both events.
	''' </summary>
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShippingDate", DbType:="Date NOT NULL")>  _
	Public Property ShippingDate() As Date
		Get
			Return Me._ShippingDate
		End Get
		Set
			If ((Me._ShippingDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ShippingDate = value
				Me.SendPropertyChanged("ShippingDate")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Nullable TinyInt: Nothing means NULL, any other value 0 to 255.
	''' </summary>
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShippingTypeNo", DbType:="TinyInt")>  _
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
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipmentNo", DbType:="Int")>  _
	Public Property ShipmentNo() As System.Nullable(Of Integer)
		Get
			Return Me._ShipmentNo
		End Get
		Set
			If (Me._ShipmentNo.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._ShipmentNo = value
				Me.SendPropertyChanged("ShipmentNo")
			End If
		End Set
	End Property
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShipDate", DbType:="Date NOT NULL")>  _
	Public Property ShipDate() As Date
		Get
			Return Me._ShipDate
		End Get
		Set
			If ((Me._ShipDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ShipDate = value
				Me.SendPropertyChanged("ShipDate")
			End If
		End Set
	End Property
	
	''' <summary>
	''' NOT NULL with CanBeNull false, so the driver name must be a non-Nothing string before the
	''' row is written; Nothing and "" still count as different in the setter.
	''' </summary>
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DriverName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property DriverName() As String
		Get
			Return Me._DriverName
		End Get
		Set
			If (String.Equals(Me._DriverName, value) = false) Then
				Me.SendPropertyChanging
				Me._DriverName = value
				Me.SendPropertyChanged("DriverName")
			End If
		End Set
	End Property
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_DepartureTime", DbType:="DateTime")>  _
	Public Property DepartureTime() As System.Nullable(Of Date)
		Get
			Return Me._DepartureTime
		End Get
		Set
			' Nullable Equals counts two Nothing values as equal, so clearing an already empty
			' time raises nothing, while setting the first value does.
			If (Me._DepartureTime.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._DepartureTime = value
				Me.SendPropertyChanged("DepartureTime")
			End If
		End Set
	End Property
	
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ArrivalTime", DbType:="DateTime")>  _
	Public Property ArrivalTime() As System.Nullable(Of Date)
		Get
			Return Me._ArrivalTime
		End Get
		Set
			If (Me._ArrivalTime.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._ArrivalTime = value
				Me.SendPropertyChanged("ArrivalTime")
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
	
	''' <summary>
	''' VarChar(MAX) keeps the default update check, so its original value takes part in the
	''' concurrency comparison; a concurrent edit to the description makes the update find no row.
	''' </summary>
	<global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX)")>  _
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
	''' DateTime NOT NULL cannot hold Date.MinValue, because SQL datetime starts at 1753, so
	''' CreatedOn and UpdateOn must be set before inserting.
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
	''' Tracking DataContexts hook PropertyChanging to snapshot original values; PropertyChanged
	''' reaches binding and other listeners.
	''' </summary>
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Raises only when a handler is attached. Overridable, so subclasses may extend what happens
	''' before a change.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent Is Nothing)) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' Creates new arguments for each call, carrying the literal name passed by the setter.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent Is Nothing)) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
End Class
