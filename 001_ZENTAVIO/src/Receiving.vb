' Maps one row of the dbo.Receivings table to an object for LINQ to SQL, with one attribute-mapped
' property per column and the receiving number as primary key. Every property setter follows the
' same path: it compares the new value with the stored field, and only if they differ it raises
' PropertyChanging, assigns the field, then raises PropertyChanged with the property name. The
' changing notification tells a DataContext that a tracked entity is about to be modified, so it
' can keep the original values it needs to build the update. The changed notification carries the
' property name for data binding.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping
Imports System.Data.Linq

<Table(Name:="dbo.Receivings")> _
Public Class Receiving
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared argument object with an empty property name is reused for every PropertyChanging
    ''' notification across all instances, so no object is created per setter call; as a result,
    ''' listeners cannot tell from it which property is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _ReceivingNo As String

    Private _ReceivingID As String

    Private _SupplierNo As String

    ''' <summary>
    ''' _ShippingDate and _ShipDate are separate fields mapped to separate columns, and both hold
    ''' Date's default of 1 January 0001 until they are assigned.
    ''' </summary>
    Private _ShippingDate As Date

    Private _ShippingTypeNo As System.Nullable(Of Byte)

    Private _ShipmentNo As System.Nullable(Of Integer)

    Private _ShipDate As Date

    Private _IsClosed As Boolean

    Private _Description As String

    Private _TotalPrint As Integer

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Primary key stored as fixed-length Char(10), so SQL Server pads shorter keys with trailing
    ''' spaces and returns them padded. Once a DataContext tracks an instance, LINQ to SQL rejects a
    ''' submit in which this value has changed, because identity members cannot change.
    ''' </summary>
    <Column(Storage:="_ReceivingNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property ReceivingNo() As String
        Get
            Return Me._ReceivingNo
        End Get
        Set(ByVal value As String)
            ' String.Equals is ordinal and case-sensitive and treats two Nothing values as equal,
            ' so reassigning the same text raises no events, while "abc" replaced by "ABC" counts
            ' as a change.
            If Not String.Equals(Me._ReceivingNo, value) Then
                ' PropertyChanging has to be raised before the field is written, so the change
                ' tracker still sees the entity holding its old value.
                Me.SendPropertyChanging()
                Me._ReceivingNo = value
                Me.SendPropertyChanged("ReceivingNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ReceivingID", DbType:="VarChar(100)")>
    Public Property ReceivingID() As String
        Get
            Return Me._ReceivingID
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._ReceivingID, value) Then
                Me.SendPropertyChanging()
                Me._ReceivingID = value
                Me.SendPropertyChanged("ReceivingID")
            End If
        End Set
    End Property

    <Column(Storage:="_SupplierNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property SupplierNo() As String
        Get
            Return Me._SupplierNo
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._SupplierNo, value) Then
                Me.SendPropertyChanging()
                Me._SupplierNo = value
                Me.SendPropertyChanged("SupplierNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Date type can never be Nothing, so an unassigned field is written as 1 January 0001,
    ''' which the SQL date type accepts.
    ''' </summary>
    <Column(Storage:="_ShippingDate", DbType:="Date NOT NULL")>
    Public Property ShippingDate() As Date
        Get
            Return Me._ShippingDate
        End Get
        Set(ByVal value As Date)
            If (Me._ShippingDate <> value) Then
                Me.SendPropertyChanging()
                Me._ShippingDate = value
                Me.SendPropertyChanged("ShippingDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TinyInt maps to Byte, range 0 to 255. The Nullable wrapper lets the column's NULL come back
    ''' as a value whose HasValue is False.
    ''' </summary>
    <Column(Storage:="_ShippingTypeNo", DbType:="TinyInt")>
    Public Property ShippingTypeNo() As System.Nullable(Of Byte)
        Get
            Return Me._ShippingTypeNo
        End Get
        Set(ByVal value As System.Nullable(Of Byte))
            ' Nullable.Equals treats two empty values as equal and an empty and a filled value as
            ' different, so Nothing set over Nothing raises no events, while 0 set over Nothing
            ' does.
            If Not Me._ShippingTypeNo.Equals(value) Then
                Me.SendPropertyChanging()
                Me._ShippingTypeNo = value
                Me.SendPropertyChanged("ShippingTypeNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ShipmentNo", DbType:="Int")>
    Public Property ShipmentNo() As System.Nullable(Of Integer)
        Get
            Return Me._ShipmentNo
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If Not Me._ShipmentNo.Equals(value) Then
                Me.SendPropertyChanging()
                Me._ShipmentNo = value
                Me.SendPropertyChanged("ShipmentNo")
            End If
        End Set
    End Property

    <Column(Storage:="_ShipDate", DbType:="Date NOT NULL")>
    Public Property ShipDate() As Date
        Get
            Return Me._ShipDate
        End Get
        Set(ByVal value As Date)
            If (Me._ShipDate <> value) Then
                Me.SendPropertyChanging()
                Me._ShipDate = value
                Me.SendPropertyChanged("ShipDate")
            End If
        End Set
    End Property

    <Column(Storage:="_IsClosed", DbType:="Bit NOT NULL")>
    Public Property IsClosed() As Boolean
        Get
            Return Me._IsClosed
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsClosed <> value) Then
                Me.SendPropertyChanging()
                Me._IsClosed = value
                Me.SendPropertyChanged("IsClosed")
            End If
        End Set
    End Property

    ''' <summary>
    ''' VarChar(MAX) can be compared in SQL, so this column keeps the default update check and is
    ''' part of the optimistic concurrency comparison on update.
    ''' </summary>
    <Column(Storage:="_Description", DbType:="VarChar(MAX)")>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._Description, value) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    <Column(Storage:="_TotalPrint", DbType:="Int NOT NULL")>
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set(ByVal value As Integer)
            If (Me._TotalPrint <> value) Then
                Me.SendPropertyChanging()
                Me._TotalPrint = value
                Me.SendPropertyChanged("TotalPrint")
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._CreatedBy, value) Then
                Me.SendPropertyChanging()
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The SQL Server datetime type only holds dates from the year 1753 onward. CreatedOn therefore
    ''' needs a real value before an insert, because the Date default of 1 January 0001 lies outside
    ''' that range.
    ''' </summary>
    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            If (Me._CreatedOn <> value) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._UpdateBy, value) Then
                Me.SendPropertyChanging()
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateOn has the same datetime range limit as CreatedOn.
    ''' </summary>
    <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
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

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable, so a derived class can add work around the notification. PropertyChangingEvent
    ''' is the backing field VB generates for the event and is Nothing while no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()

        If (PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the changing notification, this one creates a new argument object on each call
    ''' because it carries the specific property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As [String])

        If (PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
