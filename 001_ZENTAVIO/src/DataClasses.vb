' Maps three database tables to LINQ to SQL entity classes, one class per table. Each column is
' held in a private field and exposed through a property whose attribute gives the column's SQL
' type, nullability and key role. Every setter follows the same sequence: compare the incoming
' value with the stored one, and only when they differ raise PropertyChanging, write the field,
' then raise PropertyChanged with the property's name. A DataContext tracking these objects relies
' on that order to capture original values before an edit and to learn which entities need an
' update. The classes share no state with each other; each keeps its own shared, empty-named
' PropertyChangingEventArgs for changing notifications.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq

''' <summary>
''' Row type for dbo.SalesOrderSN, whose identity is the composite of SalesOrderDetailNo and
''' ProductSerialNumberNo. Two objects with the same pair within one DataContext therefore stand for
''' the same row, while SalesOrderNo and Qty are ordinary columns.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.SalesOrderSN")>  _
Public Class SalesOrderSN
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Created once per class and reused for every changing notification, since it carries no
    ''' per-call data; the empty name means no new args object is allocated on each edit.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Holds a fixed-width Char(15) key. Values read from the database come back padded with
    ''' trailing spaces to 15 characters, so code comparing it to shorter literal text should trim
    ''' first.
    ''' </summary>
    Private _SalesOrderDetailNo As String

    ''' <summary>
    ''' Second half of the composite key; Char(10), padded the same way as the first half.
    ''' </summary>
    Private _ProductSerialNumberNo As String

    ''' <summary>
    ''' Not part of the key, so the mapping does not require it to be unique across rows.
    ''' </summary>
    Private _SalesOrderNo As String

    ''' <summary>
    ''' Decimal(18,5) allows up to 13 digits before the point and 5 after. Digits beyond the fifth
    ''' decimal place do not survive a round trip through the database.
    ''' </summary>
    Private _Qty As Decimal

    ''' <summary>
    ''' LINQ to SQL needs a parameterless constructor to materialize rows. It sets no fields, so
    ''' strings start as Nothing and decimals at 0.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Storage points LINQ to SQL at the private field, so when it loads a row it writes the field
    ''' directly and no change events fire; only assignments through the setter are tracked.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesOrderDetailNo", DbType:="Char(15) NOT NULL", IsPrimaryKey:=true, CanBeNull:=false)>  _
    Public Property SalesOrderDetailNo() As String
        Get
            Return Me._SalesOrderDetailNo
        End Get
        Set(ByVal value As String)
            ' String.Equals is ordinal and case-sensitive and treats two Nothing values as equal.
            ' Setting "AB" over "ab" counts as a change, while Nothing over Nothing does not.
            If (String.Equals(Me._SalesOrderDetailNo, value) = false) Then
                ' Must come before the field is written, so a tracking DataContext can record the
                ' old value; raised after the assignment, the original would already be gone.
                Me.SendPropertyChanging
                Me._SalesOrderDetailNo = value
                ' Raised only after the new value is stored, so handlers reading the property see
                ' the updated key.
                Me.SendPropertyChanged("SalesOrderDetailNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Changing either key column on a loaded object changes which row it stands for; the setter
    ''' accepts the new value without any further check.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", IsPrimaryKey:=true, CanBeNull:=false)>  _
    Public Property ProductSerialNumberNo() As String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProductSerialNumberNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ProductSerialNumberNo = value
                Me.SendPropertyChanged("ProductSerialNumberNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter does not check for Nothing, so the value must be assigned before the row is saved
    ''' to match the NOT NULL declaration.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SalesOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property SalesOrderNo() As String
        Get
            Return Me._SalesOrderNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SalesOrderNo, value) = false) Then
                Me.SendPropertyChanging
                Me._SalesOrderNo = value
                Me.SendPropertyChanged("SalesOrderNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' No CanBeNull here because Decimal is a value type and cannot hold Nothing; an unset Qty is
    ''' saved as 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality compares numeric value, not scale. Setting 1.5 when the field holds
            ' 1.50 is treated as no change and raises nothing.
            If ((Me._Qty = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field VB generates for the PropertyChanging
        ' event; the test skips raising when nobody has subscribed.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            ' Passes the shared empty-named args instead of a property name, so a changing handler
            ' learns only that some member is about to change, not which one.
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            ' Creates fresh args on every call, because each one carries the specific property
            ' name, unlike the changing notification.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Row type for dbo.AdjustmentDetails, keyed by AdjustmentDetailNo alone. It carries product,
''' quantity, unit, price, warehouse and optional account, transfer and serial references, with the
''' same notify-on-change setters as the other entities.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.AdjustmentDetails")>  _
Public Class AdjustmentDetail
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Each entity class keeps its own copy of the empty args, since the field is private to the
    ''' class that declares it.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _AdjustmentDetailNo As String

    ''' <summary>
    ''' Nullable Char(15), the same width as AdjustmentDetailNo, so it can hold another row's key;
    ''' Nothing is stored as NULL.
    ''' </summary>
    Private _ParentAdjustmentDetailNo As String

    Private _AdjustmentNo As String

    ''' <summary>
    ''' The Storage string in the attribute must match this field name exactly, letter for letter,
    ''' or LINQ to SQL cannot find the field when mapping.
    ''' </summary>
    Private _ItemTransferOutDetaillNo As String

    Private _ItemTransferOutNo As String

    ''' <summary>
    ''' Char(10) with no CanBeNull, so LINQ to SQL's default of allowing null applies, as it does
    ''' for the next account column.
    ''' </summary>
    Private _InventoryAccountNo As String

    Private _GoodsInTransitAccountNo As String

    Private _ProductNo As String

    ''' <summary>
    ''' The only variable-length column in the file, so unlike the Char columns it comes back
    ''' without padding. Text longer than 200 characters does not fit it.
    ''' </summary>
    Private _ProductName As String

    Private _Qty As Decimal

    ''' <summary>
    ''' Held to five decimal places like Qty; setting it has no effect on TotalQty.
    ''' </summary>
    Private _ConvertionValue As Decimal

    ''' <summary>
    ''' Never computed from Qty and ConvertionValue in this class. For example, Qty 2 with
    ''' ConvertionValue 12 leaves TotalQty at whatever was last assigned, or 0 if never set, so
    ''' callers must keep that relation themselves.
    ''' </summary>
    Private _TotalQty As Decimal

    ''' <summary>
    ''' Char(3) NOT NULL, so a two-letter unit comes back padded to three characters.
    ''' </summary>
    Private _UnitName As String

    ''' <summary>
    ''' SQL Server money keeps four decimal places, so 1.23456 assigned here is stored with only
    ''' four.
    ''' </summary>
    Private _Price As Decimal

    ''' <summary>
    ''' Not derived from Qty and Price here either. Price 2.5 and Qty 4 leave Total unchanged unless
    ''' the caller sets it to 10.
    ''' </summary>
    Private _Total As Decimal

    Private _WarehouseNo As String

    ''' <summary>
    ''' Nullable here, whereas in SalesOrderSN the same-named column is part of the key and NOT
    ''' NULL.
    ''' </summary>
    Private _ProductSerialNumberNo As String

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Sole primary key of this entity, so changing it on a loaded object changes which row the
    ''' object stands for.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AdjustmentDetailNo", DbType:="Char(15) NOT NULL", IsPrimaryKey:=true, CanBeNull:=false)>  _
    Public Property AdjustmentDetailNo() As String
        Get
            Return Me._AdjustmentDetailNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._AdjustmentDetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._AdjustmentDetailNo = value
                Me.SendPropertyChanged("AdjustmentDetailNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ParentAdjustmentDetailNo", DbType:="Char(15)")>  _
    Public Property ParentAdjustmentDetailNo() As String
        Get
            Return Me._ParentAdjustmentDetailNo
        End Get
        Set(ByVal value As String)
            ' Nothing and an empty string count as different values here, so switching between
            ' them raises both events.
            If (String.Equals(Me._ParentAdjustmentDetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ParentAdjustmentDetailNo = value
                Me.SendPropertyChanged("ParentAdjustmentDetailNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AdjustmentNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property AdjustmentNo() As String
        Get
            Return Me._AdjustmentNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._AdjustmentNo, value) = false) Then
                Me.SendPropertyChanging
                Me._AdjustmentNo = value
                Me.SendPropertyChanged("AdjustmentNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemTransferOutDetaillNo", DbType:="Char(15)")>  _
    Public Property ItemTransferOutDetaillNo() As String
        Get
            Return Me._ItemTransferOutDetaillNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ItemTransferOutDetaillNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ItemTransferOutDetaillNo = value
                Me.SendPropertyChanged("ItemTransferOutDetaillNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemTransferOutNo", DbType:="Char(10)")>  _
    Public Property ItemTransferOutNo() As String
        Get
            Return Me._ItemTransferOutNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ItemTransferOutNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ItemTransferOutNo = value
                Me.SendPropertyChanged("ItemTransferOutNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_InventoryAccountNo", DbType:="Char(10)")>  _
    Public Property InventoryAccountNo() As String
        Get
            Return Me._InventoryAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._InventoryAccountNo, value) = false) Then
                Me.SendPropertyChanging
                Me._InventoryAccountNo = value
                Me.SendPropertyChanged("InventoryAccountNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GoodsInTransitAccountNo", DbType:="Char(10)")>  _
    Public Property GoodsInTransitAccountNo() As String
        Get
            Return Me._GoodsInTransitAccountNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._GoodsInTransitAccountNo, value) = false) Then
                Me.SendPropertyChanging
                Me._GoodsInTransitAccountNo = value
                Me.SendPropertyChanged("GoodsInTransitAccountNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property ProductNo() As String
        Get
            Return Me._ProductNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProductNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductName", DbType:="VarChar(200) NOT NULL", CanBeNull:=false)>  _
    Public Property ProductName() As String
        Get
            Return Me._ProductName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProductName, value) = false) Then
                Me.SendPropertyChanging
                Me._ProductName = value
                Me.SendPropertyChanged("ProductName")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Qty = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ConvertionValue", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property ConvertionValue() As Decimal
        Get
            Return Me._ConvertionValue
        End Get
        Set(ByVal value As Decimal)
            ' A ConvertionValue of 0 is accepted like any other value; no range is enforced by the
            ' setter.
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
        Set(ByVal value As Decimal)
            If ((Me._TotalQty = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TotalQty = value
                Me.SendPropertyChanged("TotalQty")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=false)>  _
    Public Property UnitName() As String
        Get
            Return Me._UnitName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._UnitName, value) = false) Then
                Me.SendPropertyChanging
                Me._UnitName = value
                Me.SendPropertyChanged("UnitName")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Price", DbType:="Money NOT NULL")>  _
    Public Property Price() As Decimal
        Get
            Return Me._Price
        End Get
        Set(ByVal value As Decimal)
            ' Money values also compare by numeric value, so assigning 3 over 3.00 raises nothing.
            If ((Me._Price = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Price = value
                Me.SendPropertyChanged("Price")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Total", DbType:="Money NOT NULL")>  _
    Public Property Total() As Decimal
        Get
            Return Me._Total
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Total = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Total = value
                Me.SendPropertyChanged("Total")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=false)>  _
    Public Property WarehouseNo() As String
        Get
            Return Me._WarehouseNo
        End Get
        Set(ByVal value As String)
            ' Padding matters for the comparison: "W1" and a loaded "W1   " differ ordinally, so
            ' assigning the trimmed text marks the entity changed.
            If (String.Equals(Me._WarehouseNo, value) = false) Then
                Me.SendPropertyChanging
                Me._WarehouseNo = value
                Me.SendPropertyChanged("WarehouseNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductSerialNumberNo", DbType:="Char(10)")>  _
    Public Property ProductSerialNumberNo() As String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProductSerialNumberNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ProductSerialNumberNo = value
                Me.SendPropertyChanged("ProductSerialNumberNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raised by SendPropertyChanging before any field write in this class.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' The same subscriber check as in the other entities, skipping the raise when no handler
        ' is attached.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            ' Each call sends the exact property name passed by the setter, so a misspelled name
            ' there would reach listeners as given.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Row type for dbo.WarehouseTransferDetails keyed by WarehouseTransferDetailNo, holding product,
''' quantity, unit and conversion columns with the same compare, notify, write, notify setters.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.WarehouseTransferDetails")>  _
Public Class WarehouseTransferDetail
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _WarehouseTransferDetailNo As String

    ''' <summary>
    ''' Nullable Char(15), wide enough to hold another detail row's key; Nothing maps to NULL.
    ''' </summary>
    Private _ParentWarehouseTransferDetailNo As String

    Private _WarehouseTransferNo As String

    Private _ProductNo As String

    Private _Qty As Decimal

    ''' <summary>
    ''' Nullable Char(3) here, unlike the NOT NULL UnitName in AdjustmentDetail, so this entity may
    ''' be saved without a unit.
    ''' </summary>
    Private _UnitName As String

    Private _ConvertionValue As Decimal

    ''' <summary>
    ''' Stored as assigned; no code in the class multiplies Qty by ConvertionValue to fill it.
    ''' </summary>
    Private _TotalQty As Decimal

    Public Sub New()
        MyBase.New
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseTransferDetailNo", DbType:="Char(15) NOT NULL", IsPrimaryKey:=true, CanBeNull:=false)>  _
    Public Property WarehouseTransferDetailNo() As String
        Get
            Return Me._WarehouseTransferDetailNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._WarehouseTransferDetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._WarehouseTransferDetailNo = value
                Me.SendPropertyChanged("WarehouseTransferDetailNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ParentWarehouseTransferDetailNo", DbType:="Char(15)")>  _
    Public Property ParentWarehouseTransferDetailNo() As String
        Get
            Return Me._ParentWarehouseTransferDetailNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ParentWarehouseTransferDetailNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ParentWarehouseTransferDetailNo = value
                Me.SendPropertyChanged("ParentWarehouseTransferDetailNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseTransferNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property WarehouseTransferNo() As String
        Get
            Return Me._WarehouseTransferNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._WarehouseTransferNo, value) = false) Then
                Me.SendPropertyChanging
                Me._WarehouseTransferNo = value
                Me.SendPropertyChanged("WarehouseTransferNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>  _
    Public Property ProductNo() As String
        Get
            Return Me._ProductNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProductNo, value) = false) Then
                Me.SendPropertyChanging
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>  _
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get
        Set(ByVal value As Decimal)
            If ((Me._Qty = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because CanBeNull is left at its default, LINQ to SQL allows Nothing for this column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UnitName", DbType:="Char(3)")>  _
    Public Property UnitName() As String
        Get
            Return Me._UnitName
        End Get
        Set(ByVal value As String)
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
        Set(ByVal value As Decimal)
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
        Set(ByVal value As Decimal)
            ' An unchanged TotalQty raises neither event, so the tracker does not see this entity
            ' as modified for that assignment.
            If ((Me._TotalQty = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._TotalQty = value
                Me.SendPropertyChanged("TotalQty")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            ' Shares the args object with every other changing notification of this class.
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            ' Raised after the field write, so a handler that reads the property sees the new
            ' value.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
