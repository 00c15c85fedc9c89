' Maps the dbo.RoomReservations and dbo.TableReservations tables to LINQ to SQL entity classes
' with the same shape: a BigInt key, customer details, a start and optional finish time, audit
' stamps and cancellation fields. Every setter compares the new value with the stored one and,
' only when they differ, raises PropertyChanging, assigns the field, then raises PropertyChanged
' with the property's name. A DataContext listening to PropertyChanging can copy an entity's
' original values just before its first edit, instead of keeping a copy of every entity it loads.
' Loading a row writes the Storage fields directly, so no events fire during materialization.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

''' <summary>
''' The key is not marked IsDbGenerated, so a caller must assign RoomReservationNo before inserting;
''' LINQ to SQL sends the value as given.
''' </summary>
<Table(Name:="dbo.RoomReservations")>
Public Class RoomReservation
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' The changing event carries no property name, so one shared instance is reused by every
    ''' setter and every object instead of allocating one per edit.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _RoomReservationNo As Long
    Private _CustomerNo As String
    Private _CustomerName As String
    Private _CustomerContact As String
    Private _RoomNo As Integer
    Private _StartedOn As Date
    Private _FinishedOn As System.Nullable(Of Date)
    Private _Description As String
    Private _CreatedBy As String
    Private _CreatedOn As Date
    Private _UpdateBy As String
    Private _UpdateOn As Date
    Private _CancelReservation As Boolean
    Private _CancelBy As String
    Private _CancelOn As System.Nullable(Of Date)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' This is the identity LINQ to SQL uses to track the object, and it does not accept a change
    ''' to the key of an entity it already tracks.
    ''' </summary>
    <Column(Storage:="_RoomReservationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property RoomReservationNo() As Long
        Get
            Return Me._RoomReservationNo
        End Get
        Set(value As Long)
            ' An assignment of the value already held raises no events, so it never marks the
            ' entity as changed.
            If ((Me._RoomReservationNo = value) = False) Then
                ' Raising before the assignment lets listeners still read the old value, which is
                ' what change tracking needs to record the original.
                Me.SendPropertyChanging()
                Me._RoomReservationNo = value
                Me.SendPropertyChanged("RoomReservationNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) pads stored values with spaces, so a value read back may not equal the shorter
    ''' string it was saved from.
    ''' </summary>
    <Column(Storage:="_CustomerNo", DbType:="Char(10)")>
    Public Property CustomerNo() As String
        Get
            Return Me._CustomerNo
        End Get
        Set(value As String)
            If (String.Equals(Me._CustomerNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerNo = value
                Me.SendPropertyChanged("CustomerNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Declared NOT NULL with CanBeNull False, so a reservation should carry a name before it is
    ''' submitted; the setter itself accepts Nothing.
    ''' </summary>
    <Column(Storage:="_CustomerName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CustomerName() As String
        Get
            Return Me._CustomerName
        End Get
        Set(value As String)
            If (String.Equals(Me._CustomerName, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerName = value
                Me.SendPropertyChanged("CustomerName")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomerContact", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CustomerContact() As String
        Get
            Return Me._CustomerContact
        End Get
        Set(value As String)
            If (String.Equals(Me._CustomerContact, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerContact = value
                Me.SendPropertyChanged("CustomerContact")
            End If
        End Set
    End Property

    <Column(Storage:="_RoomNo", DbType:="Int NOT NULL")>
    Public Property RoomNo() As Integer
        Get
            Return Me._RoomNo
        End Get
        Set(value As Integer)
            If ((Me._RoomNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._RoomNo = value
                Me.SendPropertyChanged("RoomNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date equality compares ticks only, so two values with the same ticks but a different Kind
    ''' count as equal and raise no events.
    ''' </summary>
    <Column(Storage:="_StartedOn", DbType:="DateTime NOT NULL")>
    Public Property StartedOn() As Date
        Get
            Return Me._StartedOn
        End Get
        Set(value As Date)
            If ((Me._StartedOn = value) = False) Then
                Me.SendPropertyChanging()
                Me._StartedOn = value
                Me.SendPropertyChanged("StartedOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable so a reservation can exist with no finish time yet.
    ''' </summary>
    <Column(Storage:="_FinishedOn", DbType:="DateTime")>
    Public Property FinishedOn() As System.Nullable(Of Date)
        Get
            Return Me._FinishedOn
        End Get
        Set(value As System.Nullable(Of Date))
            ' Nullable Equals treats two empty values as equal; setting Nothing over Nothing is a
            ' no-op, while setting a date over Nothing raises both events.
            If (Me._FinishedOn.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._FinishedOn = value
                Me.SendPropertyChanged("FinishedOn")
            End If
        End Set
    End Property

    <Column(Storage:="_Description", DbType:="VarChar(MAX)")>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(value As String)
            If (String.Equals(Me._CreatedBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(value As Date)
            If ((Me._CreatedOn = value) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable here, unlike UpdateBy in TableReservation, which is declared NOT NULL.
    ''' </summary>
    <Column(Storage:="_UpdateBy", DbType:="VarChar(100)")>
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set(value As String)
            If (String.Equals(Me._UpdateBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A new object's UpdateOn holds the default Date, which lies below the earliest value SQL
    ''' Server's DateTime accepts, so it must be set before an insert, as must StartedOn and
    ''' CreatedOn.
    ''' </summary>
    <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(value As Date)
            If ((Me._UpdateOn = value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing in this class sets CancelBy or CancelOn when this flag changes; each field is
    ''' assigned on its own by the caller.
    ''' </summary>
    <Column(Storage:="_CancelReservation", DbType:="Bit NOT NULL")>
    Public Property CancelReservation() As Boolean
        Get
            Return Me._CancelReservation
        End Get
        Set(value As Boolean)
            If ((Me._CancelReservation = value) = False) Then
                Me.SendPropertyChanging()
                Me._CancelReservation = value
                Me.SendPropertyChanged("CancelReservation")
            End If
        End Set
    End Property

    <Column(Storage:="_CancelBy", DbType:="VarChar(100)")>
    Public Property CancelBy() As String
        Get
            Return Me._CancelBy
        End Get
        Set(value As String)
            If (String.Equals(Me._CancelBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._CancelBy = value
                Me.SendPropertyChanged("CancelBy")
            End If
        End Set
    End Property

    <Column(Storage:="_CancelOn", DbType:="DateTime")>
    Public Property CancelOn() As System.Nullable(Of Date)
        Get
            Return Me._CancelOn
        End Get
        Set(value As System.Nullable(Of Date))
            If (Me._CancelOn.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._CancelOn = value
                Me.SendPropertyChanged("CancelOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Subscribed to by LINQ to SQL change tracking and by data-bound UI alike.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable so a subclass can add behaviour, but an override must still raise
    ''' PropertyChanging, or edits may go unrecorded.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field VB creates for the event; it is
        ' Nothing while there are no handlers.
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Receives the exact property name so bound controls refresh only the affected value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' The check means no PropertyChangedEventArgs is allocated while no handler is attached.
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Same layout and event flow as RoomReservation, keyed by TableReservationNo and holding TableNo
''' instead of RoomNo; here UpdateBy is also declared NOT NULL.
''' </summary>
<Table(Name:="dbo.TableReservations")>
Public Class TableReservation
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared args object with an empty property name, reused by every setter of every
    ''' TableReservation.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _TableReservationNo As Long
    Private _CustomerNo As String
    Private _CustomerName As String
    Private _CustomerContact As String
    Private _TableNo As Integer
    Private _StartedOn As Date
    Private _FinishedOn As System.Nullable(Of Date)
    Private _Description As String
    Private _CreatedBy As String
    Private _CreatedOn As Date
    Private _UpdateBy As String
    Private _UpdateOn As Date
    Private _CancelReservation As Boolean
    Private _CancelBy As String
    Private _CancelOn As System.Nullable(Of Date)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Not database generated, so the caller chooses the number; LINQ to SQL also does not accept a
    ''' change to it once the object is tracked.
    ''' </summary>
    <Column(Storage:="_TableReservationNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property TableReservationNo() As Long
        Get
            Return Me._TableReservationNo
        End Get
        Set(value As Long)
            If ((Me._TableReservationNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._TableReservationNo = value
                Me.SendPropertyChanged("TableReservationNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) values come back padded with spaces to ten characters.
    ''' </summary>
    <Column(Storage:="_CustomerNo", DbType:="Char(10)")>
    Public Property CustomerNo() As String
        Get
            Return Me._CustomerNo
        End Get
        Set(value As String)
            If (String.Equals(Me._CustomerNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerNo = value
                Me.SendPropertyChanged("CustomerNo")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomerName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CustomerName() As String
        Get
            Return Me._CustomerName
        End Get
        Set(value As String)
            If (String.Equals(Me._CustomerName, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerName = value
                Me.SendPropertyChanged("CustomerName")
            End If
        End Set
    End Property

    <Column(Storage:="_CustomerContact", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CustomerContact() As String
        Get
            Return Me._CustomerContact
        End Get
        Set(value As String)
            If (String.Equals(Me._CustomerContact, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerContact = value
                Me.SendPropertyChanged("CustomerContact")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int NOT NULL, so an unset TableNo is saved as 0 rather than rejected.
    ''' </summary>
    <Column(Storage:="_TableNo", DbType:="Int NOT NULL")>
    Public Property TableNo() As Integer
        Get
            Return Me._TableNo
        End Get
        Set(value As Integer)
            If ((Me._TableNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._TableNo = value
                Me.SendPropertyChanged("TableNo")
            End If
        End Set
    End Property

    <Column(Storage:="_StartedOn", DbType:="DateTime NOT NULL")>
    Public Property StartedOn() As Date
        Get
            Return Me._StartedOn
        End Get
        Set(value As Date)
            If ((Me._StartedOn = value) = False) Then
                Me.SendPropertyChanging()
                Me._StartedOn = value
                Me.SendPropertyChanged("StartedOn")
            End If
        End Set
    End Property

    <Column(Storage:="_FinishedOn", DbType:="DateTime")>
    Public Property FinishedOn() As System.Nullable(Of Date)
        Get
            Return Me._FinishedOn
        End Get
        Set(value As System.Nullable(Of Date))
            ' Two empty Nullable values compare equal here, so clearing an already empty
            ' FinishedOn raises nothing.
            If (Me._FinishedOn.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._FinishedOn = value
                Me.SendPropertyChanged("FinishedOn")
            End If
        End Set
    End Property

    <Column(Storage:="_Description", DbType:="VarChar(MAX)")>
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(value As String)
            If (String.Equals(Me._Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get
        Set(value As String)
            If (String.Equals(Me._CreatedBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(value As Date)
            If ((Me._CreatedOn = value) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Declared NOT NULL with CanBeNull False, so a new table reservation needs UpdateBy filled
    ''' even before any update has happened.
    ''' </summary>
    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get
        Set(value As String)
            If (String.Equals(Me._UpdateBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like CreatedOn and StartedOn, this non-nullable Date starts at the default value, below SQL
    ''' Server's DateTime range, and must be assigned before insert.
    ''' </summary>
    <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(value As Date)
            If ((Me._UpdateOn = value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property

    <Column(Storage:="_CancelReservation", DbType:="Bit NOT NULL")>
    Public Property CancelReservation() As Boolean
        Get
            Return Me._CancelReservation
        End Get
        Set(value As Boolean)
            If ((Me._CancelReservation = value) = False) Then
                Me.SendPropertyChanging()
                Me._CancelReservation = value
                Me.SendPropertyChanged("CancelReservation")
            End If
        End Set
    End Property

    <Column(Storage:="_CancelBy", DbType:="VarChar(100)")>
    Public Property CancelBy() As String
        Get
            Return Me._CancelBy
        End Get
        Set(value As String)
            If (String.Equals(Me._CancelBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._CancelBy = value
                Me.SendPropertyChanged("CancelBy")
            End If
        End Set
    End Property

    <Column(Storage:="_CancelOn", DbType:="DateTime")>
    Public Property CancelOn() As System.Nullable(Of Date)
        Get
            Return Me._CancelOn
        End Get
        Set(value As System.Nullable(Of Date))
            ' Same Nullable comparison as FinishedOn: only a change between empty and set, or
            ' between two different dates, raises the events.
            If (Me._CancelOn.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._CancelOn = value
                Me.SendPropertyChanged("CancelOn")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised before each field write; overrides must keep raising it so change tracking records
    ''' original values.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Raised after the field write with the property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
