Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.WarehouseTransferDetailCombinations")>  _
Public Class WarehouseTransferDetailCombination
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _WarehouseTransferDetailNo As String
	
	Private _CombinationNo As Long
	
	Private _WarehouseTransferNo As String
	
	Private _Qty As Decimal
	
    Public Sub New()
        MyBase.New()
    End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseTransferDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property WarehouseTransferDetailNo() As String
		Get
			Return Me._WarehouseTransferDetailNo
		End Get
		Set
			If (String.Equals(Me._WarehouseTransferDetailNo, value) = false) Then
				Me.SendPropertyChanging
				Me._WarehouseTransferDetailNo = value
				Me.SendPropertyChanged("WarehouseTransferDetailNo")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseTransferNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property WarehouseTransferNo() As String
		Get
			Return Me._WarehouseTransferNo
		End Get
		Set
			If (String.Equals(Me._WarehouseTransferNo, value) = false) Then
				Me.SendPropertyChanging
				Me._WarehouseTransferNo = value
				Me.SendPropertyChanged("WarehouseTransferNo")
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
