' Maps one row of dbo.SalesDetailVouchers for LINQ to SQL, tying a sales detail number and a
' voucher number to a sales number; the first two together make the composite primary key. Each
' setter compares the new value with the field. Only when they differ does it raise
' PropertyChanging, write the field and raise PropertyChanged naming the property. The change
' tracker depends on that order to capture the prior value before it is lost.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SalesDetailVouchers")>
Public Class SalesDetailVoucher
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = new PropertyChangingEventArgs(String.Empty)
	
	Private _SalesDetailNo As String

	Private _VoucherNo As Int64

    Private _SalesNo As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' Char(15) is fixed-width in SQL Server, so shorter values come back padded with trailing
	''' spaces and then differ from the unpadded string under String.Equals.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property SalesDetailNo() As String
		Get
			Return Me._SalesDetailNo
		End Get
		Set
			If (String.Equals(Me._SalesDetailNo, value)  _
						=  false) Then
				Me.SendPropertyChanging
				Me._SalesDetailNo = value
				Me.SendPropertyChanged("SalesDetailNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VoucherNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property VoucherNo() As Int64
		Get
			Return Me._VoucherNo
		End Get
		Set
			' Int64 uses value equality here; assigning the same number leaves the object unmarked
			' and raises no events.
			If ((Me._VoucherNo = value)  _
						=  false) Then
				Me.SendPropertyChanging
				Me._VoucherNo = value
				Me.SendPropertyChanged("VoucherNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property SalesNo() As String
		Get
			Return Me._SalesNo
		End Get
		Set
			If (String.Equals(Me._SalesNo, value)  _
						=  false) Then
				Me.SendPropertyChanging
				Me._SalesNo = value
				Me.SendPropertyChanged("SalesNo")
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
