' Maps one row of dbo.ProductDetails, keyed by the pair ProductNo and ItemNo, to an object that
' LINQ to SQL loads, tracks and saves. Rows read from the database fill the private Storage fields
' directly without raising events. Each setter skips equal values and otherwise raises
' PropertyChanging, writes the field, then raises PropertyChanged with the property's name, so a
' tracker can snapshot the original values before the first change. The two sales order columns
' allow NULL and may stay empty.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ProductDetails")>  _
Public Class ProductDetail
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' Shared across all instances, so raising PropertyChanging allocates nothing; the empty name
	''' tells listeners only that some property is about to change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ProductNo As String
	
	Private _ItemNo As String
	
	Private _Qty As Decimal
	
	Private _UnitName As String
	
	Private _ConvertionValue As Decimal
	
	Private _TotalQty As Decimal
	
	Private _SalesOrderNo As String

	Private _SalesOrderRowNo As System.Nullable(Of Integer)

	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' ProductNo and ItemNo together form the composite key; changing either one on a tracked row
	''' changes its identity, which LINQ to SQL refuses when changes are submitted.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property ProductNo() As String
		Get
			Return Me._ProductNo
		End Get
		Set
			If (String.Equals(Me._ProductNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ProductNo = value
				Me.SendPropertyChanged("ProductNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemNo", DbType:="Char(10) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property ItemNo() As String
		Get
			Return Me._ItemNo
		End Get
		Set
			If (String.Equals(Me._ItemNo, value) = false) Then
				Me.SendPropertyChanging
				Me._ItemNo = value
				Me.SendPropertyChanged("ItemNo")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Qty, ConvertionValue and TotalQty are stored independently with five decimal places; this
	''' class does not derive TotalQty from the other two, so callers must keep them in step.
	''' </summary>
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
	
	''' <summary>
	''' UnitName is Char(3), so a shorter unit such as "kg" comes back space-padded to three
	''' characters and then differs from the unpadded string under String.Equals.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=false)>  _
	Public Property UnitName() As String
		Get
			Return Me._UnitName
		End Get
		Set
			If (String.Equals(Me._UnitName, value) = false) Then
				Me.SendPropertyChanging
				Me._UnitName = value
				Me.SendPropertyChanged("UnitName")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ConvertionValue", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property ConvertionValue() As Decimal
		Get
			Return Me._ConvertionValue
		End Get
		Set
			If ((Me._ConvertionValue = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ConvertionValue = value
				Me.SendPropertyChanged("ConvertionValue")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalQty", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property TotalQty() As Decimal
		Get
			Return Me._TotalQty
		End Get
		Set
			If ((Me._TotalQty = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._TotalQty = value
				Me.SendPropertyChanged("TotalQty")
			End If
		End Set
	End Property

	''' <summary>
	''' Column is the same mapping attribute, written through the imported namespace; SalesOrderNo
	''' allows NULL, so a Nothing value is stored as NULL.
	''' </summary>
	<Column(Storage:="_SalesOrderNo", DbType:="Char(10)")> _
	Public Property SalesOrderNo() As String
		Get
			Return Me._SalesOrderNo
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._SalesOrderNo, value) = False) Then
				Me.SendPropertyChanging()
				Me._SalesOrderNo = value
				Me.SendPropertyChanged("SalesOrderNo")
			End If
		End Set
	End Property

	<Column(Storage:="_SalesOrderRowNo", DbType:="Int")> _
	Public Property SalesOrderRowNo() As System.Nullable(Of Integer)
		Get
			Return Me._SalesOrderRowNo
		End Get
		Set(ByVal value As System.Nullable(Of Integer))
			' Nullable.Equals counts two empty values as equal, so clearing an already empty
			' SalesOrderRowNo raises nothing, while changing Nothing to 3 raises both events.
			If ((Me._SalesOrderRowNo.Equals(value) = False)) Then
				Me.SendPropertyChanging()
				Me._SalesOrderRowNo = value
				Me.SendPropertyChanged("SalesOrderRowNo")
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
