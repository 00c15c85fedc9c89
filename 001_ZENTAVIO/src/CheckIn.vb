' Maps rows of dbo.CheckIn to LINQ to SQL objects: a bigint key No, a fixed-width customer number,
' a required check-in time and an optional check-out time. Each setter compares against its
' backing field and does nothing on an equal value. Otherwise it raises PropertyChanging, stores
' the value and raises PropertyChanged. This order gives tracking code a chance to capture the
' prior state before it is overwritten.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.CheckIn")> _
Public Class CheckIn
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _No As Long

    Private _CustomerNo As String

    Private _CheckInTime As Date

    Private _CheckOutTime As System.Nullable(Of Date)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    <Column(Storage:="_No", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>
    Public Property No() As Long
        Get
            Return Me._No
        End Get
        Set
            If ((Me._No = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._No = value
                Me.SendPropertyChanged("No")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Char(10) is fixed width, so SQL Server pads shorter values with trailing spaces. A value
    ''' read back can therefore differ under String.Equals from the unpadded string that was
    ''' assigned: "C1" versus "C1" followed by eight spaces counts as a change.
    ''' </summary>
    <Column(Storage:="_CustomerNo", DbType:="Char(10) NOT NULL", CanBeNull:=false)>
    Public Property CustomerNo() As String
        Get
            Return Me._CustomerNo
        End Get
        Set
            If (String.Equals(Me._CustomerNo, value) = false) Then
                Me.SendPropertyChanging
                Me._CustomerNo = value
                Me.SendPropertyChanged("CustomerNo")
            End If
        End Set
    End Property

    <Column(Storage:="_CheckInTime", DbType:="DateTime NOT NULL")>
    Public Property CheckInTime() As Date
        Get
            Return Me._CheckInTime
        End Get
        Set
            ' Date equality compares the full date and time, so a time that differs by a single
            ' tick still counts as a change.
            If ((Me._CheckInTime = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._CheckInTime = value
                Me.SendPropertyChanged("CheckInTime")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column has no NOT NULL, so a Nothing in CheckOutTime maps to SQL NULL both when reading
    ''' and when writing.
    ''' </summary>
    <Column(Storage:="_CheckOutTime", DbType:="DateTime")>
    Public Property CheckOutTime() As System.Nullable(Of Date)
        Get
            Return Me._CheckOutTime
        End Get
        Set
            ' Nullable Equals treats two empty values as equal, so setting Nothing over Nothing
            ' raises no events. Nothing versus a date, or two different dates, counts as a change.
            If (Me._CheckOutTime.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._CheckOutTime = value
                Me.SendPropertyChanged("CheckOutTime")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        ' This guard is the same one used before PropertyChanging: without subscribers no event
        ' args are created.
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
