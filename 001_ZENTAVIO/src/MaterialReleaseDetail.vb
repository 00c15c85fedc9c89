' Maps a row of dbo.MaterialReleaseDetails to a LINQ to SQL entity with fifteen mapped columns:
' codes, quantities, prices, a weight, a note and two account codes. Every setter follows the same
' guarded order: skip when equal, Changing hook, PropertyChanging, store, PropertyChanged with the
' name, Changed hook. No setter touches any other field. Figures such as TotalQty and Total are
' therefore stored exactly as assigned, and whoever sets them keeps them consistent with Qty,
' ConvertionValue and COGSPrice.
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.MaterialReleaseDetails")>  _
Partial Public Class MaterialReleaseDetail
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' One shared, nameless argument for every PropertyChanging raised by any instance; handlers
	''' cannot tell which property is changing.
	''' </summary>
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	''' <summary>
	''' Char(15) primary key, so a value loaded from the database comes back padded with spaces to
	''' fifteen characters.
	''' </summary>
	Private _MaterialReleaseDetailNo As String
	
	Private _MaterialReleaseNo As String
	
	Private _WorkOrderDetailNo As String
	
	Private _ProductNo As String
	
	''' <summary>
	''' COGSPrice, Qty, ConvertionValue and TotalQty all map to Decimal(18,5): 13 integer and 5
	''' fractional digits.
	''' </summary>
	Private _COGSPrice As Decimal
	
	Private _Qty As Decimal
	
	Private _UnitName As String
	
	Private _ConvertionValue As Decimal
	
	''' <summary>
	''' Stored independently: no setter here recalculates it when Qty or ConvertionValue change.
	''' </summary>
	Private _TotalQty As Decimal
	
	Private _WarehouseNo As String
	
	''' <summary>
	''' The only Nullable numeric field, matching the one numeric column without NOT NULL. Nothing
	''' means no weight recorded, which is distinct from 0.
	''' </summary>
	Private _Weight As System.Nullable(Of Decimal)
	
	''' <summary>
	''' Maps to VarChar(MAX) with no NOT NULL, so it may hold Nothing and has no length limit in the
	''' column.
	''' </summary>
	Private _Description As String
	
	''' <summary>
	''' Maps to a Money column, which keeps four decimal places, one fewer than the Decimal(18,5)
	''' columns beside it.
	''' </summary>
	Private _Total As Decimal
	
	''' <summary>
	''' InventoryAccountNo and ProductionAccountNo map to nullable Char(10) columns, so either may
	''' stay Nothing.
	''' </summary>
	Private _InventoryAccountNo As String
	
	Private _ProductionAccountNo As String
	
    #Region "Extensibility Method Definitions"
	Partial Private Sub OnLoaded()
    End Sub
	Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
    End Sub
	Partial Private Sub OnCreated()
    End Sub
	Partial Private Sub OnMaterialReleaseDetailNoChanging(value As String)
    End Sub
	Partial Private Sub OnMaterialReleaseDetailNoChanged()
    End Sub
	Partial Private Sub OnMaterialReleaseNoChanging(value As String)
    End Sub
	Partial Private Sub OnMaterialReleaseNoChanged()
    End Sub
	Partial Private Sub OnWorkOrderDetailNoChanging(value As String)
    End Sub
	Partial Private Sub OnWorkOrderDetailNoChanged()
    End Sub
	Partial Private Sub OnProductNoChanging(value As String)
    End Sub
	Partial Private Sub OnProductNoChanged()
    End Sub
	Partial Private Sub OnCOGSPriceChanging(value As Decimal)
    End Sub
	Partial Private Sub OnCOGSPriceChanged()
    End Sub
	Partial Private Sub OnQtyChanging(value As Decimal)
    End Sub
	Partial Private Sub OnQtyChanged()
    End Sub
	Partial Private Sub OnUnitNameChanging(value As String)
    End Sub
	Partial Private Sub OnUnitNameChanged()
    End Sub
	Partial Private Sub OnConvertionValueChanging(value As Decimal)
    End Sub
	Partial Private Sub OnConvertionValueChanged()
    End Sub
	Partial Private Sub OnTotalQtyChanging(value As Decimal)
    End Sub
	Partial Private Sub OnTotalQtyChanged()
    End Sub
	Partial Private Sub OnWarehouseNoChanging(value As String)
    End Sub
	Partial Private Sub OnWarehouseNoChanged()
    End Sub
	Partial Private Sub OnWeightChanging(value As System.Nullable(Of Decimal))
    End Sub
	Partial Private Sub OnWeightChanged()
    End Sub
	Partial Private Sub OnDescriptionChanging(value As String)
    End Sub
	Partial Private Sub OnDescriptionChanged()
    End Sub
	Partial Private Sub OnTotalChanging(value As Decimal)
    End Sub
	Partial Private Sub OnTotalChanged()
    End Sub
	Partial Private Sub OnInventoryAccountNoChanging(value As String)
    End Sub
	Partial Private Sub OnInventoryAccountNoChanged()
    End Sub
	Partial Private Sub OnProductionAccountNoChanging(value As String)
    End Sub
	Partial Private Sub OnProductionAccountNoChanged()
    End Sub
    #End Region
	
	Public Sub New()
		MyBase.New
		' Numbers start at 0 and Weight and all strings at Nothing, including those for NOT NULL
		' columns. The key, codes, unit and warehouse therefore need values before the row can be
		' inserted.
		OnCreated
	End Sub
	
	''' <summary>
	''' Identifies the row for LINQ to SQL; CanBeNull false matches the NOT NULL DbType.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaterialReleaseDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false, IsPrimaryKey:=true)>  _
	Public Property MaterialReleaseDetailNo() As String
		Get
			Return Me._MaterialReleaseDetailNo
		End Get
		Set
			' Ordinal, case-sensitive and Nothing-safe: assigning 'MR1' where a padded 'MR1' plus
			' twelve spaces was loaded counts as a change and fires both events.
			If (String.Equals(Me._MaterialReleaseDetailNo, value) = false) Then
				Me.OnMaterialReleaseDetailNoChanging(value)
				' Must come before the store so a change tracker listening to PropertyChanging can
				' still see the old value.
				Me.SendPropertyChanging
				Me._MaterialReleaseDetailNo = value
				' The name passed must equal the property name exactly, or listeners refresh the
				' wrong member or none.
				Me.SendPropertyChanged("MaterialReleaseDetailNo")
				Me.OnMaterialReleaseDetailNoChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaterialReleaseNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
	Public Property MaterialReleaseNo() As String
		Get
			Return Me._MaterialReleaseNo
		End Get
		Set
			If (String.Equals(Me._MaterialReleaseNo, value) = false) Then
				Me.OnMaterialReleaseNoChanging(value)
				Me.SendPropertyChanging
				Me._MaterialReleaseNo = value
				Me.SendPropertyChanged("MaterialReleaseNo")
				Me.OnMaterialReleaseNoChanged
			End If
		End Set
	End Property
	
	''' <summary>
	''' Char(15) like the key here, so loaded values are padded to fifteen characters before
	''' comparison.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WorkOrderDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=false)>  _
	Public Property WorkOrderDetailNo() As String
		Get
			Return Me._WorkOrderDetailNo
		End Get
		Set
			If (String.Equals(Me._WorkOrderDetailNo, value) = false) Then
				Me.OnWorkOrderDetailNoChanging(value)
				Me.SendPropertyChanging
				Me._WorkOrderDetailNo = value
				Me.SendPropertyChanged("WorkOrderDetailNo")
				Me.OnWorkOrderDetailNoChanged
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_COGSPrice", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property COGSPrice() As Decimal
		Get
			Return Me._COGSPrice
		End Get
		Set
			' Decimal compares by value: 10 and 10.00 are equal, so no event fires and the field
			' keeps the scale of 10.
			If ((Me._COGSPrice = value)  _
						= false) Then
				Me.OnCOGSPriceChanging(value)
				Me.SendPropertyChanging
				Me._COGSPrice = value
				Me.SendPropertyChanged("COGSPrice")
				Me.OnCOGSPriceChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property Qty() As Decimal
		Get
			Return Me._Qty
		End Get
		Set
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
	''' Unlike BillOfMaterialDetail.UnitName, this Char(3) column is NOT NULL, so Nothing here
	''' cannot be saved.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=false)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ConvertionValue", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property ConvertionValue() As Decimal
		Get
			Return Me._ConvertionValue
		End Get
		Set
			' Any Decimal is accepted, including 0 or a negative number; the setter applies no
			' range check.
			If ((Me._ConvertionValue = value)  _
						= false) Then
				Me.OnConvertionValueChanging(value)
				Me.SendPropertyChanging
				Me._ConvertionValue = value
				Me.SendPropertyChanged("ConvertionValue")
				Me.OnConvertionValueChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TotalQty", DbType:="Decimal(18,5) NOT NULL")>  _
	Public Property TotalQty() As Decimal
		Get
			Return Me._TotalQty
		End Get
		Set
			' Setting Qty or ConvertionValue raises no change for TotalQty; only this setter
			' announces TotalQty changes.
			If ((Me._TotalQty = value)  _
						= false) Then
				Me.OnTotalQtyChanging(value)
				Me.SendPropertyChanging
				Me._TotalQty = value
				Me.SendPropertyChanged("TotalQty")
				Me.OnTotalQtyChanged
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
	
	''' <summary>
	''' Without NOT NULL or CanBeNull false, a database NULL loads as Nothing.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Weight", DbType:="Decimal(18,5)")>  _
	Public Property Weight() As System.Nullable(Of Decimal)
		Get
			Return Me._Weight
		End Get
		Set
			' Nullable Equals treats two Nothing values as equal and Nothing as unequal to 0.
			' Nothing to 0 therefore fires both events, while 0 to 0 fires none.
			If (Me._Weight.Equals(value) = false) Then
				Me.OnWeightChanging(value)
				Me.SendPropertyChanging
				Me._Weight = value
				Me.SendPropertyChanged("Weight")
				Me.OnWeightChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Description", DbType:="VarChar(MAX)")>  _
	Public Property Description() As String
		Get
			Return Me._Description
		End Get
		Set
			' Nothing and an empty string differ under String.Equals, so switching between them is
			' a change and raises both events.
			If (String.Equals(Me._Description, value) = false) Then
				Me.OnDescriptionChanging(value)
				Me.SendPropertyChanging
				Me._Description = value
				Me.SendPropertyChanged("Description")
				Me.OnDescriptionChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Total", DbType:="Money NOT NULL")>  _
	Public Property Total() As Decimal
		Get
			Return Me._Total
		End Get
		Set
			' The check compares the in-memory Decimal: 1.23456 and 1.2346 differ here even though
			' the Money column keeps only four places.
			If ((Me._Total = value)  _
						= false) Then
				Me.OnTotalChanging(value)
				Me.SendPropertyChanging
				Me._Total = value
				Me.SendPropertyChanged("Total")
				Me.OnTotalChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InventoryAccountNo", DbType:="Char(10)")>  _
	Public Property InventoryAccountNo() As String
		Get
			Return Me._InventoryAccountNo
		End Get
		Set
			' Both sides may be Nothing; clearing a stored account code to Nothing is a change and
			' fires both events.
			If (String.Equals(Me._InventoryAccountNo, value) = false) Then
				Me.OnInventoryAccountNoChanging(value)
				Me.SendPropertyChanging
				Me._InventoryAccountNo = value
				Me.SendPropertyChanged("InventoryAccountNo")
				Me.OnInventoryAccountNoChanged
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductionAccountNo", DbType:="Char(10)")>  _
	Public Property ProductionAccountNo() As String
		Get
			Return Me._ProductionAccountNo
		End Get
		Set
			If (String.Equals(Me._ProductionAccountNo, value) = false) Then
				Me.OnProductionAccountNoChanging(value)
				Me.SendPropertyChanging
				Me._ProductionAccountNo = value
				Me.SendPropertyChanged("ProductionAccountNo")
				Me.OnProductionAccountNoChanged
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			' Runs before the new value is written, giving subscribers a last look at the old
			' state.
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			' A fresh argument per call, carrying the name of the property just set.
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
