' Maps one row of dbo.PurchaseReturnDetailCombinations for LINQ to SQL, keyed jointly by
' PurchaseReturnDetailNo and CombinationNo, and carrying PurchaseReturnNo and Qty. The setters
' share one sequence: skip when the new value equals the stored one, announce the coming change
' with a nameless PropertyChanging, assign the Storage field, then announce PropertyChanged with
' the property's name. Because change tracking depends on the changing event firing before the
' field moves, the order of those three steps must be kept.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.PurchaseReturnDetailCombinations")>  _
Partial Public Class PurchaseReturnDetailCombination
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' One instance serves every object of this class; its empty property name means a changing
	''' listener cannot tell which column is about to move.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _PurchaseReturnDetailNo As String
	
	Private _CombinationNo As Long
	
	Private _PurchaseReturnNo As String
	
	Private _Qty As Decimal
	
    Public Sub New()
        MyBase.New
    End Sub
	
	<Column(Storage:="_PurchaseReturnDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property PurchaseReturnDetailNo() As String
		Get
			Return Me._PurchaseReturnDetailNo
		End Get
		Set
			' Setting the same text again, or Nothing over Nothing, returns without any event, so
			' repeated assignments cost nothing.
			If (String.Equals(Me._PurchaseReturnDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._PurchaseReturnDetailNo = value
				Me.SendPropertyChanged("PurchaseReturnDetailNo")
			End If
		End Set
	End Property
	
	<Column(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property CombinationNo() As Long
		Get
			Return Me._CombinationNo
		End Get
		Set
			' Part of the composite key together with PurchaseReturnDetailNo, so changing it
			' changes which row this object identifies.
			If ((Me._CombinationNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._CombinationNo = value
				Me.SendPropertyChanged("CombinationNo")
			End If
		End Set
	End Property
	
	<Column(Storage:="_PurchaseReturnNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property PurchaseReturnNo() As String
		Get
			Return Me._PurchaseReturnNo
		End Get
		Set
			If (String.Equals(Me._PurchaseReturnNo, value) = false) Then
				Me.SendPropertyChanging
				Me._PurchaseReturnNo = value
				Me.SendPropertyChanged("PurchaseReturnNo")
			End If
		End Set
	End Property
	
	<Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property Qty() As Decimal
		Get
			Return Me._Qty
		End Get
		Set
			' A value such as 3.000 replacing 3 compares equal and is ignored, leaving the stored
			' scale as it was.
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
		' RaiseEvent on its own tolerates having no handlers; the check makes the no-listener case
		' explicit.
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
