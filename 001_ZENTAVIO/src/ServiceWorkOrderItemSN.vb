' Maps one row of the dbo.ServiceWorkOrderItemSN table to a LINQ to SQL entity whose key spans
' ServiceWorkOrderItemDetailNo and ProductSerialNumberNo. Every property setter follows the same
' order: compare the new value with the stored field, stop if equal, call SendPropertyChanging,
' write the field, then call SendPropertyChanged with the property name. A DataContext that tracks
' the entity listens to these two events, so writes made straight to the backing fields bypass
' change tracking.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel

''' <summary>
''' Links a serial number to a service work order item detail line. The key is the detail number
''' plus the serial number, so each pair can appear only once.
''' </summary>
<Table(Name:="dbo.ServiceWorkOrderItemSN")>
Public Class ServiceWorkOrderItemSN
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Properties"
    Private _ServiceWorkOrderItemDetailNo As String
    ''' <summary>
    ''' Char(15) is fixed length, so SQL Server pads shorter values with trailing spaces, and a
    ''' value read back may not equal the unpadded string that was set.
    ''' </summary>
    <Column(Storage:="_ServiceWorkOrderItemDetailNo", DbType:="Char(15) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ServiceWorkOrderItemDetailNo() As String
        Get
            Return Me._ServiceWorkOrderItemDetailNo
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals is ordinal and case-sensitive and treats two Nothing values
            ' as equal, so changing "abc" to "ABC" raises both events, while Nothing and an empty
            ' string count as different.
            If Not String.Equals(Me._ServiceWorkOrderItemDetailNo, value) Then
                ' This is raised before the assignment so the change tracker still sees the
                ' original value.
                Me.SendPropertyChanging()
                Me._ServiceWorkOrderItemDetailNo = value
                ' The name passed must match the property name exactly, because PropertyChanged
                ' listeners look the property up by this string.
                Me.SendPropertyChanged("ServiceWorkOrderItemDetailNo")
            End If
        End Set
    End Property

    Private _ProductSerialNumberNo As String
    ''' <summary>
    ''' Char(10) and second half of the composite key, so the same serial number can repeat under
    ''' different detail numbers.
    ''' </summary>
    <Column(Storage:="_ProductSerialNumberNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ProductSerialNumberNo() As String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._ProductSerialNumberNo, value) Then
                Me.SendPropertyChanging()
                Me._ProductSerialNumberNo = value
                Me.SendPropertyChanged("ProductSerialNumberNo")
            End If
        End Set
    End Property

    Private _ServiceWorkOrderNo As String
    ''' <summary>
    ''' This column is not part of the key, so many rows can share one order number.
    ''' </summary>
    <Column(Storage:="_ServiceWorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ServiceWorkOrderNo() As String
        Get
            Return Me._ServiceWorkOrderNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._ServiceWorkOrderNo, value) Then
                Me.SendPropertyChanging()
                Me._ServiceWorkOrderNo = value
                Me.SendPropertyChanged("ServiceWorkOrderNo")
            End If
        End Set
    End Property

    Private _Qty As Decimal
    ''' <summary>
    ''' Decimal(18,5) keeps five decimal places, so SQL Server rounds 1.123456 to 1.12346 on save.
    ''' It allows at most 13 digits before the point.
    ''' </summary>
    <Column(Storage:="_Qty", DbType:="Decimal(18,5) NOT NULL")>
    Public Property Qty() As Decimal
        Get
            Return Me._Qty
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality ignores scale, so setting 1.00 over a stored 1.0 raises no events.
            If Me._Qty <> value Then
                Me.SendPropertyChanging()
                Me._Qty = value
                Me.SendPropertyChanged("Qty")
            End If
        End Set
    End Property

    Private _Price As Decimal

    ''' <summary>
    ''' Money keeps four decimal places, so a price of 2.34567 is saved as 2.3457.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Price", DbType:="Money NOT NULL")> _
    Public Property Price() As Decimal
        Get
            Return Me._Price
        End Get
        Set(ByVal value As Decimal)
            If (Me._Price <> value) Then
                Me.SendPropertyChanging()
                Me._Price = value
                Me.SendPropertyChanged("Price")
            End If
        End Set
    End Property

    Private _ProductNo As String

    ''' <summary>
    ''' No NOT NULL here and CanBeNull is left unset, so ProductNo may hold Nothing and be saved as
    ''' NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ProductNo", DbType:="Char(10)")> _
    Public Property ProductNo() As String
        Get
            Return Me._ProductNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProductNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductNo = value
                Me.SendPropertyChanged("ProductNo")
            End If
        End Set
    End Property

    Private _SerialNumber As String

    ''' <summary>
    ''' VarChar is not padded, but a value longer than 100 characters does not fit this column on
    ''' save.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_SerialNumber", DbType:="VarChar(100)")> _
    Public Property SerialNumber() As String
        Get
            Return Me._SerialNumber
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._SerialNumber, value) = False) Then
                Me.SendPropertyChanging()
                Me._SerialNumber = value
                Me.SendPropertyChanged("SerialNumber")
            End If
        End Set
    End Property

    Private _WarehouseNo As String

    ''' <summary>
    ''' Char(5) pads like the key columns, so compare values read from the database with trailing
    ''' spaces in mind.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WarehouseNo", DbType:="Char(5)")> _
    Public Property WarehouseNo() As String
        Get
            Return Me._WarehouseNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._WarehouseNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._WarehouseNo = value
                Me.SendPropertyChanged("WarehouseNo")
            End If
        End Set
    End Property

    Private _CreatedBy As String

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedBy", DbType:="VarChar(100)")> _
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CreatedBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A new instance holds DateTime.MinValue here, which lies below the earliest value the SQL
    ''' DateTime type accepts, so CreatedOn must be set before the row is inserted.
    ''' </summary>
    Private _CreatedOn As Date

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")> _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            ' DateTime equality compares ticks only and ignores Kind, so a UTC and a local value
            ' with the same ticks count as equal and raise nothing.
            If (Me._CreatedOn <> value) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    Private _UpdateBy As String

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateBy", DbType:="VarChar(100)")> _
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._UpdateBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    Private _UpdateOn As Date

    ''' <summary>
    ''' Same rule as CreatedOn: NOT NULL and a value type, so it must hold a valid SQL DateTime
    ''' before saving; SQL DateTime also rounds to about a three-hundredth of a second, so a value
    ''' read back may differ slightly from the one set.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")> _
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If (Me._UpdateOn <> value) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property
#End Region

#Region "Implements"
    ''' <summary>
    ''' One shared instance with an empty name serves every property, so listeners cannot tell which
    ''' property is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Called by each setter after the equality check and before the field is written, so handlers
    ''' still see the old value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the backing delegate VB generates for the event; it is Nothing
        ' while no handler is attached, and then no event is raised.
        If (PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Called after the field is written, so handlers read the new value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If PropertyChangedEvent IsNot Nothing Then
            ' Unlike the changing event, each call allocates fresh arguments carrying the real
            ' property name.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region

End Class
