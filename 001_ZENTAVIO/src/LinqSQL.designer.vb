Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.TableTemplates")>  _
Public Class TableTemplate
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _TableTemplateNo As Integer
	
	Private _TableTypeNo As Integer
	
	Private _Filename As String
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TableTemplateNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property TableTemplateNo() As Integer
		Get
			Return Me._TableTemplateNo
		End Get
		Set
			If ((Me._TableTemplateNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TableTemplateNo = value
				Me.SendPropertyChanged("TableTemplateNo")
			End If
		End Set
	End Property
	

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TableTypeNo", DbType:="Int NOT NULL")>  _
	Public Property TableTypeNo() As Integer
		Get
			Return Me._TableTypeNo
		End Get
		Set
			If ((Me._TableTypeNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TableTypeNo = value
				Me.SendPropertyChanged("TableTypeNo")
			End If
		End Set
	End Property
	

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Filename", DbType:="VarChar(100)")>  _
	Public Property Filename() As String
		Get
			Return Me._Filename
		End Get
		Set
			If (String.Equals(Me._Filename, value) = false) Then
				Me.SendPropertyChanging
				Me._Filename = value
				Me.SendPropertyChanged("Filename")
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
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.POSLayout")> _
Public Class POSLayout

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_POSNo", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)> _
	Public Property POSNo() As String
		Get
			Return Me._POSNo
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._POSNo, value) = False) Then
				Me._POSNo = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TableNo", DbType:="Int NOT NULL")> _
	Public Property TableNo() As Integer
		Get
			Return Me._TableNo
		End Get
		Set(ByVal value As Integer)
			If ((Me._TableNo = value) _
						= False) Then
				Me._TableNo = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_X", DbType:="Int")> _
	Public Property X() As System.Nullable(Of Integer)
		Get
			Return Me._X
		End Get
		Set(ByVal value As System.Nullable(Of Integer))
			If (_X.Equals(value) = False) Then
				Me._X = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Y", DbType:="Int")> _
	Public Property Y() As System.Nullable(Of Integer)
		Get
			Return Me._Y
		End Get
		Set(ByVal value As System.Nullable(Of Integer))
			If (_Y.Equals(value) = False) Then
				Me._Y = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Width", DbType:="Int")> _
	Public Property Width() As System.Nullable(Of Integer)
		Get
			Return Me._Width
		End Get
		Set(ByVal value As System.Nullable(Of Integer))
			If (_Width.Equals(value) = False) Then
				Me._Width = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Height", DbType:="Int")> _
	Public Property Height() As System.Nullable(Of Integer)
		Get
			Return Me._Height
		End Get
		Set(ByVal value As System.Nullable(Of Integer))
			If (_Height.Equals(value) = False) Then
				Me._Height = value
			End If
		End Set
	End Property

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CW", DbType:="Int NOT NULL")> _
	Public Property CW() As Integer
		Get
			Return Me._CW
		End Get
		Set(ByVal value As Integer)
			If ((Me._CW = value) _
						= False) Then
				Me._CW = value
			End If
		End Set
	End Property

	Dim _POSNo As String

	Dim _TableNo As Integer

	Dim _X As System.Nullable(Of Integer)

	Dim _Y As System.Nullable(Of Integer)

	Dim _Width As System.Nullable(Of Integer)

	Dim _Height As System.Nullable(Of Integer)

	Dim _CW As Integer
End Class
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ProspectiveCustomers")>  _
Public Class ProspectiveCustomer
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ProspectiveCustomerNo As Integer
	
	Private _ProspectiveCustomerName As String
	
	Private _CompanyName As String
	
	Private _Address As String
	
	Private _BirthDate As System.Nullable(Of Date)
	
	Private _Phone As String
	
	Private _HP As String
	
	Private _Fax As String
	
	Private _Email As String
	
	Private _IsSuspended As Boolean
	
	Private _SalesmanNo As String
	
	Private _RegionNo As System.Nullable(Of Integer)
	
	Private _Description As String
	
	Private _CreatedBy As String
	
	Private _CreatedOn As Date
	
	Private _UpdateBy As String
	
	Private _UpdateOn As Date
	
	Private _HP2 As String
	
	Private _HP3 As String
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProspectiveCustomerNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property ProspectiveCustomerNo() As Integer
		Get
			Return Me._ProspectiveCustomerNo
		End Get
		Set
			If ((Me._ProspectiveCustomerNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ProspectiveCustomerNo = value
				Me.SendPropertyChanged("ProspectiveCustomerNo")
			End If
		End Set
	End Property
	

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProspectiveCustomerName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property ProspectiveCustomerName() As String
		Get
			Return Me._ProspectiveCustomerName
		End Get
		Set
			If (String.Equals(Me._ProspectiveCustomerName, value) = false) Then
				Me.SendPropertyChanging
				Me._ProspectiveCustomerName = value
				Me.SendPropertyChanged("ProspectiveCustomerName")
			End If
		End Set
	End Property
	

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CompanyName", DbType:="NVarChar(100)")>  _
	Public Property CompanyName() As String
		Get
			Return Me._CompanyName
		End Get
		Set
			If (String.Equals(Me._CompanyName, value) = false) Then
				Me.SendPropertyChanging
				Me._CompanyName = value
				Me.SendPropertyChanged("CompanyName")
			End If
		End Set
	End Property
	

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Address", DbType:="NVarChar(200)")>  _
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
	

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Phone", DbType:="NVarChar(100)")>  _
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
	

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HP", DbType:="NVarChar(50)")>  _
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
	

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Fax", DbType:="NVarChar(100)")>  _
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
	

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Email", DbType:="NVarChar(100)")>  _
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
			If ((Me._IsSuspended = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsSuspended = value
				Me.SendPropertyChanged("IsSuspended")
			End If
		End Set
	End Property
	

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesmanNo", DbType:="Char(10)")>  _
	Public Property SalesmanNo() As String
		Get
			Return Me._SalesmanNo
		End Get
		Set
			If (String.Equals(Me._SalesmanNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesmanNo = value
				Me.SendPropertyChanged("SalesmanNo")
			End If
		End Set
	End Property
	

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RegionNo", DbType:="Int")>  _
	Public Property RegionNo() As System.Nullable(Of Integer)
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
	

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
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
			If ((Me._CreatedOn = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._CreatedOn = value
				Me.SendPropertyChanged("CreatedOn")
			End If
		End Set
	End Property
	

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
	

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HP2", DbType:="VarChar(15)")>  _
	Public Property HP2() As String
		Get
			Return Me._HP2
		End Get
		Set
			If (String.Equals(Me._HP2, value) = false) Then
				Me.SendPropertyChanging
				Me._HP2 = value
				Me.SendPropertyChanged("HP2")
			End If
		End Set
	End Property
	

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HP3", DbType:="VarChar(15)")>  _
	Public Property HP3() As String
		Get
			Return Me._HP3
		End Get
		Set
			If (String.Equals(Me._HP3, value) = false) Then
				Me.SendPropertyChanging
				Me._HP3 = value
				Me.SendPropertyChanged("HP3")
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
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ResponseStates")>  _
Public Class ResponseState
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ResponseStateNo As Byte
	
	Private _ReasonStateName As String
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ResponseStateNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property ResponseStateNo() As Byte
		Get
			Return Me._ResponseStateNo
		End Get
		Set
			If ((Me._ResponseStateNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ResponseStateNo = value
				Me.SendPropertyChanged("ResponseStateNo")
			End If
		End Set
	End Property
	

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReasonStateName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property ReasonStateName() As String
		Get
			Return Me._ReasonStateName
		End Get
		Set
			If (String.Equals(Me._ReasonStateName, value) = false) Then
				Me.SendPropertyChanging
				Me._ReasonStateName = value
				Me.SendPropertyChanged("ReasonStateName")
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
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.RejectReasons")>  _
Public Class RejectReason
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _RejectReasonNo As Integer
	
	Private _RejectReasonName As String
	
	''' <summary>
	''' Whether the object stands in the database; no column, and the data layer leaves it False.
	''' </summary>
	Public Property ExistsInDatabase As Boolean
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RejectReasonNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property RejectReasonNo() As Integer
		Get
			Return Me._RejectReasonNo
		End Get
		Set
			If ((Me._RejectReasonNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._RejectReasonNo = value
				Me.SendPropertyChanged("RejectReasonNo")
			End If
		End Set
	End Property
	

	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RejectReasonName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property RejectReasonName() As String
		Get
			Return Me._RejectReasonName
		End Get
		Set
			If (String.Equals(Me._RejectReasonName, value) = false) Then
				Me.SendPropertyChanging
				Me._RejectReasonName = value
				Me.SendPropertyChanged("RejectReasonName")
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
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
