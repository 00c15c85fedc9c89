' Maps four SQL Server tables (locker statuses with a colour, therapists, lockers and areas) to
' LINQ to SQL entity classes that a DataContext can query, insert and update. Each class follows
' one pattern: a private field per column, named in the Column attribute's Storage, and a public
' property whose setter raises PropertyChanging, writes the field, then raises PropertyChanged
' through two overridable helpers. Because Storage points at the fields, rows read from the
' database fill the fields directly and raise no events, so only later assignments through the
' properties reach change tracking or bound controls. The classes hold no references to one
' another, and the status numbers on Loker and Therapyst are plain byte columns.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel


''' <summary>
''' Entity for dbo.LokerStatus; the schema-qualified name makes the generated SQL target dbo
''' whatever the connection's default schema is.
''' </summary>
<Table(Name:="dbo.LokerStatus")>
Public Class LokerStatus
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' A single args object is created once per class and reused for every PropertyChanging raise
    ''' on every instance. Its empty property name says the entity is about to change without naming
    ''' the column, which is enough for a tracking DataContext to copy the original values first.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Primary key; as a Byte mapped to TinyInt it holds 0 through 255, so at most 256 distinct
    ''' statuses can exist.
    ''' </summary>
    Private _LokerStatusNo As Byte

    Private _LokerStatusName As String

    Private _Red As Integer

    Private _Green As Integer

    Private _Blue As Integer

    ''' <summary>
    ''' LINQ to SQL needs a public parameterless constructor to create one instance for each row it
    ''' reads.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_LokerStatusNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)>
    Public Property LokerStatusNo() As Byte
        Get
            Return Me._LokerStatusNo
        End Get
        Set(ByVal value As Byte)
            ' Comparing first means that assigning the current value again raises no events and
            ' does not mark the entity as modified.
            If (Me._LokerStatusNo <> value) Then
                Me.SendPropertyChanging()
                Me._LokerStatusNo = value
                Me.SendPropertyChanged("LokerStatusNo")
            End If
        End Set
    End Property

    <Column(Storage:="_LokerStatusName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property LokerStatusName() As String
        Get
            Return Me._LokerStatusName
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals comparison is ordinal and case-sensitive, so changing "abc"
            ' to "ABC" counts as a change and raises both events.
            If (String.Equals(Me._LokerStatusName, value) = False) Then
                Me.SendPropertyChanging()
                Me._LokerStatusName = value
                Me.SendPropertyChanged("LokerStatusName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Red, Green and Blue together hold this status's colour components; the setters accept any
    ''' Integer, so keeping each within 0 to 255 for use as colour channels is left to callers.
    ''' </summary>
    <Column(Storage:="_Red", DbType:="Int NOT NULL")>
    Public Property Red() As Integer
        Get
            Return Me._Red
        End Get
        Set(ByVal value As Integer)
            If (Me._Red <> value) Then
                Me.SendPropertyChanging()
                Me._Red = value
                Me.SendPropertyChanged("Red")
            End If
        End Set
    End Property

    <Column(Storage:="_Green", DbType:="Int NOT NULL")>
    Public Property Green() As Integer
        Get
            Return Me._Green
        End Get
        Set(ByVal value As Integer)
            If (Me._Green <> value) Then
                Me.SendPropertyChanging()
                Me._Green = value
                Me.SendPropertyChanged("Green")
            End If
        End Set
    End Property

    <Column(Storage:="_Blue", DbType:="Int NOT NULL")>
    Public Property Blue() As Integer
        Get
            Return Me._Blue
        End Get
        Set(ByVal value As Integer)
            If (Me._Blue <> value) Then
                Me.SendPropertyChanging()
                Me._Blue = value
                Me.SendPropertyChanged("Blue")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setters raise this before the field is written, so handlers still see the old value.
    ''' </summary>
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Raised after the field is written, carrying the property's name, for example "Red", so a
    ''' binding can refresh just that member.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable so a derived class can add work around the notification. The Is Nothing test
    ''' reads the delegate field VB generates for the event, which stays Nothing until a handler is
    ''' attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new args object is built on each call because, unlike the changing notification, each one
    ''' carries a specific property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class


''' <summary>
''' Entity for dbo.Therapysts, with one row per therapist keyed by a 64-bit number.
''' </summary>
<Table(Name:="dbo.Therapysts")>
Public Class Therapyst
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' BigInt key, so Long values up to 9,223,372,036,854,775,807 fit without overflow.
    ''' </summary>
    Private _TherapystNo As Long

    Private _TherapystName As String

    ''' <summary>
    ''' Stored as a String; this class does no numeric parsing or format check on it.
    ''' </summary>
    Private _Commission As String

    Private _IsSuspend As Boolean

    Private _TherapystStatusNo As Byte

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_TherapystNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property TherapystNo() As Long
        Get
            Return Me._TherapystNo
        End Get
        Set(ByVal value As Long)
            If (Me._TherapystNo <> value) Then
                Me.SendPropertyChanging()
                Me._TherapystNo = value
                Me.SendPropertyChanged("TherapystNo")
            End If
        End Set
    End Property

    <Column(Storage:="_TherapystName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property TherapystName() As String
        Get
            Return Me._TherapystName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._TherapystName, value) = False) Then
                Me.SendPropertyChanging()
                Me._TherapystName = value
                Me.SendPropertyChanged("TherapystName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never leaves this column out of the optimistic-concurrency comparison that LINQ
    ''' to SQL adds to UPDATE and DELETE statements. SQL Server cannot compare Text values with =,
    ''' so including it would make those statements fail.
    ''' </summary>
    <Column(Storage:="_Commission", DbType:="Text NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)>
    Public Property Commission() As String
        Get
            Return Me._Commission
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Commission, value) = False) Then
                Me.SendPropertyChanging()
                Me._Commission = value
                Me.SendPropertyChanged("Commission")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit maps to Boolean; setting the value it already holds triggers no events.
    ''' </summary>
    <Column(Storage:="_IsSuspend", DbType:="Bit NOT NULL")>
    Public Property IsSuspend() As Boolean
        Get
            Return Me._IsSuspend
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsSuspend <> value) Then
                Me.SendPropertyChanging()
                Me._IsSuspend = value
                Me.SendPropertyChanged("IsSuspend")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Status stored as a byte from 0 to 255. No association attribute links it to another table
    ''' here, so nothing in this class checks that the number exists.
    ''' </summary>
    <Column(Storage:="_TherapystStatusNo", DbType:="TinyInt NOT NULL")>
    Public Property TherapystStatusNo() As Byte
        Get
            Return Me._TherapystStatusNo
        End Get
        Set(ByVal value As Byte)
            If (Me._TherapystStatusNo <> value) Then
                Me.SendPropertyChanging()
                Me._TherapystStatusNo = value
                Me.SendPropertyChanged("TherapystStatusNo")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class


''' <summary>
''' Entity for dbo.Loker; each row gives one locker its name and its current status number.
''' </summary>
<Table(Name:="dbo.Loker")>
Public Class Loker
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _LokerNo As Integer

    Private _LokerName As String

    Private _LokerStatusNo As Byte

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Int key, unlike the Byte keys of LokerStatus and Area, so locker numbers can go past 255.
    ''' </summary>
    <Column(Storage:="_LokerNo", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property LokerNo() As Integer
        Get
            Return Me._LokerNo
        End Get
        Set(ByVal value As Integer)
            If (Me._LokerNo <> value) Then
                Me.SendPropertyChanging()
                Me._LokerNo = value
                Me.SendPropertyChanged("LokerNo")
            End If
        End Set
    End Property

    <Column(Storage:="_LokerName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property LokerName() As String
        Get
            Return Me._LokerName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._LokerName, value) = False) Then
                Me.SendPropertyChanging()
                Me._LokerName = value
                Me.SendPropertyChanged("LokerName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same TinyInt type as LokerStatus.LokerStatusNo, so the values compare directly in a
    ''' join. The class declares no association, so any such join must be written in the query.
    ''' </summary>
    <Column(Storage:="_LokerStatusNo", DbType:="TinyInt NOT NULL")>
    Public Property LokerStatusNo() As Byte
        Get
            Return Me._LokerStatusNo
        End Get
        Set(ByVal value As Byte)
            If (Me._LokerStatusNo <> value) Then
                Me.SendPropertyChanging()
                Me._LokerStatusNo = value
                Me.SendPropertyChanged("LokerStatusNo")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

'Table: Area
<Table(Name:="dbo.Area")>
Public Class Area
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Byte key, so at most 256 areas, numbered 0 through 255.
    ''' </summary>
    Private _AreaNo As Byte

    Private _AreaName As String

    Public Sub New()
        MyBase.New()
    End Sub

    <Column(Storage:="_AreaNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=True)>
    Public Property AreaNo() As Byte
        Get
            Return Me._AreaNo
        End Get
        Set(ByVal value As Byte)
            If (Me._AreaNo <> value) Then
                Me.SendPropertyChanging()
                Me._AreaNo = value
                Me.SendPropertyChanged("AreaNo")
            End If
        End Set
    End Property

    <Column(Storage:="_AreaName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property AreaName() As String
        Get
            Return Me._AreaName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._AreaName, value) = False) Then
                Me.SendPropertyChanging()
                Me._AreaName = value
                Me.SendPropertyChanged("AreaName")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The setters call this only after their inequality test, so an assignment that leaves the
    ''' value unchanged never gets here.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
