' Maps rows of dbo.TransactionTypes to an object that LINQ to SQL loads, tracks and saves, with an
' integer key, a three-character code, a name and a Boolean flag. Loading fills the Storage fields
' directly without events, and each setter changes state only when the value differs. It raises
' PropertyChanging before the write and PropertyChanged after it, so a tracker can capture the old
' value first.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.TransactionTypes")>  _
Public Class TransactionType
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _TransactionTypeNo As Integer
	
	Private _TransactionTypeID As String
	
	Private _TransactionTypeName As String
	
	Private _IsPlus As Boolean
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' TransactionTypeNo is the primary key; changing it on a row attached to a DataContext alters
	''' the row's identity, which LINQ to SQL refuses when changes are submitted.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TransactionTypeNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
	Public Property TransactionTypeNo() As Integer
		Get
			Return Me._TransactionTypeNo
		End Get
		Set
			If ((Me._TransactionTypeNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TransactionTypeNo = value
				Me.SendPropertyChanged("TransactionTypeNo")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Char(3) pads shorter codes with spaces, so "AB" reads back as "AB " and compares unequal to
	''' "AB" in this setter.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TransactionTypeID", DbType:="Char(3) NOT NULL", CanBeNull:=false)>  _
	Public Property TransactionTypeID() As String
		Get
			Return Me._TransactionTypeID
		End Get
		Set
			If (String.Equals(Me._TransactionTypeID, value) = false) Then
				Me.SendPropertyChanging
				Me._TransactionTypeID = value
				Me.SendPropertyChanged("TransactionTypeID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TransactionTypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property TransactionTypeName() As String
		Get
			Return Me._TransactionTypeName
		End Get
		Set
			If (String.Equals(Me._TransactionTypeName, value) = false) Then
				Me.SendPropertyChanging
				Me._TransactionTypeName = value
				Me.SendPropertyChanged("TransactionTypeName")
			End If
		End Set
	End Property
	
	''' <summary>
	''' IsPlus is stored as a bit; this class attaches no behaviour to it and leaves its use to
	''' callers.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsPlus", DbType:="Bit NOT NULL")>  _
	Public Property IsPlus() As Boolean
		Get
			Return Me._IsPlus
		End Get
		Set
			If ((Me._IsPlus = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsPlus = value
				Me.SendPropertyChanged("IsPlus")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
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
