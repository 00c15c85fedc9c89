Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ProductionResultAccounts")>  _
Public Class ProductionResultAccount
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ProductionResultAccountNo As String
	
	Private _ProductionNo As String
	
	Private _AccountNo As String
	
	Private _Amount As Decimal
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductionResultAccountNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property ProductionResultAccountNo() As String
		Get
			Return Me._ProductionResultAccountNo
		End Get
		Set
			If (String.Equals(Me._ProductionResultAccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ProductionResultAccountNo = value
				Me.SendPropertyChanged("ProductionResultAccountNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductionNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property ProductionNo() As String
		Get
			Return Me._ProductionNo
		End Get
		Set
			If (String.Equals(Me._ProductionNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ProductionNo = value
				Me.SendPropertyChanged("ProductionNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property AccountNo() As String
		Get
			Return Me._AccountNo
		End Get
		Set
			If (String.Equals(Me._AccountNo, value) = false) Then
				Me.SendPropertyChanging
				Me._AccountNo = value
				Me.SendPropertyChanged("AccountNo")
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
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Messages")>  _
Public Class Message
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _MessageNo As Long
	
	Private _MessageTypeNo As Byte
	
	Private _FolderNo As Integer
	
	Private _MessageTime As System.Nullable(Of Date)
	
	Private _Messages As String
	
	Private _PhoneNumber As String
	
	Private _Password As String
	
	Private _HasRead As Boolean
	
	Private _UserName As String
	
	Private _OwnNumber As String
	
	Private _IsQueue As Boolean
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MessageNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property MessageNo() As Long
		Get
			Return Me._MessageNo
		End Get
		Set
			If ((Me._MessageNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._MessageNo = value
				Me.SendPropertyChanged("MessageNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MessageTypeNo", DbType:="TinyInt NOT NULL")>  _
	Public Property MessageTypeNo() As Byte
		Get
			Return Me._MessageTypeNo
		End Get
		Set
			If ((Me._MessageTypeNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._MessageTypeNo = value
				Me.SendPropertyChanged("MessageTypeNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FolderNo", DbType:="Int NOT NULL")>  _
	Public Property FolderNo() As Integer
		Get
			Return Me._FolderNo
		End Get
		Set
			If ((Me._FolderNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._FolderNo = value
				Me.SendPropertyChanged("FolderNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MessageTime", DbType:="DateTime")>  _
	Public Property MessageTime() As System.Nullable(Of Date)
		Get
			Return Me._MessageTime
		End Get
		Set
			If (Me._MessageTime.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._MessageTime = value
				Me.SendPropertyChanged("MessageTime")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Messages", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=false)>  _
	Public Property Messages() As String
		Get
			Return Me._Messages
		End Get
		Set
			If (String.Equals(Me._Messages, value) = false) Then
				Me.SendPropertyChanging
				Me._Messages = value
				Me.SendPropertyChanged("Messages")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PhoneNumber", DbType:="VarChar(15)")>  _
	Public Property PhoneNumber() As String
		Get
			Return Me._PhoneNumber
		End Get
		Set
			If (String.Equals(Me._PhoneNumber, value) = false) Then
				Me.SendPropertyChanging
				Me._PhoneNumber = value
				Me.SendPropertyChanged("PhoneNumber")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Password", DbType:="VarChar(MAX)")>  _
	Public Property Password() As String
		Get
			Return Me._Password
		End Get
		Set
			If (String.Equals(Me._Password, value) = false) Then
				Me.SendPropertyChanging
				Me._Password = value
				Me.SendPropertyChanged("Password")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_HasRead", DbType:="Bit NOT NULL")>  _
	Public Property HasRead() As Boolean
		Get
			Return Me._HasRead
		End Get
		Set
			If ((Me._HasRead = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._HasRead = value
				Me.SendPropertyChanged("HasRead")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OwnNumber", DbType:="VarChar(15)")>  _
	Public Property OwnNumber() As String
		Get
			Return Me._OwnNumber
		End Get
		Set
			If (String.Equals(Me._OwnNumber, value) = false) Then
				Me.SendPropertyChanging
				Me._OwnNumber = value
				Me.SendPropertyChanged("OwnNumber")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsQueue", DbType:="Bit NOT NULL")>  _
	Public Property IsQueue() As Boolean
		Get
			Return Me._IsQueue
		End Get
		Set
			If ((Me._IsQueue = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsQueue = value
				Me.SendPropertyChanged("IsQueue")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.FailedMessages")>  _
Public Class FailedMessage
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _No As Long
	
	Private _PhoneNumber As String
	
	Private _Message As String
	
	Private _ErrorMessage As String
	
	Private _UserName As String
	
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PhoneNumber", DbType:="VarChar(15) NOT NULL", CanBeNull:=false)>  _
	Public Property PhoneNumber() As String
		Get
			Return Me._PhoneNumber
		End Get
		Set
			If (String.Equals(Me._PhoneNumber, value) = false) Then
				Me.SendPropertyChanging
				Me._PhoneNumber = value
				Me.SendPropertyChanged("PhoneNumber")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Message", DbType:="Text NOT NULL", CanBeNull:=false, UpdateCheck:=UpdateCheck.Never)>  _
	Public Property Message() As String
		Get
			Return Me._Message
		End Get
		Set
			If (String.Equals(Me._Message, value) = false) Then
				Me.SendPropertyChanging
				Me._Message = value
				Me.SendPropertyChanged("Message")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ErrorMessage", DbType:="Text NOT NULL", CanBeNull:=false, UpdateCheck:=UpdateCheck.Never)>  _
	Public Property ErrorMessage() As String
		Get
			Return Me._ErrorMessage
		End Get
		Set
			If (String.Equals(Me._ErrorMessage, value) = false) Then
				Me.SendPropertyChanging
				Me._ErrorMessage = value
				Me.SendPropertyChanged("ErrorMessage")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UserName", DbType:="VarChar(100)")>  _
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
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.Templates")>  _
Public Class Template
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _TemplateID As Integer
	
	Private _Messages As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TemplateID", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property TemplateID() As Integer
		Get
			Return Me._TemplateID
		End Get
		Set
			If ((Me._TemplateID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TemplateID = value
				Me.SendPropertyChanged("TemplateID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Messages", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=false)>  _
	Public Property Messages() As String
		Get
			Return Me._Messages
		End Get
		Set
			If (String.Equals(Me._Messages, value) = false) Then
				Me.SendPropertyChanging
				Me._Messages = value
				Me.SendPropertyChanged("Messages")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.FilterMethods")>  _
Public Class FilterMethod
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _FilterMethodNo As Byte
	
	Private _FilterMethodName As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FilterMethodNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property FilterMethodNo() As Byte
		Get
			Return Me._FilterMethodNo
		End Get
		Set
			If ((Me._FilterMethodNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._FilterMethodNo = value
				Me.SendPropertyChanged("FilterMethodNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FilterMethodName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property FilterMethodName() As String
		Get
			Return Me._FilterMethodName
		End Get
		Set
			If (String.Equals(Me._FilterMethodName, value) = false) Then
				Me.SendPropertyChanging
				Me._FilterMethodName = value
				Me.SendPropertyChanged("FilterMethodName")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Me.PropertyChangingEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Me.PropertyChangedEvent Is Nothing)  _
					= false) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
