' Maps a row of dbo.ProductionTypes, a TinyInt key and a VarChar(100) name, to an entity LINQ to
' SQL can track. Setters fire nothing on an equal value. On a change they run the Changing hook,
' raise PropertyChanging, write the field, raise PropertyChanged, and finish with the Changed
' hook.
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.ProductionTypes")>  _
Partial Public Class ProductionType
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' Created once for the class; every PropertyChanging raised by any instance carries this empty
	''' name.
	''' </summary>
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	''' <summary>
	''' Byte holds 0 to 255; 0 is also the default, so an unset key cannot be told from key 0.
	''' </summary>
	Private _ProductionTypeNo As Byte
	
	Private _ProductionTypeName As String
	
    #Region "Extensibility Method Definitions"
	Partial Private Sub OnLoaded()
    End Sub
	Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
    End Sub
	Partial Private Sub OnCreated()
    End Sub
	Partial Private Sub OnProductionTypeNoChanging(value As Byte)
    End Sub
	Partial Private Sub OnProductionTypeNoChanged()
    End Sub
	Partial Private Sub OnProductionTypeNameChanging(value As String)
    End Sub
	Partial Private Sub OnProductionTypeNameChanged()
    End Sub
    #End Region
	
	Public Sub New()
		MyBase.New
		OnCreated
	End Sub
	
	''' <summary>
	''' The column LINQ to SQL uses to identify the row; a Byte cannot be Nothing, so no CanBeNull
	''' is given.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductionTypeNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property ProductionTypeNo() As Byte
		Get
			Return Me._ProductionTypeNo
		End Get
		Set
			' Byte comparison by value: writing the current number skips both hooks and both
			' events.
			If ((Me._ProductionTypeNo = value)  _
						= false) Then
				Me.OnProductionTypeNoChanging(value)
				Me.SendPropertyChanging
				Me._ProductionTypeNo = value
				Me.SendPropertyChanged("ProductionTypeNo")
				Me.OnProductionTypeNoChanged
			End If
		End Set
	End Property
	
	''' <summary>
	''' NOT NULL, yet the field starts as Nothing, so a name must be set before insert. The setter
	''' does not check the 100-character limit.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductionTypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property ProductionTypeName() As String
		Get
			Return Me._ProductionTypeName
		End Get
		Set
			' Ordinal and case-sensitive: 'Batch' to 'batch' is a change, and two Nothing values
			' are equal.
			If (String.Equals(Me._ProductionTypeName, value) = false) Then
				Me.OnProductionTypeNameChanging(value)
				Me.SendPropertyChanging
				Me._ProductionTypeName = value
				Me.SendPropertyChanged("ProductionTypeName")
				Me.OnProductionTypeNameChanged
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			' Raised before the store so a listener still reads the previous value.
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			' Raised after the store, naming the changed property for listeners.
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
