' Maps one row of dbo.AdjustmentDetailCombinations for LINQ to SQL, identified by
' AdjustmentDetailNo and CombinationNo together as a composite key, with AdjustmentNo and Qty as
' ordinary columns. Every setter follows the same order: leave early if the value is unchanged,
' call SendPropertyChanging, write the private field named as the column's Storage, then call
' SendPropertyChanged with the property's name. Raising the changing event before the write lets a
' tracking DataContext record the old value first.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.AdjustmentDetailCombinations")>  _
Partial Public Class AdjustmentDetailCombination
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' Shared by all instances, so the changing notification allocates nothing; its empty name
	''' tells listeners only that some property is about to change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _AdjustmentDetailNo As String
	
	Private _CombinationNo As Long
	
	Private _AdjustmentNo As String
	
	Private _Qty As Decimal
	
    Public Sub New()
        MyBase.New
    End Sub
	
	<Column(Storage:="_AdjustmentDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property AdjustmentDetailNo() As String
		Get
			Return Me._AdjustmentDetailNo
		End Get
		Set
			' String.Equals is ordinal and case-sensitive and treats two Nothing values as equal,
			' so replacing "a1" with "A1" raises both events.
			If (String.Equals(Me._AdjustmentDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._AdjustmentDetailNo = value
				Me.SendPropertyChanged("AdjustmentDetailNo")
			End If
		End Set
	End Property
	
	<Column(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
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
	
	''' <summary>
	''' The mapping declares the column non-nullable, but the setter itself still stores Nothing
	''' without complaint.
	''' </summary>
	<Column(Storage:="_AdjustmentNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property AdjustmentNo() As String
		Get
			Return Me._AdjustmentNo
		End Get
		Set
			If (String.Equals(Me._AdjustmentNo, value) = false) Then
				Me.SendPropertyChanging
				Me._AdjustmentNo = value
				Me.SendPropertyChanged("AdjustmentNo")
			End If
		End Set
	End Property
	
	<Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property Qty() As Decimal
		Get
			Return Me._Qty
		End Get
		Set
			' Decimal equality ignores scale, so assigning 2.50 while 2.5 is held raises no events
			' and keeps the old representation.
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
		' The PropertyChangedEventArgs is built only after the null check, so a set with no
		' subscriber allocates nothing.
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
