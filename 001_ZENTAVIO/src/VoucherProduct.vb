' Maps one row of dbo.VoucherProducts for LINQ to SQL, linking a voucher number to a product
' number. Both columns are part of the key and there are no other columns, so every property
' change alters the row's identity. Each setter returns early on an equal value; otherwise it
' raises PropertyChanging, writes the field and raises PropertyChanged with the property's name.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.VoucherProducts")>  _
Partial Public Class VoucherProduct
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' Shared, so the changing notification allocates nothing; its empty name does not say which
	''' key part is changing.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _VoucherNo As Long
	
	Private _ProductNo As String
	
    Public Sub New()
        MyBase.New
    End Sub
	
	<Column(Storage:="_VoucherNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property VoucherNo() As Long
		Get
			Return Me._VoucherNo
		End Get
		Set
			' Assigning the same Long again raises no events.
			If ((Me._VoucherNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._VoucherNo = value
				Me.SendPropertyChanged("VoucherNo")
			End If
		End Set
	End Property
	
	<Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property ProductNo() As String
		Get
			Return Me._ProductNo
		End Get
		Set
			' Ordinal string comparison, so a difference only in letter case still counts as a
			' change.
			If (String.Equals(Me._ProductNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ProductNo = value
				Me.SendPropertyChanged("ProductNo")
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
			' The args are allocated only when a subscriber exists.
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
