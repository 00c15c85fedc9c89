' Defines four LINQ to SQL entity classes, each mapped by its Table attribute to one database
' table and by Column attributes to that table's columns. Each one stores the record of a
' combination number, either against a product and warehouse with running quantities, or against a
' detail row of a transfer-in, material release or material result document with a single
' quantity. Every property setter follows the same path: it compares the new value with the stored
' field, and only when they differ raises PropertyChanging, writes the field, then raises
' PropertyChanged with the property name. That order lets a DataContext's change tracker see an
' object before it is modified and learn which member changed afterwards.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

''' <summary>
''' The row's identity is the combination of CombinationNo, ProductNo and WarehouseNo, since all
''' three carry IsPrimaryKey; the other eight columns are non-null quantities with no identity role.
''' </summary>
<Table(Name:="dbo.WarehouseItemsCombination")> _
Public Class WarehouseItemsCombination
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared by every instance of the class, because the changing notification never names a
    ''' property, so one immutable args object can be reused instead of allocating one per change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs =
                New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Each backing field is named in a Column Storage setting, so LINQ to SQL fills rows by
    ''' writing these fields directly, and loading from the database raises no change events.
    ''' </summary>
    Private _CombinationNo As Long

    Private _ProductNo As String

    Private _WarehouseNo As String

    Private _QtyPO As Decimal

    Private _QtySO As Decimal

    Private _QtyRI As Decimal

    Private _QtyDO As Decimal

    Private _QtyTransfer As Decimal

    Private _QtyShipped As Decimal

    Private _QtyReceived As Decimal

    Private _Qty As Decimal

    ''' <summary>
    ''' A public parameterless constructor lets LINQ to SQL create instances when it materializes
    ''' query results.
    ''' </summary>
    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' BigInt maps to the 64-bit Long; a new instance starts at 0 until a value is set.
    ''' </summary>
    <Column(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property CombinationNo() As Long
        Get
            Return Me._CombinationNo
        End Get

        Set(value As Long)
            ' Equivalent to a not-equal test, so assigning the current value does nothing; with 42
            ' stored, setting 42 raises no event and leaves the object unchanged for tracking.
            If ((Me._CombinationNo = value) _
                = False) Then
                ' Raised before the assignment so a listener can capture the old state; swapping
                ' these steps would let it see only the new value.
                Me.SendPropertyChanging()
                Me._CombinationNo = value
                Me.SendPropertyChanged("CombinationNo")
            End If

        End Set

    End Property

    ''' <summary>
    ''' Char(10) is fixed width, so values shorter than ten characters are stored padded with
    ''' trailing spaces and may read back padded.
    ''' </summary>
    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ProductNo() As String
        Get
            Return Me._ProductNo
        End Get

        Set(value As String)
            ' String.Equals compares ordinally and treats two Nothing values as equal, so setting
            ' Nothing on a fresh instance raises no events, while "A" versus "a", or a padded
            ' versus unpadded value, counts as a change.
            If (String.Equals(Me._ProductNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If

        End Set

    End Property

    ''' <summary>
    ''' Five-character fixed width column that completes the three-part key together with
    ''' CombinationNo and ProductNo.
    ''' </summary>
    <Column(Storage:="_WarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property WarehouseNo() As String
        Get
            Return Me._WarehouseNo
        End Get

        Set(value As String)
            If (String.Equals(Me._WarehouseNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._WarehouseNo = value
                Me.SendPropertyChanged("WarehouseNo")
            End If

        End Set

    End Property

    ''' <summary>
    ''' Decimal(18,5) keeps up to thirteen digits before the decimal point and five after it,
    ''' matching every quantity column in these classes.
    ''' </summary>
    <Column(Storage:="_QtyPO", DbType:="Decimal(18,5) NOT NULL")>
    Public Property QtyPO() As Decimal
        Get
            Return Me._QtyPO
        End Get

        Set(value As Decimal)
            ' Decimal equality compares numeric value, not scale, so replacing 5.00000 with 5 is
            ' not treated as a change and raises nothing.
            If ((Me._QtyPO = value) _
                = False) Then
                Me.SendPropertyChanging()
                Me._QtyPO = value
                Me.SendPropertyChanged("QtyPO")
            End If

        End Set

    End Property

    <Column(Storage:="_QtySO", DbType:="Decimal(18,5) NOT NULL")>
    Public Property QtySO() As Decimal
        Get
            Return Me._QtySO
        End Get

        Set(value As Decimal)
            If ((Me._QtySO = value) _
                = False) Then
                Me.SendPropertyChanging()
                Me._QtySO = value
                Me.SendPropertyChanged("QtySO")
            End If

        End Set

    End Property

    <Column(Storage:="_QtyRI", DbType:="Decimal(18,5) NOT NULL")>
    Public Property QtyRI() As Decimal
        Get
            Return Me._QtyRI
        End Get

        Set(value As Decimal)
            If ((Me._QtyRI = value) _
                = False) Then
                Me.SendPropertyChanging()
                Me._QtyRI = value
                Me.SendPropertyChanged("QtyRI")
            End If

        End Set

    End Property

    <Column(Storage:="_QtyDO", DbType:="Decimal(18,5) NOT NULL")>
    Public Property QtyDO() As Decimal
        Get
            Return Me._QtyDO
        End Get

        Set(value As Decimal)
            If ((Me._QtyDO = value) _
                = False) Then
                Me.SendPropertyChanging()
                Me._QtyDO = value
                Me.SendPropertyChanged("QtyDO")
            End If

        End Set

    End Property

    <Column(Storage:="_QtyTransfer", DbType:="Decimal(18,5) NOT NULL")>
    Public Property QtyTransfer() As Decimal
        Get
            Return Me._QtyTransfer
        End Get

        Set(value As Decimal)
            If ((Me._QtyTransfer = value) _
                = False) Then
                Me.SendPropertyChanging()
                Me._QtyTransfer = value
                Me.SendPropertyChanged("QtyTransfer")
            End If

        End Set

    End Property

    <Column(Storage:="_QtyShipped", DbType:="Decimal(18,5) NOT NULL")>
    Public Property QtyShipped() As Decimal
        Get
            Return Me._QtyShipped
        End Get

        Set(value As Decimal)
            If ((Me._QtyShipped = value) _
                = False) Then
                Me.SendPropertyChanging()
                Me._QtyShipped = value
                Me.SendPropertyChanged("QtyShipped")
            End If

        End Set

    End Property

    <Column(Storage:="_QtyReceived", DbType:="Decimal(18,5) NOT NULL")>
    Public Property QtyReceived() As Decimal
        Get
            Return Me._QtyReceived
        End Get

        Set(value As Decimal)
            If ((Me._QtyReceived = value) _
                = False) Then
                Me.SendPropertyChanging()
                Me._QtyReceived = value
                Me.SendPropertyChanged("QtyReceived")
            End If

        End Set

    End Property

    ''' <summary>
    ''' Unlike the eight quantity fields above it, this column is not tied to any document kind by
    ''' name; it follows the same change-check pattern.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get

        Set(value As Decimal)
            If ((Me._Qty = value) _
                = False) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If

        End Set

    End Property

    ''' <summary>
    ''' Raised with an empty property name from SendPropertyChanging, so handlers cannot tell which
    ''' member is about to change.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Carries the specific property name, letting bound views or trackers refresh only the
    ''' affected member.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable so a derived class can add work before each change, but it must still raise the
    ''' event for tracking to see the prior state.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field Visual Basic generates for the event;
        ' it is Nothing while no handler is attached, and in that case no event is raised.
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Builds a fresh args object on each call because the property name varies, in contrast to the
    ''' shared empty args used for the changing notification.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class

''' <summary>
''' Links one transfer-in detail row to one combination number; those two columns form the key,
''' while ItemTransferInNo is a plain required column referring to the parent document.
''' </summary>
<Table(Name:="dbo.ItemTransferInDetailCombinations")> _
Public Class ItemTransferInDetailCombination
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Same reusable empty-name args as in the warehouse class, with a separate copy held per
    ''' class.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs =
                New PropertyChangingEventArgs(String.Empty)

    Private _ItemTransferInDetailNo As String

    Private _CombinationNo As Long

    Private _ItemTransferInNo As String

    Private _Qty As Decimal

    ''' <summary>
    ''' Needed for LINQ to SQL materialization, as with the other entity classes here.
    ''' </summary>
    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Char(15) fixed width key part; shorter values are space-padded in storage.
    ''' </summary>
    <Column(Storage:="_ItemTransferInDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ItemTransferInDetailNo() As String
        Get
            Return Me._ItemTransferInDetailNo
        End Get

        Set(value As String)
            If (String.Equals(Me._ItemTransferInDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ItemTransferInDetailNo = value
                Me.SendPropertyChanged("ItemTransferInDetailNo")
            End If

        End Set

    End Property

    ''' <summary>
    ''' Second key part; together with the detail number it must be unique in the table.
    ''' </summary>
    <Column(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property CombinationNo() As Long
        Get
            Return Me._CombinationNo
        End Get

        Set(value As Long)
            If ((Me._CombinationNo = value) _
                = False) Then
                Me.SendPropertyChanging()
                Me._CombinationNo = value
                Me.SendPropertyChanged("CombinationNo")
            End If

        End Set

    End Property

    ''' <summary>
    ''' Not marked as a key, so changing it alters a tracked column rather than the object's
    ''' identity.
    ''' </summary>
    <Column(Storage:="_ItemTransferInNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ItemTransferInNo() As String
        Get
            Return Me._ItemTransferInNo
        End Get

        Set(value As String)
            If (String.Equals(Me._ItemTransferInNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ItemTransferInNo = value
                Me.SendPropertyChanged("ItemTransferInNo")
            End If

        End Set

    End Property

    ''' <summary>
    ''' Single quantity for this detail and combination pair, limited like the others to five
    ''' decimal places.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get

        Set(value As Decimal)
            If ((Me._Qty = value) _
                = False) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If

        End Set

    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Called by each setter before its field write, with the same semantics as in the warehouse
    ''' class.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Passes the exact property name string that each setter supplies, so renaming a property
    ''' requires updating its string too.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class

''' <summary>
''' Structure mirrors the transfer-in class: detail number plus combination number as a composite
''' key, the release document number as a required non-key column, and one quantity.
''' </summary>
<Table(Name:="dbo.MaterialReleaseDetailCombinations")> _
 Public Class MaterialReleaseDetailCombination
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs =
                New PropertyChangingEventArgs(String.Empty)

    Private _MaterialReleaseDetailNo As String

    Private _CombinationNo As Long

    Private _MaterialReleaseNo As String

    Private _Qty As Decimal

    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Key part holding the release detail number in a fifteen-character fixed column.
    ''' </summary>
    <Column(Storage:="_MaterialReleaseDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property MaterialReleaseDetailNo() As String
        Get
            Return Me._MaterialReleaseDetailNo
        End Get

        Set(value As String)
            If (String.Equals(Me._MaterialReleaseDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._MaterialReleaseDetailNo = value
                Me.SendPropertyChanged("MaterialReleaseDetailNo")
            End If

        End Set

    End Property

    <Column(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property CombinationNo() As Long
        Get
            Return Me._CombinationNo
        End Get

        Set(value As Long)
            If ((Me._CombinationNo = value) _
                = False) Then
                Me.SendPropertyChanging()
                Me._CombinationNo = value
                Me.SendPropertyChanged("CombinationNo")
            End If

        End Set

    End Property

    ''' <summary>
    ''' Ten-character parent document number; required, but outside the key.
    ''' </summary>
    <Column(Storage:="_MaterialReleaseNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property MaterialReleaseNo() As String
        Get
            Return Me._MaterialReleaseNo
        End Get

        Set(value As String)
            If (String.Equals(Me._MaterialReleaseNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._MaterialReleaseNo = value
                Me.SendPropertyChanged("MaterialReleaseNo")
            End If

        End Set

    End Property

    ''' <summary>
    ''' Assigning an equal value, such as 2.5 over 2.50000, leaves the object unchanged and raises
    ''' nothing.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get

        Set(value As Decimal)
            If ((Me._Qty = value) _
                = False) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If

        End Set

    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Only raises when a handler is attached; otherwise the call has no effect.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Fires after the field already holds the new value, so handlers reading the property see the
    ''' updated value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class

''' <summary>
''' Same shape again for material result details: detail and combination numbers make the key, with
''' the result document number and a quantity as the remaining columns.
''' </summary>
<Table(Name:="dbo.MaterialResultDetailCombinations")> _
Public Class MaterialResultDetailCombination
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs =
                New PropertyChangingEventArgs(String.Empty)

    Private _MaterialResultDetailNo As String

    Private _CombinationNo As Long

    Private _MaterialResultNo As String

    Private _Qty As Decimal

    Public Sub New()
        MyBase.New()

    End Sub

    ''' <summary>
    ''' Fifteen-character fixed key part; values compare ordinally in the setter, so case or padding
    ''' differences register as changes.
    ''' </summary>
    <Column(Storage:="_MaterialResultDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property MaterialResultDetailNo() As String
        Get
            Return Me._MaterialResultDetailNo
        End Get

        Set(value As String)
            If (String.Equals(Me._MaterialResultDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._MaterialResultDetailNo = value
                Me.SendPropertyChanged("MaterialResultDetailNo")
            End If

        End Set

    End Property

    <Column(Storage:="_CombinationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property CombinationNo() As Long
        Get
            Return Me._CombinationNo
        End Get

        Set(value As Long)
            If ((Me._CombinationNo = value) _
                = False) Then
                Me.SendPropertyChanging()
                Me._CombinationNo = value
                Me.SendPropertyChanged("CombinationNo")
            End If

        End Set

    End Property

    ''' <summary>
    ''' Required ten-character parent document number; CanBeNull False means the mapping expects a
    ''' non-null value here.
    ''' </summary>
    <Column(Storage:="_MaterialResultNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property MaterialResultNo() As String
        Get
            Return Me._MaterialResultNo
        End Get

        Set(value As String)
            If (String.Equals(Me._MaterialResultNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._MaterialResultNo = value
                Me.SendPropertyChanged("MaterialResultNo")
            End If

        End Set

    End Property

    ''' <summary>
    ''' Quantity per result detail and combination, with the same value-based equality check before
    ''' notification.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get

        Set(value As Decimal)
            If ((Me._Qty = value) _
                = False) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If

        End Set

    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Shares the empty-name args with every instance of this class, so handlers must not rely on
    ''' PropertyName.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Last notification step of each setter; nothing else in the class reacts to it.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class
