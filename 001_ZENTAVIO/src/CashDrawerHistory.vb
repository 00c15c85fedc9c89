' Maps each row of the dbo.CashDrawerHistories table to an object through LINQ to SQL attributes:
' a bigint key, two required strings and a required timestamp. Every setter first compares the new
' value with its backing field and stops if they are equal. Otherwise it raises PropertyChanging,
' writes the field, then raises PropertyChanged with the property's name, so a listener sees the
' old state before the new one. The two protected Send helpers are the only code in the class that
' raises either event.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.CashDrawerHistories")> _
Public Class CashDrawerHistory
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' A single shared instance with an empty property name serves every PropertyChanging raise, so
    ''' no allocation happens per set; listeners learn only that something is about to change, not
    ''' which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _CashDrawerHistoryID As Long

    Private _UserName As String

    Private _POSNo As String

    Private _CreatedOn As Date

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    <Column(Storage:="_CashDrawerHistoryID", DbType:="BigInt NOT NULL", IsPrimaryKey:=true)>  _
    Public Property CashDrawerHistoryID() As Long
        Get
            Return Me._CashDrawerHistoryID
        End Get
        Set
            ' Long values compare by value, so assigning the current ID changes nothing and raises
            ' no events; a different value goes through the full changing, store, changed
            ' sequence.
            If ((Me._CashDrawerHistoryID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._CashDrawerHistoryID = value
                Me.SendPropertyChanged("CashDrawerHistoryID")
            End If
        End Set
    End Property

    <Column(Storage:="_UserName", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property UserName() As String
        Get
            Return Me._UserName
        End Get
        Set
            ' String.Equals here is ordinal and treats Nothing and an empty string as different,
            ' so replacing Nothing with "" still raises both events.
            If (String.Equals(Me._UserName, value) = false) Then
                Me.SendPropertyChanging
                Me._UserName = value
                Me.SendPropertyChanged("UserName")
            End If
        End Set
    End Property

    <Column(Storage:="_POSNo", DbType:="VarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property POSNo() As String
        Get
            Return Me._POSNo
        End Get
        Set
            If (String.Equals(Me._POSNo, value) = false) Then
                Me.SendPropertyChanging
                Me._POSNo = value
                Me.SendPropertyChanged("POSNo")
            End If
        End Set
    End Property

    <Column(Storage:="_CreatedOn", DbType:="DateTime NOT NULL")>  _
    Public Property CreatedOn() As Date
        Get
            Return Me._CreatedOn
        End Get
        Set
            If ((Me._CreatedOn = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the implicit field holding the event's handlers; it is Nothing
        ' until something subscribes, and in that case the call does nothing.
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Overridable, so a subclass can add work around each notification; the name passed in is the
    ''' one every setter in this class supplies after storing its value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
