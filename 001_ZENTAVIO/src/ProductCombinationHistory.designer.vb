Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.ProductCombinationHistories")>  _
Public Class ProductCombinationHistory
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _No As Long
	
	Private _RefDate As Date
	
	Private _CombinationNo As Long
	
	Private _ProductNo As String
	
	Private _SourceNo As Byte
	
	Private _RefNo As String
	
	Private _RefDetailNo As String
	
	Private _QtyIn As Decimal
	
	Private _QtyOut As Decimal
	
    Public Sub New()
        MyBase.New()
    End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_No", AutoSync:=AutoSync.OnInsert, DbType:="BigInt NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefDate", DbType:="Date NOT NULL")>  _
	Public Property RefDate() As Date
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CombinationNo", DbType:="BigInt NOT NULL")>  _
	Public Property CombinationNo() As Long
		Get
			Return Me._CombinationNo
		End Get
		Set
			If ((Me._CombinationNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._CombinationNo = value
				Me.SendPropertyChanged("CombinationNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property ProductNo() As String
		Get
			Return Me._ProductNo
		End Get
		Set
			If (String.Equals(Me._ProductNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ProductNo = value
				Me.SendPropertyChanged("ProductNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SourceNo", DbType:="TinyInt NOT NULL")>  _
	Public Property SourceNo() As Byte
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property RefNo() As String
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RefDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false)>  _
	Public Property RefDetailNo() As String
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyIn", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtyIn() As Decimal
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_QtyOut", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property QtyOut() As Decimal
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
	
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

	
	Protected Overridable Sub SendPropertyChanging() 
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String) 
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
