' Maps each received line of a receipt onto a database row through LINQ to SQL attribute mapping,
' with two classes of identical shape bound to the tables dbo.ReceivingDetails and
' dbo.ReceivingDetails2. Each public property is tied by its Column attribute to a private field,
' which the LINQ to SQL runtime reads and writes directly when it loads or saves rows. Assigning
' through a property setter first compares old and new values and, only when they differ, raises
' PropertyChanging before the field changes and PropertyChanged after it. The change tracker
' relies on that order to capture original values before a DataContext submits updates.
Imports System
Imports AlriVio.HelperClass
Imports VGFramework
Imports System.Data
Imports AlriVio
Imports Newtonsoft.Json
Imports System.Web
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

''' <summary>
''' The Table attribute names the target table, so a DataContext's Table(Of ReceivingDetail) reads
''' and writes dbo.ReceivingDetails.
''' </summary>
<Table(Name:="dbo.ReceivingDetails")>
Public Class ReceivingDetail
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' A single shared instance with an empty property name is passed on every PropertyChanging
    ''' raise. This avoids an allocation per setter call, and the change tracker only needs to know
    ''' that some member is about to change, not which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Each backing field is named in a Column attribute's Storage argument. Renaming a field
    ''' without updating that string breaks the mapping at run time, not at compile time.
    ''' </summary>
    Private _ReceivingDetailNo As String
    Private _ReceivingNo As String
    Private _PurchaseNo As String
    Private _PurchaseDetailNo As String
    Private _ProductNo As String
    Private _ProductName As String
    Private _Qty As Decimal
    Private _ConvertionValue As Decimal
    Private _TotalQty As Decimal
    Private _UnitName As String
    Private _WarehouseNo As String
    ''' <summary>
    ''' The four dimension fields are Nullable so that Nothing round-trips as a database NULL; the
    ''' other decimal fields cannot hold NULL and start at 0.
    ''' </summary>
    Private _Weight As Decimal?
    Private _Length As Decimal?
    Private _Width As Decimal?
    Private _Height As Decimal?

    ''' <summary>
    ''' Both events are raised only from the two protected Send methods below, which every setter
    ''' calls.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' ReceivingDetailNo is the only key member, so LINQ to SQL uses it to identify the row for
    ''' updates and deletes. LINQ to SQL also does not allow changing it on an entity it is already
    ''' tracking.
    ''' </summary>
    <Column(Storage:="_ReceivingDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property [ReceivingDetailNo] As String
        Get
            Return Me._ReceivingDetailNo
        End Get
        Set(value As String)
            ' The shared String.Equals treats two Nothing values as equal and compares ordinally.
            ' For example, "ab" versus "AB" counts as a change, while Nothing versus Nothing
            ' raises no events.
            If (String.Equals(Me._ReceivingDetailNo, value) = False) Then
                ' PropertyChanging must fire before the field is overwritten so a listening change
                ' tracker can still snapshot the old value.
                Me.SendPropertyChanging()
                Me._ReceivingDetailNo = value
                Me.SendPropertyChanged("ReceivingDetailNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) is a fixed-width type in SQL Server, so values read back are space-padded to 10
    ''' characters. Because the comparison above is ordinal, assigning the unpadded text to a loaded
    ''' entity still counts as a change.
    ''' </summary>
    <Column(Storage:="_ReceivingNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property [ReceivingNo] As String
        Get
            Return Me._ReceivingNo
        End Get
        Set(value As String)
            If (String.Equals(Me._ReceivingNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ReceivingNo = value
                Me.SendPropertyChanged("ReceivingNo")
            End If
        End Set
    End Property

    <Column(Storage:="_PurchaseNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property [PurchaseNo] As String
        Get
            Return Me._PurchaseNo
        End Get
        Set(value As String)
            If (String.Equals(Me._PurchaseNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._PurchaseNo = value
                Me.SendPropertyChanged("PurchaseNo")
            End If
        End Set
    End Property

    <Column(Storage:="_PurchaseDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False)>
    Public Property [PurchaseDetailNo] As String
        Get
            Return Me._PurchaseDetailNo
        End Get
        Set(value As String)
            If (String.Equals(Me._PurchaseDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._PurchaseDetailNo = value
                Me.SendPropertyChanged("PurchaseDetailNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property [ProductNo] As String
        Get
            Return Me._ProductNo
        End Get
        Set(value As String)
            If (String.Equals(Me._ProductNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' ProductName is VarChar(200), so unlike the Char columns it is stored without padding, but
    ''' text longer than 200 characters does not fit the column.
    ''' </summary>
    <Column(Storage:="_ProductName", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)>
    Public Property [ProductName] As String
        Get
            Return Me._ProductName
        End Get
        Set(value As String)
            If (String.Equals(Me._ProductName, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductName = value
                Me.SendPropertyChanged("ProductName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5) allows 13 digits before the point and 5 after, so 1.234567 has one fractional
    ''' digit more than the column holds.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property [Qty] As Decimal
        Get
            Return Me._Qty
        End Get
        Set(value As Decimal)
            ' Decimal equality compares numeric value rather than scale. For example, 2.5 and 2.50
            ' are equal, so switching between them raises no events and is not tracked as a
            ' change.
            If ((Me._Qty = value) = False) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    <Column(Storage:="_ConvertionValue", DbType:="Decimal(18,5) NOT NULL")>
    Public Property [ConvertionValue] As Decimal
        Get
            Return Me._ConvertionValue
        End Get
        Set(value As Decimal)
            If ((Me._ConvertionValue = value) = False) Then
                Me.SendPropertyChanging()
                Me._ConvertionValue = value
                Me.SendPropertyChanged("ConvertionValue")
            End If
        End Set
    End Property

    <Column(Storage:="_TotalQty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property [TotalQty] As Decimal
        Get
            Return Me._TotalQty
        End Get
        Set(value As Decimal)
            If ((Me._TotalQty = value) = False) Then
                Me.SendPropertyChanging()
                Me._TotalQty = value
                Me.SendPropertyChanged("TotalQty")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UnitName is Char(3), so a two-letter unit read back from the database carries one trailing
    ''' space.
    ''' </summary>
    <Column(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=False)>
    Public Property [UnitName] As String
        Get
            Return Me._UnitName
        End Get
        Set(value As String)
            If (String.Equals(Me._UnitName, value) = False) Then
                Me.SendPropertyChanging()
                Me._UnitName = value
                Me.SendPropertyChanged("UnitName")
            End If
        End Set
    End Property

    <Column(Storage:="_WarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=False)>
    Public Property [WarehouseNo] As String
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
    ''' Weight, Length, Width and Height have no NOT NULL in their DbType and are Nullable in .NET,
    ''' so leaving them as Nothing stores NULL.
    ''' </summary>
    <Column(Storage:="_Weight", DbType:="Decimal(18,5)")>
    Public Property [Weight] As Decimal?
        Get
            Return Me._Weight
        End Get
        Set(value As Decimal?)
            ' Nullable Equals is used because it also handles the no-value case. Nothing versus
            ' Nothing is equal, Nothing versus 0 is not, and 3.0 versus 3.00 is equal because the
            ' underlying decimals compare by value.
            If (Me._Weight.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._Weight = value
                Me.SendPropertyChanged("Weight")
            End If
        End Set
    End Property

    <Column(Storage:="_Length", DbType:="Decimal(18,5)")>
    Public Property [Length] As Decimal?
        Get
            Return Me._Length
        End Get
        Set(value As Decimal?)
            If (Me._Length.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._Length = value
                Me.SendPropertyChanged("Length")
            End If
        End Set
    End Property

    <Column(Storage:="_Width", DbType:="Decimal(18,5)")>
    Public Property [Width] As Decimal?
        Get
            Return Me._Width
        End Get
        Set(value As Decimal?)
            If (Me._Width.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._Width = value
                Me.SendPropertyChanged("Width")
            End If
        End Set
    End Property

    <Column(Storage:="_Height", DbType:="Decimal(18,5)")>
    Public Property [Height] As Decimal?
        Get
            Return Me._Height
        End Get
        Set(value As Decimal?)
            If (Me._Height.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._Height = value
                Me.SendPropertyChanged("Height")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SendPropertyChanging is Overridable so a subclass can add its own bookkeeping. An override
    ''' that skips the base call stops listeners, including the change tracker, from seeing the
    ''' pending change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden backing delegate of the event. When it is Nothing
        ' nobody has subscribed, and the raise is skipped.
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new PropertyChangedEventArgs carrying the property's name is built per call, unlike the
    ''' changing side. Binding listeners can therefore refresh just that member.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' ReceivingDetails2 repeats ReceivingDetail's columns, key and notification behaviour but is bound
''' to dbo.ReceivingDetails2. It is a separate type, so an instance of one class cannot be inserted
''' into the other's table without copying its properties across.
''' </summary>
<Table(Name:="dbo.ReceivingDetails2")>
Public Class ReceivingDetails2
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' This shared empty-name argument object belongs to ReceivingDetails2 alone, separate from the
    ''' one in ReceivingDetail. It is reused for every PropertyChanging raise on any instance of
    ''' this class.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _ReceivingDetailNo As String
    Private _ReceivingNo As String
    Private _PurchaseNo As String
    Private _PurchaseDetailNo As String
    Private _ProductNo As String
    Private _ProductName As String
    Private _Qty As Decimal
    Private _ConvertionValue As Decimal
    Private _TotalQty As Decimal
    Private _UnitName As String
    Private _WarehouseNo As String
    Private _Weight As Decimal?
    Private _Length As Decimal?
    Private _Width As Decimal?
    Private _Height As Decimal?

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' As in the first class, ReceivingDetailNo is the sole primary key, here for
    ''' dbo.ReceivingDetails2. Rows in the two tables therefore can share a key value without
    ''' conflict.
    ''' </summary>
    <Column(Storage:="_ReceivingDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property [ReceivingDetailNo] As String
        Get
            Return Me._ReceivingDetailNo
        End Get
        Set(value As String)
            ' Setting the same string, or Nothing over Nothing, returns without raising either
            ' event, so repeated assignments from a form or import do not mark the entity as
            ' modified.
            If (String.Equals(Me._ReceivingDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ReceivingDetailNo = value
                Me.SendPropertyChanged("ReceivingDetailNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ReceivingNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property [ReceivingNo] As String
        Get
            Return Me._ReceivingNo
        End Get
        Set(value As String)
            If (String.Equals(Me._ReceivingNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ReceivingNo = value
                Me.SendPropertyChanged("ReceivingNo")
            End If
        End Set
    End Property

    <Column(Storage:="_PurchaseNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property [PurchaseNo] As String
        Get
            Return Me._PurchaseNo
        End Get
        Set(value As String)
            If (String.Equals(Me._PurchaseNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._PurchaseNo = value
                Me.SendPropertyChanged("PurchaseNo")
            End If
        End Set
    End Property

    <Column(Storage:="_PurchaseDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False)>
    Public Property [PurchaseDetailNo] As String
        Get
            Return Me._PurchaseDetailNo
        End Get
        Set(value As String)
            If (String.Equals(Me._PurchaseDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._PurchaseDetailNo = value
                Me.SendPropertyChanged("PurchaseDetailNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ProductNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property [ProductNo] As String
        Get
            Return Me._ProductNo
        End Get
        Set(value As String)
            If (String.Equals(Me._ProductNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ProductName", DbType:="VarChar(200) NOT NULL", CanBeNull:=False)>
    Public Property [ProductName] As String
        Get
            Return Me._ProductName
        End Get
        Set(value As String)
            If (String.Equals(Me._ProductName, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductName = value
                Me.SendPropertyChanged("ProductName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Qty, ConvertionValue and TotalQty are plain Decimal with NOT NULL. A new instance therefore
    ''' inserts 0 for any of them that was never assigned.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property [Qty] As Decimal
        Get
            Return Me._Qty
        End Get
        Set(value As Decimal)
            ' The guard means only real value changes notify. Setting Qty from 0 to 0 on a fresh
            ' instance does nothing, while setting it from 0 to 4 raises Changing, stores 4, then
            ' raises Changed with the name Qty.
            If ((Me._Qty = value) = False) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    <Column(Storage:="_ConvertionValue", DbType:="Decimal(18,5) NOT NULL")>
    Public Property [ConvertionValue] As Decimal
        Get
            Return Me._ConvertionValue
        End Get
        Set(value As Decimal)
            If ((Me._ConvertionValue = value) = False) Then
                Me.SendPropertyChanging()
                Me._ConvertionValue = value
                Me.SendPropertyChanged("ConvertionValue")
            End If
        End Set
    End Property

    <Column(Storage:="_TotalQty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property [TotalQty] As Decimal
        Get
            Return Me._TotalQty
        End Get
        Set(value As Decimal)
            If ((Me._TotalQty = value) = False) Then
                Me.SendPropertyChanging()
                Me._TotalQty = value
                Me.SendPropertyChanged("TotalQty")
            End If
        End Set
    End Property

    <Column(Storage:="_UnitName", DbType:="Char(3) NOT NULL", CanBeNull:=False)>
    Public Property [UnitName] As String
        Get
            Return Me._UnitName
        End Get
        Set(value As String)
            If (String.Equals(Me._UnitName, value) = False) Then
                Me.SendPropertyChanging()
                Me._UnitName = value
                Me.SendPropertyChanged("UnitName")
            End If
        End Set
    End Property

    <Column(Storage:="_WarehouseNo", DbType:="Char(5) NOT NULL", CanBeNull:=False)>
    Public Property [WarehouseNo] As String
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
    ''' The dimension columns accept NULL, so assigning Nothing after a value was loaded is a real
    ''' change and will be written back as NULL.
    ''' </summary>
    <Column(Storage:="_Weight", DbType:="Decimal(18,5)")>
    Public Property [Weight] As Decimal?
        Get
            Return Me._Weight
        End Get
        Set(value As Decimal?)
            ' Changing Weight from 2.5 to Nothing compares as unequal and raises both events.
            ' Changing it from 2.5 to 2.50000 compares as equal and raises none.
            If (Me._Weight.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._Weight = value
                Me.SendPropertyChanged("Weight")
            End If
        End Set
    End Property

    <Column(Storage:="_Length", DbType:="Decimal(18,5)")>
    Public Property [Length] As Decimal?
        Get
            Return Me._Length
        End Get
        Set(value As Decimal?)
            If (Me._Length.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._Length = value
                Me.SendPropertyChanged("Length")
            End If
        End Set
    End Property

    <Column(Storage:="_Width", DbType:="Decimal(18,5)")>
    Public Property [Width] As Decimal?
        Get
            Return Me._Width
        End Get
        Set(value As Decimal?)
            If (Me._Width.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._Width = value
                Me.SendPropertyChanged("Width")
            End If
        End Set
    End Property

    <Column(Storage:="_Height", DbType:="Decimal(18,5)")>
    Public Property [Height] As Decimal?
        Get
            Return Me._Height
        End Get
        Set(value As Decimal?)
            If (Me._Height.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._Height = value
                Me.SendPropertyChanged("Height")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Every setter in this class funnels through SendPropertyChanging and SendPropertyChanged. A
    ''' subclass that overrides one of them changes notification for all fifteen properties at once.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' The name passed in is the literal property name from each setter. Renaming a property
    ''' without updating that string makes listeners receive a name that no longer exists.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
