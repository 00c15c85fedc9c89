Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.VoucherKinds")>  _
Public Class VoucherKind
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _VoucherKindNo As Byte
	
	Private _VoucherKindName As String
	
    Public Sub New()
        MyBase.New()
    End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VoucherKindNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property VoucherKindNo() As Byte
		Get
			Return Me._VoucherKindNo
		End Get
		Set
			If ((Me._VoucherKindNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._VoucherKindNo = value
				Me.SendPropertyChanged("VoucherKindNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VoucherKindName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property VoucherKindName() As String
		Get
			Return Me._VoucherKindName
		End Get
		Set
			If (String.Equals(Me._VoucherKindName, value) = false) Then
				Me.SendPropertyChanging
				Me._VoucherKindName = value
				Me.SendPropertyChanged("VoucherKindName")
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
