' Maps one comment row of dbo.ServiceWorkOrderComments for LINQ to SQL, tying free-text remarks to
' a work order number and a status number, along with who created the comment and when. Every
' setter uses the same guard, notify, assign, notify sequence, comparing value types with = and
' strings with String.Equals, so events fire only on a real change. Notifications go through the
' two overridable Send methods, which lets a subclass add its own handling.
Imports System.ComponentModel
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.ServiceWorkOrderComments")>
Partial Public Class ServiceWorkOrderComment
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _No As Long

    Private _ServiceWorkOrderNo As String

    Private _ServiceWorkOrderStatusNo As Byte

    Private _Remarks As String

    Private _CreatedBy As String

    Private _CreatedOn As Date

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The BigInt key is not marked as generated by the database, so callers must set it; until
    ''' then it holds Long's default 0, and two unsaved comments would share that key.
    ''' </summary>
    <Column(Storage:="_No", DbType:="BigInt NOT NULL", IsPrimaryKey:=True)>
    Public Property No() As Long
        Get
            Return Me._No
        End Get
        Set(ByVal value As Long)
            If ((Me._No = value) = False) Then
                Me.SendPropertyChanging()
                Me._No = value
                Me.SendPropertyChanged("No")
            End If
        End Set
    End Property

    <Column(Storage:="_ServiceWorkOrderNo", DbType:="Char(10) NOT NULL", CanBeNull:=False)>
    Public Property ServiceWorkOrderNo() As String
        Get
            Return Me._ServiceWorkOrderNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ServiceWorkOrderNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._ServiceWorkOrderNo = value
                Me.SendPropertyChanged("ServiceWorkOrderNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' TinyInt and Byte both cover 0 to 255, so any Byte assigned here fits the column without
    ''' conversion.
    ''' </summary>
    <Column(Storage:="_ServiceWorkOrderStatusNo", DbType:="TinyInt NOT NULL")>
    Public Property ServiceWorkOrderStatusNo() As Byte
        Get
            Return Me._ServiceWorkOrderStatusNo
        End Get
        Set(ByVal value As Byte)
            If ((Me._ServiceWorkOrderStatusNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._ServiceWorkOrderStatusNo = value
                Me.SendPropertyChanged("ServiceWorkOrderStatusNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other text columns this one has no NOT NULL, so Remarks may be saved as Nothing;
    ''' String.Equals treats Nothing and an empty string as different, so switching between them
    ''' raises both events.
    ''' </summary>
    <Column(Storage:="_Remarks", DbType:="VarChar(MAX)")>
    Public Property Remarks() As String
        Get
            Return Me._Remarks
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Remarks, value) = False) Then
                Me.SendPropertyChanging()
                Me._Remarks = value
                Me.SendPropertyChanged("Remarks")
            End If
        End Set
    End Property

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
            ' Date equality compares ticks, so a value differing only by milliseconds counts as a
            ' change even though the DateTime column stores time at coarser precision.
            If ((Me._CreatedOn = value) = False) Then
                Me.SendPropertyChanging()
                Me._CreatedOn = value
                Me.SendPropertyChanged("CreatedOn")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable so a subclass can intercept notifications; an override that skips the base call
    ''' stops the events from reaching listeners.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class
