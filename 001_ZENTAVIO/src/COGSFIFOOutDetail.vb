' Maps each row of dbo.COGSFIFOOutDetails for LINQ to SQL, using the same pattern as COGSFIFO.
' Each setter ignores an equal value; otherwise it raises PropertyChanging with shared empty
' arguments, stores the value and raises PropertyChanged with the property name. A row is
' identified by FIFOInNo and FIFOOutNo together, and the other columns hold quantities, money
' amounts and two free-text descriptions.
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.COGSFIFOOutDetails")>
Public Class COGSFIFOOutDetail
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

	''' <summary>
	''' Shared by all instances and reused for every PropertyChanging notice, so handlers of that
	''' event always receive an empty property name.
	''' </summary>
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

	Private _FIFOInNo As Long

	Private _FIFOOutNo As Long

	Private _Qty As Decimal

	Private _No As Integer

	Private _QtyAfter As Decimal

	Private _COGS As Decimal

	Private _Balance As Decimal

	Private _Description As String

	Private _RefDescription As String

	Public Event PropertyChanging(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangingEventArgs) Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

	Public Sub New()
		MyBase.New
  	End Sub

	''' <summary>
	''' FIFOInNo and FIFOOutNo both carry IsPrimaryKey and together form a composite key. Two rows
	''' may share one FIFOInNo as long as their FIFOOutNo values differ.
	''' </summary>
	<Column(Storage:="_FIFOInNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)> _
	Public Property FIFOInNo As Long
		Get
			Return Me._FIFOInNo
		End Get
		Set
			If ((Me._FIFOInNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._FIFOInNo = value
				Me.SendPropertyChanged("FIFOInNo")
			End If
		End Set
	End Property

	<Column(Storage:="_FIFOOutNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)> _
	Public Property FIFOOutNo As Long
		Get
			Return Me._FIFOOutNo
		End Get
		Set
			If ((Me._FIFOOutNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._FIFOOutNo = value
				Me.SendPropertyChanged("FIFOOutNo")
			End If
		End Set
	End Property

	''' <summary>
	''' Qty and QtyAfter are Decimal(18,5) with five decimal places, while COGS and Balance are
	''' Money with four. A value with more places than its column keeps will not read back exactly
	''' as set.
	''' </summary>
	<Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")> _
	Public Property Qty As Decimal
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

	''' <summary>
	''' No is an ordinary Int column outside the key, so it plays no part in how LINQ to SQL tells
	''' rows apart.
	''' </summary>
	<Column(Storage:="_No", DbType:="Int NOT NULL")> _
	Public Property No As Integer
		Get
			Return Me._No
		End Get
		Set
			If ((Me._No = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._No = value
				Me.SendPropertyChanged("No")
			End If
		End Set
	End Property

	<Column(Storage:="_QtyAfter", DbType:="Decimal(18,5) NOT NULL")> _
	Public Property QtyAfter As Decimal
		Get
			Return Me._QtyAfter
		End Get
		Set
			If ((Me._QtyAfter = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._QtyAfter = value
				Me.SendPropertyChanged("QtyAfter")
			End If
		End Set
	End Property

	<Column(Storage:="_COGS", DbType:="Money NOT NULL")> _
	Public Property COGS As Decimal
		Get
			Return Me._COGS
		End Get
		Set
			If ((Me._COGS = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._COGS = value
				Me.SendPropertyChanged("COGS")
			End If
		End Set
	End Property

	<Column(Storage:="_Balance", DbType:="Money NOT NULL")> _
	Public Property Balance As Decimal
		Get
			Return Me._Balance
		End Get
		Set
			If ((Me._Balance = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Balance = value
				Me.SendPropertyChanged("Balance")
			End If
		End Set
	End Property

	''' <summary>
	''' Description and RefDescription are nullable VarChar(MAX) columns. The String.Equals check
	''' treats Nothing and an empty string as different, so switching between the two raises both
	''' events.
	''' </summary>
	<Column(Storage:="_Description", DbType:="VarChar(MAX)")> _
	Public Property Description As String
		Get
			Return Me._Description
		End Get
		Set
			If (String.Equals(Me._Description, value) = false) Then
				Me.SendPropertyChanging
				Me._Description = value
				Me.SendPropertyChanged("Description")
			End If
		End Set
	End Property

	<Column(Storage:="_RefDescription", DbType:="VarChar(MAX)")> _
	Public Property RefDescription As String
		Get
			Return Me._RefDescription
		End Get
		Set
			If (String.Equals(Me._RefDescription, value) = false) Then
				Me.SendPropertyChanging
				Me._RefDescription = value
				Me.SendPropertyChanged("RefDescription")
			End If
		End Set
	End Property

	''' <summary>
	''' Raises the event only when a handler is attached, checked through the hidden
	''' PropertyChangingEvent field.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub

	''' <summary>
	''' Creates new arguments on each call so every PropertyChanged notice names its column.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
