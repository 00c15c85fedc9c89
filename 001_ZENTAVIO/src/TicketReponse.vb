' Maps one row of dbo.TicketReponses, a reply attached to a ticket, for LINQ to SQL. Storage ties
' each column to its private field, so loaded rows bypass the setters. Each setter raises
' PropertyChanging, writes, then raises PropertyChanged, and does so only when the new value
' differs from the stored one. Dates are compared with Date.Compare, strings with String.Equals
' and nullables with Nullable Equals. Most columns are NOT NULL, so a new reply needs every
' required string and date set before it is submitted.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel

<Table([Name]:="dbo.TicketReponses")>
Public Class TicketReponse
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

#Region "Table Column"

    Private _TicketReplyNo As Long

    Private _TicketNo As String

    Private _ReplyDate As Date

    Private _TicketMessage As String

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Private _UpdateBy As String

    Private _UpdateOn As Date

    Private _IsRead As Boolean

    Private _ReadBy As String

    Private _ReadOn As System.Nullable(Of Date)

    Private _MarkAsSolution As Boolean

#End Region

#Region "Constructor"

#End Region

#Region "Properties"

    ''' <summary>
    ''' BigInt primary key held as Long and not flagged as database-generated, so the caller
    ''' supplies it before an insert.
    ''' </summary>
    <Column(Storage:="_TicketReplyNo", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property TicketReplyNo() As Long
        Get
            Return Me._TicketReplyNo
        End Get

        Set(value As Long)
            If ((Me._TicketReplyNo = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._TicketReplyNo = value
                Me.SendPropertyChanged("TicketReplyNo")
            End If

        End Set

    End Property


    ''' <summary>
    ''' Char(10) is fixed length, so SQL Server pads shorter values with spaces; a value read back
    ''' can then differ from the unpadded string first assigned, and the setter treats that as a
    ''' change.
    ''' </summary>
    <Column(Storage:="_TicketNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property TicketNo() As String
        Get
            Return Me._TicketNo
        End Get

        Set(value As String)
            If (String.Equals(Me._TicketNo, value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._TicketNo = value
                Me.SendPropertyChanged("TicketNo")
            End If

        End Set

    End Property


    <Column(Storage:="_ReplyDate", DbType:="DateTime NOT NULL")>
    Public Property ReplyDate() As Date
        Get
            Return Me._ReplyDate
        End Get

        Set(value As Date)
            ' Date.Compare looks only at ticks, not Kind, so a Utc and a Local value with the same
            ' ticks count as equal and raise nothing.
            If (Date.Compare(Me._ReplyDate, value) <> 0) Then
                Me.SendPropertyChanging()
                Me._ReplyDate = value
                Me.SendPropertyChanged("ReplyDate")
            End If

        End Set

    End Property


    <Column(Storage:="_TicketMessage", DbType:="VarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property TicketMessage() As String
        Get
            Return Me._TicketMessage
        End Get

        Set(value As String)
            If (String.Equals(Me._TicketMessage, value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._TicketMessage = value
                Me.SendPropertyChanged("TicketMessage")
            End If

        End Set

    End Property


    <Column(Storage:="_CreatedBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property CreatedBy() As String
        Get
            Return Me._CreatedBy
        End Get

        Set(value As String)
            If (String.Equals(Me._CreatedBy, value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._CreatedBy = value
                Me.SendPropertyChanged("CreatedBy")
            End If

        End Set

    End Property


    ''' <summary>
    ''' An unset Date is Date.MinValue, year 1, which lies below the SQL DateTime floor of 1753, so
    ''' CreatedOn, ReplyDate and UpdateOn must be set before an insert.
    ''' </summary>
    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get

        Set(value As Date)
            If (Date.Compare(Me._CreatedOn, value) <> 0) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If

        End Set

    End Property


    ''' <summary>
    ''' NOT NULL with CanBeNull False, so even a fresh reply needs a non-Nothing UpdateBy.
    ''' </summary>
    <Column(Storage:="_UpdateBy", DbType:="VarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property UpdateBy() As String
        Get
            Return Me._UpdateBy
        End Get

        Set(value As String)
            If (String.Equals(Me._UpdateBy, value) _
                        = False) Then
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

        Set(value As Date)
            If (Date.Compare(Me._UpdateOn, value) <> 0) Then
                Me.SendPropertyChanging()
                Me._UpdateOn = value
                Me.SendPropertyChanged("UpdateOn")
            End If

        End Set

    End Property


    ''' <summary>
    ''' IsRead, ReadBy and ReadOn are independent; setting one does not fill in the others.
    ''' </summary>
    <Column(Storage:="_IsRead", DbType:="Bit NOT NULL")>
    Public Property IsRead() As Boolean
        Get
            Return Me._IsRead
        End Get

        Set(value As Boolean)
            If ((Me._IsRead = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._IsRead = value
                Me.SendPropertyChanged("IsRead")
            End If

        End Set

    End Property


    <Column(Storage:="_ReadBy", DbType:="VarChar(100)")>
    Public Property ReadBy() As String
        Get
            Return Me._ReadBy
        End Get

        Set(value As String)
            If (String.Equals(Me._ReadBy, value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._ReadBy = value
                Me.SendPropertyChanged("ReadBy")
            End If

        End Set

    End Property


    <Column(Storage:="_ReadOn", DbType:="DateTime")>
    Public Property ReadOn() As System.Nullable(Of Date)
        Get
            Return Me._ReadOn
        End Get

        Set(value As System.Nullable(Of Date))
            ' Nothing to Nothing is no change; Nothing to a date, or the reverse, raises both
            ' events.
            If (Me._ReadOn.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._ReadOn = value
                Me.SendPropertyChanged("ReadOn")
            End If

        End Set

    End Property


    <Column(Storage:="_MarkAsSolution", DbType:="Bit NOT NULL")>
    Public Property MarkAsSolution() As Boolean
        Get
            Return Me._MarkAsSolution
        End Get

        Set(value As Boolean)
            If ((Me._MarkAsSolution = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._MarkAsSolution = value
                Me.SendPropertyChanged("MarkAsSolution")
            End If

        End Set

    End Property

#End Region

#Region "Object Relational Mapping"

#End Region

#Region "Setters"

#End Region

#Region "Serializer"

#End Region

#Region "Utilities"

#End Region

#Region "Interface"

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised before the field write, so a tracker can snapshot the original values; the shared
    ''' args object carries an empty property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()

        If ((Me.PropertyChangingEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As String)

        ' The name passed in is the only thing that tells listeners which property changed.
        If ((Me.PropertyChangedEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

#End Region

End Class
