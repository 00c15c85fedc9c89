' Maps a row of dbo.Regions, with an integer key, a textual region ID and a region name, as a LINQ
' to SQL entity. Each setter skips assignments equal to the stored value. Otherwise it raises
' PropertyChanging before the write and PropertyChanged with the property name after it. That
' order lets an attached DataContext record the original value before it is replaced.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

<Table(Name:="dbo.Regions")>
Public Class Region
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared empty-name args object serves every changing notification, since that event here
    ''' never identifies the property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _RegionNo As Integer

    Private _RegionID As String

    Private _RegionName As String


    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Only RegionNo is the key; this mapping places no uniqueness on RegionID, which is an
    ''' ordinary column.
    ''' </summary>
    <Column(Storage:="_RegionNo", DbType:="Int NOT NULL", IsPrimaryKey:=true)>  _
    Public Property RegionNo() As Integer
        Get
            Return Me._RegionNo
        End Get
        Set
            ' Value comparison on Integer: assigning 5 over 5 raises nothing, while 5 over the
            ' default 0 raises both events.
            If ((Me._RegionNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._RegionNo = value
                Me.SendPropertyChanged("RegionNo")
            End If
        End Set
    End Property
    
    <Column(Storage:="_RegionID", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property RegionID() As String
        Get
            Return Me._RegionID
        End Get
        Set
            ' String.Equals is ordinal, so "north" replacing "NORTH" counts as a change, and
            ' Nothing differs from an empty string.
            If (String.Equals(Me._RegionID, value) = false) Then
                Me.SendPropertyChanging
                Me._RegionID = value
                Me.SendPropertyChanged("RegionID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_RegionName", DbType:="VarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property RegionName() As String
        Get
            Return Me._RegionName
        End Get
        Set
            If (String.Equals(Me._RegionName, value) = false) Then
                Me.SendPropertyChanging
                Me._RegionName = value
                Me.SendPropertyChanged("RegionName")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Skips raising when no handler is subscribed; subclasses may override to extend the
    ''' notification.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Listeners receive the exact property name passed by the setter, for example "RegionName".
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
