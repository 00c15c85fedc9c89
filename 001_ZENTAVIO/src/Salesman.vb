''' <summary>
''' Maps one row of dbo.Salesman for LINQ to SQL, keyed by the ten-character SalesmanNo, with
''' contact details, commission settings, hierarchy counters and audit stamps as further columns.
''' Every property follows one pattern: the setter compares the new value with its backing field,
''' and only on a difference calls SendPropertyChanging, writes the field and calls
''' SendPropertyChanged with the property name. Equality is chosen per type: String.Equals for text,
''' Nullable.Equals for optional numbers and dates, and the = operator for Integer, Boolean and
''' Date. Columns name their fields in Storage, so values loaded from the database reach the fields
''' without raising events.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Salesman")>  _
Public Class Salesman
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' A single instance with an empty property name is shared by all Salesman objects and sent for
	''' every PropertyChanging event, whichever property is being set.
	''' </summary>
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _SalesmanNo As String
	
	Private _SalesmanID As String
	
	Private _SalesmanName As String
	
	Private _Address As String
	
	''' <summary>
	''' Nothing here stands for a NULL SalesTeamNo column, and a new instance starts as Nothing.
	''' </summary>
	Private _SalesTeamNo As System.Nullable(Of Integer)
	
	Private _BirthDate As System.Nullable(Of Date)
	
	Private _Phone As String
	
	Private _HP As String
	
	Private _Fax As String
	
	Private _Email As String
	
	''' <summary>
	''' This flag and the other Boolean flags below start False on a new instance, so their Bit NOT
	''' NULL columns get 0 unless a setter runs.
	''' </summary>
	Private _IsSuspended As Boolean
	
	Private _Commission As String
	
	Private _CommissionFormula As String
	
	Private _UseFormula As Boolean
	
	Private _UseDefaultFormula As Boolean
	
	Private _SalesmanParentNo As String
	
	Private _ORFormula As String
	
	Private _UseORFormula As Boolean
	
	Private _TotalChild As Integer
	
	Private _LevelNo As Integer
	
	Private _Description As String
	
	Private _CreatedBy As String
	
	''' <summary>
	''' CreatedOn and UpdateOn start at Date.MinValue, year 1, which lies before year 1753, the
	''' earliest value the SQL Server DateTime type accepts, so both need a real value before a row
	''' is inserted.
	''' </summary>
	Private _CreatedOn As Date
	
	Private _UpdateBy As String
	
	Private _UpdateOn As Date
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' Char(10) is fixed width, so SQL Server pads shorter keys with spaces; a key read back can
	''' carry trailing spaces that String.Equals counts, so "S1" and "S1" followed by eight spaces
	''' compare unequal.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesmanNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property SalesmanNo() As String
		Get
			Return Me._SalesmanNo
		End Get
		Set
			' String.Equals compares ordinally and is case-sensitive, so changing "s001" to "S001"
			' raises both events, and going from Nothing to an empty string also counts as a
			' change.
			If (String.Equals(Me._SalesmanNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesmanNo = value
				Me.SendPropertyChanged("SalesmanNo")
			End If
		End Set
	End Property
	
	''' <summary>
	''' CanBeNull false records the NOT NULL rule in the mapping only; the String setter itself
	''' still accepts Nothing.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesmanID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property SalesmanID() As String
		Get
			Return Me._SalesmanID
		End Get
		Set
			If (String.Equals(Me._SalesmanID, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesmanID = value
				Me.SendPropertyChanged("SalesmanID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesmanName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property SalesmanName() As String
		Get
			Return Me._SalesmanName
		End Get
		Set
			If (String.Equals(Me._SalesmanName, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesmanName = value
				Me.SendPropertyChanged("SalesmanName")
			End If
		End Set
	End Property
	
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesTeamNo", DbType:="Int")>  _
	Public Property SalesTeamNo() As System.Nullable(Of Integer)
		Get
			Return Me._SalesTeamNo
		End Get
		Set
			' Nullable.Equals treats two Nothing values as equal, so clearing an already empty
			' team raises no events, while going from Nothing to 4 or from 4 to Nothing does.
			If (Me._SalesTeamNo.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._SalesTeamNo = value
				Me.SendPropertyChanged("SalesTeamNo")
			End If
		End Set
	End Property
	
	''' <summary>
	''' The SQL date type keeps no time of day, so a value with a time part loses it when saved and
	''' comes back at midnight after a reload.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BirthDate", DbType:="Date")>  _
	Public Property BirthDate() As System.Nullable(Of Date)
		Get
			Return Me._BirthDate
		End Get
		Set
			If (Me._BirthDate.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._BirthDate = value
				Me.SendPropertyChanged("BirthDate")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Phone", DbType:="VarChar(15)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HP", DbType:="VarChar(15)")>  _
	Public Property HP() As String
		Get
			Return Me._HP
		End Get
		Set
			If (String.Equals(Me._HP, value) = false) Then
				Me.SendPropertyChanging
				Me._HP = value
				Me.SendPropertyChanged("HP")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Fax", DbType:="VarChar(15)")>  _
	Public Property Fax() As String
		Get
			Return Me._Fax
		End Get
		Set
			If (String.Equals(Me._Fax, value) = false) Then
				Me.SendPropertyChanging
				Me._Fax = value
				Me.SendPropertyChanged("Fax")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Email", DbType:="VarChar(100)")>  _
	Public Property Email() As String
		Get
			Return Me._Email
		End Get
		Set
			If (String.Equals(Me._Email, value) = false) Then
				Me.SendPropertyChanging
				Me._Email = value
				Me.SendPropertyChanged("Email")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsSuspended", DbType:="Bit NOT NULL")>  _
	Public Property IsSuspended() As Boolean
		Get
			Return Me._IsSuspended
		End Get
		Set
			' Boolean = yields True only for equal flags, so the comparison with false lets
			' through only a real flip, such as False to True.
			If ((Me._IsSuspended = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsSuspended = value
				Me.SendPropertyChanged("IsSuspended")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Commission", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property Commission() As String
		Get
			Return Me._Commission
		End Get
		Set
			If (String.Equals(Me._Commission, value) = false) Then
				Me.SendPropertyChanging
				Me._Commission = value
				Me.SendPropertyChanged("Commission")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CommissionFormula", DbType:="VarChar(MAX)")>  _
	Public Property CommissionFormula() As String
		Get
			Return Me._CommissionFormula
		End Get
		Set
			If (String.Equals(Me._CommissionFormula, value) = false) Then
				Me.SendPropertyChanging
				Me._CommissionFormula = value
				Me.SendPropertyChanged("CommissionFormula")
			End If
		End Set
	End Property
	
	''' <summary>
	''' UseFormula, UseDefaultFormula and UseORFormula are stored independently; nothing in this
	''' class keeps them consistent with each other or with CommissionFormula and ORFormula.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UseFormula", DbType:="Bit NOT NULL")>  _
	Public Property UseFormula() As Boolean
		Get
			Return Me._UseFormula
		End Get
		Set
			If ((Me._UseFormula = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._UseFormula = value
				Me.SendPropertyChanged("UseFormula")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UseDefaultFormula", DbType:="Bit NOT NULL")>  _
	Public Property UseDefaultFormula() As Boolean
		Get
			Return Me._UseDefaultFormula
		End Get
		Set
			If ((Me._UseDefaultFormula = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._UseDefaultFormula = value
				Me.SendPropertyChanged("UseDefaultFormula")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Left as Nothing, this maps to a NULL parent column, and no check here ties the value to an
	''' existing SalesmanNo.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesmanParentNo", DbType:="NChar(10)")>  _
	Public Property SalesmanParentNo() As String
		Get
			Return Me._SalesmanParentNo
		End Get
		Set
			If (String.Equals(Me._SalesmanParentNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesmanParentNo = value
				Me.SendPropertyChanged("SalesmanParentNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ORFormula", DbType:="VarChar(MAX)")>  _
	Public Property ORFormula() As String
		Get
			Return Me._ORFormula
		End Get
		Set
			If (String.Equals(Me._ORFormula, value) = false) Then
				Me.SendPropertyChanging
				Me._ORFormula = value
				Me.SendPropertyChanged("ORFormula")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UseORFormula", DbType:="Bit NOT NULL")>  _
	Public Property UseORFormula() As Boolean
		Get
			Return Me._UseORFormula
		End Get
		Set
			If ((Me._UseORFormula = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._UseORFormula = value
				Me.SendPropertyChanged("UseORFormula")
			End If
		End Set
	End Property
	
	''' <summary>
	''' TotalChild and LevelNo are plain stored integers that start at 0; this class does not
	''' compute them from SalesmanParentNo or from other rows.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalChild", DbType:="Int NOT NULL")>  _
	Public Property TotalChild() As Integer
		Get
			Return Me._TotalChild
		End Get
		Set
			If ((Me._TotalChild = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalChild = value
				Me.SendPropertyChanged("TotalChild")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LevelNo", DbType:="Int NOT NULL")>  _
	Public Property LevelNo() As Integer
		Get
			Return Me._LevelNo
		End Get
		Set
			If ((Me._LevelNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._LevelNo = value
				Me.SendPropertyChanged("LevelNo")
			End If
		End Set
	End Property
	
	''' <summary>
	''' UpdateCheck.Never leaves Description out of the optimistic concurrency test in the UPDATE
	''' WHERE clause, while every other column here keeps the default check; SQL Server cannot
	''' compare Text values with =, so this column could not take part in that test anyway.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="Text", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>  _
	Public Property CreatedOn() As Date
		Get
			Return Me._CreatedOn
		End Get
		Set
			' Date = compares ticks, so a value that differs only in milliseconds counts as a
			' change, even though the SQL DateTime type rounds to steps of about three
			' milliseconds.
			If ((Me._CreatedOn = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._CreatedOn = value
				Me.SendPropertyChanged("CreatedOn")
			End If
		End Set
	End Property
	
	''' <summary>
	''' UpdateBy is declared NOT NULL while CreatedBy is nullable, so an insert needs UpdateBy
	''' filled even for a brand-new row.
	''' </summary>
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
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Overridable, so a derived class can add work before a change; it always sends the shared
	''' empty-name args, never the name of the property being set.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
	End Sub
	
	''' <summary>
	''' A fresh args object per call carries the exact property name, such as "LevelNo", so
	''' listeners can refresh just that value.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
	End Sub
End Class
