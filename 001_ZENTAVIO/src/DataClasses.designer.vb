Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions



<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.RoleAccountType")>  _
Public Class RoleAccountType
	Inherits Object
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _RoleNo As Integer
	
	Private _AccountTypeNo As Integer
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RoleNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property RoleNo() As Integer
		Get
			Return Me._RoleNo
		End Get
		Set
			If ((Me._RoleNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._RoleNo = value
				Me.SendPropertyChanged("RoleNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountTypeNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property AccountTypeNo() As Integer
		Get
			Return Me._AccountTypeNo
		End Get
		Set
			If ((Me._AccountTypeNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._AccountTypeNo = value
				Me.SendPropertyChanged("AccountTypeNo")
			End If
		End Set
	End Property
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.TicketCategories")>  _
Public Class TicketCategory
	Inherits Object
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _TicketCategoryNo As Byte
	
	Private _TicketCategoryName As String
	
	Private _EstimatedDay As System.Nullable(Of Integer)
	
	''' <summary>
	''' Whether the object stands in the database; no column, and the data layer leaves it False.
	''' </summary>
	Public Property ExistsInDatabase As Boolean
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TicketCategoryNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property TicketCategoryNo() As Byte
		Get
			Return Me._TicketCategoryNo
		End Get
		Set
			If ((Me._TicketCategoryNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TicketCategoryNo = value
				Me.SendPropertyChanged("TicketCategoryNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TicketCategoryName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property TicketCategoryName() As String
		Get
			Return Me._TicketCategoryName
		End Get
		Set
			If (String.Equals(Me._TicketCategoryName, value) = false) Then
				Me.SendPropertyChanging
				Me._TicketCategoryName = value
				Me.SendPropertyChanged("TicketCategoryName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EstimatedDay", DbType:="Int")>  _
	Public Property EstimatedDay() As System.Nullable(Of Integer)
		Get
			Return Me._EstimatedDay
		End Get
		Set
			If (Me._EstimatedDay.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._EstimatedDay = value
				Me.SendPropertyChanged("EstimatedDay")
			End If
		End Set
	End Property
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SupplierBanks")>  _
Public Class SupplierBank
	Inherits Object
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _SupplierNo As String
	
	Private _BankNo As Integer
	
	Private _BankAccountNo As String
	
	Private _BankBranch As String
	
	Private _BankAccountName As String
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SupplierNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property SupplierNo() As String
		Get
			Return Me._SupplierNo
		End Get
		Set
			If (String.Equals(Me._SupplierNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SupplierNo = value
				Me.SendPropertyChanged("SupplierNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BankNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property BankNo() As Integer
		Get
			Return Me._BankNo
		End Get
		Set
			If ((Me._BankNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._BankNo = value
				Me.SendPropertyChanged("BankNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BankAccountNo", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property BankAccountNo() As String
		Get
			Return Me._BankAccountNo
		End Get
		Set
			If (String.Equals(Me._BankAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._BankAccountNo = value
				Me.SendPropertyChanged("BankAccountNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BankBranch", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property BankBranch() As String
		Get
			Return Me._BankBranch
		End Get
		Set
			If (String.Equals(Me._BankBranch, value) = false) Then
				Me.SendPropertyChanging
				Me._BankBranch = value
				Me.SendPropertyChanged("BankBranch")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BankAccountName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property BankAccountName() As String
		Get
			Return Me._BankAccountName
		End Get
		Set
			If (String.Equals(Me._BankAccountName, value) = false) Then
				Me.SendPropertyChanging
				Me._BankAccountName = value
				Me.SendPropertyChanged("BankAccountName")
			End If
		End Set
	End Property
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Banks")>  _
Public Class Bank
	Inherits Object
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _BankNo As Byte
	
	Private _BankName As String
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BankNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property BankNo() As Byte
		Get
			Return Me._BankNo
		End Get
		Set
			If ((Me._BankNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._BankNo = value
				Me.SendPropertyChanged("BankNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BankName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property BankName() As String
		Get
			Return Me._BankName
		End Get
		Set
			If (String.Equals(Me._BankName, value) = false) Then
				Me.SendPropertyChanging
				Me._BankName = value
				Me.SendPropertyChanged("BankName")
			End If
		End Set
	End Property
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.UserAttendances")>  _
Public Class UserAttendance
	Inherits Object
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _No As Long
	
	Private _LogTypeNo As Byte
	
	Private _LogDate As Date
	
	Private _Latitude As Decimal
	
	Private _Longitude As Decimal
	
	Private _UserName As String
	
	Private _Description As String
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_No", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property No() As Long
		Get
			Return Me._No
		End Get
		Set
			If ((Me._No = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._No = value
				Me.SendPropertyChanged("No")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LogTypeNo", DbType:="TinyInt NOT NULL")>  _
	Public Property LogTypeNo() As Byte
		Get
			Return Me._LogTypeNo
		End Get
		Set
			If ((Me._LogTypeNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._LogTypeNo = value
				Me.SendPropertyChanged("LogTypeNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LogDate", DbType:="DateTime NOT NULL")>  _
	Public Property LogDate() As Date
		Get
			Return Me._LogDate
		End Get
		Set
			If ((Me._LogDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._LogDate = value
				Me.SendPropertyChanged("LogDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Latitude", DbType:="Decimal(18,8) NOT NULL")>  _
	Public Property Latitude() As Decimal
		Get
			Return Me._Latitude
		End Get
		Set
			If ((Me._Latitude = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Latitude = value
				Me.SendPropertyChanged("Latitude")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Longitude", DbType:="Decimal(18,8) NOT NULL")>  _
	Public Property Longitude() As Decimal
		Get
			Return Me._Longitude
		End Get
		Set
			If ((Me._Longitude = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Longitude = value
				Me.SendPropertyChanged("Longitude")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UserName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property UserName() As String
		Get
			Return Me._UserName
		End Get
		Set
			If (String.Equals(Me._UserName, value) = false) Then
				Me.SendPropertyChanging
				Me._UserName = value
				Me.SendPropertyChanged("UserName")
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
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
