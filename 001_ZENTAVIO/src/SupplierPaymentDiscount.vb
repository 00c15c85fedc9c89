' Maps one row of dbo.SupplierPaymentDiscounts to an object through LINQ to SQL attributes. The
' row is keyed by a 15-character detail number and holds a supplier payment number, a purchase
' number, a money amount and a discount account. Each setter changes state only when the new value
' differs from the field. It raises PropertyChanging first, then stores the value, then raises
' PropertyChanged naming the property, giving listeners an ordered before-and-after pair. LINQ to
' SQL loads rows through the named Storage fields, so materialized entities raise no events.
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.SupplierPaymentDiscounts")> _
Public Class SupplierPaymentDiscount
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

#Region " Private Fields "
	Private _SupplierPaymentDetailNo As String

	Private _SupplierPaymentNo As String

	Private _PurchaseNo As String

	Private _Amount As Decimal

	Private _DiscountAccountNo As String
#End Region

	''' <summary>
	''' All fields keep their defaults, Nothing for the strings and 0 for Amount, and construction
	''' raises no event.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Serves as the sole key for generated updates and deletes. String.Equals compares ordinally,
	''' so a case-only difference such as "D1" to "d1" is a change.
	''' </summary>
	<Column(Storage:="_SupplierPaymentDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
	Public Property SupplierPaymentDetailNo() As String
		Get
			Return Me._SupplierPaymentDetailNo
		End Get
		Set(ByVal value As String)
			If ((String.Equals(Me._SupplierPaymentDetailNo, value) = False)) Then
				Me.SendPropertyChanging()
				Me._SupplierPaymentDetailNo = value
				Me.SendPropertyChanged("SupplierPaymentDetailNo")
			End If
		End Set
	End Property

	<Column(Storage:="_SupplierPaymentNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
	Public Property SupplierPaymentNo() As String
		Get
			Return Me._SupplierPaymentNo
		End Get
		Set(ByVal value As String)
			If ((String.Equals(Me._SupplierPaymentNo, value) = False)) Then
				Me.SendPropertyChanging()
				Me._SupplierPaymentNo = value
				Me.SendPropertyChanged("SupplierPaymentNo")
			End If
		End Set
	End Property

	''' <summary>
	''' Unlike the purchase reference on return lines, this one is required: the column is NOT NULL,
	''' so it must be set before submitting.
	''' </summary>
	<Column(Storage:="_PurchaseNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
	Public Property PurchaseNo() As String
		Get
			Return Me._PurchaseNo
		End Get
		Set(ByVal value As String)
			If ((String.Equals(Me._PurchaseNo, value) = False)) Then
				Me.SendPropertyChanging()
				Me._PurchaseNo = value
				Me.SendPropertyChanged("PurchaseNo")
			End If
		End Set
	End Property

	<Column(Storage:="_Amount", DbType:="Money NOT NULL")> _
	Public Property Amount() As Decimal
		Get
			Return Me._Amount
		End Get
		Set(ByVal value As Decimal)
			' Numeric Decimal equality means 7.0 over a stored 7 triggers nothing. Money storage
			' rounds to four decimal places, so 0.55555 becomes 0.5556.
			If ((Me._Amount = value) = False) Then
				Me.SendPropertyChanging()
				Me._Amount = value
				Me.SendPropertyChanged("Amount")
			End If
		End Set
	End Property

	''' <summary>
	''' A loaded Char(10) value carries trailing-space padding, so reassigning the same account
	''' number without padding fires both events.
	''' </summary>
	<Column(Storage:="_DiscountAccountNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
	Public Property DiscountAccountNo() As String
		Get
			Return Me._DiscountAccountNo
		End Get
		Set(ByVal value As String)
			If ((String.Equals(Me._DiscountAccountNo, value) = False)) Then
				Me.SendPropertyChanging()
				Me._DiscountAccountNo = value
				Me.SendPropertyChanged("DiscountAccountNo")
			End If
		End Set
	End Property

	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

	''' <summary>
	''' Raised ahead of the write with the shared args whose property name is empty, so handlers
	''' know the entity is about to change but not which member.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		' PropertyChangingEvent is VB's hidden delegate field behind the event; without handlers
		' it is Nothing and nothing is raised.
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	''' <summary>
	''' Follows the write and passes a fresh args object holding the name string the setter
	''' supplied.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub

	''' <summary>
	''' Created once for the whole class and reused on every changing notice, since its empty name
	''' never varies.
	''' </summary>
	Private Shared emptyChangingEventArgs As New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
End Class
