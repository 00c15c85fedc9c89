' Maps five SQL Server tables to LINQ to SQL entity classes, one class per table, with each
' property bound to a column through the Column attribute. Every class follows the same pattern.
' Each setter compares the new value with the stored one, raises PropertyChanging before writing
' the backing field and raises PropertyChanged after it, and returns without events when the value
' is unchanged. Because each Column attribute names its backing field in Storage, LINQ to SQL
' writes those fields directly when it loads rows, so no notifications fire while rows are loaded.
' The partial methods are optional hooks; the constructor calls OnCreated.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.MaterialReleaseSN")> _
Partial Public Class MaterialReleaseSN
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One instance shared by every MaterialReleaseSN object and every setter, so raising
    ''' PropertyChanging allocates nothing; it carries no property name, so a listener learns only
    ''' that some member is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

#Region "Extensibility Method Definitions"
    Partial Private Sub OnLoaded()
    End Sub
    Partial Private Sub OnValidate(action As ChangeAction)
    End Sub
    Partial Private Sub OnCreated()
    End Sub
#End Region

    ''' <summary>
    ''' OnCreated runs after base construction; when no partial implementation exists, the call is
    ''' removed at compile time and the constructor does nothing extra.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        OnCreated()
    End Sub

    ''' <summary>
    ''' First half of a composite key; a row is identified by the pair MaterialReleaseDetailNo plus
    ''' ProductSerialNumberNo. Char(15) is fixed length, so SQL Server pads shorter values with
    ''' trailing spaces and loaded values can differ from the text that was saved.
    ''' </summary>
    <Column(Storage:="_MaterialReleaseDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property MaterialReleaseDetailNo() As String
        Get
            Return Me._MaterialReleaseDetailNo
        End Get
        Set(value As String)
            ' String.Equals is the shared, null-tolerant ordinal comparison, so Nothing and an
            ' empty string count as different, and so do "A" and "A " with a trailing space; an
            ' identical value raises no events, so the entity is not reported as modified.
            If (String.Equals(Me._MaterialReleaseDetailNo, value) = False) Then
                ' Raised before the field is overwritten so a listener can still read the old
                ' value; moving it after the assignment would expose only the new value.
                Me.SendPropertyChanging()
                Me._MaterialReleaseDetailNo = value
                Me.SendPropertyChanged("MaterialReleaseDetailNo")
            End If
        End Set
    End Property
    Private _MaterialReleaseDetailNo As String
    ''' <summary>
    ''' Second half of the composite key; the same serial number can appear under different release
    ''' detail numbers, but each pair must be unique.
    ''' </summary>
    <Column(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property ProductSerialNumberNo() As String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set(value As String)
            If (String.Equals(Me._ProductSerialNumberNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductSerialNumberNo = value
                Me.SendPropertyChanged("ProductSerialNumberNo")
            End If
        End Set
    End Property
    Private _ProductSerialNumberNo As String
    ''' <summary>
    ''' Ordinary non-key column, so many serial rows can share one MaterialReleaseNo.
    ''' </summary>
    <Column(Storage:="_MaterialReleaseNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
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
    Private _MaterialReleaseNo As String
    ''' <summary>
    ''' Decimal(18,5) allows 13 digits before the point and 5 after, for example
    ''' 1234567890123.12345; Decimal is a value type, so no CanBeNull flag is needed.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get
        Set(value As Decimal)
            ' Decimal equality ignores scale, so setting 1.50 when 1.5 is stored counts as no
            ' change and raises nothing.
            If ((Me._Qty = value) = False) Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property
    Private _Qty As Decimal


    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Reads the hidden PropertyChangingEvent delegate field that VB creates for the event, so
    ''' nothing is raised when no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the changing notification, a new argument object is built for each call so it can
    ''' carry the specific property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As String)
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
<Table(Name:="dbo.BillOfMaterialCost")> _
Public Partial Class BillOfMaterialCost
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared, name-less argument object reused by every BillOfMaterialCost setter, as in the other
    ''' classes.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

#Region "Extensibility Method Definitions"
    Partial Private Sub OnLoaded()
    End Sub
    Partial Private Sub OnValidate(action As ChangeAction)
    End Sub
    Partial Private Sub OnCreated()
    End Sub
#End Region

    ''' <summary>
    ''' OnCreated is the only work done beyond base construction.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        OnCreated()
    End Sub

    ''' <summary>
    ''' Single-column primary key; the other four columns are ordinary data.
    ''' </summary>
    <Column(Storage:="_BillOfMaterialCostDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property BillOfMaterialCostDetailNo() As String
        Get
            Return Me._BillOfMaterialCostDetailNo
        End Get
        Set(value As String)
            If (String.Equals(Me._BillOfMaterialCostDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._BillOfMaterialCostDetailNo = value
                Me.SendPropertyChanged("BillOfMaterialCostDetailNo")
            End If
        End Set
    End Property
    Private _BillOfMaterialCostDetailNo As String

    ''' <summary>
    ''' Non-key reference stored as Char(10), so several cost detail rows can share one
    ''' BillOfMaterialNo.
    ''' </summary>
    <Column(Storage:="_BillOfMaterialNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property BillOfMaterialNo() As String
        Get
            Return Me._BillOfMaterialNo
        End Get
        Set(value As String)
            If (String.Equals(Me._BillOfMaterialNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._BillOfMaterialNo = value
                Me.SendPropertyChanged("BillOfMaterialNo")
            End If
        End Set
    End Property
    Private _BillOfMaterialNo As String

    ''' <summary>
    ''' Char(5) key of a conversion cost; the spelling is kept as it stands because the Storage
    ''' field and the raised property name must match this member.
    ''' </summary>
    <Column(Storage:="_ConvertionCostNo", DbType:="Char(5) NOT NULL", CanBeNull:=False)> _
    Public Property ConvertionCostNo() As String
        Get
            Return Me._ConvertionCostNo
        End Get
        Set(value As String)
            If (String.Equals(Me._ConvertionCostNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ConvertionCostNo = value
                Me.SendPropertyChanged("ConvertionCostNo")
            End If
        End Set
    End Property
    Private _ConvertionCostNo As String

    ''' <summary>
    ''' Five decimal places allow fractional hours such as 2.25 or 0.33333.
    ''' </summary>
    <Column(Storage:="_Hour", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property Hour() As Decimal
        Get
            Return Me._Hour
        End Get
        Set(value As Decimal)
            If ((Me._Hour = value) = False) Then
                Me.SendPropertyChanging()
                Me._Hour = value
                Me.SendPropertyChanged("Hour")
            End If
        End Set
    End Property
    Private _Hour As Decimal

    ''' <summary>
    ''' SQL Money keeps four decimal places and maps to Decimal here.
    ''' </summary>
    <Column(Storage:="_Cost", DbType:="Money NOT NULL")> _
    Public Property Cost() As Decimal
        Get
            Return Me._Cost
        End Get
        Set(value As Decimal)
            If ((Me._Cost = value) = False) Then
                Me.SendPropertyChanging()
                Me._Cost = value
                Me.SendPropertyChanged("Cost")
            End If
        End Set
    End Property
    Private _Cost As Decimal

    ''' <summary>
    ''' Stored as its own column; this class does not derive it from Hour or Cost.
    ''' </summary>
    <Column(Storage:="_TotalCost", DbType:="Money NOT NULL")> _
    Public Property TotalCost() As Decimal
        Get
            Return Me._TotalCost
        End Get
        Set(value As Decimal)
            ' Same scale-insensitive Decimal comparison as the other numeric setters.
            If ((Me._TotalCost = value) = False) Then
                Me.SendPropertyChanging()
                Me._TotalCost = value
                Me.SendPropertyChanged("TotalCost")
            End If
        End Set
    End Property
    Private _TotalCost As Decimal

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Skips raising when the hidden PropertyChangingEvent field holds no handler.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Passes the exact member name so bound controls refresh only that property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As String)
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
<Table(Name:="dbo.ProductionDepartments")> Public Partial Class ProductionDepartment
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared name-less argument object for every ProductionDepartment setter.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

#Region "Extensibility Method Definitions"
    Partial Private Sub OnLoaded()
    End Sub
    Partial Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
    End Sub
    Partial Private Sub OnCreated()
    End Sub
#End Region

    ''' <summary>
    ''' Runs the optional OnCreated hook after base construction.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        OnCreated()
    End Sub

    ''' <summary>
    ''' Int key without IsDbGenerated, so the caller supplies the number; a new object starts at 0
    ''' until one is assigned.
    ''' </summary>
    <Column(Storage:="_ProductionDepartmentNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property ProductionDepartmentNo() As Integer
        Get
            Return Me._ProductionDepartmentNo
        End Get
        Set(value As Integer)
            ' Plain integer comparison; assigning the current number raises no events.
            If ((Me._ProductionDepartmentNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductionDepartmentNo = value
                Me.SendPropertyChanged("ProductionDepartmentNo")
            End If
        End Set
    End Property
    Private _ProductionDepartmentNo As Integer

    ''' <summary>
    ''' VarChar does not pad, so names round-trip without trailing spaces, up to 100 characters.
    ''' </summary>
    <Column(Storage:="_ProductionDepartmentName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property ProductionDepartmentName() As String
        Get
            Return Me._ProductionDepartmentName
        End Get
        Set(value As String)
            ' Ordinal, null-tolerant comparison; a change in letter case counts as a change.
            If (String.Equals(Me._ProductionDepartmentName, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductionDepartmentName = value
                Me.SendPropertyChanged("ProductionDepartmentName")
            End If
        End Set
    End Property
    Private _ProductionDepartmentName As String

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Uses the same shared argument object for every property in this class.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' ByVal is the default passing mode, so this matches the other classes' SendPropertyChanged.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
<Table(Name:="dbo.WorkOrderCost")> _
Partial Public Class WorkOrderCost
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared name-less argument object for every WorkOrderCost setter.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

#Region "Extensibility Method Definitions"
    Partial Private Sub OnLoaded()
    End Sub
    Partial Private Sub OnValidate(action As ChangeAction)
    End Sub
    Partial Private Sub OnCreated()
    End Sub
#End Region

    ''' <summary>
    ''' Calls the OnCreated hook once per new instance.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        OnCreated()
    End Sub

    ''' <summary>
    ''' First part of a composite key; each work order detail holds at most one row per conversion
    ''' cost number.
    ''' </summary>
    <Column(Storage:="_WorkOrderDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property WorkOrderDetailNo() As String
        Get
            Return Me._WorkOrderDetailNo
        End Get
        Set(value As String)
            If (String.Equals(Me._WorkOrderDetailNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._WorkOrderDetailNo = value
                Me.SendPropertyChanged("WorkOrderDetailNo")
            End If
        End Set
    End Property
    Private _WorkOrderDetailNo As String

    ''' <summary>
    ''' Second key part, the same Char(5) code used in BillOfMaterialCost, which lets cost rows of a
    ''' work order line up with bill of material cost rows by code.
    ''' </summary>
    <Column(Storage:="_ConvertionCostNo", DbType:="Char(5) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)> _
    Public Property ConvertionCostNo() As String
        Get
            Return Me._ConvertionCostNo
        End Get
        Set(value As String)
            If (String.Equals(Me._ConvertionCostNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ConvertionCostNo = value
                Me.SendPropertyChanged("ConvertionCostNo")
            End If
        End Set
    End Property
    Private _ConvertionCostNo As String

    ''' <summary>
    ''' Non-key Char(10) column shared by all cost rows of one work order.
    ''' </summary>
    <Column(Storage:="_WorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)> _
    Public Property WorkOrderNo() As String
        Get
            Return Me._WorkOrderNo
        End Get
        Set(value As String)
            If (String.Equals(Me._WorkOrderNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._WorkOrderNo = value
                Me.SendPropertyChanged("WorkOrderNo")
            End If
        End Set
    End Property
    Private _WorkOrderNo As String

    ''' <summary>
    ''' Five decimal places, as in BillOfMaterialCost.Hour.
    ''' </summary>
    <Column(Storage:="_Hour", DbType:="Decimal(18,5) NOT NULL")> _
    Public Property Hour() As Decimal
        Get
            Return Me._Hour
        End Get
        Set(value As Decimal)
            If ((Me._Hour = value) = False) Then
                Me.SendPropertyChanging()
                Me._Hour = value
                Me.SendPropertyChanged("Hour")
            End If
        End Set
    End Property
    Private _Hour As Decimal

    ''' <summary>
    ''' Money column stored independently of Hour and Cost.
    ''' </summary>
    <Column(Storage:="_TotalCost", DbType:="Money NOT NULL")> _
    Public Property TotalCost() As Decimal
        Get
            Return Me._TotalCost
        End Get
        Set(value As Decimal)
            ' Scale-insensitive Decimal comparison; 10.0 and 10 count as equal.
            If ((Me._TotalCost = value) = False) Then
                Me.SendPropertyChanging()
                Me._TotalCost = value
                Me.SendPropertyChanged("TotalCost")
            End If
        End Set
    End Property
    Private _TotalCost As Decimal

    ''' <summary>
    ''' Declared after TotalCost, but mapping is by the Column attribute, so member order does not
    ''' affect loading or saving.
    ''' </summary>
    <Column(Storage:="_Cost", DbType:="Money NOT NULL")> _
    Public Property Cost() As Decimal
        Get
            Return Me._Cost
        End Get
        Set(value As Decimal)
            If ((Me._Cost = value) = False) Then
                Me.SendPropertyChanging()
                Me._Cost = value
                Me.SendPropertyChanged("Cost")
            End If
        End Set
    End Property
    Private _Cost As Decimal

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised only when a PropertyChanging handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Creates fresh arguments naming the changed member.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As String)
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
<Table(Name:="dbo.WorkOrderStatus")> _
Partial Public Class WorkOrderStatus
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared name-less argument object for every WorkOrderStatus setter.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

#Region "Extensibility Method Definitions"
    Partial Private Sub OnLoaded()
    End Sub
    Partial Private Sub OnValidate(action As ChangeAction)
    End Sub
    Partial Private Sub OnCreated()
    End Sub
#End Region

    ''' <summary>
    ''' Calls the optional OnCreated hook after base construction.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        OnCreated()
    End Sub

    ''' <summary>
    ''' TinyInt maps to Byte, so status numbers range from 0 to 255; converting a larger Integer to
    ''' Byte in VB throws an OverflowException before the setter runs.
    ''' </summary>
    <Column(Storage:="_WorkOrderStatusNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)> _
    Public Property WorkOrderStatusNo() As Byte
        Get
            Return Me._WorkOrderStatusNo
        End Get
        Set(value As Byte)
            ' Byte comparison; reassigning the same status number raises nothing.
            If ((Me._WorkOrderStatusNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._WorkOrderStatusNo = value
                Me.SendPropertyChanged("WorkOrderStatusNo")
            End If
        End Set
    End Property
    Private _WorkOrderStatusNo As Byte

    ''' <summary>
    ''' Display name for the status, up to 100 characters, never null in the table.
    ''' </summary>
    <Column(Storage:="_WorkOrderStatusName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property WorkOrderStatusName() As String
        Get
            Return Me._WorkOrderStatusName
        End Get
        Set(value As String)
            ' Ordinal comparison; Nothing and an empty name are treated as different values.
            If (String.Equals(Me._WorkOrderStatusName, value) = False) Then
                Me.SendPropertyChanging()
                Me._WorkOrderStatusName = value
                Me.SendPropertyChanged("WorkOrderStatusName")
            End If
        End Set
    End Property
    Private _WorkOrderStatusName As String

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' No event is raised when nobody has subscribed to PropertyChanging.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Each call builds new arguments holding the changed member's name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As String)
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
