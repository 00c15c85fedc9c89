' Maps one row of dbo.AdjustmentDetailVouchers for LINQ to SQL. The row pairs an adjustment detail
' number and a voucher number with the adjustment number they belong under. Each setter does
' nothing when the value is unchanged. Otherwise it raises PropertyChanging, stores the field,
' then raises PropertyChanged with the property name. Raising PropertyChanging first lets a
' DataContext that listens to it record the original values before the field is overwritten, so
' its change tracking can work out what to update.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.AdjustmentDetailVouchers")>  _
Public Class AdjustmentDetailVoucher
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' One shared instance with an empty property name serves every changing notification, so
	''' listeners learn that the object is about to change but not which property.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = new PropertyChangingEventArgs(String.Empty)
	
	Private _AdjustmentDetailNo As String

	Private _VoucherNo As Int64

    Private _AdjustmentNo As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' AdjustmentDetailNo and VoucherNo together form the composite primary key; neither alone
	''' identifies a row.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AdjustmentDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property AdjustmentDetailNo() As String
		Get
			Return Me._AdjustmentDetailNo
		End Get
		Set
			' The shared String.Equals overload handles Nothing on either side, so assigning the
			' current value, including Nothing to Nothing, raises no events.
			If (String.Equals(Me._AdjustmentDetailNo, value)  _
						=  false) Then
				Me.SendPropertyChanging
				Me._AdjustmentDetailNo = value
				Me.SendPropertyChanged("AdjustmentDetailNo")
			End If
		End Set
	End Property
	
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AdjustmentNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property AdjustmentNo() As String
		Get
			Return Me._AdjustmentNo
		End Get
		Set
			If (String.Equals(Me._AdjustmentNo, value)  _
						=  false) Then
				Me.SendPropertyChanging
				Me._AdjustmentNo = value
				Me.SendPropertyChanged("AdjustmentNo")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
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
