' Maps rows of dbo.SalesCalculationMethods, each a byte key and a name, to an object that LINQ to
' SQL loads, tracks and saves. Loading fills the Storage fields directly with no events; each
' setter ignores an equal value and otherwise raises PropertyChanging, writes the field, then
' raises PropertyChanged with the property's name.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SalesCalculationMethods")>  _
Public Class SalesCalculationMethod
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _SalesCalculationMethodNo As Byte
	
	Private _SalesCalculationMethodName As String
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' The key is a TinyInt, so only values 0 to 255 fit, which matches the range of the Byte
	''' property.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesCalculationMethodNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property SalesCalculationMethodNo() As Byte
		Get
			Return Me._SalesCalculationMethodNo
		End Get
		Set
			If ((Me._SalesCalculationMethodNo = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._SalesCalculationMethodNo = value
				Me.SendPropertyChanged("SalesCalculationMethodNo")
			End If
		End Set
	End Property
	
	''' <summary>
	''' The name column is NOT NULL, so the database rejects a Nothing name when the row is saved.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesCalculationMethodName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property SalesCalculationMethodName() As String
		Get
			Return Me._SalesCalculationMethodName
		End Get
		Set
			If (String.Equals(Me._SalesCalculationMethodName, value) = false) Then
				Me.SendPropertyChanging
				Me._SalesCalculationMethodName = value
				Me.SendPropertyChanged("SalesCalculationMethodName")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Uses the one shared empty-name args instance for every raise, so listeners cannot tell which
	''' property is changing.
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
