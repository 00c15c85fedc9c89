' Maps a row of dbo.USSD for LINQ to SQL: a BigInt key, the dial string, a time, the message text,
' a user name, a queue flag and a phone number. Each setter raises PropertyChanging, stores the
' new value and raises PropertyChanged only when the value differs, which lets a change tracker
' snapshot the original before it is lost. The Column attributes name the private fields as
' Storage, so rows read from the database fill the fields directly and raise no events.
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.USSD")>
Public Class USSD
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Reused for every property and every instance; Changing handlers get the sender but no way to
    ''' know which column is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _UssdNo As Long

    Private _UssdDial As String

    Private _UssdTime As Date

    Private _UssdMessage As String

    Private _UserName As String

    Private _IsQueue As Boolean
    Private _PhoneNumber As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' There is no IsDbGenerated flag, so the number assigned here is inserted as is and must be
    ''' set before submission.
    ''' </summary>
    <Column(Storage:="_UssdNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property UssdNo() As Long
        Get
            Return Me._UssdNo
        End Get
        Set(ByVal value As Long)
            If (Me._UssdNo <> value) Then
                Me.SendPropertyChanging()
                Me._UssdNo = value
                Me.SendPropertyChanged("UssdNo")
            End If
        End Set
    End Property

    <Column(Storage:="_UssdDial", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property UssdDial() As String
        Get
            Return Me._UssdDial
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._UssdDial, value) = False) Then
                Me.SendPropertyChanging()
                Me._UssdDial = value
                Me.SendPropertyChanged("UssdDial")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Date left at its default from New() lies before the earliest value the SQL DateTime type
    ''' accepts, so this must be set before the row is inserted.
    ''' </summary>
    <Column(Storage:="_UssdTime", DbType:="DateTime NOT NULL")>
    Public Property UssdTime() As Date
        Get
            Return Me._UssdTime
        End Get
        Set(ByVal value As Date)
            ' Date inequality compares ticks only, so two values that differ only in Kind count as
            ' equal and raise nothing.
            If (Me._UssdTime <> value) Then
                Me.SendPropertyChanging()
                Me._UssdTime = value
                Me.SendPropertyChanged("UssdTime")
            End If
        End Set
    End Property

    <Column(Storage:="_UssdMessage", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property UssdMessage() As String
        Get
            Return Me._UssdMessage
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._UssdMessage, value) = False) Then
                Me.SendPropertyChanging()
                Me._UssdMessage = value
                Me.SendPropertyChanged("UssdMessage")
            End If
        End Set
    End Property

    <Column(Storage:="_UserName", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property UserName() As String
        Get
            Return Me._UserName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._UserName, value) = False) Then
                Me.SendPropertyChanging()
                Me._UserName = value
                Me.SendPropertyChanged("UserName")
            End If
        End Set
    End Property

    <Column(Storage:="_IsQueue", DbType:="Bit NOT NULL")>
    Public Property IsQueue() As Boolean
        Get
            Return Me._IsQueue
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsQueue <> value) Then
                Me.SendPropertyChanging()
                Me._IsQueue = value
                Me.SendPropertyChanged("IsQueue")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Written with the full attribute name rather than Column, but it maps the same way; the
    ''' setter uses the implicit value parameter.
    ''' </summary>
    <System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PhoneNumber", DbType:="VarChar(15) NOT NULL", CanBeNull:=False)>
    Public Property PhoneNumber() As String
        Get
            Return Me._PhoneNumber
        End Get
        Set
            If (String.Equals(Me._PhoneNumber, value) = False) Then
                Me.SendPropertyChanging()
                Me._PhoneNumber = value
                Me.SendPropertyChanged("PhoneNumber")
            End If
        End Set
    End Property
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised before the assignment in every setter so the old value is still readable by whoever
    ''' handles it.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
