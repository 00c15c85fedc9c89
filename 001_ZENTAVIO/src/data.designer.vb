Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports System.ComponentModel
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.POSTransactions")>  _
Public Class POSTransaction
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _POSTransactionNo As Integer
	
	Private _TransactionDate As Date
	
	Private _UserName As String
	
	Private _Amount As Decimal
	
	Private _Description As String
	
	Private _POSNo As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_POSTransactionNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property POSTransactionNo() As Integer
		Get
			Return Me._POSTransactionNo
		End Get
		Set
			If ((Me._POSTransactionNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._POSTransactionNo = value
				Me.SendPropertyChanged("POSTransactionNo")
			End If
		End Set
	End Property
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TransactionDate", DbType:="Date NOT NULL")>  _
	Public Property TransactionDate() As Date
		Get
			Return Me._TransactionDate
		End Get
		Set
			If ((Me._TransactionDate = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TransactionDate = value
				Me.SendPropertyChanged("TransactionDate")
			End If
		End Set
	End Property
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UserName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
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
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Amount", DbType:="Money NOT NULL")>  _
	Public Property Amount() As Decimal
		Get
			Return Me._Amount
		End Get
		Set
			If ((Me._Amount = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Amount = value
				Me.SendPropertyChanged("Amount")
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
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_POSNo", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
	Public Property POSNo() As String
		Get
			Return Me._POSNo
		End Get
		Set
			If (String.Equals(Me._POSNo, value) = false) Then
				Me.SendPropertyChanging
				Me._POSNo = value
				Me.SendPropertyChanged("POSNo")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Tables")>  _
Public Class Table
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _TableNo As Integer
	
	Private _TableTypeNo As Integer
	
	Private _TableTemplateNo As Integer
	
	Private _TableCategoryNo As System.Nullable(Of Integer)
	
	Private _SalesAccountNo As String
	
	Private _TableName As String
	
	Private _AreaNo As Byte
	
	Private _X As System.Nullable(Of Integer)
	
	Private _Y As System.Nullable(Of Integer)
	
	Private _TotalPerson As Integer
	
	Private _TableStatusNo As Byte
	
	Private _Price As Decimal
	
	Private _Description As String
	
	Private _CW As Integer
	
	Public Sub New()
		MyBase.New
	End Sub
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TableNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property TableNo() As Integer
		Get
			Return Me._TableNo
		End Get
		Set
			If ((Me._TableNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TableNo = value
				Me.SendPropertyChanged("TableNo")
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
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TableTemplateNo", DbType:="Int NOT NULL")>  _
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
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TableCategoryNo", DbType:="Int")>  _
	Public Property TableCategoryNo() As System.Nullable(Of Integer)
		Get
			Return Me._TableCategoryNo
		End Get
		Set
			If (Me._TableCategoryNo.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._TableCategoryNo = value
				Me.SendPropertyChanged("TableCategoryNo")
			End If
		End Set
	End Property
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesAccountNo", DbType:="Char(10)")>  _
	Public Property SalesAccountNo() As String
		Get
			Return Me._SalesAccountNo
		End Get
		Set
			If (String.Equals(Me._SalesAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesAccountNo = value
				Me.SendPropertyChanged("SalesAccountNo")
			End If
		End Set
	End Property
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TableName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property TableName() As String
		Get
			Return Me._TableName
		End Get
		Set
			If (String.Equals(Me._TableName, value) = false) Then
				Me.SendPropertyChanging
				Me._TableName = value
				Me.SendPropertyChanged("TableName")
			End If
		End Set
	End Property
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AreaNo", DbType:="TinyInt NOT NULL")>  _
	Public Property AreaNo() As Byte
		Get
			Return Me._AreaNo
		End Get
		Set
			If ((Me._AreaNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._AreaNo = value
				Me.SendPropertyChanged("AreaNo")
			End If
		End Set
	End Property
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_X", DbType:="Int")>  _
	Public Property X() As System.Nullable(Of Integer)
		Get
			Return Me._X
		End Get
		Set
			If (Me._X.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._X = value
				Me.SendPropertyChanged("X")
			End If
		End Set
	End Property
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Y", DbType:="Int")>  _
	Public Property Y() As System.Nullable(Of Integer)
		Get
			Return Me._Y
		End Get
		Set
			If (Me._Y.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Y = value
				Me.SendPropertyChanged("Y")
			End If
		End Set
	End Property
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalPerson", DbType:="Int NOT NULL")>  _
	Public Property TotalPerson() As Integer
		Get
			Return Me._TotalPerson
		End Get
		Set
			If ((Me._TotalPerson = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalPerson = value
				Me.SendPropertyChanged("TotalPerson")
			End If
		End Set
	End Property
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TableStatusNo", DbType:="TinyInt NOT NULL")>  _
	Public Property TableStatusNo() As Byte
		Get
			Return Me._TableStatusNo
		End Get
		Set
			If ((Me._TableStatusNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TableStatusNo = value
				Me.SendPropertyChanged("TableStatusNo")
			End If
		End Set
	End Property
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Price", DbType:="Money NOT NULL")>  _
	Public Property Price() As Decimal
		Get
			Return Me._Price
		End Get
		Set
			If ((Me._Price = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Price = value
				Me.SendPropertyChanged("Price")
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
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CW", DbType:="Int NOT NULL")>  _
	Public Property CW() As Integer
		Get
			Return Me._CW
		End Get
		Set
			If ((Me._CW = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._CW = value
				Me.SendPropertyChanged("CW")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.RoomCleaningHistories")>  _
Public Class RoomCleaningHistory
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _RoomCleaningHistoryID As Long
	
	Private _RoomNo As Integer
	
	Private _StartTime As Date
	
	Private _EndTime As System.Nullable(Of Date)
	
	Private _Description As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RoomCleaningHistoryID", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property RoomCleaningHistoryID() As Long
		Get
			Return Me._RoomCleaningHistoryID
		End Get
		Set
			If ((Me._RoomCleaningHistoryID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._RoomCleaningHistoryID = value
				Me.SendPropertyChanged("RoomCleaningHistoryID")
			End If
		End Set
	End Property
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RoomNo", DbType:="Int NOT NULL")>  _
	Public Property RoomNo() As Integer
		Get
			Return Me._RoomNo
		End Get
		Set
			If ((Me._RoomNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._RoomNo = value
				Me.SendPropertyChanged("RoomNo")
			End If
		End Set
	End Property
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StartTime", DbType:="DateTime NOT NULL")>  _
	Public Property StartTime() As Date
		Get
			Return Me._StartTime
		End Get
		Set
			If ((Me._StartTime = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._StartTime = value
				Me.SendPropertyChanged("StartTime")
			End If
		End Set
	End Property
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EndTime", DbType:="DateTime")>  _
	Public Property EndTime() As System.Nullable(Of Date)
		Get
			Return Me._EndTime
		End Get
		Set
			If (Me._EndTime.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._EndTime = value
				Me.SendPropertyChanged("EndTime")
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
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
