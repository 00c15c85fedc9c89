' Maps one row of the dbo.Tickets table onto a LINQ to SQL entity. Each Column attribute ties a
' public property to a private backing field and a SQL type, and the Storage setting lets the
' mapper write that field directly when a row is loaded. Every property setter compares the
' incoming value with the stored one and acts only when they differ: it calls
' SendPropertyChanging, then writes the field, then calls SendPropertyChanged with the property's
' name. A change-tracking DataContext listens for PropertyChanging to mark the entity as modified
' before its first edit, while bindings listen for PropertyChanged, so both calls must keep that
' order around the write.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports System.Security.Cryptography

''' <summary>
''' The Table attribute binds instances to dbo.Tickets. A DataContext tracks and persists only the
''' instances it loaded or was given through InsertOnSubmit, so a Ticket made with New stays
''' detached until it is inserted.
''' </summary>
<Table(Name:="dbo.Tickets")>
Public Class Ticket
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' A single shared instance serves every ticket and every property. An empty property name
    ''' tells listeners "something on this object is about to change", which is all change tracking
    ''' needs, and reusing one object avoids an allocation on each setter call.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Backs the primary key. Because the column is Char(10), SQL Server pads shorter values with
    ''' trailing spaces, so "T1" saved here reads back as "T1" plus eight spaces.
    ''' </summary>
    Private _TicketNo As String

    Private _TicketID As String

    Private _CustomerNo As String

    ''' <summary>
    ''' Date is a value type, so before assignment this field holds the default Date value. That
    ''' value lies below the range SQL Server's DateTime type accepts, so TicketDate, CreatedOn and
    ''' UpdateOn must be set before an insert is submitted.
    ''' </summary>
    Private _TicketDate As Date

    ''' <summary>
    ''' Byte covers 0 to 255, exactly the range of the TinyInt columns these byte fields map to, so
    ''' no value read from the table can overflow.
    ''' </summary>
    Private _TicketStatusNo As Byte

    Private _TicketCategoryNo As Byte

    Private _TicketSubject As String

    Private _TicketMessage As String

    Private _TicketFromNo As Byte

    ''' <summary>
    ''' Nullable so the Int column's NULL has a distinct value: Nothing here means no day count,
    ''' while 0 is a real value.
    ''' </summary>
    Private _TicketDays As Nullable(Of Integer)

    Private _ExpiredDate As Nullable(Of Date)

    Private _TicketDestinationNo As Byte

    Private _PriorityNo As Byte

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _IsRead As Boolean

    Private _ReadBy As String

    Private _ReadOn As Nullable(Of Date)

    Private _CustomerDownPaymentNo As String

    Private _ProductNo As String

    Private _ProductSerialNumberNo As String

    Private _ProductSerialNumberID As String

    Private _HP As String

    Private _HP2 As String

    Private _Address As String

    Private _Alias As String

    Private _Email As String

    Private _TotalPrint As Integer

    Private _IsPrivate As Boolean

    Private _CloseBy As String

    Private _CloseOn As Nullable(Of Date)

    ''' <summary>
    ''' Callers attach handlers here; SendPropertyChanging and SendPropertyChanged are the only
    ''' places in this class that raise these events.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' IsPrimaryKey makes this the identity LINQ to SQL uses to match loaded rows to cached objects
    ''' and to build the WHERE clause of updates and deletes, so changing it on a tracked ticket is
    ''' not treated as an ordinary edit.
    ''' </summary>
    <Column(Storage:="_TicketNo", DbType:="Char(10) NOT NULL", CanBeNull:=False, IsPrimaryKey:=True)>
    Public Property TicketNo() As String
        Get
            Return Me._TicketNo
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals compares ordinally and accepts Nothing on either side.
            ' Nothing against Nothing counts as equal and raises nothing, Nothing against ""
            ' counts as a change, and "abc" against "ABC" also counts as a change because case
            ' matters.
            If (String.Equals(Me._TicketNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._TicketNo = value
                Me.SendPropertyChanged("TicketNo")
            End If
        End Set
    End Property


    <Column(Storage:="_TicketID", DbType:="VarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property TicketID() As String
        Get
            Return Me._TicketID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._TicketID, value) = False) Then
                Me.SendPropertyChanging()
                Me._TicketID = value
                Me.SendPropertyChanged("TicketID")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Also Char(10), so a value read back carries padding. Assigning the same value without the
    ''' trailing spaces fails the String.Equals check and marks the ticket as modified.
    ''' </summary>
    <Column(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property CustomerNo() As String
        Get
            Return Me._CustomerNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CustomerNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerNo = value
                Me.SendPropertyChanged("CustomerNo")
            End If
        End Set
    End Property


    ''' <summary>
    ''' DateTime keeps both date and time, unlike the Date columns used for ExpiredDate.
    ''' </summary>
    <Column(Storage:="_TicketDate", DbType:="DateTime NOT NULL")>
    Public Property TicketDate() As Date
        Get
            Return Me._TicketDate
        End Get
        Set(ByVal value As Date)
            ' Comparison operators share one precedence level and evaluate left to right, so this
            ' reads as (Me._TicketDate = value) = False, the same guard the Byte setters write
            ' with explicit parentheses.
            If (Me._TicketDate = value = False) Then
                Me.SendPropertyChanging()
                Me._TicketDate = value
                Me.SendPropertyChanged("TicketDate")
            End If
        End Set
    End Property


    <Column(Storage:="_TicketStatusNo", DbType:="TinyInt NOT NULL")>
    Public Property TicketStatusNo() As Byte
        Get
            Return Me._TicketStatusNo
        End Get
        Set(ByVal value As Byte)
            ' Byte values compare numerically. Assigning the value already stored, such as 3 over
            ' 3, returns early without raising either event.
            If ((Me._TicketStatusNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._TicketStatusNo = value
                Me.SendPropertyChanged("TicketStatusNo")
            End If
        End Set
    End Property


    <Column(Storage:="_TicketCategoryNo", DbType:="TinyInt NOT NULL")>
    Public Property TicketCategoryNo() As Byte
        Get
            Return Me._TicketCategoryNo
        End Get
        Set(ByVal value As Byte)
            If ((Me._TicketCategoryNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._TicketCategoryNo = value
                Me.SendPropertyChanged("TicketCategoryNo")
            End If
        End Set
    End Property


    <Column(Storage:="_TicketSubject", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property TicketSubject() As String
        Get
            Return Me._TicketSubject
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._TicketSubject, value) = False) Then
                Me.SendPropertyChanging()
                Me._TicketSubject = value
                Me.SendPropertyChanged("TicketSubject")
            End If
        End Set
    End Property


    ''' <summary>
    ''' VarChar(MAX) removes the length limit, but NOT NULL still applies, so Nothing is not
    ''' accepted by the column when the change is submitted.
    ''' </summary>
    <Column(Storage:="_TicketMessage", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property TicketMessage() As String
        Get
            Return Me._TicketMessage
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._TicketMessage, value) = False) Then
                Me.SendPropertyChanging()
                Me._TicketMessage = value
                Me.SendPropertyChanged("TicketMessage")
            End If
        End Set
    End Property


    <Column(Storage:="_TicketFromNo", DbType:="TinyInt NOT NULL")>
    Public Property TicketFromNo() As Byte
        Get
            Return Me._TicketFromNo
        End Get
        Set(ByVal value As Byte)
            If ((Me._TicketFromNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._TicketFromNo = value
                Me.SendPropertyChanged("TicketFromNo")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Nullable Int column; the setter below uses the Nullable equality rules rather than the =
    ''' operator.
    ''' </summary>
    <Column(Storage:="_TicketDays", DbType:="Int")>
    Public Property TicketDays() As Nullable(Of Integer)
        Get
            Return Me._TicketDays
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable(Of Integer).Equals treats two empty values as equal and an empty value as
            ' unequal to any number. Nothing over Nothing raises nothing, Nothing over 5 raises
            ' both events, and 5 over 5 raises nothing.
            If (Me._TicketDays.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._TicketDays = value
                Me.SendPropertyChanged("TicketDays")
            End If
        End Set
    End Property


    ''' <summary>
    ''' The column type is Date, so only the day survives a round trip. A value assigned with a time
    ''' of day reads back at midnight, and comparing it with the original then shows a difference.
    ''' </summary>
    <Column(Storage:="_ExpiredDate", DbType:="Date")>
    Public Property ExpiredDate() As Nullable(Of Date)
        Get
            Return Me._ExpiredDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            ' Same Nullable equality as TicketDays: two empty dates are equal, and an empty date
            ' differs from any set date.
            If (Me._ExpiredDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ExpiredDate = value
                Me.SendPropertyChanged("ExpiredDate")
            End If
        End Set
    End Property


    <Column(Storage:="_TicketDestinationNo", DbType:="TinyInt NOT NULL")>
    Public Property TicketDestinationNo() As Byte
        Get
            Return Me._TicketDestinationNo
        End Get
        Set(ByVal value As Byte)
            If ((Me._TicketDestinationNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._TicketDestinationNo = value
                Me.SendPropertyChanged("TicketDestinationNo")
            End If
        End Set
    End Property


    <Column(Storage:="_PriorityNo", DbType:="TinyInt NOT NULL")>
    Public Property PriorityNo() As Byte
        Get
            Return Me._PriorityNo
        End Get
        Set(ByVal value As Byte)
            If ((Me._PriorityNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._PriorityNo = value
                Me.SendPropertyChanged("PriorityNo")
            End If
        End Set
    End Property


    ''' <summary>
    ''' CreatedBy and UpdateBy are NOT NULL, so both must hold a string, even an empty one, before
    ''' the ticket is submitted.
    ''' </summary>
    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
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


    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set(ByVal value As Date)
            If (Me._CreatedOn = value = False) Then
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
            If (String.Equals(Me._UpdateBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._UpdateBy = value
                Me.SendPropertyChanged("UpdateBy")
            End If
        End Set
    End Property


    <Column(Storage:="_UpdateOn", DbType:="DateTime NOT NULL")>
    Public Property UpdateOn() As Date
        Get
            Return Me._UpdateOn
        End Get
        Set(ByVal value As Date)
            If (Me._UpdateOn = value = False) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Bit maps to Boolean one to one. The setter skips the events when the flag is reassigned its
    ''' current value.
    ''' </summary>
    <Column(Storage:="_IsRead", DbType:="Bit NOT NULL")>
    Public Property IsRead() As Boolean
        Get
            Return Me._IsRead
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsRead = value) = False) Then
                Me.SendPropertyChanging()
                Me._IsRead = value
                Me.SendPropertyChanged("IsRead")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Unlike CreatedBy, this column allows NULL, so Nothing is a valid stored state for the
    ''' read-by fields.
    ''' </summary>
    <Column(Storage:="_ReadBy", DbType:="VarChar(100)")>
    Public Property ReadBy() As String
        Get
            Return Me._ReadBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ReadBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._ReadBy = value
                Me.SendPropertyChanged("ReadBy")
            End If
        End Set
    End Property


    <Column(Storage:="_ReadOn", DbType:="DateTime")>
    Public Property ReadOn() As Nullable(Of Date)
        Get
            Return Me._ReadOn
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._ReadOn.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ReadOn = value
                Me.SendPropertyChanged("ReadOn")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Char(10) like TicketNo and CustomerNo, so these optional references read back space-padded
    ''' when set and as Nothing when the column is NULL.
    ''' </summary>
    <Column(Storage:="_CustomerDownPaymentNo", DbType:="Char(10)")>
    Public Property CustomerDownPaymentNo() As String
        Get
            Return Me._CustomerDownPaymentNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CustomerDownPaymentNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._CustomerDownPaymentNo = value
                Me.SendPropertyChanged("CustomerDownPaymentNo")
            End If
        End Set
    End Property


    <Column(Storage:="_ProductNo", DbType:="Char(10)")>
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


    <Column(Storage:="_ProductSerialNumberNo", DbType:="Char(10)")>
    Public Property ProductSerialNumberNo() As String
        Get
            Return Me._ProductSerialNumberNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProductSerialNumberNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductSerialNumberNo = value
                Me.SendPropertyChanged("ProductSerialNumberNo")
            End If
        End Set
    End Property


    <Column(Storage:="_ProductSerialNumberID", DbType:="VarChar(200)")>
    Public Property ProductSerialNumberID() As String
        Get
            Return Me._ProductSerialNumberID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ProductSerialNumberID, value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductSerialNumberID = value
                Me.SendPropertyChanged("ProductSerialNumberID")
            End If
        End Set
    End Property


    <Column(Storage:="_HP", DbType:="VarChar(15)")>
    Public Property HP() As String
        Get
            Return Me._HP
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._HP, value) = False) Then
                Me.SendPropertyChanging()
                Me._HP = value
                Me.SendPropertyChanged("HP")
            End If
        End Set
    End Property


    <Column(Storage:="_HP2", DbType:="VarChar(15)")>
    Public Property HP2() As String
        Get
            Return Me._HP2
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._HP2, value) = False) Then
                Me.SendPropertyChanging()
                Me._HP2 = value
                Me.SendPropertyChanged("HP2")
            End If
        End Set
    End Property


    <Column(Storage:="_Address", DbType:="VarChar(200)")>
    Public Property Address() As String
        Get
            Return Me._Address
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Address, value) = False) Then
                Me.SendPropertyChanging()
                Me._Address = value
                Me.SendPropertyChanged("Address")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Alias is a Visual Basic keyword, so the property name is bracketed, and Name:="Alias" keeps
    ''' the SQL column name explicit; the change notification still uses the bare name "Alias".
    ''' </summary>
    <Column(Name:="Alias", Storage:="_Alias", DbType:="VarChar(100)")>
    Public Property [Alias]() As String
        Get
            Return Me._Alias
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Alias, value) = False) Then
                Me.SendPropertyChanging()
                Me._Alias = value
                Me.SendPropertyChanged("Alias")
            End If
        End Set
    End Property


    <Column(Storage:="_Email", DbType:="VarChar(100)")>
    Public Property Email() As String
        Get
            Return Me._Email
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Email, value) = False) Then
                Me.SendPropertyChanging()
                Me._Email = value
                Me.SendPropertyChanged("Email")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Int NOT NULL maps to a plain Integer, so a new ticket starts at 0 until this is assigned.
    ''' </summary>
    <Column(Storage:="_TotalPrint", DbType:="Int NOT NULL")>
    Public Property TotalPrint() As Integer
        Get
            Return Me._TotalPrint
        End Get
        Set(ByVal value As Integer)
            If ((Me._TotalPrint = value) = False) Then
                Me.SendPropertyChanging()
                Me._TotalPrint = value
                Me.SendPropertyChanged("TotalPrint")
            End If
        End Set
    End Property


    <Column(Storage:="_IsPrivate", DbType:="Bit NOT NULL")>
    Public Property IsPrivate() As Boolean
        Get
            Return Me._IsPrivate
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsPrivate = value) = False) Then
                Me.SendPropertyChanging()
                Me._IsPrivate = value
                Me.SendPropertyChanged("IsPrivate")
            End If
        End Set
    End Property


    <Column(Storage:="_CloseBy", DbType:="VarChar(100)")>
    Public Property CloseBy() As String
        Get
            Return Me._CloseBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CloseBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._CloseBy = value
                Me.SendPropertyChanged("CloseBy")
            End If
        End Set
    End Property


    ''' <summary>
    ''' CloseOn uses the same nullable DateTime handling as ReadOn; Nothing stores NULL.
    ''' </summary>
    <Column(Storage:="_CloseOn", DbType:="DateTime")>
    Public Property CloseOn() As Nullable(Of Date)
        Get
            Return Me._CloseOn
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._CloseOn.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._CloseOn = value
                Me.SendPropertyChanged("CloseOn")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Overridable so a derived entity can intercept the notification. Every setter calls this
    ''' before writing its field, which lets a listener observe the entity while it still holds its
    ''' old value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field behind the event; it is Nothing while
        ' no handler is attached, and the event is then skipped.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Unlike SendPropertyChanging, this creates fresh arguments per call, because listeners need
    ''' the specific property name that changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub
End Class
