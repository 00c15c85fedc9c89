' Maps a row of dbo.InventoryPartTypes, a byte key and a name, to a LINQ to SQL entity that
' reports its own edits. Both setters ignore an equal value. On a real change they call the
' Changing hook, raise PropertyChanging, store the value, raise PropertyChanged with the property
' name and call the Changed hook, in that order.
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.InventoryPartTypes")>  _
Partial Public Class InventoryPartType
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' Shared by all instances, so PropertyChanging handlers always receive an empty property name.
	''' </summary>
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	''' <summary>
	''' TinyInt maps to Byte, so keys run from 0 to 255, and a new object starts with key 0.
	''' </summary>
	Private _InventoryPartTypeNo As Byte
	
	Private _InventoryPartTypeName As String
	
    #Region "Extensibility Method Definitions"
	Partial Private Sub OnLoaded()
    End Sub
	Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
    End Sub
	Partial Private Sub OnCreated()
    End Sub
	Partial Private Sub OnInventoryPartTypeNoChanging(value As Byte)
    End Sub
	Partial Private Sub OnInventoryPartTypeNoChanged()
    End Sub
	Partial Private Sub OnInventoryPartTypeNameChanging(value As String)
    End Sub
	Partial Private Sub OnInventoryPartTypeNameChanged()
    End Sub
    #End Region
	
	Public Sub New()
		MyBase.New
		OnCreated
	End Sub
	
	''' <summary>
	''' As a value type the key cannot be Nothing, so this attribute sets no CanBeNull.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InventoryPartTypeNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
	Public Property InventoryPartTypeNo() As Byte
		Get
			Return Me._InventoryPartTypeNo
		End Get
		Set
			' Byte comparison is by value: assigning the number already held runs no hook and
			' raises no event.
			If ((Me._InventoryPartTypeNo = value)  _
						= false) Then
				Me.OnInventoryPartTypeNoChanging(value)
				Me.SendPropertyChanging
				Me._InventoryPartTypeNo = value
				Me.SendPropertyChanged("InventoryPartTypeNo")
				Me.OnInventoryPartTypeNoChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InventoryPartTypeName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property InventoryPartTypeName() As String
		Get
			Return Me._InventoryPartTypeName
		End Get
		Set
			' Ordinal, case-sensitive check: renaming 'Raw' to 'raw' fires both events. VarChar
			' does not pad, so a loaded name compares exactly as stored.
			If (String.Equals(Me._InventoryPartTypeName, value) = false) Then
				Me.OnInventoryPartTypeNameChanging(value)
				Me.SendPropertyChanging
				Me._InventoryPartTypeName = value
				Me.SendPropertyChanged("InventoryPartTypeName")
				Me.OnInventoryPartTypeNameChanged
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			' Raised while the field still holds the old value, so a handler can capture it before
			' the store.
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			' The event carries the property's name, so a listener can refresh just that member.
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
