' Maps one row of the dbo.BillOfMaterialDetails table to an object that LINQ to SQL can read,
' track and write back, keyed by BillOfMaterialDetailNo. Each property setter compares the
' incoming value with its backing field. Only when they differ does it run a fixed sequence: the
' per-property Changing hook, the PropertyChanging event, the field store, the named
' PropertyChanged event, then the Changed hook. The two Send methods are the only places in the
' class where events are raised. The partial hooks let another part of the class add checks or
' side effects without editing the setters.
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.BillOfMaterialDetails")>  _
Partial Public Class BillOfMaterialDetail
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' One instance with an empty property name is shared by every object and every property of
	''' this class. A PropertyChanging handler therefore learns that something on the sender is
	''' about to change, but not which member.
	''' </summary>
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	''' <summary>
	''' Backing field for the Char(15) key; the column attribute's Storage names this field, so a
	''' rename must be matched there.
	''' </summary>
	Private _BillOfMaterialDetailNo As String
	
	Private _BillOfMaterialNo As String
	
	Private _ProductNo As String
	
	''' <summary>
	''' Maps to Decimal(18,5): up to 13 digits before the point and 5 after, so a sixth decimal
	''' place set here has no column digit to go into.
	''' </summary>
	Private _Qty As Decimal
	
	''' <summary>
	''' The only backing field in this class whose column allows NULL, so Nothing is a legal value
	''' here.
	''' </summary>
	Private _UnitName As String
	
	Private _WarehouseNo As String
	
    #Region "Extensibility Method Definitions"
	Partial Private Sub OnLoaded()
    End Sub
	Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
    End Sub
	Partial Private Sub OnCreated()
    End Sub
	Partial Private Sub OnBillOfMaterialDetailNoChanging(value As String)
    End Sub
	Partial Private Sub OnBillOfMaterialDetailNoChanged()
    End Sub
	Partial Private Sub OnBillOfMaterialNoChanging(value As String)
    End Sub
	Partial Private Sub OnBillOfMaterialNoChanged()
    End Sub
	Partial Private Sub OnProductNoChanging(value As String)
    End Sub
	Partial Private Sub OnProductNoChanged()
    End Sub
	Partial Private Sub OnQtyChanging(value As Decimal)
    End Sub
	Partial Private Sub OnQtyChanged()
    End Sub
	Partial Private Sub OnUnitNameChanging(value As String)
    End Sub
	Partial Private Sub OnUnitNameChanged()
    End Sub
	Partial Private Sub OnWarehouseNoChanging(value As String)
    End Sub
	Partial Private Sub OnWarehouseNoChanged()
    End Sub
    #End Region
	
	Public Sub New()
		MyBase.New
		' Leaves every field at its default, Nothing for strings and 0 for Qty. A Nothing string
		' cannot be stored in the NOT NULL columns, so callers set them before inserting.
		OnCreated
	End Sub
	
	''' <summary>
	''' IsPrimaryKey marks the column LINQ to SQL uses to identify the row; CanBeNull false matches
	''' the NOT NULL DbType.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BillOfMaterialDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property BillOfMaterialDetailNo() As String
		Get
			Return Me._BillOfMaterialDetailNo
		End Get
		Set
			' Shared String.Equals is ordinal and case-sensitive and treats two Nothing values as
			' equal. Assigning the same text, or Nothing over Nothing, fires nothing, while 'a'
			' over 'A' is a change. Char(15) pads with trailing spaces, so 'B1' compared with a
			' loaded 'B1' plus thirteen spaces also counts as a change.
			If (String.Equals(Me._BillOfMaterialDetailNo, value) = false) Then
				Me.OnBillOfMaterialDetailNoChanging(value)
				' Raised before the field is overwritten, so a listener such as LINQ to SQL's
				' change tracker can still read the old value.
				Me.SendPropertyChanging
				Me._BillOfMaterialDetailNo = value
				' Raised after the store with the exact property name, so handlers read the new
				' value and bindings know which member to refresh.
				Me.SendPropertyChanged("BillOfMaterialDetailNo")
				Me.OnBillOfMaterialDetailNoChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BillOfMaterialNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property BillOfMaterialNo() As String
		Get
			Return Me._BillOfMaterialNo
		End Get
		Set
			If (String.Equals(Me._BillOfMaterialNo, value) = false) Then
				Me.OnBillOfMaterialNoChanging(value)
				Me.SendPropertyChanging
				Me._BillOfMaterialNo = value
				Me.SendPropertyChanged("BillOfMaterialNo")
				Me.OnBillOfMaterialNoChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property ProductNo() As String
		Get
			Return Me._ProductNo
		End Get
		Set
			If (String.Equals(Me._ProductNo, value) = false) Then
				Me.OnProductNoChanging(value)
				Me.SendPropertyChanging
				Me._ProductNo = value
				Me.SendPropertyChanged("ProductNo")
				Me.OnProductNoChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property Qty() As Decimal
		Get
			Return Me._Qty
		End Get
		Set
			' Decimal equality compares value, not scale: setting 2.50 while the field holds 2.5
			' is no change, raises nothing and keeps 2.5.
			If ((Me._Qty = value)  _
						= false) Then
				Me.OnQtyChanging(value)
				Me.SendPropertyChanging
				Me._Qty = value
				Me.SendPropertyChanged("Qty")
				Me.OnQtyChanged
			End If
		End Set
	End Property
	
	''' <summary>
	''' No NOT NULL here, so setting Nothing over a stored unit is a real change and fires both
	''' events.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UnitName", DbType:="Char(3)")>  _
	Public Property UnitName() As String
		Get
			Return Me._UnitName
		End Get
		Set
			If (String.Equals(Me._UnitName, value) = false) Then
				Me.OnUnitNameChanging(value)
				Me.SendPropertyChanging
				Me._UnitName = value
				Me.SendPropertyChanged("UnitName")
				Me.OnUnitNameChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=false)>  _
	Public Property WarehouseNo() As String
		Get
			Return Me._WarehouseNo
		End Get
		Set
			If (String.Equals(Me._WarehouseNo, value) = false) Then
				Me.OnWarehouseNoChanging(value)
				Me.SendPropertyChanging
				Me._WarehouseNo = value
				Me.SendPropertyChanged("WarehouseNo")
				Me.OnWarehouseNoChanged
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' PropertyChangingEvent is the hidden field VB declares for the event; Nothing means no
	''' handler is attached, and the call then does nothing.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' A new argument object is built per call because the name differs per property, unlike the
	''' shared one used for PropertyChanging.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
