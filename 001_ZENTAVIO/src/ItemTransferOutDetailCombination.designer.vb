Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.ItemTransferOutDetailCombinations")>  _
Public Class ItemTransferOutDetailCombination
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ItemTransferOutDetailNo As String
	
	Private _CombinationNo As Long
	
	Private _ItemTransferOutNo As String
	
	Private _Qty As Decimal
	
    Public Sub New()
        MyBase.New()
    End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemTransferOutDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property ItemTransferOutDetailNo() As String
		Get
			Return Me._ItemTransferOutDetailNo
		End Get
		Set
			If (String.Equals(Me._ItemTransferOutDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ItemTransferOutDetailNo = value
				Me.SendPropertyChanged("ItemTransferOutDetailNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemTransferOutNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property ItemTransferOutNo() As String
		Get
			Return Me._ItemTransferOutNo
		End Get
		Set
			If (String.Equals(Me._ItemTransferOutNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ItemTransferOutNo = value
				Me.SendPropertyChanged("ItemTransferOutNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property Qty() As Decimal
		Get
			Return Me._Qty
		End Get
		Set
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
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
