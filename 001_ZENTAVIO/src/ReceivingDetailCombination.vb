' Maps one row of dbo.ReceivingDetailCombinations for LINQ to SQL. ReceivingDetailNo and
' CombinationNo together form the primary key; ReceivingNo and Qty are plain columns. Each setter
' returns at once when nothing changes; otherwise it raises PropertyChanging with the shared empty
' args, overwrites the backing field, and raises PropertyChanged carrying the property's name. A
' DataContext that tracks this object can therefore capture the original values before they are
' lost.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.ReceivingDetailCombinations")>  _
Partial Public Class ReceivingDetailCombination
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' Static so the pre-change notification never allocates; the blank name carries no information
	''' about which property is affected.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ReceivingDetailNo As String
	
	Private _CombinationNo As Long
	
	Private _ReceivingNo As String
	
	Private _Qty As Decimal
	
    Public Sub New()
        MyBase.New
    End Sub
	
	<Column(Storage:="_ReceivingDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property ReceivingDetailNo() As String
		Get
			Return Me._ReceivingDetailNo
		End Get
		Set
			' The comparison is ordinal, so "R1 " with a trailing space differs from "R1" and
			' counts as a change.
			If (String.Equals(Me._ReceivingDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ReceivingDetailNo = value
				Me.SendPropertyChanged("ReceivingDetailNo")
			End If
		End Set
	End Property
	
	<Column(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property CombinationNo() As Long
		Get
			Return Me._CombinationNo
		End Get
		Set
			' With Long values, assigning 7 over 7 is a no-op, while 7 over 0 raises
			' PropertyChanging first and PropertyChanged after.
			If ((Me._CombinationNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._CombinationNo = value
				Me.SendPropertyChanged("CombinationNo")
			End If
		End Set
	End Property
	
	<Column(Storage:="_ReceivingNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property ReceivingNo() As String
		Get
			Return Me._ReceivingNo
		End Get
		Set
			' CanBeNull:=false records the column's constraint only; nothing in this setter
			' rejects Nothing.
			If (String.Equals(Me._ReceivingNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ReceivingNo = value
				Me.SendPropertyChanged("ReceivingNo")
			End If
		End Set
	End Property
	
	<Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property Qty() As Decimal
		Get
			Return Me._Qty
		End Get
		Set
			' Because Decimal comparison is by value, 1.5 and 1.50 are treated as the same
			' quantity here.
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
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			' A fresh args object carries the name each time, unlike the changing event, which
			' reuses the shared one.
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
