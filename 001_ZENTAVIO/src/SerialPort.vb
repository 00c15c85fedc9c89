' Maps two tables for LINQ to SQL. SerialPort maps dbo.SerialPorts, one row per port numbered by
' No, with its COM identifier, phone number, balance, validity dates and role flags, and
' CallArrivedStatus maps dbo.CallArrivedStatus, a lookup from number to name.
' SerialPort.CallArrivedStatusNo holds a Byte of the same type as the lookup's key, but no
' association is declared between the classes, so queries must join them explicitly. Both classes
' share one notification pattern: setters ignore equal values, raise PropertyChanging before the
' field changes and PropertyChanged after it, and loaded rows fill the private Storage fields
' directly.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name := "dbo.SerialPorts")>  _
Public Class SerialPort
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    ''' <summary>
    ''' Every PropertyChanging event from any SerialPort reuses this one instance with an empty
    ''' name, so a handler cannot tell from the arguments which property is changing.
    ''' PropertyChanged does carry the name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _No As Integer
    
    Private _COMID As String
    
    Private _ProfileName As String
    
    Private _MaximumSendSMS As Integer
    
    Private _PhoneNumber As String
    
    Private _OperatorNo As Byte
    
    Private _Balance As Decimal
    
    ''' <summary>
    ''' ValidPeriod and GracePeriod are Nullable(Of Date) because their Date columns allow NULL, and
    ''' a value without HasValue is stored as NULL.
    ''' </summary>
    Private _ValidPeriod As System.Nullable(Of Date)
    
    Private _GracePeriod As System.Nullable(Of Date)
    
    ''' <summary>
    ''' Description is the only string column here without NOT NULL, so Nothing is a valid stored
    ''' value.
    ''' </summary>
    Private _Description As String
    
    Private _IsGSM As Boolean
    
    Private _IsSender As Boolean
    
    Private _IsReceiver As Boolean
    
    Private _IsConnected As Boolean
    
    Private _CallArrivedStatusNo As Byte
    
    Private _IsDefault As Boolean
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    Public Sub New()
    End Sub
    
    ''' <summary>
    ''' No is the single primary key column, and LINQ to SQL identifies a loaded SerialPort by it.
    ''' </summary>
    <Column(Storage:="_No", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property No() As Integer
        Get
            Return Me._No
        End Get
        Set
            ' Because of the equality guard, assigning the current value raises no events and does
            ' not make the entity look modified to a listener; for example, setting No to 3 when
            ' it is already 3 does nothing.
            If ((Me._No = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._No = value
                Me.SendPropertyChanged("No")
            End If
        End Set
    End Property
    
    <Column(Storage:="_COMID", DbType:="VarChar(10) NOT NULL", CanBeNull:=false)>  _
    Public Property COMID() As String
        Get
            Return Me._COMID
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side without throwing and
            ' compares ordinally and case-sensitively, so changing COM3 to com3 raises both
            ' events.
            If (String.Equals(Me._COMID, value) = false) Then
                Me.SendPropertyChanging
                Me._COMID = value
                Me.SendPropertyChanged("COMID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_ProfileName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property ProfileName() As String
        Get
            Return Me._ProfileName
        End Get
        Set
            If (String.Equals(Me._ProfileName, value) = false) Then
                Me.SendPropertyChanging
                Me._ProfileName = value
                Me.SendPropertyChanged("ProfileName")
            End If
        End Set
    End Property
    
    <Column(Storage:="_MaximumSendSMS", DbType:="Int NOT NULL")>  _
    Public Property MaximumSendSMS() As Integer
        Get
            Return Me._MaximumSendSMS
        End Get
        Set
            If ((Me._MaximumSendSMS = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._MaximumSendSMS = value
                Me.SendPropertyChanged("MaximumSendSMS")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The setter does not check length, so a value longer than the 15 characters of the
    ''' VarChar(15) column passes here and only meets the column limit when saved.
    ''' </summary>
    <Column(Storage:="_PhoneNumber", DbType:="VarChar(15) NOT NULL", CanBeNull:=false)>  _
    Public Property PhoneNumber() As String
        Get
            Return Me._PhoneNumber
        End Get
        Set
            If (String.Equals(Me._PhoneNumber, value) = false) Then
                Me.SendPropertyChanging
                Me._PhoneNumber = value
                Me.SendPropertyChanged("PhoneNumber")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' TinyInt matches Byte, so OperatorNo ranges from 0 to 255, and the property type itself rules
    ''' out values the column cannot hold.
    ''' </summary>
    <Column(Storage:="_OperatorNo", DbType:="TinyInt NOT NULL")>  _
    Public Property OperatorNo() As Byte
        Get
            Return Me._OperatorNo
        End Get
        Set
            If ((Me._OperatorNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._OperatorNo = value
                Me.SendPropertyChanged("OperatorNo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Money keeps four decimal places, and Decimal equality ignores scale, so replacing 10.5 with
    ''' 10.50 raises no events.
    ''' </summary>
    <Column(Storage:="_Balance", DbType:="Money NOT NULL")>  _
    Public Property Balance() As Decimal
        Get
            Return Me._Balance
        End Get
        Set
            If ((Me._Balance = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._Balance = value
                Me.SendPropertyChanged("Balance")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The Date column holds no time of day, so a time part assigned here is dropped when saved,
    ''' and the reloaded value can differ from the one assigned.
    ''' </summary>
    <Column(Storage:="_ValidPeriod", DbType:="Date")>  _
    Public Property ValidPeriod() As System.Nullable(Of Date)
        Get
            Return Me._ValidPeriod
        End Get
        Set
            ' Nullable Equals returns True when neither side has a value and otherwise compares
            ' the full Date, time included; going from Nothing to a date, or back, raises both
            ' events.
            If (Me._ValidPeriod.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._ValidPeriod = value
                Me.SendPropertyChanged("ValidPeriod")
            End If
        End Set
    End Property
    
    <Column(Storage:="_GracePeriod", DbType:="Date")>  _
    Public Property GracePeriod() As System.Nullable(Of Date)
        Get
            Return Me._GracePeriod
        End Get
        Set
            If (Me._GracePeriod.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._GracePeriod = value
                Me.SendPropertyChanged("GracePeriod")
            End If
        End Set
    End Property
    
    <Column(Storage:="_Description", DbType:="VarChar(MAX)")>  _
    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set
            If (String.Equals(Me._Description, value) = false) Then
                Me.SendPropertyChanging
                Me._Description = value
                Me.SendPropertyChanged("Description")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The Bit NOT NULL columns map to Boolean. A newly constructed SerialPort starts with all five
    ''' flags False and its numeric fields at zero until they are set or a row is loaded.
    ''' </summary>
    <Column(Storage:="_IsGSM", DbType:="Bit NOT NULL")>  _
    Public Property IsGSM() As Boolean
        Get
            Return Me._IsGSM
        End Get
        Set
            If ((Me._IsGSM = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsGSM = value
                Me.SendPropertyChanged("IsGSM")
            End If
        End Set
    End Property
    
    <Column(Storage:="_IsSender", DbType:="Bit NOT NULL")>  _
    Public Property IsSender() As Boolean
        Get
            Return Me._IsSender
        End Get
        Set
            If ((Me._IsSender = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsSender = value
                Me.SendPropertyChanged("IsSender")
            End If
        End Set
    End Property
    
    <Column(Storage:="_IsReceiver", DbType:="Bit NOT NULL")>  _
    Public Property IsReceiver() As Boolean
        Get
            Return Me._IsReceiver
        End Get
        Set
            If ((Me._IsReceiver = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsReceiver = value
                Me.SendPropertyChanged("IsReceiver")
            End If
        End Set
    End Property
    
    <Column(Storage:="_IsConnected", DbType:="Bit NOT NULL")>  _
    Public Property IsConnected() As Boolean
        Get
            Return Me._IsConnected
        End Get
        Set
            If ((Me._IsConnected = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsConnected = value
                Me.SendPropertyChanged("IsConnected")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' This holds the same kind of value as CallArrivedStatus.CallArrivedStatusNo, but nothing here
    ''' checks that a matching status row exists.
    ''' </summary>
    <Column(Storage:="_CallArrivedStatusNo", DbType:="TinyInt NOT NULL")>  _
    Public Property CallArrivedStatusNo() As Byte
        Get
            Return Me._CallArrivedStatusNo
        End Get
        Set
            If ((Me._CallArrivedStatusNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._CallArrivedStatusNo = value
                Me.SendPropertyChanged("CallArrivedStatusNo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' IsDefault is a plain flag on each row; nothing in this class prevents several ports from
    ''' having it set at once.
    ''' </summary>
    <Column(Storage:="_IsDefault", DbType:="Bit NOT NULL")>  _
    Public Property IsDefault() As Boolean
        Get
            Return Me._IsDefault
        End Get
        Set
            If ((Me._IsDefault = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsDefault = value
                Me.SendPropertyChanged("IsDefault")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Overridable so a derived class can change or suppress notification; each property setter
    ''' calls it just before writing the field.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the delegate field Visual Basic declares behind the
        ' PropertyChanging event. It is Nothing while no handler is attached, and then no event is
        ' raised.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Fresh arguments are created for each call because each carries the changed property's name,
    ''' unlike the shared instance used for PropertyChanging.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Lookup entity pairing a TinyInt status number, its primary key, with a required name of up to
''' 100 characters; SerialPort rows refer to it only by number.
''' </summary>
<Table(Name := "dbo.CallArrivedStatus")>  _
Public Class CallArrivedStatus
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _CallArrivedStatusNo As Byte
    
    Private _CallArrivedStatusName As String
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    Public Sub New()
    End Sub
    
    <Column(Storage:="_CallArrivedStatusNo", DbType:="TinyInt NOT NULL", IsPrimaryKey:=true)>  _
    Public Property CallArrivedStatusNo() As Byte
        Get
            Return Me._CallArrivedStatusNo
        End Get
        Set
            If ((Me._CallArrivedStatusNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._CallArrivedStatusNo = value
                Me.SendPropertyChanged("CallArrivedStatusNo")
            End If
        End Set
    End Property
    
    <Column(Storage:="_CallArrivedStatusName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property CallArrivedStatusName() As String
        Get
            Return Me._CallArrivedStatusName
        End Get
        Set
            ' The setter accepts Nothing, and the NOT NULL column refuses it only when changes are
            ' saved.
            If (String.Equals(Me._CallArrivedStatusName, value) = false) Then
                Me.SendPropertyChanging
                Me._CallArrivedStatusName = value
                Me.SendPropertyChanged("CallArrivedStatusName")
            End If
        End Set
    End Property
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
