' Maps one row of dbo.CustomerPaymentDiscounts to an object through LINQ to SQL attributes. The
' row is keyed by a 15-character detail number and holds a payment number, a sales number, a money
' amount and a discount account. Each setter first compares the new value with the stored field.
' Only on a real change does it raise PropertyChanging, write the field, then raise
' PropertyChanged with the property name, so listeners get a before notice and an after notice in
' that order. The Storage names let LINQ to SQL fill the private fields directly when it loads
' rows, so loading raises neither event.
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.CustomerPaymentDiscounts")> _
Public Class CustomerPaymentDiscount
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

#Region " Private Fields "
	Private _CustomerPaymentDiscountDetailNo As String

	Private _CustomerPaymentNo As String

	Private _SalesNo As String

	Private _Amount As Decimal

	Private _DiscountAccountNo As String
#End Region

	''' <summary>
	''' Leaves every field at its default: the strings stay Nothing and Amount stays 0 until
	''' assigned, and no change event fires here.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' The primary key identifies the row in generated updates and deletes. String.Equals is
	''' ordinal and case-sensitive, so changing "A1" to "a1" raises both events, while assigning
	''' Nothing over Nothing raises none.
	''' </summary>
	<Column(Storage:="_CustomerPaymentDiscountDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
	Public Property CustomerPaymentDiscountDetailNo() As String
		Get
			Return Me._CustomerPaymentDiscountDetailNo
		End Get
		Set(ByVal value As String)
			If ((String.Equals(Me._CustomerPaymentDiscountDetailNo, value) = False)) Then
				Me.SendPropertyChanging()
				Me._CustomerPaymentDiscountDetailNo = value
				Me.SendPropertyChanged("CustomerPaymentDiscountDetailNo")
			End If
		End Set
	End Property

	<Column(Storage:="_CustomerPaymentNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
	Public Property CustomerPaymentNo() As String
		Get
			Return Me._CustomerPaymentNo
		End Get
		Set(ByVal value As String)
			' A Char(10) value read back from SQL Server is padded with trailing spaces, so
			' assigning the same text unpadded to a loaded row still counts as a change.
			If ((String.Equals(Me._CustomerPaymentNo, value) = False)) Then
				Me.SendPropertyChanging()
				Me._CustomerPaymentNo = value
				Me.SendPropertyChanged("CustomerPaymentNo")
			End If
		End Set
	End Property

	<Column(Storage:="_SalesNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
	Public Property SalesNo() As String
		Get
			Return Me._SalesNo
		End Get
		Set(ByVal value As String)
			If ((String.Equals(Me._SalesNo, value) = False)) Then
				Me.SendPropertyChanging()
				Me._SalesNo = value
				Me.SendPropertyChanged("SalesNo")
			End If
		End Set
	End Property

	<Column(Storage:="_Amount", DbType:="Money NOT NULL")> _
	Public Property Amount() As Decimal
		Get
			Return Me._Amount
		End Get
		Set(ByVal value As Decimal)
			' Decimal equality is numeric, so setting 5.00 over a stored 5 raises no events. The
			' Money column keeps four decimal places, so 1.23456 is saved as 1.2346.
			If ((Me._Amount = value) = False) Then
				Me.SendPropertyChanging()
				Me._Amount = value
				Me.SendPropertyChanged("Amount")
			End If
		End Set
	End Property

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
	''' Called before the field is written. It passes the single shared args object whose property
	''' name is empty, so a listener learns only that this entity is about to change, not which
	''' property.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		' PropertyChangingEvent is the hidden delegate field VB declares for the PropertyChanging
		' event; it is Nothing while no handler is attached, and then nothing is raised.
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	''' <summary>
	''' Called after the field is written, with a fresh args object carrying the exact property name
	''' passed by the setter; a misspelled name would reach listeners unchanged.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub

	''' <summary>
	''' Built once and shared by all instances, since its empty property name never varies.
	''' </summary>
	Private Shared emptyChangingEventArgs As New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
End Class
