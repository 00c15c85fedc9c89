' Maps one row of dbo.SalesOrderDetailCombinations for LINQ to SQL, with SalesOrderDetailNo and
' CombinationNo forming a two-part key and SalesOrderNo and Qty as ordinary columns. The setters
' all apply one sequence: compare with the stored field and return if equal, raise
' PropertyChanging, assign, then raise PropertyChanged naming the property. Keeping the changing
' event ahead of the assignment is what lets change tracking see the value being replaced.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.SalesOrderDetailCombinations")>  _
Partial Public Class SalesOrderDetailCombination
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' Reused for every changing notification across all instances; listeners get an empty property
	''' name rather than the one being set.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _SalesOrderDetailNo As String
	
	Private _CombinationNo As Long
	
	Private _SalesOrderNo As String
	
	Private _Qty As Decimal
	
    Public Sub New()
        MyBase.New
    End Sub
	
	<Column(Storage:="_SalesOrderDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property SalesOrderDetailNo() As String
		Get
			Return Me._SalesOrderDetailNo
		End Get
		Set
			' Equal strings, including two Nothing values, leave the object untouched and silent.
			If (String.Equals(Me._SalesOrderDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesOrderDetailNo = value
				Me.SendPropertyChanged("SalesOrderDetailNo")
			End If
		End Set
	End Property
	
	<Column(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property CombinationNo() As Long
		Get
			Return Me._CombinationNo
		End Get
		Set
			' This value and SalesOrderDetailNo together identify the row, so two objects that
			' share both describe the same key.
			If ((Me._CombinationNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._CombinationNo = value
				Me.SendPropertyChanged("CombinationNo")
			End If
		End Set
	End Property
	
	<Column(Storage:="_SalesOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property SalesOrderNo() As String
		Get
			Return Me._SalesOrderNo
		End Get
		Set
			' Declared non-nullable in the mapping, yet a Nothing assignment is stored and
			' announced like any other value.
			If (String.Equals(Me._SalesOrderNo, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesOrderNo = value
				Me.SendPropertyChanged("SalesOrderNo")
			End If
		End Set
	End Property
	
	<Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property Qty() As Decimal
		Get
			Return Me._Qty
		End Get
		Set
			' 4 and 4.00 compare equal as Decimal, so that assignment is skipped entirely.
			If ((Me._Qty = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Qty = value
				Me.SendPropertyChanged("Qty")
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
		' Subclasses may override this to change or suppress the notification; every setter goes
		' through it.
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
