' Maps one row of dbo.PurchaseVouchers for LINQ to SQL, linking a purchase detail number and a
' voucher number to a purchase number. The first two are the columns of its composite key. Setters
' follow a fixed order: skip if the value is equal, raise PropertyChanging, assign, then raise
' PropertyChanged. The changing event must come before the assignment so a DataContext tracking
' this object can snapshot the original values first.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.PurchaseVouchers")>  _
Public Class PurchaseVoucher
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = new PropertyChangingEventArgs(String.Empty)
	
	Private _PurchaseDetailNo As String

	Private _VoucherNo As Int64

    Private _PurchaseNo As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' Storage names the backing field, so LINQ to SQL fills _PurchaseDetailNo directly when
	''' loading rows and no notifications fire during materialization.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property PurchaseDetailNo() As String
		Get
			Return Me._PurchaseDetailNo
		End Get
		Set
			If (String.Equals(Me._PurchaseDetailNo, value)  _
						=  false) Then
				Me.SendPropertyChanging
				Me._PurchaseDetailNo = value
				Me.SendPropertyChanged("PurchaseDetailNo")
			End If
		End Set
	End Property
	
	''' <summary>
	''' BigInt maps to Int64, a value type that cannot hold Nothing, so no CanBeNull setting is
	''' needed; an instance whose VoucherNo was never assigned carries 0.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VoucherNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property VoucherNo() As Int64
		Get
			Return Me._VoucherNo
		End Get
		Set
			If ((Me._VoucherNo = value)  _
						=  false) Then
				Me.SendPropertyChanging
				Me._VoucherNo = value
				Me.SendPropertyChanged("VoucherNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PurchaseNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property PurchaseNo() As String
		Get
			Return Me._PurchaseNo
		End Get
		Set
			If (String.Equals(Me._PurchaseNo, value)  _
						=  false) Then
				Me.SendPropertyChanging
				Me._PurchaseNo = value
				Me.SendPropertyChanged("PurchaseNo")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

	''' <summary>
	''' Raises only when at least one handler is attached, reusing the shared empty-name arguments
	''' rather than allocating a new object per call.
	''' </summary>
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
